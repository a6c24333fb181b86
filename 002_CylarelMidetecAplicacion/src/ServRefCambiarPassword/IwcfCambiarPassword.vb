' Declares the client WCF contract for changing a password. The current and new passwords go as
' string arguments, and CodigoRetorno and MensajeErrorSAP come back ByRef with the Integer result,
' with no language argument.
Option Strict On
Option Explicit On

Imports System
Imports System.ServiceModel


Namespace ServRefCambiarPassword
    
    <System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServRefCambiarPassword.IwcfCambiarPassword", SessionMode:=System.ServiceModel.SessionMode.NotAllowed),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    Public Interface IwcfCambiarPassword
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfCambiarPassword/Execute", ReplyAction:="http://tempuri.org/IwcfCambiarPassword/ExecuteResponse")>  _
        Function Execute(ByVal sClienteSAP As String, ByVal sPasswordSAP As String, ByVal sNuevaPasswordSAP As String, ByRef CodigoRetorno As Integer, ByRef MensajeErrorSAP As String) As Integer
        
    End Interface
    
End Namespace
