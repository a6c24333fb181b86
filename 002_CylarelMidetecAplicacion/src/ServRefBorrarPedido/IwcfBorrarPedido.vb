' Declares the client WCF contract for deleting an order. The clsPedido is ByRef and comes back
' from the service, while the clsZLISTPEDIDOS list is sent by value only. Here sIdioma is
' required, not optional.
Option Strict On
Option Explicit On

Imports System
Imports System.ServiceModel


Namespace ServRefBorrarPedido
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServRefBorrarPedido.IwcfBorrarPedido", SessionMode:=System.ServiceModel.SessionMode.NotAllowed)>  _
    Public Interface IwcfBorrarPedido
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfBorrarPedido/Execute", ReplyAction:="http://tempuri.org/IwcfBorrarPedido/ExecuteResponse")>  _
        Function Execute(ByRef oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsPedido, ByVal oLista As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZLISTPEDIDOS), ByRef MensajeErrorSAP As String, ByVal sIdioma As String) As Integer
        
    End Interface
    
End Namespace
