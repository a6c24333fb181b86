' Declares the client WCF contract for fetching a customer's sales area. The clsClienteAreaVenta
' argument is ByRef, so the service's copy replaces the caller's object, with error text in
' MensajeErrorSAP and an Integer result.
Option Strict On
Option Explicit On

Imports System
Imports System.ServiceModel


Namespace ServRefAreaVenta
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServRefAreaVenta.IwcfRecuperarAreaVenta", SessionMode:=System.ServiceModel.SessionMode.NotAllowed)>  _
    Public Interface IwcfRecuperarAreaVenta
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfRecuperarAreaVenta/Execute", ReplyAction:="http://tempuri.org/IwcfRecuperarAreaVenta/ExecuteResponse")>  _
        Function Execute(ByRef oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsClienteAreaVenta, ByRef MensajeErrorSAP As String) As Integer
        
    End Interface
    
End Namespace
