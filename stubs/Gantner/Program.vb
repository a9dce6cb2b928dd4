' Stands in for the Gantner access-control system, which can't be had here: its SNACFacadeService
' (sales of wristband products) and its IOWriterService (the wristband reader/writer), both over
' basicHttpBinding without security, as the program's clients (src/SmartNET_web_service,
' src/SmartNETGAT) call them: http://127.0.0.1:N/SNACFacadeService and .../IOWriterService.
' Only the operations the program calls: WaitForMedium, WriteToMedium, ServiceInfo, MediumInfo,
' SaleCreateSingle, SaleSettle, SaleDelete, ProductGetAll.
' The medium on the reader is the file Gantner_reader.txt in the spool folder (SMARTPOS_SPOOL,
' default <temp>/SmartPOS-spool): line 1 its number, then any uses the gates recorded on it, one a
' line "ProductId;ProductName;postpaid 0/1;overtime minutes" (each becomes a sale on the medium
' when the medium is first read). Sales are kept in memory; every call is written to Gantner.txt
' in the spool folder.
' Usage: Gantner.exe 127.0.0.1 [--port 8000]
Imports System.IO
Imports System.Runtime.Serialization
Imports System.ServiceModel

''' <summary>
''' Hosts both WCF services on one shared Gantner object, which keeps sales, products and the set of
''' media already read in memory only, so everything is lost when the process exits. WaitForMedium
''' polls every 100 ms for the reader file, for at most the given timeout capped at 30 seconds. On a
''' medium's first read it turns each further line into a sale. WriteToMedium waits the same way and
''' then only logs. Sale IDs count up from 1 and are never reused. SaleCreateSingle refuses a medium
''' that has sales unless renewal is asked for, in which case those sales are removed first.
''' </summary>
Module Program

    Sub Main(ByVal args() As String)
        Dim port As Integer = 8000
        For i As Integer = 0 To args.Length - 2
            If args(i) = "--port" Then port = CInt(args(i + 1))
        Next
        Dim adresa As New Uri("http://127.0.0.1:" & port & "/")
        Dim sustav As New Gantner()
        Dim b As New BasicHttpBinding(BasicHttpSecurityMode.None)
        b.MaxReceivedMessageSize = Integer.MaxValue
        ' One host per service (Mono's WCF listens for one endpoint path per host).
        Dim snac As New ServiceHost(sustav, New Uri(adresa, "SNACFacadeService"))
        snac.AddServiceEndpoint(GetType(ISNACFacadeService), b, "")
        snac.Open()
        Dim iow As New ServiceHost(sustav, New Uri(adresa, "IOWriterService"))
        iow.AddServiceEndpoint(GetType(IIOWriterService), b, "")
        iow.Open()
        Console.WriteLine("Gantner: " & adresa.ToString & "SNACFacadeService, IOWriterService")
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

End Module

<ServiceContract(Name:="ISNACFacadeService", [Namespace]:="http://tempuri.org/")>
Public Interface ISNACFacadeService
    <OperationContract(Action:="http://tempuri.org/ISNACFacadeService/ServiceInfo", ReplyAction:="http://tempuri.org/ISNACFacadeService/ServiceInfoResponse")>
    Function ServiceInfo() As String
    <OperationContract(Action:="http://tempuri.org/ISNACFacadeService/ProductGetAll", ReplyAction:="http://tempuri.org/ISNACFacadeService/ProductGetAllResponse")>
    Function ProductGetAll() As ProductGetAllDTO
    <OperationContract(Action:="http://tempuri.org/ISNACFacadeService/MediumInfo", ReplyAction:="http://tempuri.org/ISNACFacadeService/MediumInfoResponse")>
    Function MediumInfo(ByVal MediumNumber As String) As MediumInfoDTO
    <OperationContract(Action:="http://tempuri.org/ISNACFacadeService/SaleCreateSingle", ReplyAction:="http://tempuri.org/ISNACFacadeService/SaleCreateSingleResponse")>
    Function SaleCreateSingle(ByVal TicketingPOSId As Integer, ByVal UserId As Integer, ByVal MediumNumber As String, ByVal RenewExistingSales As Boolean, ByVal TicketingPOSProductId As Integer) As SaleCreateDTO
    <OperationContract(Action:="http://tempuri.org/ISNACFacadeService/SaleSettle", ReplyAction:="http://tempuri.org/ISNACFacadeService/SaleSettleResponse")>
    Function SaleSettle(ByVal MediumNumber As String, ByVal SaleId As Integer) As SaleSettleDTO
    <OperationContract(Action:="http://tempuri.org/ISNACFacadeService/SaleDelete", ReplyAction:="http://tempuri.org/ISNACFacadeService/SaleDeleteResponse")>
    Function SaleDelete(ByVal SaleId As Integer) As SaleDeleteDTO
