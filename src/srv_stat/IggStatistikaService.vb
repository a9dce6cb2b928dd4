' Declares the WCF client contract for sending statistics: Spremi_Statistiku uploads an array of
' Stavka items with username and pwd strings and returns a string. The blocking and Async forms
' share one Action, so WCF sends the same message whichever form the caller uses.
Imports System
Imports System.ServiceModel
Imports System.Threading.Tasks

Namespace srv_stat
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="srv_stat.IggStatistikaService")>  _
    Public Interface IggStatistikaService
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IggStatistikaService/Spremi_Statistiku", ReplyAction:="http://tempuri.org/IggStatistikaService/Spremi_StatistikuResponse")>  _
        Function Spremi_Statistiku(ByVal stavka() As Stavka, ByVal username As String, ByVal pwd As String) As String
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IggStatistikaService/Spremi_Statistiku", ReplyAction:="http://tempuri.org/IggStatistikaService/Spremi_StatistikuResponse")>  _
        Function Spremi_StatistikuAsync(ByVal stavka() As Stavka, ByVal username As String, ByVal pwd As String) As System.Threading.Tasks.Task(Of String)
    End Interface
End Namespace
