' Two WPF user controls behave the same way: each loads its XAML-defined layout and watches the
' recommendations text box, warning with a message box whenever the box holds more than five
' lines.
Imports System
Imports Cylarel.Midetec.Aplicacion.Model
Imports System.Windows.Controls

Namespace View.LorsaRex
    Partial Public Class RecomendacionesView
        Inherits UserControl


        ''' <summary>
        ''' Handlers wired with Handles need the text box that InitializeComponent creates.
        ''' </summary>
        Public Sub New()
            InitializeComponent()

        End Sub
        Private Sub txtOtrasRecomendaciones_KeyDown(sender As Object, e As System.Windows.Input.KeyEventArgs) Handles txtOtrasRecomendaciones.KeyDown

        End Sub
        Private Sub txtOtrasRecomendaciones_TextChanged(sender As Object, e As TextChangedEventArgs) Handles txtOtrasRecomendaciones.TextChanged
            ' The check runs on every edit and leaves the text as it is, so six lines warn, and
            ' each further edit warns again until the count drops to five.
            If txtOtrasRecomendaciones.LineCount > 5 Then
                MsgBox("Máximo 5 líneas en Recomendaciones")
            End If
        End Sub
    End Class

    Partial Public Class RecomendacionesViewVALTELOR
        Inherits UserControl


        Public Sub New()
            InitializeComponent()

        End Sub
        Private Sub txtOtrasRecomendaciones_KeyDown(sender As Object, e As System.Windows.Input.KeyEventArgs) Handles txtOtrasRecomendaciones.KeyDown

        End Sub
        ''' <summary>
        ''' Same five-line rule as RecomendacionesView.
        ''' </summary>
        Private Sub txtOtrasRecomendaciones_TextChanged(sender As Object, e As TextChangedEventArgs) Handles txtOtrasRecomendaciones.TextChanged
            If txtOtrasRecomendaciones.LineCount > 5 Then
                MsgBox("Máximo 5 líneas en Recomendaciones")
            End If
        End Sub
    End Class
End Namespace