End Interface

<ServiceContract(Name:="IIOWriterService", [Namespace]:="http://SmartNet.AccessControl.IO.Service")>
Public Interface IIOWriterService
    <OperationContract(Action:="http://SmartNet.AccessControl.IO.Service/IIOWriterService/WaitForMedium", ReplyAction:="http://SmartNet.AccessControl.IO.Service/IIOWriterService/WaitForMediumResponse")>
    Function WaitForMedium(ByVal timeout As UInteger) As WaitForMediumDTO
    <OperationContract(Action:="http://SmartNet.AccessControl.IO.Service/IIOWriterService/WriteToMedium", ReplyAction:="http://SmartNet.AccessControl.IO.Service/IIOWriterService/WriteToMediumResponse")>
    Function WriteToMedium(ByVal timeout As UInteger, ByVal lockerNumber As UShort, ByVal lockerInUse As Boolean, ByVal lockerExpiryDate As Date) As WriteToMediumDTO
End Interface

Public Module Ns
    Public Const DTO As String = "http://schemas.datacontract.org/2004/07/SmartNet.AccessControl.SNACFacade.Lib.DTO"
    Public Const Entities As String = "http://schemas.datacontract.org/2004/07/SmartNet.AccessControl.SNACFacade.Lib.Entities"
    Public Const IO As String = "http://schemas.datacontract.org/2004/07/SmartNet.AccessControl.IO.WriterService.Lib.DTO.IOWriterService"
End Module

<DataContract(Name:="SNACFacadeDTO", [Namespace]:=Ns.DTO), KnownType(GetType(MediumInfoDTO)), KnownType(GetType(SaleCreateDTO)),
 KnownType(GetType(SaleSettleDTO)), KnownType(GetType(SaleDeleteDTO)), KnownType(GetType(ProductGetAllDTO))>
Public Class SNACFacadeDTO
    <DataMember()> Public Property ResponseCode As Integer
    <DataMember()> Public Property ResponseMessage As String
End Class

<DataContract(Name:="MediumInfoDTO", [Namespace]:=Ns.DTO)>
Public Class MediumInfoDTO
    Inherits SNACFacadeDTO
    <DataMember()> Public Property Items As MediumInfoItem()
End Class

<DataContract(Name:="SaleCreateDTO", [Namespace]:=Ns.DTO)>
Public Class SaleCreateDTO
    Inherits SNACFacadeDTO
    <DataMember()> Public Property SaleIdList As Integer()
End Class

<DataContract(Name:="SaleSettleDTO", [Namespace]:=Ns.DTO)>
Public Class SaleSettleDTO
    Inherits SNACFacadeDTO
End Class

<DataContract(Name:="SaleDeleteDTO", [Namespace]:=Ns.DTO)>
Public Class SaleDeleteDTO
    Inherits SNACFacadeDTO
    <DataMember()> Public Property IsDeleted As Boolean
End Class

<DataContract(Name:="ProductGetAllDTO", [Namespace]:=Ns.DTO)>
Public Class ProductGetAllDTO
    Inherits SNACFacadeDTO
    <DataMember()> Public Property ProductRows As Product()
End Class

<DataContract(Name:="Product", [Namespace]:=Ns.Entities)>
Public Class Product
    <DataMember()> Public Property Postpaid As Boolean?
    <DataMember()> Public Property ProductId As Integer
    <DataMember()> Public Property ProductName As String
End Class

<DataContract(Name:="MediumInfoItem", [Namespace]:=Ns.Entities)>
Public Class MediumInfoItem
    <DataMember()> Public Property IsOverdraft As Boolean
    <DataMember()> Public Property IsPostpaid As Boolean
    <DataMember()> Public Property OverdraftMinutes As Integer
    <DataMember()> Public Property ProductId As Integer
    <DataMember()> Public Property ProductName As String
    <DataMember()> Public Property SaleDate As Date
    <DataMember()> Public Property SaleId As Integer
    <DataMember()> Public Property SaleStatus As String
    ' Kept by the stand-in, not sent.
    Public Medium As String
End Class

