' Warns with a message box whenever the OD or OI other-results text box exceeds five lines,
' checking after every text change.
Imports System.Windows
Imports System.Windows.Controls


Namespace View.LorsaRex
    Partial Public Class viewResultadosVALTELOR
        Inherits UserControl


        Private Sub txtOtrosResultadosOD_TextChanged(sender As Object, e As TextChangedEventArgs) Handles txtOtrosResultadosOD.TextChanged
            ' The text is left as typed, so the warning repeats on each further edit while the
            ' count stays above five.
            If Me.txtOtrosResultadosOD.LineCount > 5 Then
                MsgBox("Máximo 5 líneas en Otros Resultados OD")
            End If

        End Sub

        Private Sub txtOtrosResultadosOI_TextChanged(sender As Object, e As TextChangedEventArgs) Handles txtOtrosResultadosOI.TextChanged
            If txtOtrosResultadosOI.LineCount > 5 Then
                MsgBox("Máximo 5 líneas en Otros Resultados OI")
            End If

        End Sub
    End Class
End Namespace
