Option Strict On
Option Explicit On

Imports System
Imports System.ServiceModel


Namespace ServRefBuscarAnulPedido
    
    ''' <summary>
    ''' SessionMode.NotAllowed means each call stands alone, with no state carried between calls on
    ''' the same proxy, unlike IwcfActualizarOferta. Creating the channel fails on a binding that
    ''' always establishes a session. ConfigurationName ties this contract to its endpoint entry in
    ''' the application config.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServRefBuscarAnulPedido.IwcfBuscarAnulPedido", SessionMode:=System.ServiceModel.SessionMode.NotAllowed)>  _
    Public Interface IwcfBuscarAnulPedido
        
        ''' <summary>
        ''' Same signature as IwcfBuscarPedido.ExecuteBuscarAnulabilidad. Both oPedido and the
        ''' result list return by reference.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfBuscarAnulPedido/Execute", ReplyAction:="http://tempuri.org/IwcfBuscarAnulPedido/ExecuteResponse")>  _
        Function Execute(ByRef oPedido As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsPedido, ByRef oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsPedidosLista, ByRef MensajeErrorSAP As String, ByVal sIdioma As String) As Integer
        
    End Interface
    
End Namespace
