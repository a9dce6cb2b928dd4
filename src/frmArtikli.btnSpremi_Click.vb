' Handles saving the article form and runs every write as one transaction on the shared
' connection. The permission check comes first, then the required fields are checked, and both
' happen before any database work starts. The statements then run in order on one reused command:
' the Artikli row, whose ID the later rows are keyed by, then the extra data, barcode, price,
' sub-numbers and Orderman flag. The shared mTransaction field holds the open transaction until
' Commit or Rollback and is set to Nothing on both paths. nudIDartikla tells the handler whether
' to insert or update.
Imports System.Data.SqlClient

Partial Public Class frmArtikli
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the article shown on the form (F4): a new article when nudIDartikla is 0, otherwise
    ''' the one shown. It writes what DataGridView1_RowEnter reads back: the Artikli row with its
    ''' options, the Artikli_Dodatno row, the EAN, the price row of this MT and till, and the till
    ''' sub-numbers, all in one transaction; the picture is stored by SpremanjeSlike.
    ''' </summary>
    Private Sub btnSpremi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSpremi.Click
        ' Whether the form holds a new or an existing article decides which permission code
        ' DozvolaOK checks, and a refusal ends the handler before anything is written.
        If nudIDartikla.Value = 0 Then
            If Not DozvolaOK(20, myID) Then Exit Sub
        Else
            If Not DozvolaOK(21, myID) Then Exit Sub
        End If

        ' Trim is only used for this check, so a name of blanks is refused, but the untrimmed text
        ' is what gets saved.
        If txtNaziv.Text.Trim = "" Then
            Poruka(My.Resources.UPIŠITE_NAZIV_ARTIKLA)
            txtNaziv.Focus()
            Exit Sub
        End If
        ' Only the combo text is checked here; the value written later comes from SelectedValue.
        If cboOdjel.Text = "" Then
            Poruka(My.Resources.ODABERITE_ODJEL)
            Exit Sub
        End If
        If cboPDV.Text = "" Then
            Poruka(My.Resources.ODABERITE_POREZ)
            Exit Sub
        End If

        Dim iVrsta As Integer
        If rbUsluga.Checked Then
            iVrsta = 1
        ElseIf rbSastojak.Checked Then
            iVrsta = 2
        ElseIf rbTrgovacki.Checked Then
            iVrsta = 9
        Else
            iVrsta = 0
        End If

        ' Val takes the leading number of the registry setting, so a missing setting gives "0" and
        ' becomes 0.
        Dim mMT As Integer = CInt(Val(GetSetting(myEXEname, "Param", "MT", "0")))
        Dim mKasa As Integer = CInt(Val(GetSetting(myEXEname, "Param", "BrKase", "0")))
        ' The command is created before any transaction is begun, so the one begun below is
        ' attached to it explicitly; every statement after that runs inside it.
        Dim cmd As New SqlCommand("", myConnection, mTransaction)

        ' The same call is made with True on both the success and failure paths, and DoEvents lets
        ' the form repaint before the blocking database work.
        poruka_radim(False)
        My.Application.DoEvents()
        Try
            mTransaction = myConnection.BeginTransaction()
            cmd.Transaction = mTransaction

            cmd.Parameters.AddWithValue("@Naziv", txtNaziv.Text)
            cmd.Parameters.AddWithValue("@NazivKasa", txtNazivKasa.Text)
            cmd.Parameters.AddWithValue("@StraniNaziv", txtStraniNaziv.Text)
            ' Prefixing "" turns a Nothing SelectedValue into an empty string, which Val reads as
            ' 0.
            cmd.Parameters.AddWithValue("@Odjel", CLng(Val("" & cboOdjel.SelectedValue)))
            cmd.Parameters.AddWithValue("@Porez", CLng(Val("" & cboPDV.SelectedValue)))
            cmd.Parameters.AddWithValue("@PP", CLng(Val("" & cboPP.SelectedValue)))
            cmd.Parameters.AddWithValue("@Porez2", CLng(Val("" & cboPDV2.SelectedValue)))
            ' Val reads only the leading digits of the printer text, so "2 Kuhinja" gives 2 and
            ' text without digits gives 0.
            cmd.Parameters.AddWithValue("@Printer", CInt(Val(cboPrinter.Text)))
            cmd.Parameters.AddWithValue("@Vrsta", iVrsta)
            cmd.Parameters.AddWithValue("@Aktivan", rbAktivanDA.Checked)
            cmd.Parameters.AddWithValue("@Ambalaza", nudAmbalaza.Value)
            cmd.Parameters.AddWithValue("@JMJ", CLng(Val("" & cboJMJ.SelectedValue)))
            cmd.Parameters.AddWithValue("@Hrana", rbHrana.Checked)
            cmd.Parameters.AddWithValue("@PredefPoruka", chkArtiklKaoPoruka.Checked)
            cmd.Parameters.AddWithValue("@IDArtiklaVanjski", nud_vanjski_id.Value)
            cmd.Parameters.AddWithValue("@Orderman", chkOrderman.Checked)
            cmd.Parameters.AddWithValue("@MiniBar", chkMiniBar.Checked)
            ' Elements 0 to 4 of mOpcijeArtikl fill Opcija1 to Opcija5, and element 5 is read
            ' below as a flag that is true only when it equals 1.
            For i As Integer = 0 To 4
                cmd.Parameters.AddWithValue("@Opcija" & (i + 1).ToString, CLng(Val("" & mOpcijeArtikl(i))))
            Next
            cmd.Parameters.AddWithValue("@ObvezneOpcije", CLng(Val("" & mOpcijeArtikl(5))) = 1)
            ' When myUserName is Nothing, an empty string is stored as the user.
            cmd.Parameters.AddWithValue("@User", If(myUserName, ""))

            If nudIDartikla.Value = 0 Then
                cmd.CommandText = "INSERT INTO Artikli (Naziv,NazivKasa,StraniNaziv,Odjel,Porez,PP,Porez2,Printer,Vrsta,Aktivan,Ambalaza,JMJ,Hrana,PredefPoruka,IDArtiklaVanjski,Orderman,MiniBar," &
                                  "Opcija1,Opcija2,Opcija3,Opcija4,Opcija5,ObvezneOpcije,Promjena,UserOrg,DatumOrg) VALUES " &
                                  "(@Naziv,@NazivKasa,@StraniNaziv,@Odjel,@Porez,@PP,@Porez2,@Printer,@Vrsta,@Aktivan,@Ambalaza,@JMJ,@Hrana,@PredefPoruka,@IDArtiklaVanjski,@Orderman,@MiniBar," &
                                  "@Opcija1,@Opcija2,@Opcija3,@Opcija4,@Opcija5,@ObvezneOpcije,1,@User,getdate()); SELECT SCOPE_IDENTITY()"
                ' SCOPE_IDENTITY returns the new ID as a decimal, and writing it back to
                ' nudIDartikla makes a second save of the same article update this row instead of
                ' inserting again.
                nudIDartikla.Value = CDec(cmd.ExecuteScalar())
            Else
                cmd.CommandText = "UPDATE Artikli SET Naziv=@Naziv,NazivKasa=@NazivKasa,StraniNaziv=@StraniNaziv,Odjel=@Odjel,Porez=@Porez,PP=@PP,Porez2=@Porez2,Printer=@Printer,Vrsta=@Vrsta," &
                                  "Aktivan=@Aktivan,Ambalaza=@Ambalaza,JMJ=@JMJ,Hrana=@Hrana,PredefPoruka=@PredefPoruka,IDArtiklaVanjski=@IDArtiklaVanjski,Orderman=@Orderman,MiniBar=@MiniBar," &
                                  "Opcija1=@Opcija1,Opcija2=@Opcija2,Opcija3=@Opcija3,Opcija4=@Opcija4,Opcija5=@Opcija5,ObvezneOpcije=@ObvezneOpcije,Promjena=1,UserLast=@User,DatumLast=getdate() WHERE ID=@ID"
                cmd.Parameters.AddWithValue("@ID", CLng(nudIDartikla.Value))
                cmd.ExecuteNonQuery()
            End If
            Dim IDArtikla As Long = CLng(nudIDartikla.Value)

            ' The command is reused, so its parameters are cleared before each statement and each
            ' statement only gets its own.
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@ID", IDArtikla)
            cmd.Parameters.AddWithValue("@DozvoljenPopust", chkDozvoljenPopust.Checked)
            cmd.Parameters.AddWithValue("@PolaPola", chkPolaPola.Checked)
            cmd.Parameters.AddWithValue("@OtvoreniOpis", chkOtvoreniOpis.Checked)
            cmd.Parameters.AddWithValue("@gantner_id", nud_gantner_id.Value)
            cmd.Parameters.AddWithValue("@gantner_id_prekoracenja", nud_gantner_id_artikla_prekoracenja.Value)
            cmd.Parameters.AddWithValue("@gantner_postpaid", chk_gantner_postpaid.Checked)
            cmd.Parameters.AddWithValue("@multiplikator_kolicine", nud_multiplikator_kolicine.Value)
            cmd.Parameters.AddWithValue("@gantner_min_kol", gantner_min_kol.Value)
            cmd.Parameters.AddWithValue("@gantner_max_kol", gantner_max_kol.Value)
            cmd.Parameters.AddWithValue("@pansion", chk_dozvoljena_pansionska_prehrana.Checked)
            cmd.Parameters.AddWithValue("@medij", chk_obavezna_registracija_medija.Checked)
            ' An empty Artikli_Dodatno row is created when none exists, so the single UPDATE after
            ' it works for both new and old articles.
            cmd.CommandText = "IF NOT EXISTS (SELECT * FROM Artikli_Dodatno WHERE IDArtikla=@ID) INSERT INTO Artikli_Dodatno (IDArtikla) VALUES (@ID); " &
                              "UPDATE Artikli_Dodatno SET DozvoljenPopust=@DozvoljenPopust,PolaPola=@PolaPola,OtvoreniOpis=@OtvoreniOpis,gantner_id=@gantner_id,gantner_id_prekoracenja=@gantner_id_prekoracenja," &
                              "gantner_postpaid=@gantner_postpaid,multiplikator_kolicine=@multiplikator_kolicine,gantner_min_kol=@gantner_min_kol,gantner_max_kol=@gantner_max_kol," &
                              "dozvoljena_pansionska_prehrana=@pansion,obavezna_registracija_medija=@medij WHERE IDArtikla=@ID"
            cmd.ExecuteNonQuery()

            ' An empty barcode box leaves the article's stored barcodes untouched.
            If txtEAN.Text.Trim <> "" Then
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@ID", IDArtikla)
                cmd.Parameters.AddWithValue("@EAN", txtEAN.Text.Trim)
                ' A barcode already linked to this article changes nothing. A new one demotes all
                ' the article's barcodes and is added as the only main one.
                cmd.CommandText = "IF NOT EXISTS (SELECT * FROM EAN WHERE IDArtikla=@ID AND EAN=@EAN) BEGIN " &
                                  "UPDATE EAN SET GlavniEAN=0 WHERE IDArtikla=@ID; INSERT INTO EAN (IDArtikla, EAN, GlavniEAN) VALUES (@ID, @EAN, 1) END"
                cmd.ExecuteNonQuery()
            End If

            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@ID", IDArtikla)
            cmd.Parameters.AddWithValue("@MT", mMT)
            cmd.Parameters.AddWithValue("@Kasa", mKasa)
            cmd.Parameters.AddWithValue("@MPC1", nudCijena.Value)
            cmd.Parameters.AddWithValue("@MPC3", nudMPC3.Value)
            cmd.Parameters.AddWithValue("@MPC4", nudMPC4.Value)
            cmd.Parameters.AddWithValue("@MPC5", nudMPC5.Value)
            cmd.Parameters.AddWithValue("@OtvorenaCijena", chkOtvorenaCijena.Checked)
            cmd.Parameters.AddWithValue("@User", If(myUserName, ""))
            ' The price row is keyed by MT, till and article. MPC2, NC and Rabat are set to 0 only
            ' on insert, and an update leaves them as they were.
            cmd.CommandText = "IF EXISTS (SELECT * FROM Cjenik WHERE MT=@MT AND Kasa=@Kasa AND IDArtikla=@ID) " &
                              "UPDATE Cjenik SET MPC1=@MPC1,MPC3=@MPC3,MPC4=@MPC4,MPC5=@MPC5,OtvorenaCijena=@OtvorenaCijena WHERE MT=@MT AND Kasa=@Kasa AND IDArtikla=@ID " &
                              "ELSE INSERT INTO Cjenik (MT, Kasa, IDArtikla, MPC1, MPC2, MPC3, MPC4, MPC5, NC, Rabat, UserKreiranja, DatumKreiranja, UserAktiviranja, DatumAktiviranja, Aktivan, OtvorenaCijena) " &
                              "VALUES (@MT,@Kasa,@ID,@MPC1,0,@MPC3,@MPC4,@MPC5,0,0,@User,getdate(),@User,getdate(),1,@OtvorenaCijena)"
            cmd.ExecuteNonQuery()

            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@ID", IDArtikla)
            cmd.Parameters.AddWithValue("@MT", myMT)
            cmd.Parameters.AddWithValue("@Kasa", myKasa)
            ' Sub-numbers are keyed by myMT and myKasa. They are deleted and rebuilt from the
            ' text, so "3, 5,x" leaves rows 3 and 5, "x" is skipped, and an empty box leaves none.
            cmd.CommandText = "DELETE FROM cjenik_podbroj WHERE mt=@MT AND kasa=@Kasa AND idartikla=@ID"
            cmd.ExecuteNonQuery()
            For Each podbroj As String In Split(txt_podbroj_kase.Text, ",")
                If IsNumeric(podbroj.Trim) Then
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@ID", IDArtikla)
                    cmd.Parameters.AddWithValue("@MT", myMT)
                    cmd.Parameters.AddWithValue("@Kasa", myKasa)
                    ' A numeric entry too large for Integer makes CInt throw, and the whole save
                    ' is rolled back. The IF NOT EXISTS check below keeps a repeated entry such as
                    ' "3,3" from giving two rows.
                    cmd.Parameters.AddWithValue("@PodBroj", CInt(podbroj.Trim))
                    cmd.CommandText = "IF NOT EXISTS (SELECT * FROM cjenik_podbroj WHERE mt=@MT AND kasa=@Kasa AND podbroj=@PodBroj AND idartikla=@ID) " &
                                      "INSERT INTO cjenik_podbroj (mt, kasa, podbroj, idartikla) VALUES (@MT, @Kasa, @PodBroj, @ID)"
                    cmd.ExecuteNonQuery()
                End If
            Next

            cmd.Parameters.Clear()
            ' There is no WHERE, so every Orderman row is flagged.
            cmd.CommandText = "UPDATE Orderman SET PotrebanInit=1"
            cmd.ExecuteNonQuery()

            ' The picture is saved before Commit, so an exception from SpremanjeSlike rolls back
            ' everything written above.
            If chkSlike.Checked And lblSlika.Text <> "" AndAlso System.IO.File.Exists(lblSlika.Text) Then
                SpremanjeSlike(IDArtikla)
            End If

            mTransaction.Commit()
            mTransaction = Nothing
            ' Reloading after Commit lets the grid show the saved values.
            NapuniGrid(cboSortVrstaArtikla.SelectedIndex - 1, txtInput.Text)
            poruka_radim(True)
            Poruka(My.Resources.PODACI_SPREMLJENI)
            My.Application.DoEvents()
        Catch ex As Exception
            Try
                ' A Rollback that throws is swallowed, so the original error is still the one
                ' reported.
                mTransaction.Rollback()
            Catch ex1 As Exception
            End Try
            mTransaction = Nothing
            poruka_radim(True)
            moj_msgbox(My.Resources.GREŠKA_PROVJERITE_PODATKE & vbCrLf & ex.Message, My.Resources.Spremanje_artikla, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

End Class
