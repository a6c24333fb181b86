' Login window code-behind that checks a user code and password against a web service and, on
' success, publishes the customer's sales area to the shared model. The constructor reads the
' service URL from app settings and creates the proxy only when that URL is non-empty;
' IniciarSesion depends on that setup. Pressing Enter runs IniciarSesion, which sends the code,
' the password, the literal "ES" and the local IP. Callers can read the public Login flag after
' the window closes.
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Configuration
Imports System.Data.Objects.SqlClient
Imports System.Web


Namespace View.GalleRen
''' <summary>
''' Lógica de interacción para LoginGalleRen.xaml
''' </summary>
Partial Public Class LoginGalleRen

    Dim sURLVALRIRIA As String = ""
    Dim oWS As Cylarel.Midetec.Aplicacion.ValriRia.Service1

    ''' <summary>
    ''' Set True just before the window closes on success, and False when the response has no sales
    ''' organization or carries a message.
    ''' </summary>
    Public Login As Boolean = False


    Private Sub OnKeyDownHandler(ByVal sender As Object, ByVal e As System.Windows.Input.KeyEventArgs)
        If e.Key = System.Windows.Input.Key.Enter Then
            IniciarSesion()
        End If
    End Sub

    Private Function IniciarSesion() As Boolean
        Dim ocliente As Cylarel.Midetec.Aplicacion.ValriRia.clsDatosCliente
        Dim password As String = txtClave.Password
        Dim ip As String = Cylarel.Midetec.Aplicacion.Modulos.Utilidades.comprobarip()
        ocliente = oWS.autenticar_GALLEREN_IP(txtCodigo.Text, txtClave.Password, "ES", ip)
        ' Any non-zero return code shows the service message, but success is decided separately
        ' below.
        If ocliente.iRetorno <> 0 Then
            MsgBox(ocliente.sMensajeSAP)
        End If
        If Not String.IsNullOrEmpty(ocliente.ORGANIZACION_VENTAS) And ocliente.sMensajeSAP = "" Then
            ' With no data context, nothing is stored, Login keeps its previous value and the
            ' method returns False.
            If Not Me.DataContext Is Nothing Then
                ' The same four values go both to the data context and to the ModelLocator
                ' singleton, so later views can read them from either place.
                Me.DataContext.CodigoIM = txtCodigo.Text
                Me.DataContext.organizacionIM = ocliente.ORGANIZACION_VENTAS
                Me.DataContext.canalIM = ocliente.CANAL_DISTRIBUCION
                Me.DataContext.sectorIM = ocliente.SECTOR
                Cylarel.Midetec.Aplicacion.Model.ModelLocator.GetInstance.CodigoIM = txtCodigo.Text
                Cylarel.Midetec.Aplicacion.Model.ModelLocator.GetInstance.organizacionIM = ocliente.ORGANIZACION_VENTAS
                Cylarel.Midetec.Aplicacion.Model.ModelLocator.GetInstance.canalIM = ocliente.CANAL_DISTRIBUCION
                Cylarel.Midetec.Aplicacion.Model.ModelLocator.GetInstance.sectorIM = ocliente.SECTOR
                Login = True
                Me.Close()
                Return True
            End If
        Else
            Login = False
        End If
        Return False
    End Function

    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Try
            ' A missing key gives Nothing, which the empty check below treats like an absent URL.
            sURLVALRIRIA = System.Configuration.ConfigurationManager.AppSettings("URLWebServiceBRIDAVIA")
        Catch ex As Exception
            'no se que hacer
        End Try

        If Not String.IsNullOrEmpty(sURLVALRIRIA) Then
            oWS = New Cylarel.Midetec.Aplicacion.ValriRia.Service1
            oWS.Url = sURLVALRIRIA
        End If
    End Sub

    Private Sub MoverVentana(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        Me.DragMove()
    End Sub


End Class
End Namespace
