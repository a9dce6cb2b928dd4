Imports System.IO
Imports System.Text
Imports System.Security.Cryptography
Imports Microsoft.Win32

''' <summary>
''' Licence and protected settings: Encrypt/Decrypt keep the connection settings (My.Settings.sql_*),
''' certificate passwords and the licence date unreadable in storage; procitaj_lic reads the
''' licence file and check_lic has the licence service confirm it.
''' </summary>
Module modRegistracija

    ' Key material of the settings cipher (AES-256, key derived with PBKDF2).
    Private Const KLJUC_TEKST As String = "SmartPOS#Registracija#2013"
    Private ReadOnly KLJUC_SOL As Byte() = {&H53, &H6D, &H61, &H72, &H74, &H50, &H4F, &H53, &H2D, &H52, &H65, &H67}

    ' Filled by procitaj_lic from the licence file.
    Private lic_korisnik As String = ""
    Private lic_zaporka As String = ""

    ' Filled by check_lic from the licence service's answer.
    Public _smart_mobile_id As String = ""
    Public _statistika_aktivna As Integer = 0
    Public _ima_pravo_na_upgrade As Boolean = False
    Public jukebox_code As String = Nothing

    Private Function Kljuc() As Byte()
        Using kdf As New Rfc2898DeriveBytes(KLJUC_TEKST, KLJUC_SOL, 1000)
            Return kdf.GetBytes(32)
        End Using
    End Function

    ''' <summary>
    ''' Returns the text encrypted with the module key as Base64 (random IV first). Empty text
    ''' stays empty, so an unset setting still reads as "".
    ''' </summary>
    Public Function Encrypt(ByVal tekst As String) As String
        If String.IsNullOrEmpty(tekst) Then Return ""
        Using alg As Aes = Aes.Create()
            alg.Key = Kljuc()
            alg.GenerateIV()
            Using ms As New MemoryStream()
                ms.Write(alg.IV, 0, alg.IV.Length)
                Using cs As New CryptoStream(ms, alg.CreateEncryptor(), CryptoStreamMode.Write)
                    Dim podaci() As Byte = Encoding.UTF8.GetBytes(tekst)
                    cs.Write(podaci, 0, podaci.Length)
                    cs.FlushFinalBlock()
                End Using
                Return Convert.ToBase64String(ms.ToArray())
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Inverse of Encrypt. Text that Encrypt did not produce gives "".
    ''' </summary>
    Public Function Decrypt(ByVal tekst As String) As String
        If String.IsNullOrEmpty(tekst) Then Return ""
        Try
            Dim podaci() As Byte = Convert.FromBase64String(tekst)
            Using alg As Aes = Aes.Create()
                Dim iv(alg.BlockSize \ 8 - 1) As Byte
                If podaci.Length <= iv.Length Then Return ""
                Array.Copy(podaci, iv, iv.Length)
                alg.Key = Kljuc()
                alg.IV = iv
                Using ms As New MemoryStream()
                    Using cs As New CryptoStream(ms, alg.CreateDecryptor(), CryptoStreamMode.Write)
                        cs.Write(podaci, iv.Length, podaci.Length - iv.Length)
                        cs.FlushFinalBlock()
                    End Using
                    Return Encoding.UTF8.GetString(ms.ToArray())
                End Using
            End Using
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Reads the licence file (the one frmSplashScreen looks for): its first line holds the
    ''' licence number, user and password separated by "@". Without a readable licence the program
    ''' ends.
    ''' </summary>
    Public Sub procitaj_lic()
        Dim polja() As String
        Try
            Using fs As New StreamReader(myEXEname & ".lic")
                polja = Split("" & fs.ReadLine, "@")
            End Using
            IDlicence = CInt(polja(0))
            lic_korisnik = polja(1)
            lic_zaporka = polja(2)
        Catch ex As Exception
            moj_msgbox(My.Resources.NEDOSTAJE_LICENČNA_DATOTEKA, My.Resources.PROVJERA, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
            End
        End Try
    End Sub

    ''' <summary>
    ''' Has the licence service confirm the licence read by procitaj_lic. The program ends unless
    ''' the service answers for this licence, without a stop, valid today. pocetak (first start)
    ''' also warns when the licence is on its last day.
    ''' </summary>
    Public Sub check_lic(ByVal pocetak As Boolean)
        Dim rez As srv_lic.Lic_Podaci_rezultat = Nothing
        Try
            Dim zahtjev As New srv_lic.Lic_Podaci_zahtjev
            zahtjev.IDlicence = IDlicence
            zahtjev.username = lic_korisnik
            zahtjev.pwd = lic_zaporka
            zahtjev.aplikacija = myEXEname
            zahtjev.verzija_app = My.Application.Info.Version.ToString
            zahtjev.MT = CInt(Val(GetSetting(myEXEname, "Param", "MT", "0")))
            zahtjev.brkase = CInt(Val(GetSetting(myEXEname, "Param", "BrKase", "0")))
            zahtjev.OIB = mOIBKorisnika
            zahtjev.baza = myConnection.Database
            zahtjev.guid = "" & Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Vdo", "SPGD", "")
            zahtjev.datum = Date.Now
            zahtjev.fiskalizirano = IIf(myFiskalizirano, 1, 0)
            zahtjev.cert_pwd = IIf(myCertPwd = "", "", Encrypt(myCertPwd))
            zahtjev.suspdv = mSUSPDV
            zahtjev.hea1 = Hea1 : zahtjev.hea2 = Hea2 : zahtjev.hea3 = Hea3 : zahtjev.hea4 = Hea4 : zahtjev.hea5 = Hea5

            Dim klijent As New srv_lic.SmartLicServiceClient()
            Try
                rez = klijent.GetLicData(zahtjev)
                klijent.Close()
            Catch
                klijent.Abort()
                Throw
            End Try
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_PROVJERI_LICENCE & vbCrLf & vbCrLf & ex.Message, My.Resources.PROVJERA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End
        End Try

        If rez Is Nothing OrElse Not rez.IDLicence.HasValue OrElse rez.IDLicence.Value <> IDlicence Then
            moj_msgbox(My.Resources.VAŠA_LICENCA_SE_NE_NALAZI_NA_S & vbCrLf & vbCrLf & If(rez Is Nothing, "", "" & rez.Poruka), My.Resources.PROVJERA, MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
            End
        End If
        If (rez.Stop.HasValue AndAlso rez.Stop.Value) OrElse rez.VrijediDo.Date < Date.Today Then
            moj_msgbox(My.Resources.POGREŠNA_LICENCA & vbCrLf & vbCrLf & rez.Poruka, My.Resources.PROVJERA, MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
            End
        End If

        _smart_mobile_id = "" & rez.smart_mobile_id
        _statistika_aktivna = rez.statistika
        _ima_pravo_na_upgrade = rez.Upgrade
        jukebox_code = rez.musicBoxID
        ZadnjiDanLicence = (rez.VrijediDo.Date = Date.Today)
        ' frmKasaUgo_1024 reads this date to warn about the last days of the licence.
        Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Vdo", "SP", Encrypt(rez.VrijediDo.ToString("yyyy-MM-dd")))

        If pocetak And ZadnjiDanLicence Then
            moj_msgbox(My.Resources.LICENCA_VRIJEDI_JOŠ & My.Resources.SAMO_DANAS, My.Resources.PROVJERA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        End If
    End Sub

    ''' <summary>
    ''' Sends a notice to the owner's mobile application through the licence service. Nothing is
    ''' sent while the licence gave no mobile id; a failure never stops the till.
    ''' </summary>
    Public Sub push_poruka(ByVal mobile_id As String, ByVal tekst As String)
        If String.IsNullOrEmpty(mobile_id) Then Exit Sub
        Dim klijent As srv_lic.SmartLicServiceClient = Nothing
        Try
            klijent = New srv_lic.SmartLicServiceClient()
            klijent.Push_Notification(mNazivKorisnika & "<BR>" & tekst, mobile_id)
            klijent.Close()
        Catch ex As Exception
            If klijent IsNot Nothing Then klijent.Abort()
        End Try
    End Sub

End Module
