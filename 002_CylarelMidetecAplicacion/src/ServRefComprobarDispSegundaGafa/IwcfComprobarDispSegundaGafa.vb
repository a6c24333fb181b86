' Declares the client WCF contract for checking availability of an article by its EAN11 code for a
' customer. sExistencia is ByRef and receives the service's answer as text, while the clsCliente
' is only sent.
Option Strict On
Option Explicit On

Imports System
Imports System.ServiceModel


Namespace ServRefComprobarDispSegundaGafa
    
    <System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServRefComprobarDispSegundaGafa.IwcfComprobarDispSegundaGafa", SessionMode:=System.ServiceModel.SessionMode.NotAllowed),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    Public Interface IwcfComprobarDispSegundaGafa
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfComprobarDispSegundaGafa/Execute", ReplyAction:="http://tempuri.org/IwcfComprobarDispSegundaGafa/ExecuteResponse")>  _
        Function Execute(ByRef sExistencia As String, ByVal sEAN11 As String, ByVal oCliente As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsCliente, ByRef MensajeErrorSAP As String) As Integer
        
    End Interface
    
End Namespace
