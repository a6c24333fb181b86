' Proxy for the IwcfZaldaNix contract, with five operations on one channel. GuardaArchivo and
' GetFormaFromImagen send strings and return strings. The three parameterless getters each return
' an Integer read from the service. No operation here depends on another having run first.
Option Strict On
Option Explicit On


Namespace ServRefZaldaNix
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    Public Class IwcfZaldaNixClient
        Inherits System.ServiceModel.ClientBase(Of Cylarel.Midetec.Aplicacion.ServRefZaldaNix.IwcfZaldaNix)
        Implements Cylarel.Midetec.Aplicacion.ServRefZaldaNix.IwcfZaldaNix
        
        ''' <summary>
        ''' Requires exactly one endpoint for this contract in configuration.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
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
        ''' All five arguments are ByVal; the only output is the String the service returns.
        ''' </summary>
        Public Function GuardaArchivo(ByVal contenido As String, ByVal Asunto As String, ByVal Cuerpo As String, ByVal Sucursal As String, ByVal idCliente As String) As String Implements Cylarel.Midetec.Aplicacion.ServRefZaldaNix.IwcfZaldaNix.GuardaArchivo
            Return MyBase.Channel.GuardaArchivo(contenido, Asunto, Cuerpo, Sucursal, idCliente)
        End Function
        
        ''' <summary>
        ''' Called without parentheses, which Visual Basic allows; it is still a full remote call
        ''' that returns the service's Integer.
        ''' </summary>
        Public Function GetResolucion() As Integer Implements Cylarel.Midetec.Aplicacion.ServRefZaldaNix.IwcfZaldaNix.GetResolucion
            Return MyBase.Channel.GetResolucion
        End Function
        
        ''' <summary>
        ''' A separate round trip from GetResolucion and GetSaturacionBlancos, so reading all three
        ''' values costs three calls.
        ''' </summary>
        Public Function GetSaturacionNegros() As Integer Implements Cylarel.Midetec.Aplicacion.ServRefZaldaNix.IwcfZaldaNix.GetSaturacionNegros
            Return MyBase.Channel.GetSaturacionNegros
        End Function
        
        ''' <summary>
        ''' Returns the Integer from the reply unchanged.
        ''' </summary>
        Public Function GetSaturacionBlancos() As Integer Implements Cylarel.Midetec.Aplicacion.ServRefZaldaNix.IwcfZaldaNix.GetSaturacionBlancos
            Return MyBase.Channel.GetSaturacionBlancos
        End Function

        ''' <summary>
        ''' imagen is sent only; datosAdicionales is ByRef and is set from the reply alongside the
        ''' returned String.
        ''' </summary>
        Public Function GetFormaFromImagen(ByVal imagen As String, ByRef datosAdicionales As String) As String Implements Cylarel.Midetec.Aplicacion.ServRefZaldaNix.IwcfZaldaNix.GetFormaFromImagen
            Return MyBase.Channel.GetFormaFromImagen(imagen, datosAdicionales)
        End Function
    End Class
End Namespace
