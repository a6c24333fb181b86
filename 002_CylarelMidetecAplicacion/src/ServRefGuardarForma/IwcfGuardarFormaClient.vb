' Proxy for the IwcfGuardarForma contract. Its one operation sends a clsForma and a message string
' and replaces both with the reply's values. It returns the service's Integer as is.
Option Strict On
Option Explicit On


Namespace ServRefGuardarForma
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class IwcfGuardarFormaClient
        Inherits System.ServiceModel.ClientBase(Of Cylarel.Midetec.Aplicacion.ServRefGuardarForma.IwcfGuardarForma)
        Implements Cylarel.Midetec.Aplicacion.ServRefGuardarForma.IwcfGuardarForma
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Selects the named endpoint from configuration.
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
        ''' If the call throws, oClaseBAPI and MensajeErrorSAP keep their previous values, because
        ''' out values are assigned only when a reply arrives.
        ''' </summary>
        Public Function Execute(ByRef oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsForma, ByRef MensajeErrorSAP As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefGuardarForma.IwcfGuardarForma.Execute
            Return MyBase.Channel.Execute(oClaseBAPI, MensajeErrorSAP)
        End Function
    End Class
End Namespace
