' Stands in for the head office's master-data web service SmartServisWeb (the program's client is
' src/srv_maticni_podaci, called by mod_import_from_cloud.vb povuci_podatke), which can't be reached
' here. Its one operation the program calls, DohvatiXMLPodatkeTablice(nazivBaze, nazivTablice),
' answers the rows of that table in the central database nazivBaze as a DataTable's XML (named
' after the table, no inline schema), read from the SQL Server that holds it (--sql server,port;
' here the SQL Server stand-in). A database or table that isn't there is answered as a SOAP fault.
' The program's binding is wsHttpBinding with message security (user name and password); this
' stand-in serves wsHttpBinding without security: the same SOAP 1.2 / WS-Addressing messages,
' without the security headers and the secure-conversation handshake.
' Each request is kept, one line each, in SmartServisWeb.txt in the spool folder (SMARTPOS_SPOOL,
' default <temp>/SmartPOS-spool).
' Usage: SmartServisWeb.exe [--port 12309] [--sql 127.0.0.1,1433] [--user sa] [--password sa]
'        (the program reads Param/SmartServisWeb)
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports System.ServiceModel

Module Program

    Public SqlVeza As String

    Sub Main(ByVal args() As String)
        Dim port As Integer = 12309
        Dim server = "127.0.0.1,1433", korisnik = "sa", lozinka = "sa"
        For i As Integer = 0 To args.Length - 2
            Select Case args(i)
                Case "--port" : port = CInt(args(i + 1))
                Case "--sql" : server = args(i + 1)
                Case "--user" : korisnik = args(i + 1)
                Case "--password" : lozinka = args(i + 1)
            End Select
        Next
        SqlVeza = "Data Source=" & server & ";User ID=" & korisnik & ";Password=" & lozinka & ";Pooling=false"
        Dim adresa As New Uri("http://127.0.0.1:" & port & "/SmartServisWeb.svc/SmartServisWeb")
        Dim host As New ServiceHost(GetType(SmartServisWeb), adresa)
        Dim b As New WSHttpBinding(SecurityMode.None)
        b.MaxReceivedMessageSize = Integer.MaxValue
        host.AddServiceEndpoint(GetType(ISmartServisWeb), b, "")
        host.Open()
        Console.WriteLine("SmartServisWeb: " & adresa.ToString)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    Public Sub Zapisi(ByVal tekst As String)
        Dim folder As String = Environment.GetEnvironmentVariable("SMARTPOS_SPOOL")
        If String.IsNullOrEmpty(folder) Then folder = Path.Combine(Path.GetTempPath(), "SmartPOS-spool")
        Directory.CreateDirectory(folder)
        SyncLock GetType(Program)
            File.AppendAllText(Path.Combine(folder, "SmartServisWeb.txt"), tekst & Environment.NewLine)
        End SyncLock
        Console.WriteLine(tekst)
    End Sub

End Module

<ServiceContract(Name:="ISmartServisWeb", [Namespace]:="http://tempuri.org/")>
Public Interface ISmartServisWeb
    <OperationContract(Action:="http://tempuri.org/ISmartServisWeb/DohvatiXMLPodatkeTablice", ReplyAction:="http://tempuri.org/ISmartServisWeb/DohvatiXMLPodatkeTabliceResponse")>
    Function DohvatiXMLPodatkeTablice(ByVal nazivBaze As String, ByVal nazivTablice As String) As String
End Interface

<ServiceBehavior(InstanceContextMode:=InstanceContextMode.Single, ConcurrencyMode:=ConcurrencyMode.Multiple)>
Public Class SmartServisWeb
    Implements ISmartServisWeb

    Public Function DohvatiXMLPodatkeTablice(ByVal nazivBaze As String, ByVal nazivTablice As String) As String Implements ISmartServisWeb.DohvatiXMLPodatkeTablice
        Try
            Dim dt As New DataTable(nazivTablice)
            Using veza As New SqlConnection(SqlVeza & ";Initial Catalog=" & nazivBaze)
                ' The table name is checked against the database's own list before it goes into the query.
                veza.Open()
                Dim provjera As New SqlCommand("SELECT COUNT(*) FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = @t", veza)
                provjera.Parameters.AddWithValue("@t", nazivTablice)
                If CInt(provjera.ExecuteScalar()) = 0 Then Throw New FaultException("Invalid object name '" & nazivTablice & "'.")
                Using da As New SqlDataAdapter("SELECT * FROM [" & nazivTablice & "]", veza)
                    da.Fill(dt)
                End Using
            End Using
            Dim sw As New StringWriter()
            dt.WriteXml(sw, XmlWriteMode.IgnoreSchema)
            Zapisi("DohvatiXMLPodatkeTablice " & nazivBaze & " " & nazivTablice & " -> " & dt.Rows.Count & " rows")
            Return sw.ToString()
        Catch ex As FaultException
            Zapisi("DohvatiXMLPodatkeTablice " & nazivBaze & " " & nazivTablice & " -> " & ex.Message)
            Throw
        Catch ex As Exception
            Zapisi("DohvatiXMLPodatkeTablice " & nazivBaze & " " & nazivTablice & " -> " & ex.Message)
            Throw New FaultException(ex.Message)
        End Try
    End Function
End Class
