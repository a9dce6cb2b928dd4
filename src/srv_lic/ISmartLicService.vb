' Declares the WCF client contract for a licensing service with four request-reply operations,
' each bound to the server by its Action string. GetLicData exchanges one request object for one
' result object, and GetUpdData sends two strings. Check_Limit and Push_Notification return plain
' strings, so whatever they report has to be read from that text.
Imports System
Imports System.ServiceModel

Namespace srv_lic
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="srv_lic.ISmartLicService")>  _
    Public Interface ISmartLicService
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISmartLicService/GetLicData", ReplyAction:="http://tempuri.org/ISmartLicService/GetLicDataResponse")>  _
        Function GetLicData(ByVal zahtjev As Lic_Podaci_zahtjev) As Lic_Podaci_rezultat
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISmartLicService/GetUpdData", ReplyAction:="http://tempuri.org/ISmartLicService/GetUpdDataResponse")>  _
        Function GetUpdData(ByVal Aplikacija As String, ByVal Verzija As String) As Upd_Podaci_rezultati
        
        ''' <summary>
        ''' Amounts go as Decimal and fisk_date as Date, which WCF serializes as a date-time value.
        ''' samo_provjera is an Integer, not a Boolean.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISmartLicService/Check_Limit", ReplyAction:="http://tempuri.org/ISmartLicService/Check_LimitResponse")>  _
        Function Check_Limit(ByVal iznos_konzumacije As Decimal, ByVal broj_dana_provjere As Integer, ByVal limit As Decimal, ByVal oib As String, ByVal card_id As String, ByVal fisk_date As Date, ByVal operator_id As Integer, ByVal samo_provjera As Integer) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISmartLicService/Push_Notification", ReplyAction:="http://tempuri.org/ISmartLicService/Push_NotificationResponse")>  _
        Function Push_Notification(ByVal text_poruke As String, ByVal lista_primatelja As String) As String
    End Interface
End Namespace
