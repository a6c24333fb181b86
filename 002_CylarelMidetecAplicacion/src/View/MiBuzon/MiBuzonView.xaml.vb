' Saves a mail setting when the accept button is pressed. The save runs the eGuardaMailMiBuzon
' operation through the shared wait-window helper and reports the result code in a message box.
' Exceptions are logged under GuardarConfiguracion, rethrown, and then shown in full by the click
' handler.
Imports System.Windows.Controls.Primitives
Imports System.Windows.Threading
Imports Cylarel.Midetec.Aplicacion.Resources
Imports Cylarel.Midetec.Aplicacion.Globales
Imports Cylarel.Midetec.Aplicacion.Servicios
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.ClassLibraryAlroza

Namespace View.MiBuzon
Partial Public Class MiBuzonView

#Region "EventHandler"

    Private Sub btnAceptar_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        Try
            GuardarMailMiBuzon()
        Catch ex As Exception
            MsgBox(ex.ToString(), MsgBoxStyle.Exclamation)
        End Try
    End Sub

#End Region

    Private Sub GuardarMailMiBuzon()
        Dim iRes As Integer
        Dim csError As String = ""
        Try
            ' iRes starts at 0 and is read afterwards as the operation's result code. The
            ' remaining arguments are passed as empty strings, Nothing or False.
            Modulos.Utilidades.AbrirVentanaEspera(eServicios.eGuardaMailMiBuzon, Aplicacion.Resources.Strings.ventana_espera_guardar_configuracion, iRes, "", Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, Nothing, "", "", "", Nothing, "", "", "", Nothing, Nothing, False, Nothing, "", "", "", "", "", Nothing, Nothing, Nothing, Nothing)

            ' Any nonzero code is treated as failure, for example a code of -1 gives the error
            ' message, and only 0 gives the success message.
            If iRes <> 0 Then
                MsgBox(Aplicacion.Resources.Strings.error_guardando_datos_configuracion, MsgBoxStyle.Exclamation, Aplicacion.Resources.Strings.alroza)
            Else
                MsgBox(Aplicacion.Resources.Strings.configuracion_guardada_correctamente, MsgBoxStyle.Information, Aplicacion.Resources.Strings.alroza)
            End If
        Catch ex As Exception
            LogAlroza.EscribirEventLog(ex.ToString(), "GuardarConfiguracion")
            ' The exception is rethrown after logging so that btnAceptar_Click can display
            ' ex.ToString() in an exclamation box.
            Throw ex
        End Try
    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub MiBuzonView_Loaded(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded

        ' The check returns early when the view is hidden, and nothing else runs on load either
        ' way.
        If Not Me.IsVisible Then
            Exit Sub
        End If
    End Sub

End Class
End Namespace
