' Stands in for the licence web service srv_lic (SmartLicService), which can't be reached here.
' It serves the contract ISmartLicService over basicHttpBinding on 127.0.0.1 and refuses every
' request in the contract's own result types:
'   GetLicData        -> Lic_Podaci_rezultat for the asked licence with Stop set, valid until
'                        never, and the reason in Poruka
'   Check_Limit       -> the refusal text (the program accepts only "OK")
'   Push_Notification -> the refusal text, nothing is sent
'   GetUpdData        -> no updates
' Every request is kept, one line each, in LicService.txt in the spool folder (SMARTPOS_SPOOL,
' default <temp>/SmartPOS-spool).
' Usage: LicService.exe [--port 12310]   (the program's app.config points srv_lic at this port)
Imports System.Globalization
Imports System.IO
Imports System.ServiceModel

Module Program

    Public Const ODBIJENO As String = "Licenca nije važeća"

    Sub Main(ByVal args() As String)
        Dim port As Integer = 12310
        For i As Integer = 0 To args.Length - 2
            If args(i) = "--port" Then port = CInt(args(i + 1))
        Next

        Dim adresa As New Uri("http://127.0.0.1:" & port & "/SmartLicService.svc")
        Dim host As New ServiceHost(GetType(SmartLicService), adresa)
        host.AddServiceEndpoint(GetType(ISmartLicService), New BasicHttpBinding(BasicHttpSecurityMode.None), "")
        host.Open()
        Console.WriteLine("LicService: " & adresa.ToString)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    Public Sub Zapisi(ByVal tekst As String)
        Dim folder As String = Environment.GetEnvironmentVariable("SMARTPOS_SPOOL")
        If String.IsNullOrEmpty(folder) Then folder = Path.Combine(Path.GetTempPath(), "SmartPOS-spool")
        Directory.CreateDirectory(folder)
        Dim linija As String = Date.Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & " " & tekst
        SyncLock GetType(Program)
            File.AppendAllText(Path.Combine(folder, "LicService.txt"), linija & Environment.NewLine)
        End SyncLock
        Console.WriteLine(linija)
    End Sub

End Module

<ServiceBehavior(InstanceContextMode:=InstanceContextMode.Single, ConcurrencyMode:=ConcurrencyMode.Multiple)>
Public Class SmartLicService
    Implements ISmartLicService

    Public Function GetLicData(ByVal zahtjev As Lic_Podaci_zahtjev) As Lic_Podaci_rezultat Implements ISmartLicService.GetLicData
        Dim id As Integer = If(zahtjev Is Nothing, 0, zahtjev.IDlicence)
        If zahtjev Is Nothing Then
            Zapisi("GetLicData (no request) -> refused")
        Else
            Zapisi("GetLicData licence " & zahtjev.IDlicence & " user " & zahtjev.username & " app " & zahtjev.aplikacija & " " & zahtjev.verzija_app &
                   " OIB " & zahtjev.OIB & " MT " & zahtjev.MT & " till " & zahtjev.brkase & " -> refused")
        End If
        Dim rez As New Lic_Podaci_rezultat
        rez.IDLicence = id
        rez.Stop = True
        rez.StopDatum = Date.Today
        rez.VrijediDo = Date.MinValue
        rez.Poruka = ODBIJENO
        Return rez
    End Function

    Public Function GetUpdData(ByVal Aplikacija As String, ByVal Verzija As String) As Upd_Podaci_rezultati Implements ISmartLicService.GetUpdData
        Zapisi("GetUpdData " & Aplikacija & " " & Verzija & " -> none")
        Return New Upd_Podaci_rezultati With {.rezultat = New Upd_Podaci_rezultat() {}}
    End Function

    Public Function Check_Limit(ByVal iznos_konzumacije As Decimal, ByVal broj_dana_provjere As Integer, ByVal limit As Decimal, ByVal oib As String, ByVal card_id As String, ByVal fisk_date As Date, ByVal operator_id As Integer, ByVal samo_provjera As Integer) As String Implements ISmartLicService.Check_Limit
        Zapisi("Check_Limit card " & card_id & " amount " & iznos_konzumacije.ToString(CultureInfo.InvariantCulture) & " limit " & limit.ToString(CultureInfo.InvariantCulture) & " OIB " & oib & " -> refused")
        Return ODBIJENO
    End Function

    Public Function Push_Notification(ByVal text_poruke As String, ByVal lista_primatelja As String) As String Implements ISmartLicService.Push_Notification
        Zapisi("Push_Notification to " & lista_primatelja & ": " & text_poruke & " -> refused")
        Return ODBIJENO
    End Function

End Class
