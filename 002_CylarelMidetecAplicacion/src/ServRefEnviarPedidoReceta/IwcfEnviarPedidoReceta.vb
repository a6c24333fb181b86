' Declares the sessionless WCF client contract for sending a recipe list. Its single call sends
' the list ByRef, so the caller gets back the service's version of it.
Option Strict On
Option Explicit On


Namespace ServRefEnviarPedidoReceta
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServRefEnviarPedidoReceta.IwcfEnviarPedidoReceta", SessionMode:=System.ServiceModel.SessionMode.NotAllowed)> _
    Public Interface IwcfEnviarPedidoReceta
        
        ''' <summary>
        ''' This Action URI must equal the server's, or the service cannot dispatch the request.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfEnviarPedidoReceta/Execute", ReplyAction:="http://tempuri.org/IwcfEnviarPedidoReceta/ExecuteResponse")> _
        Function Execute(ByRef oClaseBAPI As Global.Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsRecetasLista, ByRef MensajeErrorSAP As String) As Integer
    End Interface
End Namespace
