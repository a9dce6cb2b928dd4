' Stand-in for the licence web service srv_lic: the service contract ISmartLicService and its data
' contracts as the program's client (src/srv_lic) sends and reads them. Names and namespaces must
' stay those of the client; only the members this stand-in reads or answers are declared.
Imports System.Runtime.Serialization
Imports System.ServiceModel

<ServiceContract(Name:="ISmartLicService", [Namespace]:="http://tempuri.org/")>
Public Interface ISmartLicService

    <OperationContract(Action:="http://tempuri.org/ISmartLicService/GetLicData", ReplyAction:="http://tempuri.org/ISmartLicService/GetLicDataResponse")>
    Function GetLicData(ByVal zahtjev As Lic_Podaci_zahtjev) As Lic_Podaci_rezultat

    <OperationContract(Action:="http://tempuri.org/ISmartLicService/GetUpdData", ReplyAction:="http://tempuri.org/ISmartLicService/GetUpdDataResponse")>
    Function GetUpdData(ByVal Aplikacija As String, ByVal Verzija As String) As Upd_Podaci_rezultati

    <OperationContract(Action:="http://tempuri.org/ISmartLicService/Check_Limit", ReplyAction:="http://tempuri.org/ISmartLicService/Check_LimitResponse")>
    Function Check_Limit(ByVal iznos_konzumacije As Decimal, ByVal broj_dana_provjere As Integer, ByVal limit As Decimal, ByVal oib As String, ByVal card_id As String, ByVal fisk_date As Date, ByVal operator_id As Integer, ByVal samo_provjera As Integer) As String

    <OperationContract(Action:="http://tempuri.org/ISmartLicService/Push_Notification", ReplyAction:="http://tempuri.org/ISmartLicService/Push_NotificationResponse")>
    Function Push_Notification(ByVal text_poruke As String, ByVal lista_primatelja As String) As String
End Interface

<DataContract(Name:="Lic_Podaci_zahtjev", [Namespace]:="http://schemas.datacontract.org/2004/07/Smart_Lic_Servis")>
Public Class Lic_Podaci_zahtjev
    Implements IExtensibleDataObject

    Public Property ExtensionData As ExtensionDataObject Implements IExtensibleDataObject.ExtensionData

    <DataMember()> Public Property IDlicence As Integer
    <DataMember()> Public Property MT As Integer
    <DataMember()> Public Property OIB As String
    <DataMember()> Public Property aplikacija As String
    <DataMember()> Public Property brkase As Integer
    <DataMember()> Public Property username As String
    <DataMember()> Public Property verzija_app As String
End Class

<DataContract(Name:="Lic_Podaci_rezultat", [Namespace]:="http://schemas.datacontract.org/2004/07/Smart_Lic_Servis")>
Public Class Lic_Podaci_rezultat
    <DataMember()> Public Property IDLicence As Long?
    <DataMember()> Public Property Poruka As String
    <DataMember()> Public Property [Stop] As Boolean?
    <DataMember()> Public Property StopDatum As Date
    <DataMember()> Public Property VrijediDo As Date
End Class

<DataContract(Name:="Upd_Podaci_rezultati", [Namespace]:="http://schemas.datacontract.org/2004/07/Smart_Lic_Servis")>
Public Class Upd_Podaci_rezultati
    <DataMember()> Public Property rezultat As Upd_Podaci_rezultat()
End Class

<DataContract(Name:="Upd_Podaci_rezultat", [Namespace]:="http://schemas.datacontract.org/2004/07/Smart_Lic_Servis")>
Public Class Upd_Podaci_rezultat
    <DataMember()> Public Property Aplikacija As String
    <DataMember()> Public Property Verzija As String
End Class
