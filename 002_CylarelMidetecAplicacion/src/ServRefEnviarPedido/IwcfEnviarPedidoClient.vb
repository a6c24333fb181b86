' Client proxy for the IwcfEnviarPedido contract. Each of its three operations passes its
' arguments to the channel held by ClientBase and returns the Integer from the reply unchanged, so
' what that number means is set by the service. ByRef arguments travel both ways: the reply's
' values overwrite the caller's variables. The channel opens on first use, so a constructor only
' chooses the endpoint and no call order is required.
Option Strict On
Option Explicit On


Namespace ServRefEnviarPedido
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    Public Class IwcfEnviarPedidoClient
        Inherits System.ServiceModel.ClientBase(Of Cylarel.Midetec.Aplicacion.ServRefEnviarPedido.IwcfEnviarPedido)
        Implements Cylarel.Midetec.Aplicacion.ServRefEnviarPedido.IwcfEnviarPedido
        
        ''' <summary>
        ''' Uses the single endpoint configured for this contract; ClientBase throws if
        ''' configuration holds none or several.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' The string remoteAddress replaces the address of the named endpoint; the binding still
        ''' comes from configuration.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' On success oClaseBAPI and MensajeErrorSAP hold the reply's values; if the call throws,
        ''' they keep what the caller passed.
        ''' </summary>
        Public Function Execute(ByRef oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsPedido, ByRef MensajeErrorSAP As String, ByVal sIdioma As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefEnviarPedido.IwcfEnviarPedido.Execute
            Return MyBase.Channel.Execute(oClaseBAPI, MensajeErrorSAP, sIdioma)
        End Function
        
        Public Function ExecuteGuardarNumPedidosCesta(ByVal sCliente As String, ByVal sOrgVenta As String, ByVal sCanal As String, ByVal sSector As String, ByVal iCantPedidos As String, ByRef sReturnNumber As String, ByVal sIP As String, ByRef ExportReturnMessage As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefEnviarPedido.IwcfEnviarPedido.ExecuteGuardarNumPedidosCesta
            Return MyBase.Channel.ExecuteGuardarNumPedidosCesta(sCliente, sOrgVenta, sCanal, sSector, iCantPedidos, sReturnNumber, sIP, ExportReturnMessage)
        End Function
        
        ''' <summary>
        ''' The DataTable in oTabla is sent, and the variable then points at the table rebuilt from
        ''' the reply rather than the one passed in.
        ''' </summary>
        Public Function ExecuteObteberOMA_Errores(ByRef oTabla As System.Data.DataTable, ByRef sReturnNumber As String, ByRef ExportReturnMessage As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefEnviarPedido.IwcfEnviarPedido.ExecuteObteberOMA_Errores
            Return MyBase.Channel.ExecuteObteberOMA_Errores(oTabla, sReturnNumber, ExportReturnMessage)
        End Function
    End Class
End Namespace
