' Warns with a message box whenever either of the two other-results text boxes exceeds five lines,
' on every text change; the text itself is never trimmed or blocked.
Imports System.Windows.Controls

Namespace View.LorsaRex
Public Class viewResultados

    Private Sub txtOtrosResultadosOD_TextChanged(sender As Object, e As TextChangedEventArgs) Handles txtOtrosResultadosOD.TextChanged
        ' WPF LineCount counts wrapped display lines, and returns -1 before layout.
        If txtOtrosResultadosOD.LineCount > 5 Then
            MsgBox("Máximo 5 líneas en Otros Resultados OD")
        End If
    End Sub

    Private Sub txtOtrosResultadosOI_TextChanged(sender As Object, e As TextChangedEventArgs) Handles txtOtrosResultadosOI.TextChanged
        ' Same rule as the OD box.
        If txtOtrosResultadosOI.LineCount > 5 Then
            MsgBox("Máximo 5 líneas en Otros Resultados OI")
        End If
    End Sub

End Class
End Namespace
