' Proxy for the IwcfGetCustomerList contract. It sends the delegado string and receives a list of
' clsZES_DEST_MCIA and a message string back through ByRef arguments. Option Strict On makes every
' type conversion in the file explicit.
Option Strict On
Option Explicit On


Namespace ServRefGetCustomerList
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    Public Class IwcfGetCustomerListClient
        Inherits System.ServiceModel.ClientBase(Of Cylarel.Midetec.Aplicacion.ServRefGetCustomerList.IwcfGetCustomerList)
        Implements Cylarel.Midetec.Aplicacion.ServRefGetCustomerList.IwcfGetCustomerList
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Selects the configured endpoint with this name.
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
        ''' clientes is ByRef: whatever list the caller passes is sent, and the variable is then set
        ''' to the list deserialized from the reply. Callers should read the list only after the
        ''' call returns without throwing.
        ''' </summary>
        Public Function Execute(ByVal delegado As String, ByRef clientes As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZES_DEST_MCIA), ByRef MensajeErrorSAP As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefGetCustomerList.IwcfGetCustomerList.Execute
            Return MyBase.Channel.Execute(delegado, clientes, MensajeErrorSAP)
        End Function
    End Class
End Namespace
