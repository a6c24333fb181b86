Option Strict On
Option Explicit On

Imports System
Imports System.ServiceModel


Namespace ServRefBuscarRecetas
    
    ''' <summary>
    ''' The contract forbids sessions, so everything Execute needs travels in its ByRef parameters
    ''' on each call. It only works over a binding that does not force a session. The attribute
    ''' order differs from the other contracts but has no effect.
    ''' </summary>
    <System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServRefBuscarRecetas.IwcfBuscarRecetas", SessionMode:=System.ServiceModel.SessionMode.NotAllowed),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    Public Interface IwcfBuscarRecetas
        
        ''' <summary>
        ''' Same parameter type as IwcfBorrarRecetas.Execute. The list is passed by reference and
        ''' comes back filled.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfBuscarRecetas/Execute", ReplyAction:="http://tempuri.org/IwcfBuscarRecetas/ExecuteResponse")>  _
        Function Execute(ByRef oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsRecetasLista, ByRef MensajeErrorSAP As String) As Integer
        
    End Interface
    
End Namespace
