' Supplies an IWebProxy that sends requests through the proxy address held in the application's
' ModelLocator when one is set, and otherwise defers to a wrapped System.Net.WebProxy. GetProxy
' and IsBypassed read that address on every call, so a change takes effect without rebuilding this
' object. Credentials live on the wrapped WebProxy and are changed through SetCredentials.
Imports System.Net
Imports System.Net.WebProxy
Imports System.Net.NetworkCredential
Imports System.Security.Principal

Public Class CustomWebProxy
    Implements IWebProxy

    Public Property Credentials() As System.Net.ICredentials Implements System.Net.IWebProxy.Credentials
        Get
            Return Me.oWebProxy.Credentials
        End Get
        Set(ByVal value As System.Net.ICredentials)
        End Set
    End Property
    Private oWebProxy As System.Net.WebProxy

    ''' <summary>
    ''' Only BypassProxyOnLocal is read by this class; the other public fields are copies taken by
    ''' the Uri constructor.
    ''' </summary>
    Public BypassProxyOnLocal As Boolean
    Public UseDefaultCredentials As Boolean
    Public Address As Uri
    Public BypassList As String()
    Public BypassArrayList As ArrayList


    Sub New(ByVal serverName As String, ByVal port As Integer)
        Me.oWebProxy = New System.Net.WebProxy(serverName, port)
        ' With default credentials off, the wrapped proxy uses only what SetCredentials gives it.
        Me.oWebProxy.UseDefaultCredentials = False

    End Sub
    Public Sub New(ByVal UriServer As Uri)
        Me.oWebProxy = New System.Net.WebProxy(UriServer)
        Me.oWebProxy.UseDefaultCredentials = False

        ' The proxy just built from UriServer is replaced by the system default proxy, so the
        ' settings copied below come from the system configuration.
        Me.oWebProxy = WebProxy.GetDefaultProxy
        Me.oWebProxy.Credentials = WebProxy.GetDefaultProxy.Credentials

        Me.BypassList = Me.oWebProxy.BypassList
        Me.BypassArrayList = Me.oWebProxy.BypassArrayList

        Me.BypassProxyOnLocal = Me.oWebProxy.BypassProxyOnLocal

        Me.Address = Me.oWebProxy.Address

    End Sub

    ''' <summary>
    ''' The proxy the session was given (the address stored with the user's proxy credentials) is used
    ''' for every destination; without one, the system proxy decides.
    ''' </summary>
    Public Function GetProxy(ByVal destination As System.Uri) As System.Uri Implements System.Net.IWebProxy.GetProxy
        Dim sDireccion As String = Cylarel.Midetec.Aplicacion.Model.ModelLocator.GetInstance().sDireccionProxy
        ' A value that is not an absolute URI makes the Uri constructor throw rather than fall
        ' back to the wrapped proxy.
        If Not String.IsNullOrEmpty(sDireccion) Then Return New Uri(sDireccion)
        Return Me.oWebProxy.GetProxy(destination)
    End Function

    Public Function IsBypassed(ByVal host As System.Uri) As Boolean Implements System.Net.IWebProxy.IsBypassed
        If Not String.IsNullOrEmpty(Cylarel.Midetec.Aplicacion.Model.ModelLocator.GetInstance().sDireccionProxy) Then
            ' With a session proxy, only loopback hosts can bypass it, and only when
            ' BypassProxyOnLocal is set; the wrapped proxy's bypass list is then ignored.
            Return Me.BypassProxyOnLocal AndAlso host.IsLoopback
        End If
        Return Me.oWebProxy.IsBypassed(host)
    End Function

    Public Sub New()
    End Sub
    Public Sub SetCredentials(ByVal credentials As System.Net.ICredentials)
        Me.oWebProxy.Credentials = credentials
    End Sub
End Class
