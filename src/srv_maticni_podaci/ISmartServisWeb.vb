' Declares the client-side WCF contract for a remote service with six request-reply operations.
' Each operation is sent under its SOAP Action and answered under a matching ReplyAction. A client
' channel built from this interface finds its endpoint settings through the ConfigurationName, so
' the contract entry in configuration must carry that same string. No state is held here, and the
' shown code imposes no order among the calls.
Imports System
Imports System.ServiceModel

Namespace srv_maticni_podaci
    
    ''' <summary>
    ''' Here every operation passes one Request object and returns one Response object. Data
    ''' therefore travels inside those types, and adding a value means changing a type rather than
    ''' these signatures. The Action strings still have to match the service exactly.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="srv_maticni_podaci.ISmartServisWeb")>  _
    Public Interface ISmartServisWeb
        
        ''' <summary>
        ''' Each Action is the shared namespace prefix followed by the contract name and the
        ''' operation name, and the ReplyAction is that same string with Response appended.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISmartServisWeb/DohvatiXMLPodatkeTablice", ReplyAction:="http://tempuri.org/ISmartServisWeb/DohvatiXMLPodatkeTabliceResponse")>  _
        Function DohvatiXMLPodatkeTablice(ByVal request As DohvatiXMLPodatkeTabliceRequest) As DohvatiXMLPodatkeTabliceResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISmartServisWeb/DodajZapis", ReplyAction:="http://tempuri.org/ISmartServisWeb/DodajZapisResponse")>  _
        Function DodajZapis(ByVal request As DodajZapisRequest) As DodajZapisResponse
        
        ''' <summary>
        ''' Because the Action is given explicitly, the service dispatches on this string rather
        ''' than on the method name.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISmartServisWeb/IzvrsiSQLProceduru", ReplyAction:="http://tempuri.org/ISmartServisWeb/IzvrsiSQLProceduruResponse")>  _
        Function IzvrsiSQLProceduru(ByVal request As IzvrsiSQLProceduruRequest) As IzvrsiSQLProceduruResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISmartServisWeb/SinkronizirajPrijavaOdjavaDjelatnika", ReplyAction:="http://tempuri.org/ISmartServisWeb/SinkronizirajPrijavaOdjavaDjelatnikaResponse")>  _
        Function SinkronizirajPrijavaOdjavaDjelatnika(ByVal request As SinkronizirajPrijavaOdjavaDjelatnikaRequest) As SinkronizirajPrijavaOdjavaDjelatnikaResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISmartServisWeb/SinkronizirajMPR", ReplyAction:="http://tempuri.org/ISmartServisWeb/SinkronizirajMPRResponse")>  _
        Function SinkronizirajMPR(ByVal request As SinkronizirajMPRRequest) As SinkronizirajMPRResponse
        
        ''' <summary>
        ''' This last operation follows the same Action and ReplyAction pattern as the others, so a
        ''' new operation added to this contract needs an entry built the same way.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISmartServisWeb/SinkronizirajRacuni", ReplyAction:="http://tempuri.org/ISmartServisWeb/SinkronizirajRacuniResponse")>  _
        Function SinkronizirajRacuni(ByVal request As SinkronizirajRacuniRequest) As SinkronizirajRacuniResponse
    End Interface
End Namespace