<DataContract(Name:="WaitForMediumDTO", [Namespace]:=Ns.IO)>
Public Class WaitForMediumDTO
    <DataMember()> Public Property MediumNumber As String
    <DataMember()> Public Property ResponseCode As Integer
    <DataMember()> Public Property ResponseMessage As String
End Class

<DataContract(Name:="WriteToMediumDTO", [Namespace]:=Ns.IO)>
Public Class WriteToMediumDTO
    <DataMember()> Public Property ResponseCode As Integer
    <DataMember()> Public Property ResponseMessage As String
    <DataMember()> Public Property WriteSuccess As Boolean
End Class

<ServiceBehavior(InstanceContextMode:=InstanceContextMode.Single, ConcurrencyMode:=ConcurrencyMode.Single)>
Public Class Gantner
    Implements ISNACFacadeService, IIOWriterService

    Private ReadOnly sales As New List(Of MediumInfoItem)
    Private ReadOnly products As New Dictionary(Of Integer, Product)
    Private ReadOnly readMedia As New HashSet(Of String)
    Private nextSale As Integer = 1

    Private Shared ReadOnly Property Spool As String
        Get
            Dim s = Environment.GetEnvironmentVariable("SMARTPOS_SPOOL")
            If String.IsNullOrEmpty(s) Then s = Path.Combine(Path.GetTempPath(), "SmartPOS-spool")
            Directory.CreateDirectory(s)
            Return s
        End Get
    End Property

    Private Shared Sub Zapisi(line As String)
        File.AppendAllText(Path.Combine(Spool, "Gantner.txt"), line & Environment.NewLine)
        Console.WriteLine(line)
    End Sub

    Private Function Prodaja(medium As String, productId As Integer, postpaid As Boolean, overtime As Integer) As MediumInfoItem
        Dim p As Product = Nothing
        If Not products.TryGetValue(productId, p) Then
            p = New Product With {.ProductId = productId, .ProductName = "Product " & productId, .Postpaid = postpaid}
            products(productId) = p
        End If
        Dim s As New MediumInfoItem With {.Medium = medium, .SaleId = nextSale, .ProductId = productId, .ProductName = p.ProductName,
            .IsPostpaid = postpaid, .OverdraftMinutes = overtime, .IsOverdraft = overtime > 0, .SaleDate = Date.Now, .SaleStatus = "Active"}
        nextSale += 1
        sales.Add(s)
        Return s
    End Function

    Public Function WaitForMedium(timeout As UInteger) As WaitForMediumDTO Implements IIOWriterService.WaitForMedium
        Dim f = Path.Combine(Spool, "Gantner_reader.txt")
        Dim stop_at = Date.Now.AddMilliseconds(Math.Min(CDbl(timeout), 30000))
        Do While Not File.Exists(f) AndAlso Date.Now < stop_at
            Threading.Thread.Sleep(100)
        Loop
        If Not File.Exists(f) Then
            Zapisi("WaitForMedium " & timeout & " no medium")
            Return New WaitForMediumDTO With {.ResponseCode = 1, .ResponseMessage = "No medium on the reader"}
        End If
        Dim lines = File.ReadAllLines(f).Where(Function(l) l.Trim() <> "").ToArray()
        Dim medium = lines(0).Trim()
        If readMedia.Add(medium) Then
            For Each l In lines.Skip(1)
                Dim d = l.Split(";"c)
                Dim s = Prodaja(medium, CInt(d(0)), d(2).Trim() = "1", CInt(d(3)))
                s.ProductName = d(1)
                products(s.ProductId).ProductName = d(1)
                Zapisi("Use " & medium & " sale " & s.SaleId & " product " & s.ProductId & " " & s.ProductName & " postpaid " & s.IsPostpaid & " overtime " & s.OverdraftMinutes)
            Next
        End If
        Zapisi("WaitForMedium " & medium)
        Return New WaitForMediumDTO With {.MediumNumber = medium, .ResponseCode = 0, .ResponseMessage = "OK"}
    End Function

    Public Function WriteToMedium(timeout As UInteger, lockerNumber As UShort, lockerInUse As Boolean, lockerExpiryDate As Date) As WriteToMediumDTO Implements IIOWriterService.WriteToMedium
        Dim medium = WaitForMedium(timeout)
        If medium.ResponseCode <> 0 Then Return New WriteToMediumDTO With {.ResponseCode = medium.ResponseCode, .ResponseMessage = medium.ResponseMessage}
        Zapisi("WriteToMedium " & medium.MediumNumber & " locker " & lockerNumber & " in use " & lockerInUse & " until " & lockerExpiryDate.ToString("s"))
        Return New WriteToMediumDTO With {.ResponseCode = 0, .ResponseMessage = "OK", .WriteSuccess = True}
    End Function

    Public Function ServiceInfo() As String Implements ISNACFacadeService.ServiceInfo
        Zapisi("ServiceInfo")
        Return "Gantner stand-in: " & sales.Count & " sales, " & products.Count & " products"
    End Function

    Public Function ProductGetAll() As ProductGetAllDTO Implements ISNACFacadeService.ProductGetAll
        Zapisi("ProductGetAll " & products.Count)
        Return New ProductGetAllDTO With {.ResponseCode = 0, .ResponseMessage = "OK", .ProductRows = products.Values.ToArray()}
    End Function

    Public Function MediumInfo(MediumNumber As String) As MediumInfoDTO Implements ISNACFacadeService.MediumInfo
        Dim items = sales.Where(Function(s) s.Medium = MediumNumber).ToArray()
        Zapisi("MediumInfo " & MediumNumber & " items " & items.Length)
        If Not readMedia.Contains(MediumNumber) AndAlso items.Length = 0 Then
            Return New MediumInfoDTO With {.ResponseCode = 2, .ResponseMessage = "Unknown medium " & MediumNumber, .Items = items}
        End If
        Return New MediumInfoDTO With {.ResponseCode = 0, .ResponseMessage = "OK", .Items = items}
    End Function

    Public Function SaleCreateSingle(TicketingPOSId As Integer, UserId As Integer, MediumNumber As String, RenewExistingSales As Boolean, TicketingPOSProductId As Integer) As SaleCreateDTO Implements ISNACFacadeService.SaleCreateSingle
        Dim old = sales.Where(Function(s) s.Medium = MediumNumber).ToList()
        If old.Count > 0 AndAlso Not RenewExistingSales Then
            Zapisi("SaleCreateSingle pos " & TicketingPOSId & " user " & UserId & " " & MediumNumber & " product " & TicketingPOSProductId & " refused: medium active")
            Return New SaleCreateDTO With {.ResponseCode = 5, .ResponseMessage = "Medium already activated"}
        End If
        For Each s In old
            sales.Remove(s)
        Next
        Dim p As Product = Nothing
        Dim nova = Prodaja(MediumNumber, TicketingPOSProductId, products.TryGetValue(TicketingPOSProductId, p) AndAlso p.Postpaid.GetValueOrDefault(), 0)
        readMedia.Add(MediumNumber)
        Zapisi("SaleCreateSingle pos " & TicketingPOSId & " user " & UserId & " " & MediumNumber & " product " & TicketingPOSProductId & " renew " & RenewExistingSales & " sale " & nova.SaleId)
        Return New SaleCreateDTO With {.ResponseCode = 0, .ResponseMessage = "OK", .SaleIdList = {nova.SaleId}}
    End Function

    Public Function SaleSettle(MediumNumber As String, SaleId As Integer) As SaleSettleDTO Implements ISNACFacadeService.SaleSettle
        Dim s = sales.FirstOrDefault(Function(x) x.SaleId = SaleId AndAlso x.Medium = MediumNumber)
        If s Is Nothing Then
            Zapisi("SaleSettle " & MediumNumber & " sale " & SaleId & " not found")
            Return New SaleSettleDTO With {.ResponseCode = 1, .ResponseMessage = "Sale " & SaleId & " not on medium " & MediumNumber}
        End If
        sales.Remove(s)
        Zapisi("SaleSettle " & MediumNumber & " sale " & SaleId & " product " & s.ProductId & " overtime " & s.OverdraftMinutes)
        Return New SaleSettleDTO With {.ResponseCode = 0, .ResponseMessage = "OK"}
    End Function

    Public Function SaleDelete(SaleId As Integer) As SaleDeleteDTO Implements ISNACFacadeService.SaleDelete
        Dim s = sales.FirstOrDefault(Function(x) x.SaleId = SaleId)
        If s Is Nothing Then
            Zapisi("SaleDelete " & SaleId & " not found")
            Return New SaleDeleteDTO With {.ResponseCode = 1, .ResponseMessage = "Sale " & SaleId & " not found", .IsDeleted = False}
        End If
        sales.Remove(s)
        Zapisi("SaleDelete " & SaleId & " " & s.Medium)
        Return New SaleDeleteDTO With {.ResponseCode = 0, .ResponseMessage = "OK", .IsDeleted = True}
    End Function
End Class
