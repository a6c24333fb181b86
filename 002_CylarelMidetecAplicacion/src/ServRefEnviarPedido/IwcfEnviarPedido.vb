' Declares the WCF client contract for the remote order service. A proxy built on it turns each
' method into a SOAP request and reply. ByRef parameters travel both ways, so after a call the
' caller's variable holds what the service sent back.
Option Strict On
Option Explicit On


Namespace ServRefEnviarPedido
    
    ''' <summary>
    ''' ConfigurationName must match the contract named on the client endpoint in configuration.
    ''' NotAllowed means no session links one call to the next.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServRefEnviarPedido.IwcfEnviarPedido", SessionMode:=System.ServiceModel.SessionMode.NotAllowed)> _
    Public Interface IwcfEnviarPedido
        
        ''' <summary>
        ''' oClaseBAPI goes out and comes back replaced by the service's copy; sIdioma is sent only.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfEnviarPedido/Execute", ReplyAction:="http://tempuri.org/IwcfEnviarPedido/ExecuteResponse")> _
        Function Execute(ByRef oClaseBAPI As Global.Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsPedido, ByRef MensajeErrorSAP As String, ByVal sIdioma As String) As Integer
        
        ''' <summary>
        ''' iCantPedidos is typed String, so callers send the amount as text.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfEnviarPedido/ExecuteGuardarNumPedidosCesta", ReplyAction:="http://tempuri.org/IwcfEnviarPedido/ExecuteGuardarNumPedidosCestaResponse")> _
        Function ExecuteGuardarNumPedidosCesta(ByVal sCliente As String, ByVal sOrgVenta As String, ByVal sCanal As String, ByVal sSector As String, ByVal iCantPedidos As String, ByRef sReturnNumber As String, ByVal sIP As String, ByRef ExportReturnMessage As String) As Integer
        
        ''' <summary>
        ''' oTabla is sent and then replaced by the DataTable the service returns.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfEnviarPedido/ExecuteObteberOMA_Errores", ReplyAction:="http://tempuri.org/IwcfEnviarPedido/ExecuteObteberOMA_ErroresResponse")> _
        Function ExecuteObteberOMA_Errores(ByRef oTabla As System.Data.DataTable, ByRef sReturnNumber As String, ByRef ExportReturnMessage As String) As Integer
    End Interface
End Namespace
