' Stands in for the usage statistics web service srv_stat (IggStatistikaService), which can't be
' reached here. It serves the contract over basicHttpBinding on 127.0.0.1, as the program's client
' (src/srv_stat, mod_gg_statistika.vb) calls it: Spremi_Statistiku(stavka(), username, pwd).
' Every item it is sent is kept, one line each, in Statistika.txt in the spool folder
' (SMARTPOS_SPOOL, default <temp>/SmartPOS-spool); the answer names how many items were kept in
' this call and in all. A call without items is answered as an error (a SOAP fault).
' Usage: StatistikaService.exe [--port 12316]   (the program reads Param/StatistikaServer)
Imports System.Globalization
Imports System.IO
Imports System.Runtime.Serialization
Imports System.ServiceModel

Module Program

    Sub Main(ByVal args() As String)
        Dim port As Integer = 12316
        For i As Integer = 0 To args.Length - 2
            If args(i) = "--port" Then port = CInt(args(i + 1))
        Next
        Dim adresa As New Uri("http://127.0.0.1:" & port & "/IggStatistikaService.svc")
        Dim host As New ServiceHost(GetType(StatistikaService), adresa)
        Dim b As New BasicHttpBinding(BasicHttpSecurityMode.None)
        b.MaxReceivedMessageSize = Integer.MaxValue
        host.AddServiceEndpoint(GetType(IggStatistikaService), b, "")
        host.Open()
        Console.WriteLine("StatistikaService: " & adresa.ToString)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

End Module

<ServiceContract(Name:="IggStatistikaService", [Namespace]:="http://tempuri.org/")>
Public Interface IggStatistikaService
    <OperationContract(Action:="http://tempuri.org/IggStatistikaService/Spremi_Statistiku", ReplyAction:="http://tempuri.org/IggStatistikaService/Spremi_StatistikuResponse")>
    Function Spremi_Statistiku(ByVal stavka() As Stavka, ByVal username As String, ByVal pwd As String) As String
End Interface

<DataContract(Name:="Stavka", [Namespace]:="http://schemas.datacontract.org/2004/07/gg_statistika")>
Public Class Stavka
    <DataMember()> Public Property barcode As String
    <DataMember()> Public Property broj_racuna As Integer
    <DataMember()> Public Property datum As Date
    <DataMember()> Public Property kolicina As Decimal
    <DataMember()> Public Property mpc As Decimal
    <DataMember()> Public Property naziv_dobavljaca As String
    <DataMember()> Public Property naziv_jm As String
    <DataMember()> Public Property odjel_naziv As String
    <DataMember()> Public Property odjel_sifra As String
    <DataMember()> Public Property oib As String
    <DataMember()> Public Property oib_dobavljaca As String
    <DataMember()> Public Property opis As String
    <DataMember()> Public Property oznaka_nu As Integer
    <DataMember()> Public Property oznaka_pp As String
    <DataMember()> Public Property pakiranje As Decimal
    <DataMember()> Public Property product_size As Decimal
    <DataMember()> Public Property sifra As String
    <DataMember()> Public Property svota As Decimal
    <DataMember()> Public Property tezina As Decimal
End Class

<ServiceBehavior(InstanceContextMode:=InstanceContextMode.Single, ConcurrencyMode:=ConcurrencyMode.Single)>
Public Class StatistikaService
    Implements IggStatistikaService

    Private ukupno As Integer

    Public Function Spremi_Statistiku(ByVal stavka() As Stavka, ByVal username As String, ByVal pwd As String) As String Implements IggStatistikaService.Spremi_Statistiku
        If stavka Is Nothing OrElse stavka.Length = 0 Then Throw New FaultException("Nema stavki")
        Dim folder As String = Environment.GetEnvironmentVariable("SMARTPOS_SPOOL")
        If String.IsNullOrEmpty(folder) Then folder = Path.Combine(Path.GetTempPath(), "SmartPOS-spool")
        Directory.CreateDirectory(folder)
        Dim inv = CultureInfo.InvariantCulture
        Dim linije = stavka.Select(Function(s) String.Join(";", username, s.oib, s.oznaka_pp, s.oznaka_nu.ToString(inv), s.broj_racuna.ToString(inv), s.datum.ToString("yyyy-MM-dd", inv),
                                                          s.sifra, s.barcode, s.opis, s.naziv_jm, s.kolicina.ToString("0.####", inv), s.mpc.ToString("0.####", inv), s.svota.ToString("0.####", inv), s.tezina.ToString("0.####", inv)))
        File.AppendAllLines(Path.Combine(folder, "Statistika.txt"), linije)
        ukupno += stavka.Length
        Console.WriteLine("Spremi_Statistiku " & stavka.Length & " items from " & username)
        Return "OK " & stavka.Length & "/" & ukupno
    End Function
End Class
