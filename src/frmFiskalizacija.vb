' Prepares a register for fiscalization and then fiscalizes it, with one Fiskalizacija row per
' OIB, MT and BrKase holding the state. The user picks a .pfx or .p12 file and its password.
' ProvjeraCertifikata imports the file, checks that the subject contains the OIB, sorts the
' certificate into demo or production by its issuer, and copies it into the certificate folder.
' PostavljanjeCertifikata then inserts or updates the row with the encrypted password, and Postavi
' reads the row back to decide which buttons are enabled. Fiskalizing runs an echo test, registers
' the MT record, marks invoices and sets Fiskalizirano=1, in that order. The registry setting
' "Drzava" chooses the branch; only "0" and "2" are handled, and the globals myCertDEMO and
' myCertPwd carry the chosen certificate's kind and password out of the form.
Imports System.ServiceModel
Imports System.ServiceModel.Description
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography.Xml
Imports System.Xml
Imports System.Security.Cryptography
Imports System.IO
Imports System.Threading

''' <summary>
''' State lives in the database row and in shared globals (myCertDEMO, myCertPwd, mOIBKorisnika),
''' not in form fields, so every handler re-reads registry settings and the row.
''' </summary>
Public Class frmFiskalizacija

    ''' <summary>
    ''' Cancel handler. For "Drzava" 0 or 2 it may warn that the register is not fiscalized, then
    ''' closes the form in every case.
    ''' </summary>
    Private Sub btnOdustani_Click(sender As System.Object, e As System.EventArgs) Handles btnOdustani.Click

        ' GetSetting falls back to "0" when the value is missing, so an unset registry key follows
        ' the "0" path.
        If (GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Or GetSetting(myEXEname, "Param", "Drzava", "0") = "2") Then
            ' Called before the condition below reads myFiskalizirano and myCertDEMO.
            ProvjeriSveZaFiskalizaciju()

            ' DateSerial drops the time part of dtpDatum, so the test compares calendar days only.
            ' Taken together, the three groups fire when the day is on or after the fixed cutoff
            ' and the register is either not fiscalized, or fiscalized with a demo certificate.
            If (DateSerial(dtpDatum.Value.Year, dtpDatum.Value.Month, dtpDatum.Value.Day) >= DateSerial(2013, 1, 1) And myFiskalizirano = False) Or (DateSerial(dtpDatum.Value.Year, dtpDatum.Value.Month, dtpDatum.Value.Day) >= DateSerial(2013, 1, 1) And myFiskalizirano = True And myCertDEMO = True) Or (DateSerial(dtpDatum.Value.Year, dtpDatum.Value.Month, dtpDatum.Value.Day) >= DateSerial(2013, 1, 1) And myFiskalizirano = False And myCertDEMO = False) Then

                ' The warning is shown only when NijePotrebnoFiskalizirati also reports that
                ' fiscalization is needed.
                If NijePotrebnoFiskalizirati() = False Then
                    moj_msgbox(My.Resources.BLAGAJNA_NIJE_FISKALIZIRANA, "SmartPOS", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                End If
            End If

        End If

        ' The message only informs; closing happens whatever the branches decided.
        Me.Close()
    End Sub

    ''' <summary>
    ''' The password is required before browsing, so the path and the password are always filled
    ''' together before any validation runs.
    ''' </summary>
    Private Sub btnPotraziCert_Click(sender As System.Object, e As System.EventArgs) Handles btnPotraziCert.Click
        If Len(txtCertPwd.Text) = 0 Then
            moj_msgbox(My.Resources.NEDOSTAJE_ZAPORKA_CERTIFIKATA & vbCrLf & vbCrLf & My.Resources.UPIŠITE_ZAPORKU_CERTIFIKATA, My.Resources.PAŽNJA0, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtCertPwd.Clear()
            txtCertPwd.Focus()
        Else
            Dim ofd As OpenFileDialog = New OpenFileDialog()

            ' Starts in the same folder that ProvjeraCertifikata copies accepted certificates
            ' into, so an already stored certificate is easy to pick again.
            ofd.InitialDirectory = "C:\Smart\Cert"
            ofd.Filter = "Certifikat (*.pfx)|*.pfx|Certifikat (*.p12)|*.p12"

            If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtCertPath.Text = ofd.FileName
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the file imports with the typed password, its subject contains the
    ''' OIB, and its kind matches DEMO (True means the caller wants a demo certificate). On success
    ''' the file is copied into the certificate folder and myCertDEMO and myCertPwd are set.
    ''' Failures clear both text boxes, except a kind mismatch, which keeps them so the user can
    ''' press the other button.
    ''' </summary>
    Private Function ProvjeraCertifikata(DEMO As Boolean) As Boolean
        If Len(txtCertPwd.Text) = 0 Or Len(txtCertPath.Text) = 0 Then
            moj_msgbox(My.Resources.UNESITE_ZAPORKU_CERTIFIKATA_I_, My.Resources.PRIPREMA_FISKALIZACIJE, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
            txtCertPath.Clear()
            txtCertPwd.Clear()
            Return False
        End If

        Try
            Dim Rjesenje As String

            ' ProvjeriCertifikat answers with three values: "Greska" for any failure, "DEMO" for a
            ' demo issuer, and an empty string for a production certificate.
            Rjesenje = ProvjeriCertifikat(txtCertPwd.Text)

            If Rjesenje = "Greska" Then
                myCertPwd = ""
                txtCertPath.Clear()
                txtCertPwd.Clear()
                Return False
            Else
                ' Example: pressing the demo button (DEMO=True) with a production certificate
                ' gives Rjesenje="" and lands here, so it returns False without copying anything.
                If DEMO = True And Rjesenje <> "DEMO" Then
                    moj_msgbox(My.Resources.ODABRANI_CERTIFIKAT_NIJE_DEMO_, My.Resources.PROVJERA, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                    Return False
                ElseIf DEMO = False And Rjesenje = "DEMO" Then
                    moj_msgbox(My.Resources.ODABRANI_CERTIFIKAT_NIJE_PRODU, My.Resources.PROVJERA, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                    Return False
                ElseIf Rjesenje = "DEMO" Then
                    ' The full-path comparison, ignoring case, stops the file from being copied
                    ' onto itself when the user picked the already stored copy. The True argument
                    ' to File.Copy overwrites an earlier demo certificate for the same OIB.
                    If Not String.Equals(IO.Path.GetFullPath(txtCertPath.Text), IO.Path.GetFullPath("C:\Smart\Cert\DEMO" & mOIBKorisnika & ".pfx"), StringComparison.OrdinalIgnoreCase) Then
                        IO.File.Copy(txtCertPath.Text, "C:\Smart\Cert\DEMO" & mOIBKorisnika & ".pfx", True)
                    End If
                    ' The globals are set only after the copy succeeds; a failing copy jumps to
                    ' the Catch, and the previous values stay.
                    myCertDEMO = True
                    myCertPwd = txtCertPwd.Text
                    Return True
                ElseIf Rjesenje = "Greska" Then
                    myCertPwd = ""
                    txtCertPath.Clear()
                    txtCertPwd.Clear()
                    Return False
                Else
                    ' Production files are named by the OIB alone and demo files carry the "DEMO"
                    ' prefix, so both certificates of one OIB can sit in the folder together.
                    ' PostavljanjeCertifikata later looks for exactly these names.
                    If Not String.Equals(IO.Path.GetFullPath(txtCertPath.Text), IO.Path.GetFullPath("C:\Smart\Cert\" & mOIBKorisnika & ".pfx"), StringComparison.OrdinalIgnoreCase) Then
                        IO.File.Copy(txtCertPath.Text, "C:\Smart\Cert\" & mOIBKorisnika & ".pfx", True)
                    End If
                    myCertDEMO = False
                    myCertPwd = txtCertPwd.Text
                    Return True
                End If
            End If


        Catch ex As Exception
            ' Exceptions here come from path resolution or the file copy; import and OIB errors
            ' are already reported inside ProvjeriCertifikat.
            moj_msgbox(My.Resources.GREŠKA_PRI_KOPIRANJU_CERTIFIKA & vbCrLf & ex.Message & vbCrLf & My.Resources.ZOVITE_SERVIS, My.Resources.PAŽNJA1, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

            txtCertPath.Clear()
            txtCertPwd.Clear()

            Return False
        End Try

    End Function

    ''' <summary>
    ''' Imports the certificate through DohvatiCertifikat and does a substring test of the subject
    ''' against mOIBKorisnika. It then classifies the issuer according to "Drzava". Every exception
    ''' maps to "Greska", so callers only ever see the three strings.
    ''' </summary>
    Private Function ProvjeriCertifikat(CertPwd As String) As String
        Dim cert As New X509Certificate2
        Try
            Dim ImeCert As String

            cert = DohvatiCertifikat("FISKAL 1")

            ' Nothing means the import failed, and DohvatiCertifikat has already shown the error.
            If IsNothing(cert) = True Then
                Return "Greska"
            Else
                ImeCert = cert.Subject

                ' InStr returns 0 when the OIB does not occur anywhere in the subject text. This
                ' is a plain substring test, not a check of a particular field.
                If InStr(ImeCert, mOIBKorisnika) = 0 Then
                    moj_msgbox(My.Resources.OIB_KORISNIKA_NE_ODGOVARA_OIB_, My.Resources.PROVJERA, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                    Return "Greska"
                Else
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then
                        Dim items(2) As Object
                        Dim CertInfo As String = ""
                        ' Split on commas and take the text before the first comma of the issuer
                        ' name. Any occurrence of "DEMO" there, in any letter case, marks a demo
                        ' certificate.
                        items = Split(cert.IssuerName.Name, ",")
                        CertInfo = items(0)

                        If InStr(CertInfo.ToUpper, "DEMO") <> 0 Then
                            Return "DEMO"
                        Else
                            Return ""
                        End If

                    ElseIf GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        Dim itemsSLO(2) As Object
                        Dim CertInfo As String = ""
                        itemsSLO = Split(cert.Issuer, ",")
                        CertInfo = itemsSLO(0)

                        ' For "2" the first issuer component must equal this text exactly after
                        ' upper-casing. For example, "CN=Tax CA Test, O=..." gives "DEMO", and
                        ' anything else counts as production.
                        If CertInfo.ToUpper = "CN=TAX CA TEST" Then
                            Return "DEMO"
                        Else
                            Return ""
                        End If

                    End If
                End If
            End If

            ' Reached when "Drzava" is neither "0" nor "2", so in that case every certificate is
            ' rejected.
            Return "Greska"

        Catch ex As Exception
            Return "Greska"
        Finally
            ' The Finally block runs after the return value is already fixed, so Reset releases
            ' the certificate without changing the string returned.
            If cert IsNot Nothing Then
                cert.Reset()
            End If
        End Try

    End Function

    ''' <summary>
    ''' Forwards to the three-argument overload with the current user's personal store.
    ''' </summary>
    Private Function DohvatiCertifikat(certificateSubject As String) As X509Certificate2
        Return DohvatiCertifikat(certificateSubject, StoreLocation.CurrentUser, StoreName.My)
    End Function

    ''' <summary>
    ''' Imports the file named in txtCertPath with the password in txtCertPwd. MachineKeySet places
    ''' the private key in the machine key store rather than the user's. A wrong password or an
    ''' unreadable file throws; the error is shown and Nothing is returned, which ProvjeriCertifikat
    ''' turns into "Greska".
    ''' </summary>
    Private Function DohvatiCertifikat(certificateSubject As String, storeLocation As StoreLocation, storeName As StoreName) As X509Certificate2
        Dim cert As New X509Certificate2

        Try
            cert.Import(txtCertPath.Text, txtCertPwd.Text, X509KeyStorageFlags.MachineKeySet)

            Return cert

        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA3 & vbCrLf & vbCrLf & ex.Message, My.Resources.PROVJERA_CERTIFIKATA, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)

            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Production button. It clears the previous echo and MT indicators, then writes to the
    ''' database only if a production certificate passes validation.
    ''' </summary>
    Private Sub btnPripremaFiskalizacije_Click(sender As System.Object, e As System.EventArgs) Handles btnPostaviProdukcijskiCert.Click
        picNOK_Echo.Visible = False
        picOK_Echo.Visible = False
        picNOK_PrijavaMT.Visible = False
        picOK_PrijavaMT.Visible = False
        lblEcho.Visible = False
        lblFiskalMT.Visible = False

        If ProvjeraCertifikata(False) = True Then
            PostavljanjeCertifikata()
        End If
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then checks the OIB length for the current "Drzava", checks that the
    ''' stored certificate file exists, and checks that the MT exists. It then inserts or updates
    ''' the Fiskalizacija row and refreshes the form with Postavi. It relies on myCertDEMO, which
    ''' ProvjeraCertifikata has just set, to choose the file name and the columns to write.
    ''' </summary>
    Private Sub PostavljanjeCertifikata()
        lblStatus.Visible = False

        If Len(txtCertPwd.Text) = 0 Or Len(txtCertPath.Text) = 0 Then
            moj_msgbox(My.Resources.UNESITE_ZAPORKU_CERTIFIKATA_I_, My.Resources.PRIPREMA_FISKALIZACIJE, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
            txtCertPath.Clear()
            txtCertPwd.Clear()
        Else

            ' Answering No leaves the database untouched, but the certificate file copied by
            ' ProvjeraCertifikata stays in the folder.
            If moj_msgbox(My.Resources.PRIPREMA_BLAGAJNE_ZA_FISKALIZA & vbCrLf & vbCrLf & My.Resources.JESTE_LI_SIGURNI0, My.Resources.PAŽNJA2, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then
                Exit Sub
            Else
                Dim cmd As SqlClient.SqlCommand
                Dim SqlString As String = ""
                ' The command is tied to the shared connection and to mTransaction, so its writes
                ' belong to whatever transaction is current there. A timeout of 0 means no
                ' timeout.
                cmd = New SqlClient.SqlCommand("", myConnection, mTransaction)
                cmd.CommandTimeout = 0
                Dim PripremaBlagajne As Boolean = False
                Dim FiskalizirajBlagajne As Boolean = False
                Dim dtTPR As DataTable
                Dim DT As DataTable
                dtTPR = New DataTable
                DT = New DataTable


                Try

                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then

                        ' "0" requires an 11-character OIB and "2" an 8-character one. Len counts
                        ' characters, not digits, and other "Drzava" values skip the check.
                        If Len(mOIBKorisnika) <> 11 Then
                            moj_msgbox(My.Resources.OIB_MORA_SADRŽAVATI_11_ZNAMENK & vbCrLf & vbCrLf & My.Resources.ZOVITE_SERVIS & vbCrLf & vbCrLf & My.Resources.BLAGAJNA_NEĆE_BITI_PRIPREMLJEN, My.Resources.PAŽNJA0, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        End If

                    ElseIf GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then

                        If Len(mOIBKorisnika) <> 8 Then
                            moj_msgbox(My.Resources.OIB_MORA_SADRŽAVATI_8_ZNAMENAK & vbCrLf & vbCrLf & My.Resources.ZOVITE_SERVIS & vbCrLf & vbCrLf & My.Resources.BLAGAJNA_NEĆE_BITI_PRIPREMLJEN, My.Resources.PAŽNJA0, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        End If

                    End If


                    ' Looks for the same file name ProvjeraCertifikata produced for the current
                    ' kind, for example DEMO plus the OIB plus ".pfx" when myCertDEMO is True.
                    If Not IO.File.Exists(IIf(myCertDEMO = True, "C:\Smart\Cert\DEMO" & mOIBKorisnika & ".pfx", "C:\Smart\Cert\" & mOIBKorisnika & ".pfx")) Then
                        moj_msgbox(My.Resources.NEDOSTAJE_CERTIFIKAT & vbCrLf & vbCrLf & My.Resources.ZOVITE_SERVIS, My.Resources.PAŽNJA0, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        txtCertPath.Clear()
                        Exit Sub
                    End If

                    If Len(txtCertPwd.Text) = 0 Then
                        moj_msgbox(My.Resources.NEDOSTAJE_ZAPORKA_CERTIFIKATA & vbCrLf & vbCrLf & My.Resources.UPIŠITE_ZAPORKU_CERTIFIKATA, My.Resources.PAŽNJA0, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        txtCertPwd.Clear()
                        txtCertPwd.Focus()
                        Exit Sub
                    Else
                        Dim dtMT As DataTable
                        dtMT = Nothing
                        ' The MT number comes from the registry and defaults to "1"; without a
                        ' matching MT row nothing is written.
                        dtMT = SelectResult("Select * from MT where MT=" & GetSetting(myEXEname, "Param", "MT", "1"), False, Nothing)
                        If dtMT.Rows.Count = 0 Then
                            moj_msgbox(My.Resources.MJESTO_TROŠKA_NE_POSTOJI_U_TAB & vbCrLf & vbCrLf & My.Resources.UNESITE_MJESTO_TROŠKA, My.Resources.PROVJERA_MT, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        End If

                        ' The key OIB + MT + BrKase identifies the register. Only the first
                        ' returned row is inspected below.
                        DT = SelectResult("Select * from Fiskalizacija where MT=" & GetSetting(myEXEname, "Param", "MT", "1") & " and BrKase=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and OIB='" & mOIBKorisnika & "'", False, Nothing)

                        If DT.Rows.Count > 0 Then
                            ' Shows the existing row's Hea lines and whether a demo or production
                            ' password is already stored (a non-empty column). Yes switches to
                            ' updating that row, and No aborts without changes.
                            If moj_msgbox(My.Resources.POSTOJI_BLAGAJNA_ISTOG_BROJA_N & vbCrLf & vbCrLf & DT.Rows(0).Item("Hea1") & vbCrLf & DT.Rows(0).Item("Hea2") & vbCrLf & DT.Rows(0).Item("Hea3") & vbCrLf & DT.Rows(0).Item("Hea4") & vbCrLf & DT.Rows(0).Item("Hea5") & vbCrLf & My.Resources.DEMO_CERTIFIKAT & IIf(Len(DT.Rows(0).Item("CertPwdDemo")) > 0, My.Resources.DA2, My.Resources.NE2) & vbCrLf & My.Resources.PRODUKCIJSKI_CERTIFIKAT & IIf(Len(DT.Rows(0).Item("CertPwd")) > 0, My.Resources.DA2, My.Resources.NE2) & vbCrLf & vbCrLf & My.Resources.ŽELITE_LI_NASTAVITI0, My.Resources.KONTROLA_LOKALNO, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then
                                moj_msgbox(My.Resources.BLAGAJNA_NIJE_PRIPREMLJENA_ZA_, My.Resources.PAŽNJA1, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                Exit Sub
                            Else
                                PripremaBlagajne = True
                            End If
                        End If

                        ' Insert path. Only the password column for the current kind is filled,
                        ' and the other gets an empty string. IIf evaluates both of its branches,
                        ' so Encrypt runs even when its result is discarded.
                        If PripremaBlagajne = False Then
                            Try
                                ' Pripremi blagajnu za fiskalizaciju
                                SqlString = "INSERT INTO Fiskalizacija (OIB,MT,BrKase,CertPwd,DatumPripreme,Pripremljeno,DatumFiskalizacije,Fiskalizirano,Hea1,Hea2,Hea3,Hea4,Hea5,CertPwdDemo) Values (@OIB,@MT,@BrKase,@CertPwd,@DatumPripreme,@Pripremljeno,@DatumFiskalizacije,0,@Hea1,@Hea2,@Hea3,@Hea4,@Hea5,@CertPwdDemo)"
                                cmd.Parameters.AddWithValue("@OIB", mOIBKorisnika)
                                cmd.Parameters.AddWithValue("@MT", GetSetting(myEXEname, "Param", "MT", "1"))
                                cmd.Parameters.AddWithValue("@BrKase", GetSetting(myEXEname, "Param", "BrKase", "0"))
                                cmd.Parameters.AddWithValue("@CertPwd", IIf(myCertDEMO = True, "", Encrypt(txtCertPwd.Text)))
                                ' A demo preparation stamps DatumPripreme with the current time
                                ' and puts a fixed placeholder in DatumFiskalizacije; a production
                                ' one does the reverse. Fiskalizirano always starts at 0.
                                cmd.Parameters.AddWithValue("@DatumPripreme", IIf(myCertDEMO = True, Format(Now, "yyyy-MM-dd HH:mm:ss"), "1900-01-01 00:00:00"))
                                cmd.Parameters.AddWithValue("@Pripremljeno", IIf(chkSlanjeRacunaNaDemo.Checked = True, 1, 0))
                                cmd.Parameters.AddWithValue("@DatumFiskalizacije", IIf(myCertDEMO = True, "1900-01-01 00:00:00", Format(Now, "yyyy-MM-dd HH:mm:ss")))
                                cmd.Parameters.AddWithValue("@Hea1", Hea1 & "")
                                cmd.Parameters.AddWithValue("@Hea2", Hea2 & "")
                                cmd.Parameters.AddWithValue("@Hea3", Hea3 & "")
                                cmd.Parameters.AddWithValue("@Hea4", Hea4 & "")
                                cmd.Parameters.AddWithValue("@Hea5", Hea5 & "")
                                cmd.Parameters.AddWithValue("@CertPwdDemo", IIf(myCertDEMO = True, Encrypt(txtCertPwd.Text), ""))
                                cmd.CommandText = SqlString
                                cmd.ExecuteNonQuery()
                            Catch ex As Exception
                                moj_msgbox(My.Resources.GREŠKA_PRI_UNOSU_PODATAKA_O_PR0 & vbCrLf & vbCrLf & ex.Message & vbCrLf & vbCrLf & My.Resources.BLAGAJNA_NIJE_PRIPREMLJENA_ZA_0, My.Resources.PAŽNJA1, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
                                Exit Sub
                            End Try
                        Else
                            Try
                                ' Update path. It touches only the columns of the current kind, so
                                ' preparing production keeps the stored demo password, and the
                                ' reverse. Example: demo first, then production, leaves both
                                ' CertPwdDemo and CertPwd filled, and Postavi then shows the
                                ' "prepared for production" state.
                                If myCertDEMO = False Then
                                    SqlString = "UPDATE Fiskalizacija SET  CertPwd=@CertPwd, DatumFiskalizacije=@DatumFiskalizacije where OIB=@OIB and MT=@MT and BrKase=@BrKase"
                                    cmd.Parameters.AddWithValue("@CertPwd", Encrypt(txtCertPwd.Text))
                                    cmd.Parameters.AddWithValue("@DatumFiskalizacije", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                                Else
                                    SqlString = "UPDATE Fiskalizacija SET  DatumPripreme=@DatumPripreme, CertPwdDemo=@CertPwdDemo, Pripremljeno=@Pripremljeno where OIB=@OIB and MT=@MT and BrKase=@BrKase"
                                    cmd.Parameters.AddWithValue("@DatumPripreme", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                                    cmd.Parameters.AddWithValue("@CertPwdDemo", Encrypt(txtCertPwd.Text))
                                    cmd.Parameters.AddWithValue("@Pripremljeno", IIf(chkSlanjeRacunaNaDemo.Checked = True, 1, 0))
                                End If
                                ' SqlClient binds parameters by name, so adding the key parameters
                                ' after the kind-specific ones is fine.
                                cmd.Parameters.AddWithValue("@OIB", mOIBKorisnika)
                                cmd.Parameters.AddWithValue("@MT", GetSetting(myEXEname, "Param", "MT", "1"))
                                cmd.Parameters.AddWithValue("@BrKase", GetSetting(myEXEname, "Param", "BrKase", "0"))
                                cmd.CommandText = SqlString
                                cmd.ExecuteNonQuery()
                            Catch ex As Exception
                                moj_msgbox(My.Resources.GREŠKA_PRI_UNOSU_PODATAKA_O_PR0 & vbCrLf & vbCrLf & ex.Message & vbCrLf & vbCrLf & My.Resources.BLAGAJNA_NIJE_PRIPREMLJENA_ZA_0, My.Resources.PAŽNJA1, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
                                Exit Sub
                            End Try
                        End If

                        If myCertDEMO = True Then
                            lblStatus.Text = My.Resources.DEMO_BLAGAJNA_JE_USPJEŠNO_PRIP
                            lblStatus.Visible = True
                        Else

                            ' Only a production preparation resets "ObavijestFiskalizacija" to "0"
                            ' in the registry.
                            SaveSetting(myEXEname, "Param", "ObavijestFiskalizacija", "0")

                            lblStatus.Text = My.Resources.BLAGAJNA_JE_USPJEŠNO_PRIPREMLJ
                            lblStatus.Visible = True
                        End If

                        ' Postavi clears both text boxes and recomputes button states from the row
                        ' just written.
                        Postavi()
                    End If

                Catch ex As Exception
                    moj_msgbox(My.Resources.GREŠKA_PRI_PRIPREMI_FISKALIZAC & vbCrLf & vbCrLf & ex.Message & vbCrLf & vbCrLf & My.Resources.BLAGAJNA_NIJE_PRIPREMLJENA_ZA_0, My.Resources.PAŽNJA1, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End Try

            End If
        End If
    End Sub

    Private Function AzurirajRacuneKodFiskalizacije() As Boolean
        Dim SqlString As String = ""
        Dim cmd As SqlClient.SqlCommand
        cmd = New SqlClient.SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0


        Try
            ' Paired with the poruka_radim(True, ...) calls on both the success and the error
            ' exit.
            poruka_radim(False, "", "")
            My.Application.DoEvents()
            cmd.Parameters.AddWithValue("@MT", GetSetting(myEXEname, "Param", "MT", "1"))
            cmd.Parameters.AddWithValue("@Kasa", GetSetting(myEXEname, "Param", "BrKase", "0"))
            SqlString = "UPDATE MPRGlava SET ZKI='$' where MT=@MT and Kasa=@Kasa AND ZKI=''"
            cmd.CommandText = SqlString
            cmd.ExecuteNonQuery()

            SqlString = "UPDATE RacuniG SET ZKI='$' where MT=@MT and Kasa=@Kasa AND ZKI=''"
            cmd.CommandText = SqlString
            cmd.ExecuteNonQuery()

            poruka_radim(True, "", "")
            Return True
        Catch ex As Exception
            poruka_radim(True, "", "")
            moj_msgbox(My.Resources.GREŠKA_PRI_AŽURIRANJU_TABLICA_ & vbCrLf & vbCrLf & ex.Message, My.Resources.PRIPREMA_FISKALIZACIJE, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Builds the working-hours text from the MT row and sends the MT record through the service
    ''' for the current "Drzava". It returns True only when the service reports success; for other
    ''' "Drzava" values the function ends without a Return and gives False.
    ''' </summary>
    Private Function SaljiPoslovniProstor(mMT As Integer) As Boolean
        Dim rezultatSaljiPP As XmlDocument = New XmlDocument()
        Me.lblFiskalMT.Visible = True
        My.Application.DoEvents()
        ' DoEvents lets the label paint before the thread blocks, first for two seconds and then
        ' during the service call.
        Thread.Sleep(2000)

        Try
            Dim dtMT As DataTable
            dtMT = Nothing
            dtMT = SelectResult("Select * from MT where MT=" & GetSetting(myEXEname, "Param", "MT", "1"), False, Nothing)
            If dtMT.Rows.Count = 0 Then
                moj_msgbox(My.Resources.MJESTO_TROŠKA_NE_POSTOJI_U_TAB & vbCrLf & vbCrLf & My.Resources.UNESITE_MJESTO_TROŠKA, My.Resources.PROVJERA_MT, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                Return (False)
            End If

            Dim RadnoVrijeme As String
            RadnoVrijeme = ""

            ' A non-empty free-text description wins; otherwise the text is built day by day from
            ' the Od/Do time columns.
            If dtMT.Rows(0).Item("OpisRadnoVrijeme") <> "" Then
                RadnoVrijeme = dtMT.Rows(0).Item("OpisRadnoVrijeme")
            Else


                ' Each day adds its resource prefix, then the start time, a dash and the end time.
                ' For example, Monday values of 08:00 and 16:00 add "08:00-16:00" after the Monday
                ' prefix.
                RadnoVrijeme = My.Resources.PON & Format(dtMT.Rows(0).Item("PonOd"), "HH:mm") & "-" & Format(dtMT.Rows(0).Item("PonDo"), "HH:mm")
                RadnoVrijeme = RadnoVrijeme & My.Resources._UTO & Format(dtMT.Rows(0).Item("UtoOd"), "HH:mm") & "-" & Format(dtMT.Rows(0).Item("UtoDo"), "HH:mm")
                RadnoVrijeme = RadnoVrijeme & My.Resources._SRI & Format(dtMT.Rows(0).Item("SriOd"), "HH:mm") & "-" & Format(dtMT.Rows(0).Item("SriDo"), "HH:mm")
                RadnoVrijeme = RadnoVrijeme & My.Resources._ČET & Format(dtMT.Rows(0).Item("CetOd"), "HH:mm") & "-" & Format(dtMT.Rows(0).Item("CetDo"), "HH:mm")
                RadnoVrijeme = RadnoVrijeme & My.Resources._PET & Format(dtMT.Rows(0).Item("PetOd"), "HH:mm") & "-" & Format(dtMT.Rows(0).Item("PetDo"), "HH:mm")
                RadnoVrijeme = RadnoVrijeme & My.Resources._SUB & Format(dtMT.Rows(0).Item("SubOd"), "HH:mm") & "-" & Format(dtMT.Rows(0).Item("SubDo"), "HH:mm")
                RadnoVrijeme = RadnoVrijeme & My.Resources._NED & Format(dtMT.Rows(0).Item("NedOd"), "HH:mm") & "-" & Format(dtMT.Rows(0).Item("NedDo"), "HH:mm")
            End If

            If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then

                ' The FiscalMT call counts as successful when it returns a non-Nothing
                ' XmlDocument.
                rezultatSaljiPP = FiscalMT(mOIBKorisnika, FiskMTOznaka(dtMT.Rows(0).Item("MT")), dtMT.Rows(0).Item("Adresa"), dtMT.Rows(0).Item("KucniBroj"), dtMT.Rows(0).Item("DodatakKucniBroj"), dtMT.Rows(0).Item("PTT"), dtMT.Rows(0).Item("Grad"), dtMT.Rows(0).Item("Opcina"), RadnoVrijeme, Now, dtMT.Rows(0).Item("OstaliTipovi"), False)

                If IsNothing(rezultatSaljiPP) = False Then
                    picOK_PrijavaMT.Visible = True
                    My.Application.DoEvents()
                    Return (True)
                Else
                    picNOK_PrijavaMT.Visible = True
                    My.Application.DoEvents()
                    moj_msgbox(My.Resources.GREŠKA_PRI_PRIJAVI_POSLOVNE_JE & vbCrLf & vbCrLf & My.Resources.BLAGAJNA_NIJE_PRIPREMLJENA_ZA_0, My.Resources.PRIJAVA_POSLOVNE_JEDINICE, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
                    Return (False)
                End If

            ElseIf GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then

                ' The answer is a semicolon-separated string. The second field must be "OK" and
                ' the third carries the error text. An answer with fewer fields makes the indexing
                ' throw, and the Catch then reports failure.
                Dim returnString As String = SmartFiskalSLO.Alati.SLO_PoslovniProstor(myConnection.ConnectionString, dtMT.Rows(0).Item("MT"), mOIBKorisnika, myCertDEMO, "", True, "", Now)
                Dim rezultat As String() = Split(returnString, ";")

                If rezultat(1) = "OK" Then
                    picOK_PrijavaMT.Visible = True
                    My.Application.DoEvents()
                    Return (True)
                Else
                    picNOK_PrijavaMT.Visible = True
                    My.Application.DoEvents()
                    moj_msgbox(My.Resources.GREŠKA_PRI_PRIJAVI_POSLOVNE_JE & vbCrLf & vbCrLf & My.Resources.BLAGAJNA_NIJE_PRIPREMLJENA_ZA_0 & vbCrLf & vbCrLf & rezultat(2), My.Resources.PRIJAVA_POSLOVNE_JEDINICE, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
                    Return (False)
                End If
            End If

        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_PRIJAVI_POSLOVNE_JE & vbCrLf & vbCrLf & ex.Message & My.Resources.BLAGAJNA_NIJE_PRIPREMLJENA_ZA_0, My.Resources.PRIJAVA_POSLOVNE_JEDINICE, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            Return (False)
        End Try
    End Function

    ''' <summary>
    ''' Fills the password from the on-screen keyboard instead of the physical one.
    ''' </summary>
    Private Sub btnCertPwd_Click(sender As System.Object, e As System.EventArgs) Handles btnCertPwd.Click
        txtCertPwd.Text = frmTipkovnica.ABC(True, False, False, False, False, "")
    End Sub

    ''' <summary>
    ''' Builds the initial control states from the stored row.
    ''' </summary>
    Private Sub frmFiskalizacija_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Postavi()
    End Sub

    ''' <summary>
    ''' Maps the stored row to one of four states. Fiscalized: everything is disabled. Production
    ''' password stored: only btnFiskaliziraj is enabled. Only a demo password: the production
    ''' button and the checkbox are enabled. Nothing stored: both certificate buttons are enabled.
    ''' With no row, or on any read error, the controls keep their current state because exceptions
    ''' are swallowed.
    ''' </summary>
    Private Sub Postavi()
        txtCertPath.Clear()
        txtCertPwd.Clear()
        lblEcho.Visible = False
        lblFiskalMT.Visible = False
        picNOK_Echo.Visible = False
        picOK_Echo.Visible = False
        picNOK_PrijavaMT.Visible = False
        picOK_PrijavaMT.Visible = False
        lblStatus.Visible = False

        Dim DT As DataTable
        DT = Nothing
        Try
            DT = SelectResult("Select * from Fiskalizacija where MT=" & GetSetting(myEXEname, "Param", "MT", "1") & " and BrKase=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and OIB='" & mOIBKorisnika & "'", False, Nothing)

            If DT.Rows.Count > 0 Then
                ' Fiskalizirano is tested first, so a fiscalized row never reaches the password
                ' tests below.
                If DT.Rows(0).Item("Fiskalizirano") = True Then
                    lblStatus.Text = My.Resources.FISKAL_BLAGAJNA_JE_FISKALIZIRA
                    lblStatus.Visible = True
                    gbPripremaFiskalizacije.Enabled = False
                    btnPostaviDemoCert.Enabled = False
                    btnPostaviProdukcijskiCert.Enabled = False
                    chkSlanjeRacunaNaDemo.Enabled = False
                    btnFiskaliziraj.Enabled = False
                ElseIf (Len(DT.Rows(0).Item("CertPwd")) > 0) And DT.Rows(0).Item("Fiskalizirano") = False Then 'priprema obavljena, za produkciju
                    lblStatus.Text = My.Resources.BLAGAJNA_JE_USPJEŠNO_PRIPREMLJ
                    lblStatus.Visible = True
                    gbPripremaFiskalizacije.Enabled = False
                    btnPostaviDemoCert.Enabled = False
                    btnPostaviProdukcijskiCert.Enabled = False
                    chkSlanjeRacunaNaDemo.Checked = False
                    chkSlanjeRacunaNaDemo.Enabled = False
                    btnFiskaliziraj.Enabled = True
                ElseIf Len(DT.Rows(0).Item("CertPwdDemo")) > 0 And Len(DT.Rows(0).Item("CertPwd")) = 0 Then  'demo pripremljena, treba produkcijski
                    lblStatus.Text = My.Resources.DEMO_BLAGAJNA_JE_USPJEŠNO_PRIP
                    lblStatus.Visible = True
                    gbPripremaFiskalizacije.Enabled = True
                    btnPostaviDemoCert.Enabled = False
                    btnPostaviProdukcijskiCert.Enabled = True
                    chkSlanjeRacunaNaDemo.Enabled = True
                    ' Setting Checked from code raises CheckedChanged but not Click, so the Click
                    ' handler, which writes to the database, does not run here.
                    chkSlanjeRacunaNaDemo.Checked = DT.Rows(0).Item("Pripremljeno")
                    btnFiskaliziraj.Enabled = False
                ElseIf Len(DT.Rows(0).Item("CertPwdDemo")) = 0 And Len(DT.Rows(0).Item("CertPwd")) = 0 Then 'jos nije radjeno nista
                    lblStatus.Text = My.Resources.DEMO_BLAGAJNA_JE_USPJEŠNO_PRIP
                    lblStatus.Visible = False
                    gbPripremaFiskalizacije.Enabled = True
                    btnPostaviDemoCert.Enabled = True
                    btnPostaviProdukcijskiCert.Enabled = True
                    chkSlanjeRacunaNaDemo.Enabled = True
                    chkSlanjeRacunaNaDemo.Checked = DT.Rows(0).Item("Pripremljeno")
                    btnFiskaliziraj.Enabled = False
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The radio buttons overwrite the global myCertDEMO, and the rest of the program sees that
    ''' value afterwards. Only the echo request is sent, and its outcome is shown as the OK or NOK
    ''' icon.
    ''' </summary>
    Private Sub btnTestiraj_Click(sender As System.Object, e As System.EventArgs) Handles btnTestiraj.Click
        If rbTestDEMO.Checked = True Then
            myCertDEMO = True
        Else
            myCertDEMO = False
        End If
        picNOK_Echo.Visible = False
        picOK_Echo.Visible = False
        picNOK_PrijavaMT.Visible = False
        picOK_PrijavaMT.Visible = False
        lblEcho.Visible = False
        lblFiskalMT.Visible = False

        Me.lblEcho.Visible = True
        My.Application.DoEvents()
        ' DoEvents paints the label before the thread blocks for two seconds and during SaljiEcho.
        Thread.Sleep(2000)

        If SaljiEcho() = True Then
            picOK_Echo.Visible = True
            My.Application.DoEvents()
        Else
            picNOK_Echo.Visible = True
            My.Application.DoEvents()
        End If

        Me.lblEcho.Visible = False
        My.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Demo button. It validates with DEMO=True, so a production certificate is refused.
    ''' </summary>
    Private Sub btnPostaviDemoCert_Click(sender As System.Object, e As System.EventArgs) Handles btnPostaviDemoCert.Click
        picNOK_Echo.Visible = False
        picOK_Echo.Visible = False
        picNOK_PrijavaMT.Visible = False
        picOK_PrijavaMT.Visible = False
        lblEcho.Visible = False
        lblFiskalMT.Visible = False

        If ProvjeraCertifikata(True) = True Then
            PostavljanjeCertifikata()
        End If
    End Sub

    ''' <summary>
    ''' Runs only after frmMTPrijava.PrijavaMT confirms, and otherwise closes the form. The steps
    ''' are an echo test, MT registration, archiving the sent XML, resetting UpdateDB, marking
    ''' invoices and setting Fiskalizirano=1. Each later stage runs only if the earlier check
    ''' succeeded.
    ''' </summary>
    Private Sub btnFiskaliziraj_Click(sender As System.Object, e As System.EventArgs) Handles btnFiskaliziraj.Click
        picNOK_Echo.Visible = False
        picOK_Echo.Visible = False
        picNOK_PrijavaMT.Visible = False
        picOK_PrijavaMT.Visible = False
        lblEcho.Visible = False
        lblFiskalMT.Visible = False

        If frmMTPrijava.PrijavaMT = True Then
            ProvjeriSveZaFiskalizaciju()
            picNOK_Echo.Visible = False
            picOK_Echo.Visible = False
            picNOK_PrijavaMT.Visible = False
            picOK_PrijavaMT.Visible = False
            lblEcho.Visible = False
            lblFiskalMT.Visible = False

            If SaljiEcho() = True Then 'provjeri ima li odgovora od porezne za fiskalizaciju
                If SaljiPoslovniProstor(GetSetting(myEXEname, "Param", "MT", "1")) = True Then
                    Try
                        If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then
                            ' RenameFile keeps the file in the same folder and builds the new name
                            ' from the MT, the register number and a timestamp. The time uses
                            ' dashes instead of colons, which are not allowed in file names, and a
                            ' failed rename is ignored.
                            If My.Computer.FileSystem.FileExists("c:\Smart\poslano.xml") Then
                                Try
                                    My.Computer.FileSystem.RenameFile("c:\Smart\poslano.xml", My.Resources.Prijava_radnog_vremena_MT & GetSetting(myEXEname, "Param", "MT", "0") & "- Kasa " & GetSetting(myEXEname, "Param", "BrKase", "0") & "- Vrijeme prijave " & Format(Now, "dd-MM-yyyy HH-mm-ss") & ".xml")
                                Catch ex As Exception

                                End Try
                            End If
                            moj_msgbox(My.Resources.RADNO_VRIJEME_POSLOVNOG_PROSTO, My.Resources.PRIJAVA_RADNOG_VREMENA, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                        ElseIf GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                            moj_msgbox(My.Resources.RADNO_VRIJEME_POSLOVNOG_PROSTO, My.Resources.PRIJAVA_RADNOG_VREMENA, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                        End If
                    Catch ex As Exception

                    End Try


                    Try
                        Dim SqlString As String = ""
                        Dim cmd As SqlClient.SqlCommand
                        cmd = New SqlClient.SqlCommand("", myConnection, mTransaction)
                        cmd.CommandTimeout = 0
                        cmd.Parameters.AddWithValue("@MT", GetSetting(myEXEname, "Param", "MT", "1"))
                        cmd.Parameters.AddWithValue("@Kasa", GetSetting(myEXEname, "Param", "BrKase", "1"))
                        ' Delete followed by insert leaves a single UpdateDB row for this MT and
                        ' register with PoslovniProstorPrijavljen=1. Errors are swallowed, so
                        ' fiscalization continues regardless.
                        SqlString = "DELETE from UpdateDB where MT=@MT and Kasa=@Kasa"
                        cmd.CommandText = SqlString
                        cmd.ExecuteNonQuery()
                        SqlString = "INSERT INTO UpdateDB (MT,PoslovniProstorPrijavljen,Kasa,Godina,BrRacuna)  Values ( @MT,1,@Kasa,2013,0)"
                        cmd.CommandText = SqlString
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception

                    End Try


                    ' Fiskalizirano is set only after the invoices are marked. If marking fails,
                    ' the row stays unfiscalized and the button can be used again.
                    If AzurirajRacuneKodFiskalizacije() = True Then
                        Dim SqlString As String = ""
                        Dim cmd As SqlClient.SqlCommand
                        cmd = New SqlClient.SqlCommand("", myConnection, mTransaction)
                        cmd.CommandTimeout = 0

                        Dim dtTPR As DataTable
                        Dim DT As DataTable
                        dtTPR = New DataTable
                        DT = New DataTable

                        Try
                            SqlString = "UPDATE Fiskalizacija SET Fiskalizirano=1 where OIB=@OIB and MT=@MT and BrKase=@BrKase"
                            cmd.Parameters.AddWithValue("@OIB", mOIBKorisnika)
                            cmd.Parameters.AddWithValue("@MT", GetSetting(myEXEname, "Param", "MT", "1"))
                            cmd.Parameters.AddWithValue("@BrKase", GetSetting(myEXEname, "Param", "BrKase", "0"))
                            cmd.CommandText = SqlString
                            cmd.ExecuteNonQuery()

                        Catch ex As Exception
                            moj_msgbox(My.Resources.GREŠKA_PRI_UNOSU_PODATAKA_PRI_0 & vbCrLf & vbCrLf & ex.Message & vbCrLf & vbCrLf & My.Resources.BLAGAJNA_NIJE_FISKALIZIRANA0, My.Resources.PAŽNJA1, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        End Try

                        ' Postavi now finds Fiskalizirano True and disables every preparation
                        ' control.
                        Postavi()

                    End If

                End If
            End If
        Else
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' While btnPostaviDemoCert is enabled (nothing prepared yet), the click is undone so the box
    ''' stays unchecked. Otherwise the new state is saved to Pripremljeno only when myCertDEMO is
    ''' True; with a production certificate nothing is written.
    ''' </summary>
    Private Sub chkSlanjeRacunaNaDemo_Click(sender As System.Object, e As System.EventArgs) Handles chkSlanjeRacunaNaDemo.Click
        If btnPostaviDemoCert.Enabled = True Then
            chkSlanjeRacunaNaDemo.Checked = False
        Else
            Dim SqlString As String = ""
            Dim cmd As SqlClient.SqlCommand
            cmd = New SqlClient.SqlCommand("", myConnection, mTransaction)
            cmd.CommandTimeout = 0
            Try

                If myCertDEMO = True Then
                    SqlString = "UPDATE Fiskalizacija SET  Pripremljeno=@Pripremljeno where OIB=@OIB and MT=@MT and BrKase=@BrKase"
                    cmd.Parameters.AddWithValue("@Pripremljeno", IIf(chkSlanjeRacunaNaDemo.Checked = True, 1, 0))
                    cmd.Parameters.AddWithValue("@OIB", mOIBKorisnika)
                    cmd.Parameters.AddWithValue("@MT", GetSetting(myEXEname, "Param", "MT", "1"))
                    cmd.Parameters.AddWithValue("@BrKase", GetSetting(myEXEname, "Param", "BrKase", "0"))
                    cmd.CommandText = SqlString
                    cmd.ExecuteNonQuery()
                End If

                poruka_radim(True, "", "")

            Catch ex As Exception
                poruka_radim(True, "", "")
                moj_msgbox(My.Resources.GREŠKA_PRI_UNOSU_PODATAKA_O_PR0 & vbCrLf & vbCrLf & ex.Message & vbCrLf & vbCrLf & My.Resources.BLAGAJNA_NIJE_PRIPREMLJENA_ZA_0, My.Resources.PAŽNJA1, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
                Exit Sub
            End Try
        End If
    End Sub

    Private Sub chkSlanjeRacunaNaDemo_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkSlanjeRacunaNaDemo.CheckedChanged

    End Sub
End Class
