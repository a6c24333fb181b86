' Shows and sends the messages of the current case through a web service whose address comes from
' the URLWebServiceBRIDAVIA app setting. Both operations call EnviaMensajesOptOft with the case
' code and case file path from DataContext.micaso. Sending passes the new text with mode "O", and
' refreshing passes empty text with mode "T". Each edit to the draft is copied into
' DataContext.smensajenuevo, and a refresh writes it back into the input box, so the draft
' survives a reload of the view.
Imports System
Imports System.Windows
Imports System.Windows.Controls
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.Aplicacion.ValriRia
Imports System.Configuration

Namespace View.LorsaRex
Public Partial Class MensajesView
    Inherits UserControl
    Public Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' sMensajes and sError are filled back by the service call. A thrown exception puts its
    ''' message in sError.
    ''' </summary>
    Public Function btnEnviarMensajeClick() As Boolean
        Dim oWS As New Service1
        oWS.Url = System.Configuration.ConfigurationManager.AppSettings("URLWebServiceBRIDAVIA")
        Dim sError As String = ""
        Dim sMensajes As String = ""
        Try
            oWS.EnviaMensajesOptOft(Me.DataContext.micaso.sCodigo_Expediente, Me.DataContext.micaso.sRutaFicheroCaso, Me.txtMensajeNuevo.Text, "O", "192.0", "ES", sMensajes, sError)

        Catch ex As Exception
            ' Falls back to the exception type name so that sError is never empty after a failure,
            ' which keeps the typed message from being cleared below.
            sError = If(String.IsNullOrEmpty(ex.Message), ex.GetType().Name, ex.Message)
        Finally
            oWS = Nothing
        End Try

        If String.IsNullOrEmpty(sError) Then
            Me.txtMensajesActuales.Text = sMensajes
            Me.txtMensajeNuevo.Text = ""
        End If

    End Function

    Public Function btnActualizarMensajeClick() As Boolean
        Dim oWS As New Service1
        oWS.Url = System.Configuration.ConfigurationManager.AppSettings("URLWebServiceBRIDAVIA")
        Dim sError As String = ""
        Dim sMensajes As String = ""
        Dim Intentos As Integer = 0
        'reintentar 5 veces la consulta de mensajes
        While Intentos < 5
            ' Each attempt starts empty. After five attempts that throw, the loop ends holding the
            ' fallback text. A call that returns normally exits at once, even if it filled sError.
            sMensajes = ""
            Try
                oWS.EnviaMensajesOptOft(Me.DataContext.micaso.sCodigo_Expediente, Me.DataContext.micaso.sRutaFicheroCaso, "", "T", "192.0", "ES", sMensajes, sError)
            Catch ex As Exception
                sMensajes = "No se han podido recuperar los mensajes guardados"
                Intentos += 1
                Continue While
            End Try
            Exit While
        End While
        Try
            Me.txtMensajesActuales.Text = sMensajes
            ' Concatenating with "" turns a Nothing draft into an empty string.
            Me.txtMensajeNuevo.Text = "" & Me.DataContext.smensajenuevo
        Catch ex As Exception
        Finally
            oWS = Nothing
        End Try
    End Function

    Private Sub MensajesView_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        'Si se carga la pantalla y es visible, se acctualizan los mensajes
        If Me.IsVisible Then
            btnActualizarMensajeClick()
        End If

        

    End Sub

    Private Sub txtMensajeNuevo_TextChanged(sender As Object, e As TextChangedEventArgs) Handles txtMensajeNuevo.TextChanged
        'Se guarda el mensaje generado para actualizar los cambios
        Me.DataContext.smensajenuevo = sender.text
    End Sub
End Class
End Namespace
