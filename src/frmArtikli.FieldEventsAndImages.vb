' Handles field-level events of the article editor. Enter in most inputs is turned into Tab, and
' the on-screen buttons fill text and number fields through frmTipkovnica.ABC and frmKolicina.Num.
' The type radio buttons enable or clear the detail tabs, and the search box and type combo reload
' DataGridView1 through NapuniGrid. Deletion goes through DozvolaOK and BrisanjeArtikli, then
' Prazni and a reload. A picked picture is shown in picKasa and written at once by SpremanjeSlike,
' both to Artikli.Picture and to a fresh images row. SQL runs either through SelectResult or
' directly on myConnection inside mTransaction.
Imports Ionic.Zip
Imports System
Imports System.IO
Imports System.Security.Cryptography
Imports System.Data
Imports System.Drawing.Bitmap
Imports Gma.QrCodeNet.Encoding
Imports Gma.QrCodeNet.Encoding.Windows.Render

Partial Public Class frmArtikli
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the next internal code for EAN entries that begin with "*". It strips the star,
    ''' converts the rest to bigint, takes the maximum and adds one. For example, codes *7 and *12
    ''' give a maximum of 12 and the result "*13". Every such code must have only digits after the
    ''' star, or the convert fails in SQL.
    ''' </summary>
    Private Function ZadnjaSifra() As String
        Dim mEAN As String
        Dim mRez As DataTable
        Dim mBroj As Long
        mRez = SelectResult("Select max(convert(bigint,substring(ean,2,20))) as EAN from EAN where EAN like '*%' order by ean desc", False, Nothing)
        ' The aggregate normally returns one row, but an empty result is still handled as the
        ' first code, "*1".
        If mRez.Rows.Count = 0 Then
            mEAN = "*1"
            Return mEAN
        End If
        ' NULL means no starred code exists yet.
        If IsDBNull(mRez.Rows(0).Item("Ean")) Then
            mEAN = "*1"
        Else
            mBroj = 0
            ' The trimmed value is converted implicitly to Long before the increment.
            mBroj = Trim(mRez.Rows(0).Item("Ean"))
            mEAN = "*" & CStr(mBroj + 1)
        End If


        Return mEAN
    End Function

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' The returned text replaces the whole field rather than being appended.
        txtNaziv.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        txtNazivKasa.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMPC1.Click
        ' Assigning Value throws ArgumentOutOfRangeException when the entered number is outside
        ' the control's Minimum and Maximum.
        nudCijena.Value = frmKolicina.Num(True, My.Resources.CIJENA, False, 0, False, False, False, -1, -1, False)
    End Sub

    Private Sub nudIDartikla_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles nudIDartikla.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Sending Tab moves focus to the next control in tab order, so Enter advances between
            ' fields. Every KeyDown handler below uses the same pattern.
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub nudIDartikla_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudIDartikla.ValueChanged

    End Sub

    Private Sub txtNaziv_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNaziv.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub txtNaziv_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNaziv.TextChanged

    End Sub

    Private Sub txtNazivKasa_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNazivKasa.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub txtNazivKasa_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNazivKasa.TextChanged

    End Sub

    Private Sub cboOdjel_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboOdjel.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub cboOdjel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboOdjel.SelectedIndexChanged

    End Sub

    Private Sub cboPDV_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboPDV.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub cboPDV_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPDV.SelectedIndexChanged


    End Sub

    Private Sub cboPP_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboPP.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub cboPP_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPP.SelectedIndexChanged
        Try
            Dim mRez As DataTable
            ' Looks up the rate for the MT in settings and the chosen PoreziPP ID. If nothing is
            ' selected, SelectedValue is Nothing and the ID part is empty, so the query fails.
            ' That failure, like any other, is swallowed and leaves the label as it was.
            mRez = SelectResult("Select PoreziPP.ID,PoreziPP.Naziv, MTPP.Stopa from PoreziPP inner join MTPP on PoreziPP.ID=MTPP.PPID where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and PoreziPP.ID=" & cboPP.SelectedValue, False, Nothing)
            If mRez.Rows.Count > 0 Then
                lblPPStopa.Visible = True
                lblPPStopa.Text = mRez.Rows(0).Item("Stopa")
            Else
                lblPPStopa.Visible = False
                lblPPStopa.Text = "0,00"
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cboPrinter_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboPrinter.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub cboPrinter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPrinter.SelectedIndexChanged

    End Sub

    Private Sub nudCijena_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles nudCijena.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub nudCijena_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudCijena.ValueChanged

    End Sub

    Private Sub nudMPC3_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles nudMPC3.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub nudMPC3_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudMPC3.ValueChanged

    End Sub

    Private Sub nudMPC4_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles nudMPC4.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub nudMPC4_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudMPC4.ValueChanged

    End Sub

    Private Sub nudMPC5_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles nudMPC5.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub nudMPC5_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudMPC5.ValueChanged

    End Sub

    Private Sub btnMPC3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMPC3.Click
        nudMPC3.Value = frmKolicina.Num(True, My.Resources.CIJENA_3, False, 0, False, False, False, -1, -1, False)
    End Sub

    Private Sub btnMPC4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMPC4.Click
        nudMPC4.Value = frmKolicina.Num(True, My.Resources.CIJENA_4, False, 0, False, False, False, -1, -1, False)
    End Sub
    Private Sub btnMPC5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMPC5.Click
        nudMPC5.Value = frmKolicina.Num(True, My.Resources.CIJENA_5, False, 0, False, False, False, -1, -1, False)
    End Sub

    Private Sub rbProdajni_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbProdajni.CheckedChanged
        ' Selling types re-enable the detail tabs that rbSastojak disables.
        If rbProdajni.Checked = True Then
            TabControl1.Enabled = True

        End If
    End Sub

    Private Sub rbProdajni_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rbProdajni.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub rbSastojak_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSastojak.CheckedChanged
        ' Switching to ingredient zeroes all prices and packaging, clears every selling flag and
        ' disables the tabs. Choosing another type later re-enables the tabs but does not restore
        ' the cleared values.
        If rbSastojak.Checked = True Then
            nudCijena.Value = 0
            nudMPC3.Value = 0
            nudMPC4.Value = 0
            nudMPC5.Value = 0
            nudAmbalaza.Value = 0
            chkDozvoljenPopust.Checked = False
            chkPolaPola.Checked = False
            chkOtvorenaCijena.Checked = False
            chkOtvoreniOpis.Checked = False
            chkOrderman.Checked = False
            chkArtiklKaoPoruka.Checked = False
            chkMiniBar.Checked = False
            chkSlike.Checked = False
            TabControl1.Enabled = False
        End If
    End Sub

    Private Sub rbSastojak_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rbSastojak.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    ''' <summary>
    ''' Pages up by 14 rows. Any first row at or below 14 snaps to the top, so 20 goes to 6 and 10
    ''' goes to 0.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        If DataGridView1.RowCount = 0 Then Exit Sub
        If DataGridView1.FirstDisplayedScrollingRowIndex <= 14 Then
            DataGridView1.FirstDisplayedScrollingRowIndex = 0
            Exit Sub
        End If
        DataGridView1.FirstDisplayedScrollingRowIndex = DataGridView1.FirstDisplayedScrollingRowIndex - 14
    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        If DataGridView1.RowCount = 0 Then Exit Sub
        ' Moves only while the next page still starts on an existing row. With 30 rows, first row
        ' 14 moves to 28, but first row 20 would reach 34 and stays put.
        If (DataGridView1.FirstDisplayedScrollingRowIndex + 14) >= DataGridView1.Rows.Count Then Exit Sub
        DataGridView1.FirstDisplayedScrollingRowIndex = DataGridView1.FirstDisplayedScrollingRowIndex + 14
    End Sub

    ''' <summary>
    ''' mOpcijeArtikl holds the five option values at indices 0 to 4 and the compulsory flag at
    ''' index 5. These are pushed into frmArtikliOpcije's controls before Opcije is read, and its
    ''' result replaces the whole array.
    ''' </summary>
    Private Sub btnOpcije_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpcije.Click
        frmArtikliOpcije.nudOpcija1.Value = mOpcijeArtikl(0)
        frmArtikliOpcije.nudOpcija2.Value = mOpcijeArtikl(1)
        frmArtikliOpcije.nudOpcija3.Value = mOpcijeArtikl(2)
        frmArtikliOpcije.nudOpcija4.Value = mOpcijeArtikl(3)
        frmArtikliOpcije.nudOpcija5.Value = mOpcijeArtikl(4)
        frmArtikliOpcije.chkObvezneOpcije.Checked = mOpcijeArtikl(5)
        mOpcijeArtikl = frmArtikliOpcije.Opcije
    End Sub

    Private Sub chkDozvoljenPopust_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDozvoljenPopust.CheckedChanged

    End Sub

    Private Sub chkDozvoljenPopust_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkDozvoljenPopust.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub chkPolaPola_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPolaPola.CheckedChanged

    End Sub

    Private Sub chkPolaPola_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkPolaPola.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If

    End Sub

    Private Sub chkOtvorenaCijena_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOtvorenaCijena.CheckedChanged

    End Sub

    Private Sub chkOtvorenaCijena_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkOtvorenaCijena.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub rbUsluga_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbUsluga.CheckedChanged
        If rbUsluga.Checked = True Then
            TabControl1.Enabled = True
        End If
    End Sub

    Private Sub rbUsluga_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rbUsluga.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub btnBrisanje_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrisanje.Click
        ' Deletion requires DozvolaOK to pass for permission 322 and the current myID.
        If DozvolaOK(322, myID, True) = False Then Exit Sub
        ' The form is cleared and the grid reloaded only when BrisanjeArtikli reports success.
        If BrisanjeArtikli(Convert.ToInt64(nudIDartikla.Value)) = True Then
            ' The grid index of the selected row is stored in lblIDArtikla before the reload.
            ' After the reload, the row above it is reselected. For example, deleting the row at
            ' index 5 selects index 4.
            lblIDArtikla.Text = DataGridView1.SelectedRows(0).Index
            Prazni()

            Try
                ' The reload keeps the current type filter and search text. A combo index minus
                ' one becomes Vrsta, so index 0 gives -1, which means all types.
                NapuniGrid((cboSortVrstaArtikla.SelectedIndex) - 1, txtInput.Text)
            Catch er As Exception
                poruka_radim(True, "", "")
                moj_msgbox(My.Resources.Greška_kod_učitavanja_artikala & vbNewLine & er.Message, My.Resources.Artikli, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
                Exit Sub
            End Try
            Try
                ' If the filter now matches nothing, the full list is loaded instead. Deleting the
                ' row at index 0 asks for index -1, which throws, and the Catch only clears the
                ' label.
                If DataGridView1.RowCount = 0 Then
                    NapuniGrid(-1, "")
                Else
                    DataGridView1.Rows(Convert.ToInt32(lblIDArtikla.Text) - 1).Selected = True
                End If
            Catch er As Exception
                lblIDArtikla.Text = ""
            End Try
            lblIDArtikla.Text = ""
            DataGridView1.Refresh()
        End If
    End Sub

    Private Sub txtEAN_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEAN.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub txtEAN_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEAN.TextChanged

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEAN.Click
        txtEAN.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub cboSortVrstaArtikla_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSortVrstaArtikla.SelectedIndexChanged

    End Sub


    Private Sub cboSortVrstaArtikla_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSortVrstaArtikla.SelectionChangeCommitted
        ' SelectionChangeCommitted fires only on a user's choice, not when SelectedIndex is set in
        ' code. Choosing a type clears the editor and drops the name filter.
        Prazni()
        NapuniGrid((cboSortVrstaArtikla.SelectedIndex - 1), "")
    End Sub

    ''' <summary>
    ''' Vrsta -1 or 999 means no type filter. Vrsta 6 selects rows with Artikli_Dodatno.DnevnaPonuda
    ''' = 1 instead of a type. Any other value filters on Artikli.Vrsta, and a non-empty
    ''' PretragaNaziv adds a Naziv LIKE match. For example, Vrsta 6 with text "pi" passes every
    ''' earlier branch and reaches the DnevnaPonuda query with the name match. Vrsta 3 with "pi"
    ''' reaches "Vrsta = 3 and Naziv like '%pi%'". Results are always sorted by Naziv.
    ''' </summary>
    Private Sub NapuniGrid(Optional Vrsta As Integer = 999, Optional PretragaNaziv As String = "")
        ' Single quotes are doubled because the text is pasted into a quoted LIKE literal. A typed
        ' % or _ still acts as a wildcard.
        PretragaNaziv = Replace(PretragaNaziv, "'", "''")
        ' Combo index 8 gives Vrsta 7, which is queried as Vrsta 9.
        If Vrsta = 7 Then
            Vrsta = 9
        End If
        If (Vrsta = 999 Or Vrsta = -1) And PretragaNaziv = "" Then
            DataGridView1.DataSource = SelectResult("Select ID as IDArtikla,Naziv,NazivKasa,Odjel,Porez,PP,Printer,Vrsta,Porez2,Artikli.Ambalaza,StraniNaziv,Slika,Aktivan,PredefPoruka,Hrana,JMJ,obavezna_registracija_medija, IDArtiklaVanjski from Artikli inner join Artikli_Dodatno on Artikli.ID = Artikli_Dodatno.IDArtikla order by Naziv", False, Nothing)
        ElseIf (Vrsta = 999 Or Vrsta = -1) And PretragaNaziv <> "" Then
            DataGridView1.DataSource = SelectResult("Select ID as IDArtikla,Naziv,NazivKasa,Odjel,Porez,PP,Printer,Vrsta,Porez2,Artikli.Ambalaza,StraniNaziv,Slika,Aktivan,PredefPoruka,Hrana,JMJ,obavezna_registracija_medija, IDArtiklaVanjski from Artikli inner join Artikli_Dodatno on Artikli.ID = Artikli_Dodatno.IDArtikla where Naziv like '%" & PretragaNaziv & "%' order by Naziv", False, Nothing)
        ElseIf (Vrsta <> 999 And Vrsta <> -1 And Vrsta <> 6) And PretragaNaziv = "" Then
            DataGridView1.DataSource = SelectResult("Select ID as IDArtikla,Naziv,NazivKasa,Odjel,Porez,PP,Printer,Vrsta,Porez2,Artikli.Ambalaza,StraniNaziv,Slika,Aktivan,PredefPoruka,Hrana,JMJ,obavezna_registracija_medija, IDArtiklaVanjski from Artikli inner join Artikli_Dodatno on Artikli.ID = Artikli_Dodatno.IDArtikla where Vrsta = " & Vrsta & " order by Naziv", False, Nothing)
        ElseIf (Vrsta = 999 Or Vrsta = -1 Or Vrsta <> 6) And PretragaNaziv <> "" Then
            DataGridView1.DataSource = SelectResult("Select ID as IDArtikla,Naziv,NazivKasa,Odjel,Porez,PP,Printer,Vrsta,Porez2,Artikli.Ambalaza,StraniNaziv,Slika,Aktivan,PredefPoruka,Hrana,JMJ,obavezna_registracija_medija, IDArtiklaVanjski from Artikli inner join Artikli_Dodatno on Artikli.ID = Artikli_Dodatno.IDArtikla where Vrsta = " & Vrsta & " and Naziv like '%" & PretragaNaziv & "%' order by Naziv", False, Nothing)
        ElseIf (Vrsta <> 999 And Vrsta <> -1 And Vrsta <> 6) And PretragaNaziv <> "" Then
            DataGridView1.DataSource = SelectResult("Select ID as IDArtikla,Naziv,NazivKasa,Odjel,Porez,PP,Printer,Vrsta,Porez2,Artikli.Ambalaza,StraniNaziv,Slika,Aktivan,PredefPoruka,Hrana,JMJ,obavezna_registracija_medija, IDArtiklaVanjski from Artikli inner join Artikli_Dodatno on Artikli.ID = Artikli_Dodatno.IDArtikla where Vrsta = " & Vrsta & " and Naziv like '%" & PretragaNaziv & "%' order by Naziv", False, Nothing)
        ElseIf (Vrsta <> 999 Or Vrsta = 6) And PretragaNaziv <> "" Then
            DataGridView1.DataSource = SelectResult("Select ID as IDArtikla,Naziv,NazivKasa,Odjel,Porez,PP,Printer,Vrsta,Porez2,Artikli.Ambalaza,StraniNaziv,Slika,Aktivan,PredefPoruka,Hrana,JMJ,obavezna_registracija_medija, IDArtiklaVanjski from Artikli inner join Artikli_Dodatno on Artikli.ID = Artikli_Dodatno.IDArtikla where Artikli_Dodatno.DnevnaPonuda = 1 and Artikli.Naziv like '%" & PretragaNaziv & "%' order by Artikli.Naziv", False, Nothing)
        ElseIf (Vrsta <> 999 Or Vrsta = 6) And PretragaNaziv = "" Then
            DataGridView1.DataSource = SelectResult("Select ID as IDArtikla,Naziv,NazivKasa,Odjel,Porez,PP,Printer,Vrsta,Porez2,Artikli.Ambalaza,StraniNaziv,Slika,Aktivan,PredefPoruka,Hrana,JMJ,obavezna_registracija_medija, IDArtiklaVanjski from Artikli inner join Artikli_Dodatno on Artikli.ID = Artikli_Dodatno.IDArtikla where Artikli_Dodatno.DnevnaPonuda = 1 order by Naziv", False, Nothing)
        End If

    End Sub
    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    Private Sub chkOrderman_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOrderman.CheckedChanged

    End Sub

    Private Sub chkOrderman_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkOrderman.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)

        End If
    End Sub

    Private Sub cboPDV2_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboPDV2.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub cboPDV2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPDV2.SelectedIndexChanged

    End Sub

    Private Sub chkOtvoreniOpis_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOtvoreniOpis.CheckedChanged

    End Sub

    Private Sub chkOtvoreniOpis_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkOtvoreniOpis.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub nudAmbalaza_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles nudAmbalaza.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub nudAmbalaza_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudAmbalaza.ValueChanged

    End Sub

    Private Sub rbTrgovacki_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbTrgovacki.CheckedChanged
        If rbTrgovacki.Checked = True Then
            TabControl1.Enabled = True
        End If
    End Sub

    Private Sub rbTrgovacki_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rbTrgovacki.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub btnAmbalaza_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAmbalaza.Click
        nudAmbalaza.Value = frmKolicina.Num(True, My.Resources.AMBALAŽA, False, 0, False, False, False, -1, -1, False)
    End Sub

    Private Sub txtStraniNaziv_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtStraniNaziv.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub txtStraniNaziv_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStraniNaziv.TextChanged

    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        txtStraniNaziv.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub chkArtiklKaoPoruka_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkArtiklKaoPoruka.CheckedChanged

    End Sub

    Private Sub chkArtiklKaoPoruka_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkArtiklKaoPoruka.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub chkSlike_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSlike.CheckedChanged
        ' In picture mode the till name is locked. Unticking removes the shown image, empties the
        ' till name and puts focus back on it.
        If chkSlike.Checked = True Then
            btnSlike.Visible = True
            btnBrisiSliku.Visible = True

            txtNazivKasa.Enabled = False
        Else
            btnSlike.Visible = False
            btnBrisiSliku.Visible = False
            picKasa.Image = Nothing
            txtNazivKasa.Enabled = True
            txtNazivKasa.Text = Nothing
            txtNazivKasa.Select()
        End If
    End Sub

    Private Sub chkSlike_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkSlike.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub btnSlike_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSlike.Click
        Dim DialogResult As Long
        OpenFileDialog1.Filter = My.Resources.slike_jpg_gif_jpg_gif
        OpenFileDialog1.Title = My.Resources.Odaberite_sliku
        OpenFileDialog1.FileName = ""
        DialogResult = OpenFileDialog1.ShowDialog()
        ' ShowDialog's result is held as Long. DialogResult.OK and vbOK both equal 1, so the
        ' comparison matches OK.
        If DialogResult = vbOK Then
            ' These are the dialog's option flags, not checks on the chosen file. Both are True by
            ' default, so any confirmed pick passes.
            If OpenFileDialog1.CheckFileExists And OpenFileDialog1.CheckPathExists Then
                lblSlika.Text = OpenFileDialog1.FileName
                Dim mStaraSlika As System.Drawing.Image = picKasa.Image
                ' The Bitmap read from the file is copied and then disposed, so the file is not
                ' held open while the copy is shown.
                Using mSlika As New System.Drawing.Bitmap(lblSlika.Text)
                    picKasa.Image = New System.Drawing.Bitmap(mSlika)
                End Using
                ' The previous image is disposed only after picKasa has switched to the new one,
                ' so the control never draws a disposed image.
                If mStaraSlika IsNot Nothing Then mStaraSlika.Dispose()
                ' The picture is saved at once under the ID in nudIDartikla, converted from
                ' Decimal to Integer.
                SpremanjeSlike(nudIDartikla.Value)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Does anything only while chkSlike is ticked. It reads the bytes from the path in lblSlika
    ''' and stores them in Artikli.Picture with Slika=1. It then replaces the article's images row
    ''' (mjesto_primjene 2) by deleting it, inserting a new one and writing the same bytes there.
    ''' Two parameter objects are made because an SqlParameter cannot belong to two commands'
    ''' Parameters collections at once.
    ''' </summary>
    Private Sub SpremanjeSlike(IDArtikla As Integer)
        Dim lSql As String = ""
        Dim imageData As Byte() = Nothing
        Dim mParam As New SqlClient.SqlParameter("@ImageData", SqlDbType.Image)
        Dim imgParam2 As New SqlClient.SqlParameter("@ImageData", SqlDbType.Image)

        If chkSlike.Checked = True Then
            lSql = "Update Artikli set Slika=1, Picture = @ImageData where ID=" & IDArtikla
            imageData = System.IO.File.ReadAllBytes(lblSlika.Text)
            Dim mcmd As SqlClient.SqlCommand = New SqlClient.SqlCommand(lSql, myConnection, mTransaction)
            mParam.Value = imageData
            mcmd.Parameters.Add(mParam)
            ' A failed Artikli update is only shown, and the images steps below still run.
            Try
                mcmd.ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

            ' Errors from this delete and the following insert are not caught here and reach the
            ' caller.
            Dim mCmd2 As New SqlClient.SqlCommand("delete from images where mjesto_primjene=2 and id_primjene=" & IDArtikla, myConnection, mTransaction)
            mCmd2.ExecuteNonQuery()
            ' One batch inserts the row and returns its new id. scope_identity limits the id to
            ' this scope, so identities created by triggers are not returned.
            mCmd2.CommandText = "insert into images(mjesto_primjene,id_primjene) values (2," & IDArtikla & "); select id_slike from images where id_slike=(scope_identity())"

            ' ExecuteScalar returns the first column of the first row, which is the new id_slike.
            Dim mImageId As Integer = mCmd2.ExecuteScalar()

            lSql = "update images set image = @ImageData where id_slike=" & mImageId
            Dim image_cmd As New SqlClient.SqlCommand(lSql, myConnection, mTransaction)
            imgParam2.Value = imageData
            image_cmd.Parameters.Add(imgParam2)
            image_cmd.CommandText = lSql

            Try
                image_cmd.ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        Else

        End If
    End Sub

    Private Sub btnBrisiSliku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrisiSliku.Click
        Dim lSql As String
        picKasa.Image = Nothing
        lblSlika.Text = ""
        ' Only Artikli.Picture is overwritten. The Slika flag and the images row are left as they
        ' are.
        lSql = "Update Artikli set Picture = '' where ID=" & nudIDartikla.Value
        Dim mcmd As SqlClient.SqlCommand = New SqlClient.SqlCommand(lSql, myConnection, mTransaction)
        Try
            mcmd.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub rbAktivanDA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAktivanDA.CheckedChanged
        ' The two radio buttons each show one of the two indicator pictures and hide the other.
        If rbAktivanDA.Checked = True Then
            picAktivan.Visible = True
            picNeaktivan.Visible = False

        End If
    End Sub

    Private Sub rbAktivanNE_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAktivanNE.CheckedChanged
        If rbAktivanNE.Checked = True Then
            picAktivan.Visible = False
            picNeaktivan.Visible = True
        End If
    End Sub

    Private Sub txtInput_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtInput.TextChanged
        ' Every change to the text queries the database again, keeping the current type filter.
        ' Focus then returns to the search box.
        NapuniGrid((cboSortVrstaArtikla.SelectedIndex) - 1, txtInput.Text)
        txtInput.Select()
    End Sub

    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Setting Text raises TextChanged, which reloads the grid by itself.
        txtInput.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub btnSviArtikli_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSviArtikli.Click
        ' Clearing txtInput already reloads the grid with the old type filter. SelectedIndex 0 is
        ' set in code and does not raise SelectionChangeCommitted, so the explicit call below
        ' loads the unfiltered list.
        Prazni()
        txtInput.Clear()
        cboSortVrstaArtikla.SelectedIndex = 0
        NapuniGrid(-1, "")
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Clearing the text raises TextChanged, reloading the grid with the type filter only.
        txtInput.Clear()

    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
