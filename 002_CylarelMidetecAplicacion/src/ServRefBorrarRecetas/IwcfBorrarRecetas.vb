' Declares the client WCF contract for deleting prescriptions. The clsRecetasLista is ByRef, so
' the service's copy replaces the caller's, with error text in MensajeErrorSAP and an Integer
' result.
Option Strict On
Option Explicit On

Imports System
Imports System.ServiceModel


Namespace ServRefBorrarRecetas
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServRefBorrarRecetas.IwcfBorrarRecetas", SessionMode:=System.ServiceModel.SessionMode.NotAllowed)>  _
    Public Interface IwcfBorrarRecetas
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfBorrarRecetas/Execute", ReplyAction:="http://tempuri.org/IwcfBorrarRecetas/ExecuteResponse")>  _
        Function Execute(ByRef oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsRecetasLista, ByRef MensajeErrorSAP As String) As Integer
        
    End Interface
    
End Namespace
