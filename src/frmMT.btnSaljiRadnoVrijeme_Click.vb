' Saves the location record edited on this form into the MT table, then optionally reports its
' working hours. The click first asks MTZatvoreno whether the record is closed, then validates the
' form, with extra cadastral and mobile-unit checks when the Drzava setting is "2", and asks for
' confirmation. Next it connects with decrypted settings and inserts or updates the row keyed by
' nudID. It then stores that ID in the Param/MT setting, which the reporting step reads back. Only
' after a successful save does it call SaljiEcho and SaljiPoslovniProstor, and for Drzava "0" it
' renames the sent XML file.
Imports System.Data.SqlClient

Partial Public Class frmMT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every validation failure and every "No" answer returns before the database is touched, so a
    ''' partly filled form never produces a row.
    ''' </summary>
    Private Sub btnSaljiRadnoVrijeme_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaljiRadnoVrijeme.Click
        Dim objConn As SqlClient.SqlConnection
        Dim cmd As SqlClient.SqlCommand
        Dim strSQL As String
        Dim cn As String
        Dim myTable As DataTable
        Dim istekao As Boolean
        Dim kuriraj As Boolean

        ' A True result from MTZatvoreno for the current ID ends the handler before validation, so
        ' a closed location cannot be saved or reported from here.
        istekao = MTZatvoreno(nudID.Value)
        If istekao Then
            moj_msgbox(My.Resources.OPREZ & vbNewLine & vbNewLine & My.Resources.POSLOVNICA_JE_ZATVORENA, My.Resources.PROVJERA_POSLOVNICE,
                             MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Try
            ' Each required-field check follows the same pattern: Poruka shows the message and
            ' DoEvents lets the form repaint it. The 1500 ms Sleep then blocks the UI thread, and
            ' focus moves to the empty field before returning.
            If Len(txtNaziv.Text) = 0 Then
                Poruka(My.Resources.OBAVEZNO_UNESITE_NAZIV_MJESTA_)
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


            ' The cadastral checks form a chain. The parcel number is examined only when
            ' txtkatOpcina is filled, and the sub-parcel only when the parcel is filled. Each
            ' message fires only for Drzava "2". For example, with Drzava "2" and both
            ' txtkatOpcina and txtCestica empty, only the first message appears. With any other
            ' Drzava value all three may stay empty.
            If Len(txtkatOpcina.Text) = 0 Then
                If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                    Poruka("OBAVEZNO UNESITE KATASTARSKU OPĆINU")
                    My.Application.DoEvents()
                    Threading.Thread.Sleep(1500)
                    txtkatOpcina.Focus()
                    Exit Sub
                End If
            Else
                If Len(txtCestica.Text) = 0 Then
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        Poruka("OBAVEZNO UNESITE BROJ ČESTICE")
                        My.Application.DoEvents()
                        Threading.Thread.Sleep(1500)
                        txtCestica.Focus()
                        Exit Sub
                    End If
                Else
                    If Len(txtPodCestica.Text) = 0 Then
                        If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                            Poruka("OBAVEZNO UNESITE BROJ POD ČESTICE")
                            My.Application.DoEvents()
                            Threading.Thread.Sleep(1500)
                            txtPodCestica.Focus()
                            Exit Sub
                        End If
                    End If
                End If
            End If
            ' When filled, txtPokretna must be exactly one of A, B or C in either case. UCase lets
            ' "b" pass, while "AB" or "D" are rejected.
            If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                If Len(txtPokretna.Text) <> 0 Then
                    If UCase(txtPokretna.Text) <> "A" And UCase(txtPokretna.Text) <> "B" And UCase(txtPokretna.Text) <> "C" Then
                        Poruka("OZNAKA POKRETNOG MT-A MOŽE BITI A,B ILI C")
                        My.Application.DoEvents()
                        Threading.Thread.Sleep(1500)
                        txtPokretna.Focus()
                        Exit Sub
                    End If
                End If
            End If
            ' The default button is Yes. A No answer ends the handler before the settings file or
            ' the database is read.
            kuriraj = moj_msgbox(My.Resources.Jeste_li_sigurni, My.Resources.Mjesto_troška0, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No
            If kuriraj Then Exit Sub

            ' End terminates the whole application, not just this handler, so a missing
            ' SmartPOS.tom closes the program right after the message.
            If Not My.Computer.FileSystem.FileExists(Application.StartupPath & "\" & "SmartPOS.tom") Then
                moj_msgbox(My.Resources.NEDOSTAJE_SmartPOS_tom, "MT", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                End
            End If

            cn = ""
            objConn = New SqlClient.SqlConnection(cn)
            cmd = New SqlClient.SqlCommand("", objConn)

            Dim Str_Array(4) As String
            Dim MyReader As New System.IO.StreamReader(Application.StartupPath & "\" & "SmartPOS.tom")
            Str_Array = Split(MyReader.ReadLine(), "@")

            ' The connection string comes entirely from the four My.Settings values passed through
            ' Decrypt. Its connect timeout is 100 seconds, while each command below gets 30.
            cn = "Data Source=" & Decrypt(My.Settings.sql_srv) & ";Initial Catalog=" & Decrypt(My.Settings.sql_db) & ";Persist Security Info=True" & ";User ID=" & Decrypt(My.Settings.sql_usr) & ";Password=" & Decrypt(My.Settings.sql_pwd) & ";Connect Timeout=100"

            MyReader.Close()

            objConn.ConnectionString = cn

            ' The connection was created just above, so it is closed here and is opened once for
            ' both the lookup and the write.
            kuriraj = objConn.State = ConnectionState.Closed
            If kuriraj Then objConn.Open()

            myTable = New DataTable
            strSQL = ""

            ' The row count from this lookup picks the branch. Zero rows leads to INSERT.
            ' Otherwise UPDATE rewrites every row whose MT equals nudID.
            strSQL = "Select * from MT where MT=" & nudID.Value

            cmd.CommandText = strSQL
            cmd.CommandTimeout = 30
            ' The reader is fully loaded into myTable and closed before the next command runs. A
            ' SqlConnection without multiple active result sets cannot execute a second command
            ' while a reader is open on it.
            Dim dataReader As SqlClient.SqlDataReader = cmd.ExecuteReader()
            myTable.Load(dataReader)
            dataReader.Close()
            dataReader = Nothing

            If myTable.Rows.Count = 0 Then
                ' Text fields are written as quoted literals with each single quote doubled, so
                ' A'B is stored from 'A''B'. Numeric controls go in unquoted, and every time
                ' picker is written as a yyyy-MM-dd HH:mm:ss string. Vrsta is SelectedIndex + 1,
                ' so the first item gives 1 and no selection (-1) gives 0. OstaliTipovi becomes 1
                ' or 0 from the checkbox.
                strSQL = " INSERT INTO MT ( MT,NazivMT,IDMTVanjski,UserOrg,DatumOrg,Adresa,PTT,Grad,Drzava,Tel1,Tel2,Fax,Vrsta," &
                                           " PonOd,UtoOd,SriOd,CetOd,PetOd,SubOd,NedOd,PonDo,UtoDo,SriDo,CetDo,PetDo,SubDo,NedDo,KucniBroj,DodatakKucniBroj,Opcina,OstaliTipovi,OpisRadnoVrijeme," &
                                           " MTFiskalnaOznaka,BrojKatOpcine,BrojCestice,BrojPodCestice,TipPokretne) " &
                                           " VALUES ( " &
                                             nudID.Value & ",'" &
                                            Replace(txtNaziv.Text, "'", "''") & "'," &
                                            nudIDMTVanjski.Value & ",'" &
                                            Replace(My.User.Name, "'", "''") & "','" &
                                            Format(DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "','" &
                                            Replace(txtAdresa.Text, "'", "''") & "'," &
                                            nudPTT.Value & ",'" &
                                            Replace(txtGrad.Text, "'", "''") & "','" &
                                            Replace(txtDrzava.Text, "'", "''") & "','" &
                                            Replace(txtTel1.Text, "'", "''") & "','" &
                                            Replace(txtTel2.Text, "'", "''") & "','" &
                                            Replace(txtFax.Text, "'", "''") & "'," &
                                            cboVrsta.SelectedIndex + 1 & ",'" &
                                            Format(dtpPonOd.Value, "yyyy-MM-dd HH:mm:ss") & "','" &
                                            Format(dtpUtoOd.Value, "yyyy-MM-dd HH:mm:ss") & "','" &
                                            Format(dtpSriOd.Value, "yyyy-MM-dd HH:mm:ss") & "','" &
                                            Format(dtpCetOd.Value, "yyyy-MM-dd HH:mm:ss") & "','" &
                                            Format(dtpPetOd.Value, "yyyy-MM-dd HH:mm:ss") & "','" &
                                            Format(dtpSubOd.Value, "yyyy-MM-dd HH:mm:ss") & "','" &
                                            Format(dtpNedOd.Value, "yyyy-MM-dd HH:mm:ss") & "','" &
                                            Format(dtpPonDo.Value, "yyyy-MM-dd HH:mm:ss") & "','" &
                                            Format(dtpUtoDo.Value, "yyyy-MM-dd HH:mm:ss") & "','" &
                                            Format(dtpSriDo.Value, "yyyy-MM-dd HH:mm:ss") & "','" &
                                            Format(dtpCetDo.Value, "yyyy-MM-dd HH:mm:ss") & "','" &
                                            Format(dtpPetDo.Value, "yyyy-MM-dd HH:mm:ss") & "','" &
                                            Format(dtpSubDo.Value, "yyyy-MM-dd HH:mm:ss") & "','" &
                                            Format(dtpNedDo.Value, "yyyy-MM-dd HH:mm:ss") & "','" &
                                            Replace(txtKucniBroj.Text, "'", "''") & "','" &
                                            Replace(txtDodatakKucnomBroju.Text, "'", "''") & "','" &
                                             Replace(txtOpcina.Text, "'", "''") & "'," &
                                             IIf(chkOstaliTipovi.Checked, 1, 0) & ",'" &
                                            Replace(txtOpisRadnoVrijeme.Text, "'", "''") & "','" &
                                            Replace(txtFiskalnaOznaka.Text, "'", "''") & "','" &
                                            Replace(txtkatOpcina.Text, "'", "''") & "','" &
                                            Replace(txtCestica.Text, "'", "''") & "','" &
                                            Replace(txtPodCestica.Text, "'", "''") & "','" &
                                            Replace(txtPokretna.Text, "'", "''") & "')"

                ' On insert, the current user and time fill UserOrg and DatumOrg. The update below
                ' fills UserLast and DatumLast instead, leaving the creation fields as stored.
                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()
            Else

                ' The UPDATE sets the same columns as the INSERT, except the key MT and the
                ' creation user and time, with the same quoting and formatting rules.
                strSQL = " UPDATE MT " &
                          " SET NazivMT = '" & Replace(txtNaziv.Text, "'", "''") & "'," &
                           " IDMTVanjski = " & nudIDMTVanjski.Value & "," &
                            " UserLast = '" & Replace(My.User.Name, "'", "''") & "'," &
                            " DatumLast = '" & Format(DateTime.Now, "yyyy-MM-dd HH:mm:ss") & "'," &
                            " Adresa = '" & Replace(txtAdresa.Text, "'", "''") & "'," &
                            " PTT = " & nudPTT.Value & "," &
                            " Grad = '" & Replace(txtGrad.Text, "'", "''") & "'," &
                            " Drzava = '" & Replace(txtDrzava.Text, "'", "''") & "'," &
                            " Tel1 = '" & Replace(txtTel1.Text, "'", "''") & "'," &
                            " Tel2 = '" & Replace(txtTel2.Text, "'", "''") & "'," &
                            " Fax = '" & Replace(txtFax.Text, "'", "''") & "'," &
                            " Vrsta = " & cboVrsta.SelectedIndex + 1 & "," &
                            " PonOd = '" & Format(dtpPonOd.Value, "yyyy-MM-dd HH:mm:ss") & "'," &
                            " UtoOd = '" & Format(dtpUtoOd.Value, "yyyy-MM-dd HH:mm:ss") & "'," &
                            " SriOd = '" & Format(dtpSriOd.Value, "yyyy-MM-dd HH:mm:ss") & "'," &
                            " CetOd = '" & Format(dtpCetOd.Value, "yyyy-MM-dd HH:mm:ss") & "'," &
                            " PetOd = '" & Format(dtpPetOd.Value, "yyyy-MM-dd HH:mm:ss") & "'," &
                            " SubOd = '" & Format(dtpSubOd.Value, "yyyy-MM-dd HH:mm:ss") & "'," &
                            " NedOd = '" & Format(dtpNedOd.Value, "yyyy-MM-dd HH:mm:ss") & "'," &
                            " PonDo = '" & Format(dtpPonDo.Value, "yyyy-MM-dd HH:mm:ss") & "'," &
                            " UtoDo = '" & Format(dtpUtoDo.Value, "yyyy-MM-dd HH:mm:ss") & "'," &
                            " SriDo = '" & Format(dtpSriDo.Value, "yyyy-MM-dd HH:mm:ss") & "'," &
                            " CetDo = '" & Format(dtpCetDo.Value, "yyyy-MM-dd HH:mm:ss") & "'," &
                            " PetDo = '" & Format(dtpPetDo.Value, "yyyy-MM-dd HH:mm:ss") & "'," &
                            " SubDo = '" & Format(dtpSubDo.Value, "yyyy-MM-dd HH:mm:ss") & "'," &
                            " NedDo = '" & Format(dtpNedDo.Value, "yyyy-MM-dd HH:mm:ss") & "'," &
                            " KucniBroj = '" & Replace(txtKucniBroj.Text, "'", "''") & "'," &
                            " DodatakKucniBroj = '" & Replace(txtDodatakKucnomBroju.Text, "'", "''") & "'," &
                            " Opcina = '" & Replace(txtOpcina.Text, "'", "''") & "'," &
                            " OstaliTipovi = " & IIf(chkOstaliTipovi.Checked, 1, 0) & "," &
                            " OpisRadnoVrijeme='" & Replace(txtOpisRadnoVrijeme.Text, "'", "''") & "'," &
                            " MTFiskalnaOznaka='" & Replace(txtFiskalnaOznaka.Text, "'", "''") & "'," &
                            " BrojKatOpcine='" & Replace(txtkatOpcina.Text, "'", "''") & "'," &
                            " BrojCestice='" & Replace(txtCestica.Text, "'", "''") & "'," &
                            " BrojPodCestice='" & Replace(txtPodCestica.Text, "'", "''") & "'," &
                            " TipPokretne='" & Replace(txtPokretna.Text, "'", "''") & "'" &
                            " where MT = " & nudID.Value

                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()

            End If

            kuriraj = objConn.State = ConnectionState.Open
            If kuriraj Then objConn.Close()

            ' The ID is saved under Param/MT before reporting. The call to SaljiPoslovniProstor
            ' reads it back with GetSetting, falling back to "1" only if the setting is absent.
            SaveSetting(myEXEname, "Param", "MT", nudID.Value)

        Catch oEx As Exception
            ' Any exception from the file read, the connection or either SQL command lands here.
            ' It shows one generic save error and returns, so the echo and reporting below run
            ' only after a completed save.
            moj_msgbox(My.Resources.GREŠKA_PRI_SPREMANJU_MT,
                      My.Resources.MT,
                      MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

            Exit Sub
        End Try

        ' SaljiEcho's result gates the whole reporting step. When it returns False, the handler
        ' ends quietly with the record already saved.
        kuriraj = SaljiEcho()

        If kuriraj Then
            kuriraj = moj_msgbox(My.Resources.SERVER_POREZNE_UPRAVE_JE_DOSTU & vbNewLine & vbNewLine &
                                My.Resources.ŽELITE_LI_POSLATI_RADNO_VRIJEM, My.Resources.PRIJAVA_RADNOG_VREMENA, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = vbNo
            If kuriraj Then Exit Sub


            ' The application date is formatted as dd.MM.yyyy and converted back with CDate, which
            ' drops any time portion. The conversion depends on the current culture accepting that
            ' day-first format. A True result enables the confirmation below.
            kuriraj = SaljiPoslovniProstor(GetSetting(myEXEname, "Param", "MT", "1"), CDate(Format(dtpDatumPrimjene.Value, "dd.MM.yyyy")), False)


            If kuriraj Then
                ' After a successful send, the follow-up depends on Drzava. "0" renames the sent
                ' file and confirms, "2" only confirms, and any other value shows nothing.
                kuriraj = GetSetting(myEXEname, "Param", "Drzava", "0") = "0"
                If kuriraj Then

                    istekao = My.Computer.FileSystem.FileExists("c:\Smart\poslano.xml")

                    If istekao Then
                        Try
                            ' The sent file is renamed in its folder to a name built from the
                            ' resource prefix, the saved MT, the BrKase setting and the time as
                            ' dd-MM-yyyy HH-mm-ss. Dashes replace colons because Windows file
                            ' names cannot contain colons. Any rename error is swallowed, so the
                            ' confirmation still appears.
                            My.Computer.FileSystem.RenameFile("c:\Smart\poslano.xml", My.Resources.Prijava_radnog_vremena_MT & GetSetting(myEXEname, "Param", "MT", "0") & "- Kasa " & GetSetting(myEXEname, "Param", "BrKase", "0") & "- Vrijeme prijave " & Format(Now, "dd-MM-yyyy HH-mm-ss") & ".xml")
                        Catch oEx As Exception
                        End Try

                    End If

                    moj_msgbox(My.Resources.RADNO_VRIJEME_POSLOVNOG_PROSTO, My.Resources.PRIJAVA_RADNOG_VREMENA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Else
                    ' Drzava "2" gets the same confirmation message, but no file rename is
                    ' attempted for it.
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then moj_msgbox(My.Resources.RADNO_VRIJEME_POSLOVNOG_PROSTO, My.Resources.PRIJAVA_RADNOG_VREMENA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                End If
            End If

        End If

    End Sub
End Class
