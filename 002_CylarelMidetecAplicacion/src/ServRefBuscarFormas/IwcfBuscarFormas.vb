' Declares the client WCF contract for searching formas. The clsFormasLista is ByRef, so the
' service's filled copy replaces the caller's, with error text in MensajeErrorSAP and an Integer
' result.
Option Strict On
Option Explicit On

Imports System
Imports System.ServiceModel


Namespace ServRefBuscarFormas
    
    <System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServRefBuscarFormas.IwcfBuscarFormas", SessionMode:=System.ServiceModel.SessionMode.NotAllowed),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    Public Interface IwcfBuscarFormas
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfBuscarFormas/Execute", ReplyAction:="http://tempuri.org/IwcfBuscarFormas/ExecuteResponse")>  _
        Function Execute(ByRef oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsFormasLista, ByRef MensajeErrorSAP As String) As Integer
        
    End Interface
    
End Namespace
