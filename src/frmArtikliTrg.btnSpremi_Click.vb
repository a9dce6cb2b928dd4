' Saves the article being edited on this form, either as a new row or as an update of the row
' whose ID is in nudIDArtikla. It first checks the user's permission, the required fields and that
' the chosen PDV rate is active. It then writes, in one transaction on the shared
' myConnection/mTransaction, the Artikli row, its EAN barcode, the single Artikli_dodatno row and
' the MPC price row in KalkulacijeS. After the commit it flags Orderman, reloads the article list
' and reselects the saved article. Any failure rolls the transaction back and shows the error.
Imports System.Data.SqlClient

Partial Public Class frmArtikliTrg
    Inherits System.Windows.Forms.Form

    Private Sub btnSpremi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSpremi.Click

        ' A zero ID means a new article. Creating and editing are checked with different DozvolaOK
        ' codes, and the save is abandoned silently when permission is refused.
        If nudIDArtikla.Value = 0 Then
            If Not DozvolaOK(20, myID) Then Exit Sub
        Else
            If Not DozvolaOK(21, myID) Then Exit Sub
        End If

        If txtNazivArtikla.Text = "" Then
            Poruka(My.Resources.UPIŠITE_NAZIV_ARTIKLA)
            ' Selecting the (empty) text before focusing lets the user type straight into the name
            ' box.
            txtNazivArtikla.Select(0, Len(txtNazivArtikla.Text))
            txtNazivArtikla.Focus()
            Exit Sub
        End If

        If cboJMJ.Text = "" Then
            Poruka(My.Resources.ODABERITE_JEDINIČNU_MJERU)
            ' Preselecting the first unit both points the user at the combo and fills it, so the
            ' next click on Save can pass this check.
            If cboJMJ.Items.Count > 0 Then cboJMJ.SelectedIndex = 0
            Exit Sub
        End If

        If cboOdjel.Text = "" Then
            Poruka(My.Resources.ODABERITE_ODJEL)
            If cboOdjel.Items.Count > 0 Then cboOdjel.SelectedIndex = 0
            Exit Sub
        End If

        If cboPorez.Text = "" Then
            Poruka(My.Resources.ODABERITE_POREZ)
            Exit Sub
        End If

        Dim tTabela As DataTable

        ' The query assumes the selected tax ID exists. Rows(0) is read without a row-count check,
        ' and this runs outside the Try block.
        tTabela = SelectResult("select Aktivno from PoreziPDV where id=" & cboPorez.SelectedValue, False)
        If tTabela.Rows(0).Item("Aktivno") = False Then
            moj_msgbox("Porezna stopa nije aktivna !", "Porez PDV", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' Every exit after this call first calls poruka_radim(True), including the early
        ' validation exits and both Catch paths. DoEvents lets the form repaint before the
        ' blocking database work starts.
        poruka_radim(False)
        My.Application.DoEvents()

        Dim StrSQL As String = ""
        Dim tblArtikli As DataTable = New DataTable()
        Dim tCmd As SqlCommand = New SqlCommand(StrSQL, myConnection, mTransaction)
        ' Captured before nudIDArtikla is overwritten by the inserted ID, so the Catch block can
        ' still tell that this was a new article.
        Dim bNoviArtikl As Boolean = (nudIDArtikla.Value = 0)

        Try

            Dim iVrsta As Integer
            ' Single-line If/Else If chain that maps the checked article-type radio button to its
            ' stored Vrsta code. If none of the five buttons is checked, the value is 99.
            If rbRoba.Checked Then iVrsta = 9 Else If rbUsluga.Checked Then iVrsta = 1 Else If rbAmbPET.Checked Then iVrsta = 97 Else If rbAmbSTAKLO.Checked Then iVrsta = 98 Else If rbKonsignacija.Checked Then iVrsta = 96 Else iVrsta = 99

            If nudIDArtikla.Value = 0 Then

                ' For a new article, a non-zero scale code must not appear on any existing
                ' Artikli_dodatno row. The check runs even when the article is not marked for the
                ' scale.
                If nudSifraNaVagi.Value <> 0 Then
                    Dim tblSifraNaVagi As DataTable = New DataTable
                    Dim StrSifraNaVagi As String = "select * from Artikli_dodatno where SifraNaVagi = " & nudSifraNaVagi.Value
                    tCmd.CommandText = StrSifraNaVagi
                    tblSifraNaVagi.Load(tCmd.ExecuteReader())
                    If tblSifraNaVagi.Rows.Count > 0 Then
                        poruka_radim(True)
                        moj_msgbox(My.Resources.Greška0 & vbCrLf & My.Resources.Šifra_na_vagi_već_postoji_u_ba, My.Resources.Artikli)
                        tblSifraNaVagi = Nothing
                        StrSifraNaVagi = ""
                        nudSifraNaVagi.Select(0, Len(nudSifraNaVagi.Text))
                        nudSifraNaVagi.Focus()
                        Exit Sub
                    End If
                    tblSifraNaVagi = Nothing
                    StrSifraNaVagi = ""
                End If

                Dim PostojiEANBarkod As Boolean = False
                ' The query runs even for an empty barcode, but only a non-empty barcode counts as
                ' a conflict.
                tblArtikli = SelectResult("select EAN.IDArtikla, EAN.EAN, Artikli.Naziv from EAN inner join Artikli on Artikli.ID = EAN.IDArtikla where EAN.EAN='" & Replace(txtSifraBarcode.Text, "'", "''") & "'", False)
                If tblArtikli.Rows.Count > 0 AndAlso txtSifraBarcode.Text <> "" Then
                    PostojiEANBarkod = True
                    poruka_radim(True)
                    moj_msgbox(My.Resources.OPREZ & vbCrLf & vbCrLf & My.Resources.EAN_Barcode_već_postoji_u_bazi & vbCrLf & My.Resources.ID_Artikla & tblArtikli.Rows(0).Item("IDArtikla") & vbCrLf & My.Resources.Naziv & tblArtikli.Rows(0).Item("Naziv"), My.Resources.PROVJERA)
                    tblArtikli = Nothing
                    ' Declining leaves the database untouched, because no transaction has been
                    ' started yet on this path.
                    If moj_msgbox(My.Resources.ŽELITE_LI_ZAMJENITI_POSTOJEĆI_, My.Resources.EAN_BARCODE, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = vbNo Then
                        txtSifraBarcode.Select(0, Len(txtSifraBarcode.Text))
                        txtSifraBarcode.Focus()
                        Exit Sub
                    End If
                    ' Replace path: insert the new article, free the barcode from its current
                    ' owner, then attach the barcode to the new article as its main EAN.
                    mTransaction = myConnection.BeginTransaction(IsolationLevel.ReadCommitted)
                    tCmd.Transaction = mTransaction
                    StrSQL = "INSERT INTO Artikli (Naziv, NazivKasa, Odjel, Porez, PPDa, PP, Vrsta, Promjena, Aktivan, Ambalaza, Kalo, UserOrg, DatumOrg, JMJ, IDArtiklaVanjski, IDOdjelVanjski, Uskladjenje, StraniNaziv,Printer,Sifra)VALUES ('" & Replace(txtNazivArtikla.Text, "'", "''") & "','" & Replace(txtNazivKasa.Text, "'", "''") & "'," & cboOdjel.SelectedValue & "," & cboPorez.SelectedValue & ",0,0," & iVrsta & ",1," & IIf(rbAktivanDA.Checked = True, 1, 0) & "," & Replace(nudAmbalaza.Value, ",", ".") & ",0,'" & Replace(My.User.Name, "'", "''") & "','" & Format(DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "'," & cboJMJ.SelectedValue & "," & nudIDArtiklaVanjski.Value & "," & nudIDOdjelaVanjski.Value & ",0,'" & Replace(txtStraniNaziv.Text, "'", "''") & "',0,'" & Replace(txtSifra.Text, "'", "''") & "') " & "SELECT ID, Naziv, NazivKasa, Odjel, Porez, PPDa, PP, Vrsta, Promjena, Aktivan, Ambalaza, Kalo, UserOrg, DatumOrg, JMJ, IDArtiklaVanjski, IDOdjelVanjski, Uskladjenje, StraniNaziv, Printer, Sifra FROM Artikli WHERE (ID = SCOPE_IDENTITY())"
                    tCmd.CommandText = StrSQL
                    ' ExecuteScalar returns the first column of the trailing SELECT, which is the
                    ' ID of the row just inserted (SCOPE_IDENTITY).
                    nudIDArtikla.Value = tCmd.ExecuteScalar
                    StrSQL = "DELETE FROM EAN where IDArtikla=" & nudIDArtikla.Value
                    tCmd.CommandText = StrSQL
                    tCmd.ExecuteNonQuery()
                    ' The existing EAN row is renamed to "T" followed by the new article ID, for
                    ' example T1234 for ID 1234. This keeps the other article's row but releases
                    ' the barcode text.
                    StrSQL = "UPDATE EAN SET EAN='T" & nudIDArtikla.Value & "' where EAN='" & Replace(txtSifraBarcode.Text, "'", "''") & "'"
                    tCmd.CommandText = StrSQL
                    tCmd.ExecuteNonQuery()
                    StrSQL = "Insert into EAN (IDArtikla, EAN, GlavniEAN) Values (" & nudIDArtikla.Value & ",'" & Replace(txtSifraBarcode.Text, "'", "''") & "',1)"
                    tCmd.CommandText = StrSQL
                    tCmd.ExecuteNonQuery()
                    ' Orderman is flagged here inside the transaction, and again after the commit
                    ' further down.
                    StrSQL = "UPDATE Orderman SET PotrebanInit=1"
                    tCmd.CommandText = StrSQL
                    tCmd.ExecuteNonQuery()
                End If
                ' Normal insert path. It is the same INSERT as above, but an EAN row is written
                ' only when a barcode was entered.
                If Not PostojiEANBarkod Then
                    mTransaction = myConnection.BeginTransaction()
                    tCmd.Transaction = mTransaction
                    StrSQL = "INSERT INTO Artikli (Naziv, NazivKasa, Odjel, Porez, PPDa, PP, Vrsta, Promjena, Aktivan, Ambalaza, Kalo, UserOrg, DatumOrg, JMJ, IDArtiklaVanjski, IDOdjelVanjski, Uskladjenje, StraniNaziv,Printer,Sifra)VALUES ('" & Replace(txtNazivArtikla.Text, "'", "''") & "','" & Replace(txtNazivKasa.Text, "'", "''") & "'," & cboOdjel.SelectedValue & "," & cboPorez.SelectedValue & ",0,0," & iVrsta & ",1," & IIf(rbAktivanDA.Checked = True, 1, 0) & "," & Replace(nudAmbalaza.Value, ",", ".") & ",0,'" & Replace(My.User.Name, "'", "''") & "','" & Format(DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "'," & cboJMJ.SelectedValue & "," & nudIDArtiklaVanjski.Value & "," & nudIDOdjelaVanjski.Value & ",0,'" & Replace(txtStraniNaziv.Text, "'", "''") & "',0,'" & Replace(txtSifra.Text, "'", "''") & "') " & "SELECT ID, Naziv, NazivKasa, Odjel, Porez, PPDa, PP, Vrsta, Promjena, Aktivan, Ambalaza, Kalo, UserOrg, DatumOrg, JMJ, IDArtiklaVanjski, IDOdjelVanjski, Uskladjenje, StraniNaziv, Printer, Sifra FROM Artikli WHERE (ID = SCOPE_IDENTITY())"
                    tCmd.CommandText = StrSQL
                    nudIDArtikla.Value = tCmd.ExecuteScalar
                    StrSQL = "Insert into EAN (IDArtikla, EAN, GlavniEAN) Values (" & nudIDArtikla.Value & ",'" & Replace(txtSifraBarcode.Text, "'", "''") & "',1)"
                    tCmd.CommandText = StrSQL
                    If txtSifraBarcode.Text <> "" Then tCmd.ExecuteNonQuery()
                End If

            Else

                ' When editing, the scale-code check applies only if the article goes on the
                ' scale. The article's own row is excluded, so keeping its current code is
                ' allowed.
                If rbNaVaguDA.Checked Then
                    If nudSifraNaVagi.Value <> 0 Then
                        Dim tblSifraNaVagi As DataTable = New DataTable
                        Dim StrSifraNaVagi As String = "select * from Artikli_dodatno where SifraNaVagi = " & nudSifraNaVagi.Value & " and IDArtikla <> " & nudIDArtikla.Value
                        tCmd.CommandText = StrSifraNaVagi
                        tblSifraNaVagi.Load(tCmd.ExecuteReader())
                        If tblSifraNaVagi.Rows.Count > 0 Then
                            poruka_radim(True)
                            moj_msgbox(My.Resources.Greška0 & vbCrLf & My.Resources.Šifra_na_vagi_već_postoji_u_ba, My.Resources.Artikli)
                            tblSifraNaVagi = Nothing
                            StrSifraNaVagi = ""
                            nudSifraNaVagi.Select(0, Len(nudSifraNaVagi.Text))
                            nudSifraNaVagi.Focus()
                            Exit Sub
                        End If
                        tblSifraNaVagi = Nothing
                        StrSifraNaVagi = ""
                    End If
                End If

                mTransaction = myConnection.BeginTransaction()
                tCmd.Transaction = mTransaction

                ' The update changes the same columns as the insert, except that it sets
                ' UserLast/DatumLast instead of UserOrg/DatumOrg. It leaves PPDa, PP and Promjena
                ' untouched.
                StrSQL = " UPDATE ARTIKLI SET Naziv='" & Replace(txtNazivArtikla.Text, "'", "''") & "', " &
                    "NazivKasa='" & Replace(txtNazivKasa.Text, "'", "''") & "', " &
                    "Odjel=" & cboOdjel.SelectedValue & ", " &
                    "Porez=" & cboPorez.SelectedValue & ", " &
                    "Vrsta=" & iVrsta & ", " &
                    "Aktivan=" & IIf(rbAktivanDA.Checked = True, 1, 0) & ", " &
                    "Ambalaza=" & Replace(nudAmbalaza.Value, ",", ".") & ", " &
                    "Kalo=0, " &
                    "JMJ=" & cboJMJ.SelectedValue & ", " &
                    "UserLast='" & Replace(My.User.Name, "'", "''") & "', " &
                    "DatumLast='" & Format(DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "', " &
                    "IDArtiklaVanjski=" & nudIDArtiklaVanjski.Value & ", " &
                    "IDOdjelVanjski=" & nudIDOdjelaVanjski.Value & ", " &
                    "Uskladjenje=0, " &
                    "StraniNaziv='" & Replace(txtStraniNaziv.Text, "'", "''") & "', " &
                    "Printer = 0, " &
                    "Sifra = '" & Replace(txtSifra.Text, "'", "''") & "'" &
                    "WHERE ID=" & nudIDArtikla.Value

                tCmd.CommandText = StrSQL
                tCmd.ExecuteNonQuery()

            End If


            ' Delete-then-insert keeps exactly one Artikli_dodatno row per article, for both new
            ' and edited articles.
            StrSQL = "DELETE FROM Artikli_Dodatno where IDArtikla=" & nudIDArtikla.Value
            tCmd.CommandText = StrSQL
            tCmd.ExecuteNonQuery()

            ' Hotel and DozvoljenPopustHAK are always written as 0, and NapomenaPlacanje as an
            ' empty string. Only the scale, direct-key, price-entry and open-description values
            ' come from the form.
            StrSQL = "INSERT INTO ARTIKLI_DODATNO(IDArtikla,IdeNaVagu,SifraNaVagi,DirTipkaVaga,Hotel, DozvoljenPopustHAK,DozvoljenUnosCijeneUsluga,NapomenaPlacanje,OtvoreniOpis) " &
            "VALUES(" & nudIDArtikla.Value & "," & IIf(rbNaVaguDA.Checked = True, 1, 0) & "," & nudSifraNaVagi.Value & "," & nudDirTipka.Value & ",0,0," & IIf(chkDozvoljenUnosCijeneUsluga.Checked = True, 1, 0) & ",'',"
            StrSQL = StrSQL & IIf(chkOtvoreniOpis.Checked = True, 1, 0) & ")"
            tCmd.CommandText = StrSQL
            tCmd.ExecuteNonQuery()

            Dim IDstavke As Long = 0
            Dim RBstavke As Long = 0
            ' Looks for this article's price line under the KalkulacijeG header with Broj=0 for
            ' the location in the MT registry setting; 0 + forces that string to a number. If a
            ' line is found, only its MPC is updated further down. Otherwise a line is added,
            ' creating the header first if there is none.
            tblArtikli = SelectResult("select ID,RB from KalkulacijeS where ID in (Select ID from KalkulacijeG where MT=" & 0 + GetSetting(myEXEname, "Param", "MT", "0") & " and Broj=0) and IDArtikla=" & nudIDArtikla.Value, False)
            If tblArtikli.Rows.Count = 0 Then

                tblArtikli = SelectResult("Select ID from KalkulacijeG where MT=" & 0 + GetSetting(myEXEname, "Param", "MT", "0") & " and Broj=0", False)
                If tblArtikli.Rows.Count = 0 Then
                    'Add Kalk grupa
                    Dim rRB As Int32 = 1
                    ' The header ID is built as the MT padded to 5 digits, then the 3rd and 4th
                    ' characters of the year, then rRB, then ten zeros. For example, MT "3" with
                    ' year digits "30" gives "00003" & "30" & "1" & "0000000000", which CLng turns
                    ' into 330010000000000.
                    IDstavke = CLng(GetSetting(myEXEname, "Param", "MT", "0").ToString.PadLeft(5, "0") & Mid(DateTime.Now.Year, 3, 2).PadLeft(2, "0") & rRB & "0000000000")
                    ' IDENTITY_INSERT is switched on just for this statement so the built ID can
                    ' be stored. The date fields are all set to 1 January of the current year.
                    tCmd.CommandText = "SET IDENTITY_INSERT KalkulacijeG ON; INSERT INTO KalkulacijeG (ID,MT,Godina,Broj,Datum,Dobavljac,VrijediOd,Zakljuceno,Aktivna,UserOrg, DatumOrg, UserZaklj, DatumZaklj,RealDatumZaklj,SmartCommStatus,VrijediDo) VALUES (" & IDstavke & "," & 0 + GetSetting(myEXEname, "Param", "MT", "0") & "," & DateTime.Now.Year & ",0,'" & Format(DateSerial(DateTime.Now.Year, 1, 1), "yyyy-MM-dd") & "',0,'" & Format(DateSerial(DateTime.Now.Year, 1, 1), "yyyy-MM-dd") & "',1,1,'SmartPOS','" & Format(DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "','SmartPOS','" & Format(DateSerial(DateTime.Now.Year, 1, 1), "yyyy-MM-dd 00:00:00") & "','" & Format(DateSerial(DateTime.Now.Year, 1, 1), "yyyy-MM-dd 00:00:00") & "',2,'" & Format(DateSerial(DateTime.Now.Year, 1, 1), "yyyy-MM-dd") & "'); SET IDENTITY_INSERT KalkulacijeG OFF "
                    tCmd.ExecuteNonQuery()
                    'Add Kalk stavka
                    RBstavke = 1
                Else
                    'Add Kalk stavka
                    IDstavke = tblArtikli.Rows(0).Item("ID")
                    tblArtikli = SelectResult("Select Max(RB) as Zadnji from KalkulacijeS where id=" & IDstavke, False)
                    ' Max(RB) is DBNull when the header has no lines yet, so numbering starts at
                    ' 1. Otherwise the new line takes the highest RB plus 1.
                    If IsDBNull(tblArtikli.Rows(0)("Zadnji")) Then
                        RBstavke = 1
                    Else
                        RBstavke = tblArtikli.Rows(0)("Zadnji") + 1
                    End If
                End If
                ' Decimals are turned into text with the current culture, so a comma decimal
                ' separator is swapped for the dot that SQL expects. The same applies to Ambalaza
                ' and MPC elsewhere.
                tCmd.CommandText = "INSERT INTO KalkulacijeS (ID,RB,IDArtikla,PDV_ID, PDV_P, MPC ) VALUES (" & IDstavke & "," & RBstavke & "," & nudIDArtikla.Value & "," & cboPorez.SelectedValue & "," & Replace(StopaPoreza(cboPorez.SelectedValue), ",", ".") & "," & Replace(nudMPC.Value, ",", ".") & ")"
                tCmd.ExecuteNonQuery()

            Else

                tCmd.CommandText = "Update KalkulacijeS set MPC=" & Replace(nudMPC.Value, ",", ".") & " where id=" & tblArtikli.Rows(0).Item("ID") & " and RB = " & tblArtikli.Rows(0).Item("RB")
                tCmd.ExecuteNonQuery()

            End If
            ' Everything from the article row to the price line becomes visible only here.
            ' Clearing mTransaction marks that no transaction is open.
            mTransaction.Commit()
            mTransaction = Nothing

            Dim tblEAN As DataTable = New DataTable
            tblEAN = SelectResult("Select GlavniEAN, Ean from EAN where IDArtikla=" & nudIDArtikla.Value, False)
            ' If the article has no EAN rows, the grid keeps whatever it showed before.
            If tblEAN.Rows.Count > 0 Then dgEAN.DataSource = tblEAN

            StrSQL = "UPDATE Orderman SET PotrebanInit=1"
            tCmd.CommandText = StrSQL
            tCmd.ExecuteNonQuery()

            ' The label holds the saved ID so the row can be found again after UcitajArtikle
            ' reloads the grid.
            lblIDArtikla.Text = nudIDArtikla.Value
            UcitajArtikle()
            ' Failures while reselecting are ignored, so the save is still reported as successful.
            Try
                If dgArtikli.RowCount > 0 And IsNumeric(lblIDArtikla.Text) = True Then
                    For i As Integer = 0 To dgArtikli.RowCount - 1
                        If dgArtikli.Rows(i).Cells("ID").Value = lblIDArtikla.Text Then
                            dgArtikli.ClearSelection()
                            dgArtikli.Rows(i).Selected = True
                            ' Scrolls so that up to three rows remain visible above the selected
                            ' one. For example, row 10 puts row 7 at the top, while rows 0–2 keep
                            ' row 0 at the top.
                            If i >= 3 Then
                                dgArtikli.FirstDisplayedScrollingRowIndex = i - 3
                            Else
                                dgArtikli.FirstDisplayedScrollingRowIndex = 0
                            End If
                            Exit For
                        End If
                    Next
                End If
            Catch ex As Exception
            End Try
            ' After a save, Delete and Save stay disabled until a new entry or selection starts,
            ' and focus moves to New Entry.
            btnBrisi.Enabled = False
            btnSpremi.Enabled = False
            poruka_radim(True)
            btnNoviUnos.Enabled = True
            btnNoviUnos.Focus()
            Poruka(My.Resources.PODACI_SPREMLJENI)
            My.Application.DoEvents()
            tblEAN = Nothing

        Catch ex As Exception
            Try
                ' The ID is reset only for a new article whose transaction had started, so that
                ' the next Save inserts again instead of updating a rolled-back ID. If no
                ' transaction was begun, Rollback throws, and the inner Catch only calls
                ' poruka_radim(True).
                If bNoviArtikl AndAlso mTransaction IsNot Nothing Then nudIDArtikla.Value = 0
                mTransaction.Rollback()
                mTransaction = Nothing
                poruka_radim(True)
            Catch ex1 As Exception
                poruka_radim(True)
            End Try
            tblArtikli = Nothing
            tCmd = Nothing
            poruka_radim(True)
            ' The message shows the exception text so the user can see which database step failed.
            moj_msgbox(My.Resources.GREŠKA_PROVJERITE_PODATKE & vbCrLf & ex.Message, My.Resources.Spremanje_artikla, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

End Class
