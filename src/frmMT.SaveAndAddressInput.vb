' Saves one row of the MT table from the values on this form, and lets the user fill the form's
' fields through on-screen input forms. OK_Click checks the required fields in a fixed order, asks
' for confirmation, and requires a .tom file in the startup folder. It then builds a connection
' string from four decrypted settings, and inserts the row when no MT row has nudID's value or
' updates that row otherwise. OK and Cancel both end by opening a follow-up form, chosen from this
' form's Tag and the NacinRada registry setting, and then closing this one. The Button and KeyDown
' handlers only put values into the controls that OK_Click later reads.
Imports System.IO
Imports System.Data.SqlClient

Partial Public Class frmMT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each failed check shows a message, focuses the control at fault and returns before any
    ''' database work. An exception from any later step lands in the Catch, which reports it and
    ''' returns, so the navigation after End Try runs only after a successful save.
    ''' </summary>
    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click

        Try
            ' Len of an empty text box is 0, so only a truly empty field is rejected; a field
            ' holding only spaces has a nonzero length and passes.
            If Len(txtNaziv.Text) = 0 Then
                Poruka(My.Resources.OBAVEZNO_UNESITE_NAZIV_MJESTA_)
                ' DoEvents processes pending window messages so the UI is drawn before the UI
                ' thread pauses for 1500 ms; focus moves to the field only after that pause.
                My.Application.DoEvents()
                Threading.Thread.Sleep(1500)
                txtNaziv.Focus()
                Exit Sub
            End If
            If Len(txtAdresa.Text) = 0 Then
                Poruka(My.Resources.OBAVEZNO_UNESITE_ADRESU)
                My.Application.DoEvents()
                Threading.Thread.Sleep(1500)
                txtAdresa.Focus()
                Exit Sub
            End If

            If Len(txtFiskalnaOznaka.Text) = 0 Then
                Poruka("OBAVEZNO UNESITE FISKALNU OZNAKU")
                My.Application.DoEvents()
                Threading.Thread.Sleep(1500)
                txtFiskalnaOznaka.Focus()
                Exit Sub
            End If

            ' The ElseIf chain tests only the first empty field of the three, and each one blocks
            ' only when the Drzava setting is "2". Example: with Drzava "2", katOpcina "12" and
            ' Cestica empty, the second branch shows its message and returns. With any other
            ' Drzava value no branch returns, so all three fields may stay empty.
            If Len(txtkatOpcina.Text) = 0 Then
                If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                    Poruka("OBAVEZNO UNESITE KATASTARSKU OPĆINU")
                    My.Application.DoEvents()
                    Threading.Thread.Sleep(1500)
                    txtkatOpcina.Focus()
                    Exit Sub
                End If
            ElseIf Len(txtCestica.Text) = 0 Then
                If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                    Poruka("OBAVEZNO UNESITE BROJ ČESTICE")
                    My.Application.DoEvents()
                    Threading.Thread.Sleep(1500)
                    txtCestica.Focus()
                    Exit Sub
                End If
            ElseIf Len(txtPodCestica.Text) = 0 Then
                If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                    Poruka("OBAVEZNO UNESITE BROJ POD ČESTICE")
                    My.Application.DoEvents()
                    Threading.Thread.Sleep(1500)
                    txtPodCestica.Focus()
                    Exit Sub
                End If
            End If

            ' The txtPokretna check also applies only when Drzava is "2". An empty field is
            ' accepted.
            If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                If Len(txtPokretna.Text) > 0 Then
                    ' UCase makes the test case-insensitive, so "b" passes as "B", while "D" or
                    ' "AB" is rejected.
                    If UCase(txtPokretna.Text) <> "A" And UCase(txtPokretna.Text) <> "B" And UCase(txtPokretna.Text) <> "C" Then
                        Poruka("OZNAKA POKRETNOG MT-A MOŽE BITI A,B ILI C")
                        My.Application.DoEvents()
                        Threading.Thread.Sleep(1500)
                        txtPokretna.Focus()
                        Exit Sub
                    End If
                End If
            End If

            ' Yes is the default button here, so pressing Enter confirms the save.
            If moj_msgbox(My.Resources.Jeste_li_sigurni, My.Resources.Mjesto_troška0, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub

            ' The save cannot run without the .tom file in the startup folder. Application.Exit
            ' does not stop the current method, so Exit Sub is still needed to keep the code below
            ' from running.
            If Not My.Computer.FileSystem.FileExists(Application.StartupPath & "\" & "SmartPOS.tom") Then
                moj_msgbox(My.Resources.NEDOSTAJE_SmartPOS_tom, "MT", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Application.Exit()
                Exit Sub
            End If

            Dim sSQL_konekcija As String = ""
            ' The connection is created with an empty string and gets its real one only after the
            ' file is read. The Using block disposes it even when a later step throws and control
            ' jumps to the Catch.
            Using cnSQL_konekcije As New SqlConnection(sSQL_konekcija)
            Dim cmd_konekcije As New SqlCommand("", cnSQL_konekcije)
            Dim konekcije(4) As String
            Using objReader As New StreamReader(Application.StartupPath & "\" & "SmartPOS.tom")
            konekcije = Split(objReader.ReadLine, "@")

            ' Server, database, user and password each come from a setting that is passed through
            ' Decrypt. The 100-second value limits only the time allowed to open the connection.
            sSQL_konekcija = "Data Source=" & Decrypt(My.Settings.sql_srv) & _
                ";Initial Catalog=" & Decrypt(My.Settings.sql_db) & _
                ";Persist Security Info=True;User ID=" & Decrypt(My.Settings.sql_usr) & _
                ";Password=" & Decrypt(My.Settings.sql_pwd) & ";Connect Timeout=100"
            objReader.Close()
            End Using

            cnSQL_konekcije.ConnectionString = sSQL_konekcija
            If cnSQL_konekcije.State = ConnectionState.Closed Then cnSQL_konekcije.Open()

            Dim dt As New DataTable
            Dim sSQL As String = ""
            ' nudID.Value is the key both for this lookup and for the INSERT or UPDATE below, so
            ' whether a row already exists decides which statement runs.
            sSQL = "Select * from MT where MT=" & nudID.Value
            cmd_konekcije.CommandText = sSQL
            cmd_konekcije.CommandTimeout = 30
            Dim dr As SqlDataReader
            dr = cmd_konekcije.ExecuteReader
            ' The rows are copied into dt and the reader is closed before either statement below
            ' runs. A connection allows only one open data reader by default, so ExecuteNonQuery
            ' would fail while the reader was still open.
            dt.Load(dr)
            dr.Close()
            dr = Nothing

            ' No row with this MT value means a new record. Only this branch writes UserOrg and
            ' DatumOrg, which hold the creator and the creation time.
            If dt.Rows.Count = 0 Then
                ' Each text value has its apostrophes doubled before it goes inside quotes, e.g.
                ' D'Ivan becomes 'D''Ivan'. Vrsta is SelectedIndex + 1, so the first combo item is
                ' stored as 1 and no selection (-1) is stored as 0. Dates use yyyy-MM-dd HH:mm:ss,
                ' and the checkbox is stored as 1 or 0.
                sSQL = " INSERT INTO MT ( MT,NazivMT,IDMTVanjski,UserOrg,DatumOrg,Adresa,PTT,Grad,Drzava,Tel1,Tel2,Fax,Vrsta, " & _
                           "PonOd,UtoOd,SriOd,CetOd,PetOd,SubOd,NedOd,PonDo,UtoDo,SriDo,CetDo,PetDo,SubDo,NedDo,KucniBroj,DodatakKucniBroj,Opcina,OstaliTipovi,OpisRadnoVrijeme, MTFiskalnaOznaka,BrojKatOpcine,BrojCestice,BrojPodCestice,TipPokretne) " & _
                             " VALUES ( " & nudID.Value & ",'" & Replace(txtNaziv.Text, "'", "''") & "'," & nudIDMTVanjski.Value & ",'" & Replace(My.User.Name, "'", "''") & "','" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "','" & Replace(txtAdresa.Text, "'", "''") & "'," & nudPTT.Value & ",'" & Replace(txtGrad.Text, "'", "''") & "','" & Replace(txtDrzava.Text, "'", "''") & "','" & Replace(txtTel1.Text, "'", "''") & "','" & Replace(txtTel2.Text, "'", "''") & "','" & Replace(txtFax.Text, "'", "''") & "'," & cboVrsta.SelectedIndex + 1 & _
                             ",'" & Format(dtpPonOd.Value, "yyyy-MM-dd HH:mm:ss") & "','" & Format(dtpUtoOd.Value, "yyyy-MM-dd HH:mm:ss") & "','" & Format(dtpSriOd.Value, "yyyy-MM-dd HH:mm:ss") & "','" & Format(dtpCetOd.Value, "yyyy-MM-dd HH:mm:ss") & "','" & Format(dtpPetOd.Value, "yyyy-MM-dd HH:mm:ss") & "','" & Format(dtpSubOd.Value, "yyyy-MM-dd HH:mm:ss") & "','" & Format(dtpNedOd.Value, "yyyy-MM-dd HH:mm:ss") & _
                             "','" & Format(dtpPonDo.Value, "yyyy-MM-dd HH:mm:ss") & "','" & Format(dtpUtoDo.Value, "yyyy-MM-dd HH:mm:ss") & "','" & Format(dtpSriDo.Value, "yyyy-MM-dd HH:mm:ss") & "','" & Format(dtpCetDo.Value, "yyyy-MM-dd HH:mm:ss") & "','" & Format(dtpPetDo.Value, "yyyy-MM-dd HH:mm:ss") & "','" & Format(dtpSubDo.Value, "yyyy-MM-dd HH:mm:ss") & "','" & Format(dtpNedDo.Value, "yyyy-MM-dd HH:mm:ss") & "','" & Replace(txtKucniBroj.Text, "'", "''") & "','" & Replace(txtDodatakKucnomBroju.Text, "'", "''") & "','" & Replace(txtOpcina.Text, "'", "''") & "'," & IIf(chkOstaliTipovi.Checked, 1, 0) & ",'" & Replace(txtOpisRadnoVrijeme.Text, "'", "''") & "','" & Replace(txtFiskalnaOznaka.Text, "'", "''") & "','" & Replace(txtkatOpcina.Text, "'", "''") & "','" & Replace(txtCestica.Text, "'", "''") & "','" & Replace(txtPodCestica.Text, "'", "''") & "','" & Replace(txtPokretna.Text, "'", "''") & "')"
                cmd_konekcije.CommandText = sSQL
                cmd_konekcije.ExecuteNonQuery()
            Else
                ' This extra warning appears only when an existing row's stored fiscal mark
                ' differs from the text box. Its default button is the second one (No), so
                ' pressing Enter cancels the whole save.
                If dt.Rows(0)("MTFiskalnaOznaka") <> txtFiskalnaOznaka.Text Then
                    If moj_msgbox("Promjena fiskalne oznake prodajnog prostora može uzrokovati netočne podatke prema serveru porezne uprave !!!" & vbLf & "Jeste li sigurni da želite li promijeniti fiskalnu oznaku ?", "O P R E Z ! ! !", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = MsgBoxResult.No Then Exit Sub

                End If
                ' The update sets UserLast and DatumLast and leaves UserOrg and DatumOrg as they
                ' were. It writes every other column from the form, so blank fields overwrite
                ' stored values.
                sSQL = " UPDATE MT " & _
                " SET NazivMT = '" & Replace(txtNaziv.Text, "'", "''") & "'," & _
                " IDMTVanjski = " & nudIDMTVanjski.Value & "," & _
                " UserLast = '" & Replace(My.User.Name, "'", "''") & "'," & _
                " DatumLast = '" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'," & _
                " Adresa = '" & Replace(txtAdresa.Text, "'", "''") & "'," & _
                " PTT = " & nudPTT.Value & "," & _
                " Grad = '" & Replace(txtGrad.Text, "'", "''") & "'," & _
                " Drzava = '" & Replace(txtDrzava.Text, "'", "''") & "'," & _
                " Tel1 = '" & Replace(txtTel1.Text, "'", "''") & "'," & _
                " Tel2 = '" & Replace(txtTel2.Text, "'", "''") & "'," & _
                " Fax = '" & Replace(txtFax.Text, "'", "''") & "'," & _
                " Vrsta = " & cboVrsta.SelectedIndex + 1 & "," & _
                " PonOd = '" & Format(dtpPonOd.Value, "yyyy-MM-dd HH:mm:ss") & "'," & _
                " UtoOd = '" & Format(dtpUtoOd.Value, "yyyy-MM-dd HH:mm:ss") & "'," & _
                " SriOd = '" & Format(dtpSriOd.Value, "yyyy-MM-dd HH:mm:ss") & "'," & _
                " CetOd = '" & Format(dtpCetOd.Value, "yyyy-MM-dd HH:mm:ss") & "'," & _
                " PetOd = '" & Format(dtpPetOd.Value, "yyyy-MM-dd HH:mm:ss") & "'," & _
                " SubOd = '" & Format(dtpSubOd.Value, "yyyy-MM-dd HH:mm:ss") & "'," & _
                " NedOd = '" & Format(dtpNedOd.Value, "yyyy-MM-dd HH:mm:ss") & "'," & _
                " PonDo = '" & Format(dtpPonDo.Value, "yyyy-MM-dd HH:mm:ss") & "'," & _
                " UtoDo = '" & Format(dtpUtoDo.Value, "yyyy-MM-dd HH:mm:ss") & "'," & _
                " SriDo = '" & Format(dtpSriDo.Value, "yyyy-MM-dd HH:mm:ss") & "'," & _
                " CetDo = '" & Format(dtpCetDo.Value, "yyyy-MM-dd HH:mm:ss") & "'," & _
                " PetDo = '" & Format(dtpPetDo.Value, "yyyy-MM-dd HH:mm:ss") & "'," & _
                " SubDo = '" & Format(dtpSubDo.Value, "yyyy-MM-dd HH:mm:ss") & "'," & _
                " NedDo = '" & Format(dtpNedDo.Value, "yyyy-MM-dd HH:mm:ss") & "'," & _
                " KucniBroj = '" & Replace(txtKucniBroj.Text, "'", "''") & "'," & _
                " DodatakKucniBroj = '" & Replace(txtDodatakKucnomBroju.Text, "'", "''") & "'," & _
                " Opcina = '" & Replace(txtOpcina.Text, "'", "''") & "'," & _
                " OstaliTipovi = " & IIf(chkOstaliTipovi.Checked, 1, 0) & "," & _
                " OpisRadnoVrijeme='" & Replace(txtOpisRadnoVrijeme.Text, "'", "''") & "'," & _
                " MTFiskalnaOznaka='" & Replace(txtFiskalnaOznaka.Text, "'", "''") & "'," & _
                " BrojKatOpcine='" & Replace(txtkatOpcina.Text, "'", "''") & "'," & _
                " BrojCestice='" & Replace(txtCestica.Text, "'", "''") & "'," & _
                " BrojPodCestice='" & Replace(txtPodCestica.Text, "'", "''") & "'," & _
                " TipPokretne='" & Replace(txtPokretna.Text, "'", "''") & "'" & _
                " where MT = " & nudID.Value
                cmd_konekcije.CommandText = sSQL
                cmd_konekcije.ExecuteNonQuery()
            End If
            If cnSQL_konekcije.State = ConnectionState.Open Then cnSQL_konekcije.Close()
            End Using
            ' The saved MT value is written to the registry only after the statement has run
            ' without an exception.
            SaveSetting(myEXEname, "Param", "MT", nudID.Value)


        Catch ex As Exception
            ' After an error the form stays open with its values intact, so the user can correct
            ' them and press OK again.
            moj_msgbox(My.Resources.GREŠKA_PRI_UNOSU_MJESTA_TROŠKA & vbNewLine & vbNewLine & ex.Message, My.Resources.MJESTA_TROŠKA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End Try
        ' The "PRVO_POKRETANJE" Tag is passed on to frmMT_Kasa, so that form can tell it was
        ' opened along the same path.
        If Me.Tag = "PRVO_POKRETANJE" Then
            frmMT_Kasa.Tag = "PRVO_POKRETANJE"
            frmMT_Kasa.Show()
            Me.Close()
        Else
            ' If NacinRada was never saved, the default "1" applies, so frmOstaleFunkcije opens.
            ' Only the value "0" opens frmMaticniPodaciTRG.
            If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then frmMaticniPodaciTRG.Show() Else frmOstaleFunkcije.Show()
            Me.Close()
        End If

    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        ' Cancel saves nothing. On the "PRVO_POKRETANJE" path it opens frmOperatori instead of
        ' frmMT_Kasa; otherwise it uses the same NacinRada choice as OK.
        If Me.Tag = "PRVO_POKRETANJE" Then
            frmOperatori.Tag = "PRVO_POKRETANJE"
            frmOperatori.Show()
            Me.Close()
        Else
            If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then frmMaticniPodaciTRG.Show() Else frmOstaleFunkcije.Show()
            Me.Close()
        End If
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' The string returned by frmTipkovnica.ABC replaces the whole field, not just part of it.
        ' The handlers below follow the same pattern, each for its own text box.
        txtNaziv.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        txtAdresa.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        txtDodatakKucnomBroju.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        txtGrad.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        txtOpcina.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        txtDrzava.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        txtTel1.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        txtTel2.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        txtFax.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Whatever frmKolicina.Num returns is turned into text for the house-number field, so this
        ' field accepts whatever number is entered.
        txtKucniBroj.Text = frmKolicina.Num(False, My.Resources.KUĆNI_BROJ, False, 0D, False, False, False, -1L, -1D, False)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' nudPTT is a NumericUpDown control. Setting its Value outside its Minimum and Maximum
        ' throws, and this handler does not catch the error.
        nudPTT.Value = frmKolicina.Num(False, My.Resources.POŠTANSKI_BROJ, False, 0D, False, False, False, -1L, -1D, False)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' The same range rule applies to nudIDMTVanjski. The value stored here is written to the
        ' IDMTVanjski column on save.
        nudIDMTVanjski.Value = frmKolicina.Num(False, My.Resources.VANJSKI_ID_MT, False, 0D, False, False, False, -1L, -1D, False)
    End Sub

    Private Sub txtNaziv_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNaziv.KeyDown
        ' Enter is turned into a Tab keystroke, so focus moves to the next control in the tab
        ' order instead of leaving the field as it is.
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub txtNaziv_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNaziv.TextChanged

    End Sub

    Private Sub txtAdresa_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAdresa.KeyDown
        ' Same Enter-to-Tab behaviour for the address field.
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub txtAdresa_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAdresa.TextChanged

    End Sub

    Private Sub txtKucniBroj_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKucniBroj.KeyDown
        ' Same Enter-to-Tab behaviour for the house-number field.
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub txtKucniBroj_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKucniBroj.TextChanged

    End Sub

    Private Sub txtDodatakKucnomBroju_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDodatakKucnomBroju.KeyDown
        ' Same Enter-to-Tab behaviour for the house-number suffix field.
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub txtDodatakKucnomBroju_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDodatakKucnomBroju.TextChanged

    End Sub


    Private Sub nudPTT_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles nudPTT.KeyDown
        ' The NumericUpDown gets the same Enter-to-Tab handling as the text boxes above.
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub nudPTT_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPTT.ValueChanged

    End Sub

End Class
