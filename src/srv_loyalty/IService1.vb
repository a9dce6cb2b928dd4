' Declares the WCF client contract for the srv_loyalty service: card data lookups, processing
' after a receipt, reversal by BrRN, and a group of PREPAID calls. Each operation appears twice,
' as a blocking form and as an Async form returning a Task, and both carry the same Action and
' ReplyAction strings. WCF treats such a pair as one operation on the wire, so the caller chooses
' whether to wait or await. Every operation except ObradiPodatkeNakonRacuna passes App_ID and
' Klijent_ID as strings.
Imports System
Imports System.ServiceModel
Imports System.Threading.Tasks

Namespace srv_loyalty
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="srv_loyalty.IService1")>  _
    Public Interface IService1
        
        ''' <summary>
        ''' Takes the card first, then App_ID and Klijent_ID. StornoRacuna and the PREPAID calls put
        ''' App_ID and Klijent_ID first, so positional callers must follow each signature.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/UcitajPodatkeZaKarticu", ReplyAction:="http://tempuri.org/IService1/UcitajPodatkeZaKarticuResponse")>  _
        Function UcitajPodatkeZaKarticu(ByVal kartica As String, ByVal App_ID As String, ByVal Klijent_ID As String) As Kartica_info_class
        
        ''' <summary>
        ''' The Async twin must keep the blocking method's name plus the Async suffix and an
        ''' identical Action. If the Action strings differed, WCF would treat them as two separate
        ''' operations. If the Action matched under an unrelated name, loading the contract would
        ''' fail with a duplicate Action.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/UcitajPodatkeZaKarticu", ReplyAction:="http://tempuri.org/IService1/UcitajPodatkeZaKarticuResponse")>  _
        Function UcitajPodatkeZaKarticuAsync(ByVal kartica As String, ByVal App_ID As String, ByVal Klijent_ID As String) As System.Threading.Tasks.Task(Of Kartica_info_class)
        
        ''' <summary>
        ''' Sends a single Racun_class object and gets back a string; there are no separate App_ID
        ''' and Klijent_ID parameters.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ObradiPodatkeNakonRacuna", ReplyAction:="http://tempuri.org/IService1/ObradiPodatkeNakonRacunaResponse")>  _
        Function ObradiPodatkeNakonRacuna(ByVal podaci As Racun_class) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/ObradiPodatkeNakonRacuna", ReplyAction:="http://tempuri.org/IService1/ObradiPodatkeNakonRacunaResponse")>  _
        Function ObradiPodatkeNakonRacunaAsync(ByVal podaci As Racun_class) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' The reversal is keyed by four strings, App_ID, Klijent_ID, Kartica and BrRN, all of the
        ''' same type, so swapping two arguments still compiles.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/StornoRacuna", ReplyAction:="http://tempuri.org/IService1/StornoRacunaResponse")>  _
        Function StornoRacuna(ByVal App_ID As String, ByVal Klijent_ID As String, ByVal Kartica As String, ByVal BrRN As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/StornoRacuna", ReplyAction:="http://tempuri.org/IService1/StornoRacunaResponse")>  _
        Function StornoRacunaAsync(ByVal App_ID As String, ByVal Klijent_ID As String, ByVal Kartica As String, ByVal BrRN As String) As System.Threading.Tasks.Task(Of String)
        
        ''' <summary>
        ''' Each PREPAID operation wraps its payload in a dedicated request type (CardTransReq,
        ''' CardInfoReq, CardTransAuthor) and receives a matching response type, rather than loose
        ''' string parameters.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/PREPAID_Zahtjev", ReplyAction:="http://tempuri.org/IService1/PREPAID_ZahtjevResponse")>  _
        Function PREPAID_Zahtjev(ByVal App_ID As String, ByVal Klijent_ID As String, ByVal req As CardTransReq) As CardTransResp
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/PREPAID_Zahtjev", ReplyAction:="http://tempuri.org/IService1/PREPAID_ZahtjevResponse")>  _
        Function PREPAID_ZahtjevAsync(ByVal App_ID As String, ByVal Klijent_ID As String, ByVal req As CardTransReq) As System.Threading.Tasks.Task(Of CardTransResp)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/PREPAID_UcitajPodatkeZaKarticu", ReplyAction:="http://tempuri.org/IService1/PREPAID_UcitajPodatkeZaKarticuResponse")>  _
        Function PREPAID_UcitajPodatkeZaKarticu(ByVal App_ID As String, ByVal Klijent_ID As String, ByVal req As CardInfoReq) As CardInfoResp
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/PREPAID_UcitajPodatkeZaKarticu", ReplyAction:="http://tempuri.org/IService1/PREPAID_UcitajPodatkeZaKarticuResponse")>  _
        Function PREPAID_UcitajPodatkeZaKarticuAsync(ByVal App_ID As String, ByVal Klijent_ID As String, ByVal req As CardInfoReq) As System.Threading.Tasks.Task(Of CardInfoResp)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/PREPAID_Autorizacija", ReplyAction:="http://tempuri.org/IService1/PREPAID_AutorizacijaResponse")>  _
        Function PREPAID_Autorizacija(ByVal App_ID As String, ByVal Klijent_ID As String, ByVal req As CardTransAuthor) As CardTransAuthorResp
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService1/PREPAID_Autorizacija", ReplyAction:="http://tempuri.org/IService1/PREPAID_AutorizacijaResponse")>  _
        Function PREPAID_AutorizacijaAsync(ByVal App_ID As String, ByVal Klijent_ID As String, ByVal req As CardTransAuthor) As System.Threading.Tasks.Task(Of CardTransAuthorResp)
    End Interface
End Namespace
