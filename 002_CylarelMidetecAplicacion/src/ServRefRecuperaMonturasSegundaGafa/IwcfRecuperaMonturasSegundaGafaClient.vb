' Proxy for the IwcfRecuperaMonturasSegundaGafa contract. Execute exchanges a clsListaZGAFAS and a
' message string with the service. Both are replaced from the reply, and the Integer result is
' passed through.
Option Strict On
Option Explicit On


Namespace ServRefRecuperaMonturasSegundaGafa
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class IwcfRecuperaMonturasSegundaGafaClient
        Inherits System.ServiceModel.ClientBase(Of Cylarel.Midetec.Aplicacion.ServRefRecuperaMonturasSegundaGafa.IwcfRecuperaMonturasSegundaGafa)
        Implements Cylarel.Midetec.Aplicacion.ServRefRecuperaMonturasSegundaGafa.IwcfRecuperaMonturasSegundaGafa
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Selects the endpoint element with this name.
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
        ''' The object passed in oClaseBAPI is serialized and sent; afterwards the variable refers
        ''' to the reply's list object, and the original is unchanged.
        ''' </summary>
        Public Function Execute(ByRef oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsListaZGAFAS, ByRef MensajeErrorSAP As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefRecuperaMonturasSegundaGafa.IwcfRecuperaMonturasSegundaGafa.Execute
            Return MyBase.Channel.Execute(oClaseBAPI, MensajeErrorSAP)
        End Function
    End Class
End Namespace
