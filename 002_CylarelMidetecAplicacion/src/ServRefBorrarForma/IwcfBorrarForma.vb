' Declares the client WCF contract for deleting a clsForma. The object is ByRef, so the service's
' copy replaces the caller's, with error text in MensajeErrorSAP, an Integer result, and no
' sessions allowed.
Option Strict On
Option Explicit On

Imports System
Imports System.ServiceModel


Namespace ServRefBorrarForma
    
    <System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServRefBorrarForma.IwcfBorrarForma", SessionMode:=System.ServiceModel.SessionMode.NotAllowed),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    Public Interface IwcfBorrarForma
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfBorrarForma/Execute", ReplyAction:="http://tempuri.org/IwcfBorrarForma/ExecuteResponse")>  _
        Function Execute(ByRef oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsForma, ByRef MensajeErrorSAP As String) As Integer
        
    End Interface
    
End Namespace
