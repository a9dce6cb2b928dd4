' Declares the WCF service contract that client code uses to call the SmartNET facade. Each method
' is one request-reply SOAP operation, and its Action and ReplyAction strings, not the method
' name, bind the call to the remote operation. The operations fall into families that share
' Integer or string keys: products; ticketing POS with their products and product groups; ACL
' users; media keyed by MediumNumber; sales keyed by SaleId; and membership plans. The interface
' holds no state, so every call carries all of its inputs.
Imports System
Imports System.ServiceModel

Namespace SmartNET_web_service
    
    ''' <summary>
    ''' ConfigurationName is the key that client endpoint configuration uses to find this contract.
    ''' The interface can be renamed or moved without touching config, but changing this string
    ''' means the matching contract entry in configuration must change too.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="SmartNET_web_service.ISNACFacadeService")>  _
    Public Interface ISNACFacadeService
        
        ''' <summary>
        ''' Takes no input and returns a plain string rather than a DTO, so its reply needs no
        ''' data-contract type to deserialize.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISNACFacadeService/ServiceInfo", ReplyAction:="http://tempuri.org/ISNACFacadeService/ServiceInfoResponse")>  _
        Function ServiceInfo() As String
        
        ''' <summary>
        ''' WCF puts the Action string in the SOAP action header, and the service routes the message
        ''' on it. Renaming the method leaves the wire call unchanged, but editing this string
        ''' leaves the request with no matching operation on the server.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISNACFacadeService/ProductGetAll", ReplyAction:="http://tempuri.org/ISNACFacadeService/ProductGetAllResponse")>  _
        Function ProductGetAll() As ProductGetAllDTO
        
        ''' <summary>
        ''' Each GetById operation takes one Integer id and returns its own DTO type, so its reply
        ''' shape need not match the GetAll counterpart.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISNACFacadeService/ProductGetById", ReplyAction:="http://tempuri.org/ISNACFacadeService/ProductGetByIdResponse")>  _
        Function ProductGetById(ByVal ProductId As Integer) As ProductGetByIdDTO
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISNACFacadeService/TicketingPOSGetAll", ReplyAction:="http://tempuri.org/ISNACFacadeService/TicketingPOSGetAllResponse")>  _
        Function TicketingPOSGetAll() As TicketingPOSGetAllDTO
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISNACFacadeService/TicketingPOSGetById", ReplyAction:="http://tempuri.org/ISNACFacadeService/TicketingPOSGetByIdResponse")>  _
        Function TicketingPOSGetById(ByVal TicketingPOSId As Integer) As TicketingPOSGetByIdDTO
        
        ''' <summary>
        ''' Looks up a POS's product entries by the POS id, whereas TicketingPOSProductGetById below
        ''' takes the entry's own id. Both parameters are Integer, so passing one in place of the
        ''' other still compiles.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISNACFacadeService/TicketingPOSProductGetByTicketingPOSId", ReplyAction:="http://tempuri.org/ISNACFacadeService/TicketingPOSProductGetByTicketingPOSIdResponse")>  _
        Function TicketingPOSProductGetByTicketingPOSId(ByVal TicketingPOSId As Integer) As TicketingPOSProductGetByTicketingPOSIdDTO
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISNACFacadeService/TicketingPOSProductGetById", ReplyAction:="http://tempuri.org/ISNACFacadeService/TicketingPOSProductGetByIdResponse")>  _
        Function TicketingPOSProductGetById(ByVal TicketingPOSProductId As Integer) As TicketingPOSProductGetByIdDTO
        
        ''' <summary>
        ''' The product group id is Short here and in TicketingPOSProductUpdate, so it must lie
        ''' within -32768..32767. TicketingPOSProductGroupGetById and TicketingPOSProductGroupUpdate
        ''' take it as Integer. A value such as 40000 passes to those operations, but converting it
        ''' to Short for this call raises an overflow.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISNACFacadeService/TicketingPOSProductAddNew", ReplyAction:="http://tempuri.org/ISNACFacadeService/TicketingPOSProductAddNewResponse")>  _
        Function TicketingPOSProductAddNew(ByVal TicketingPOSId As Integer, ByVal TicketingPOSProductGroupId As Short, ByVal ProductId As Integer, ByVal OrderIndex As Integer) As TicketingPOSProductAddNewDTO
        
        ''' <summary>
        ''' Update takes the entry's own id first, then the same four values as AddNew in the same
        ''' order, so every field goes out on each update, not just the changed ones.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISNACFacadeService/TicketingPOSProductUpdate", ReplyAction:="http://tempuri.org/ISNACFacadeService/TicketingPOSProductUpdateResponse")>  _
        Function TicketingPOSProductUpdate(ByVal TicketingPOSProductId As Integer, ByVal TicketingPOSId As Integer, ByVal TicketingPOSProductGroupId As Short, ByVal ProductId As Integer, ByVal OrderIndex As Integer) As TicketingPOSProductUpdateDTO
        
        ''' <summary>
        ''' The Action and ReplyAction literals are split with &amp; only for line width. VB joins
        ''' the constant pieces into one string, so an edit must not add spaces or characters at the
        ''' join.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISNACFacadeService/TicketingPOSProductGroupGetByTicketingPOS"& _ 
            "Id", ReplyAction:="http://tempuri.org/ISNACFacadeService/TicketingPOSProductGroupGetByTicketingPOSIdRespons"& _ 
            "e")>  _
        Function TicketingPOSProductGroupGetByTicketingPOSId(ByVal TicketingPOSId As Integer) As TicketingPOSProductGroupGetByTicketingPOSIdDTO
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISNACFacadeService/TicketingPOSProductGroupGetById", ReplyAction:="http://tempuri.org/ISNACFacadeService/TicketingPOSProductGroupGetByIdResponse")>  _
        Function TicketingPOSProductGroupGetById(ByVal TicketingPOSProductGroupId As Integer) As TicketingPOSProductGroupGetByIdDTO
        
        ''' <summary>
        ''' A group is created from just the owning POS id and a name string.
        ''' TicketingPOSProductGroupUpdate also needs the group id, placed ahead of those two
        ''' values.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISNACFacadeService/TicketingPOSProductGroupAddNew", ReplyAction:="http://tempuri.org/ISNACFacadeService/TicketingPOSProductGroupAddNewResponse")>  _
        Function TicketingPOSProductGroupAddNew(ByVal TicketingPOSId As Integer, ByVal TicketingPOSProductGroupName As String) As TicketingPOSProductGroupAddNewDTO
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISNACFacadeService/TicketingPOSProductGroupUpdate", ReplyAction:="http://tempuri.org/ISNACFacadeService/TicketingPOSProductGroupUpdateResponse")>  _
        Function TicketingPOSProductGroupUpdate(ByVal TicketingPOSProductGroupId As Integer, ByVal TicketingPOSId As Integer, ByVal TicketingPOSProductGroupName As String) As TicketingPOSProductGroupUpdateDTO
        
        ''' <summary>
        ''' User name and password go in as two string parameters of the request body.
        ''' ACLCheckUserAuthorization and ACLSetUserPassword then identify the user by an Integer
        ''' UserId instead of by name.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISNACFacadeService/ACLAuthenticateUser", ReplyAction:="http://tempuri.org/ISNACFacadeService/ACLAuthenticateUserResponse")>  _
        Function ACLAuthenticateUser(ByVal UserName As String, ByVal Password As String) As ACLAuthenticateUserDTO
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISNACFacadeService/ACLCheckUserAuthorization", ReplyAction:="http://tempuri.org/ISNACFacadeService/ACLCheckUserAuthorizationResponse")>  _
        Function ACLCheckUserAuthorization(ByVal UserId As Integer, ByVal EntityName As String) As ACLCheckUserAuthorizationDTO
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISNACFacadeService/ACLSetUserPassword", ReplyAction:="http://tempuri.org/ISNACFacadeService/ACLSetUserPasswordResponse")>  _
        Function ACLSetUserPassword(ByVal UserId As Integer, ByVal Password As String) As ACLSetUserPasswordDTO
        
        ''' <summary>
        ''' Media are identified by a string MediumNumber rather than an Integer, so leading zeros
        ''' or letters in the number pass through unchanged. MediumAuthorize also sends a
        ''' TerminalAddress string.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISNACFacadeService/MediumAuthorize", ReplyAction:="http://tempuri.org/ISNACFacadeService/MediumAuthorizeResponse")>  _
        Function MediumAuthorize(ByVal MediumNumber As String, ByVal TerminalAddress As String) As MediumAuthorizeDTO
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISNACFacadeService/MediumClear", ReplyAction:="http://tempuri.org/ISNACFacadeService/MediumClearResponse")>  _
        Function MediumClear(ByVal MediumNumber As String) As MediumClearDTO
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISNACFacadeService/MediumInfo", ReplyAction:="http://tempuri.org/ISNACFacadeService/MediumInfoResponse")>  _
        Function MediumInfo(ByVal MediumNumber As String) As MediumInfoDTO
        
        ''' <summary>
        ''' SaleCreateSingle and SaleCreate both reply with SaleCreateDTO. The single form takes one
        ''' TicketingPOSProductId, while SaleCreate takes an Integer array so that several products
        ''' go in one call. In both, RenewExistingSales is sent as a Boolean flag.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISNACFacadeService/SaleCreateSingle", ReplyAction:="http://tempuri.org/ISNACFacadeService/SaleCreateSingleResponse")>  _
        Function SaleCreateSingle(ByVal TicketingPOSId As Integer, ByVal UserId As Integer, ByVal MediumNumber As String, ByVal RenewExistingSales As Boolean, ByVal TicketingPOSProductId As Integer) As SaleCreateDTO
        
        ''' <summary>
        ''' TicketingPOSProductIdList is serialized element by element in array order, so an array
        ''' of three ids becomes a three-item list in the request.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISNACFacadeService/SaleCreate", ReplyAction:="http://tempuri.org/ISNACFacadeService/SaleCreateResponse")>  _
        Function SaleCreate(ByVal TicketingPOSId As Integer, ByVal UserId As Integer, ByVal MediumNumber As String, ByVal RenewExistingSales As Boolean, ByVal TicketingPOSProductIdList() As Integer) As SaleCreateDTO
        
        ''' <summary>
        ''' SaleRenew, SaleSettle, SaleDelete and SaleRulesSummary identify an existing sale by
        ''' Integer SaleId. SaleSettle also takes a MediumNumber, and SaleSummary works from the
        ''' MediumNumber alone.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISNACFacadeService/SaleRenew", ReplyAction:="http://tempuri.org/ISNACFacadeService/SaleRenewResponse")>  _
        Function SaleRenew(ByVal TicketingPOSId As Integer, ByVal UserId As Integer, ByVal SaleId As Integer) As SaleRenewDTO
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISNACFacadeService/SaleSettle", ReplyAction:="http://tempuri.org/ISNACFacadeService/SaleSettleResponse")>  _
        Function SaleSettle(ByVal MediumNumber As String, ByVal SaleId As Integer) As SaleSettleDTO
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISNACFacadeService/SaleDelete", ReplyAction:="http://tempuri.org/ISNACFacadeService/SaleDeleteResponse")>  _
        Function SaleDelete(ByVal SaleId As Integer) As SaleDeleteDTO
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISNACFacadeService/SaleSummary", ReplyAction:="http://tempuri.org/ISNACFacadeService/SaleSummaryResponse")>  _
        Function SaleSummary(ByVal MediumNumber As String) As SaleSummaryDTO
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISNACFacadeService/SaleRulesSummary", ReplyAction:="http://tempuri.org/ISNACFacadeService/SaleRulesSummaryResponse")>  _
        Function SaleRulesSummary(ByVal SaleId As Integer) As SaleRulesSummaryDTO
        
        ''' <summary>
        ''' The refresh operations take a single member or organization id, while the renew
        ''' operations below also take a PlanId.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISNACFacadeService/MembershipRefreshMemberPlans", ReplyAction:="http://tempuri.org/ISNACFacadeService/MembershipRefreshMemberPlansResponse")>  _
        Function MembershipRefreshMemberPlans(ByVal MemberId As Integer) As MembershipRefreshMemberPlansDTO
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISNACFacadeService/MembershipRefreshOrganizationPlans", ReplyAction:="http://tempuri.org/ISNACFacadeService/MembershipRefreshOrganizationPlansResponse")>  _
        Function MembershipRefreshOrganizationPlans(ByVal OrganizationId As Integer) As MembershipRefreshOrganizationPlansDTO
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISNACFacadeService/MembershipRenewMemberPlan", ReplyAction:="http://tempuri.org/ISNACFacadeService/MembershipRenewMemberPlanResponse")>  _
        Function MembershipRenewMemberPlan(ByVal MemberId As Integer, ByVal PlanId As Integer) As MembershipRenewMemberPlanDTO
        
        ''' <summary>
        ''' The organization renew call takes an OrganizationGroupId rather than the OrganizationId
        ''' used by MembershipRefreshOrganizationPlans. Its ReplyAction is split across lines and,
        ''' once joined, must stay identical to the reply action the service sends.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISNACFacadeService/MembershipRenewOrganizationGroupPlan", ReplyAction:="http://tempuri.org/ISNACFacadeService/MembershipRenewOrganizationGroupPlanRe"& _ 
            "sponse")>  _
        Function MembershipRenewOrganizationGroupPlan(ByVal OrganizationGroupId As Integer, ByVal PlanId As Integer) As MembershipRenewOrganizationGroupPlanDTO
    End Interface
End Namespace
