' Proxy for the IwcfGuardarDatosOptica contract. It offers two operations that share one channel
' per client instance. Execute exchanges a clsClienteDatos both ways. ExecuteGuardarFavoritos
' sends area and favourites data one way and gets back a message and a flag. After a communication
' failure the instance is Faulted and later calls on it throw, so it has to be aborted and
' replaced.
Option Strict On
Option Explicit On


Namespace ServRefGuardarDatosOptica
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    Public Class IwcfGuardarDatosOpticaClient
        Inherits System.ServiceModel.ClientBase(Of Cylarel.Midetec.Aplicacion.ServRefGuardarDatosOptica.IwcfGuardarDatosOptica)
        Implements Cylarel.Midetec.Aplicacion.ServRefGuardarDatosOptica.IwcfGuardarDatosOptica
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Chooses the configured endpoint element with this name.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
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
        ''' Both arguments are overwritten from the reply on success.
        ''' </summary>
        Public Function Execute(ByRef oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsClienteDatos, ByRef MensajeErrorSAP As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefGuardarDatosOptica.IwcfGuardarDatosOptica.Execute
            Return MyBase.Channel.Execute(oClaseBAPI, MensajeErrorSAP)
        End Function
        
        ''' <summary>
        ''' oDatosAreaVenta and oListaFavoritos are ByVal, so changes the service makes to them are
        ''' not seen by the caller. Only MensajeErrorSAP and bPasarAClientes come back, for example
        ''' a False passed in may return as True.
        ''' </summary>
        Public Function ExecuteGuardarFavoritos(ByVal oDatosAreaVenta As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsClienteAreaVenta, ByVal oListaFavoritos As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsFavoritos), ByRef MensajeErrorSAP As String, ByRef bPasarAClientes As Boolean) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefGuardarDatosOptica.IwcfGuardarDatosOptica.ExecuteGuardarFavoritos
            Return MyBase.Channel.ExecuteGuardarFavoritos(oDatosAreaVenta, oListaFavoritos, MensajeErrorSAP, bPasarAClientes)
        End Function
    End Class
End Namespace
