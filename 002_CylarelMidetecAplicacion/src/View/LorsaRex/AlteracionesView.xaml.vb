' Warns with a message box whenever either of two text boxes in this WPF view holds more than five
' lines.
Imports System.Windows.Controls

Namespace View.LorsaRex
Public Class AlteracionesView

	
    Private Sub txtOtrosHallazgosOD_TextChanged(sender As System.Object, e As System.Windows.Controls.TextChangedEventArgs) Handles txtOtrosHallazgosOD.TextChanged
		' This only warns and keeps the text, so each further edit while over five lines shows the
		' message again.
		If (txtOtrosHallazgosOD.LineCount() > 5) Then
			MsgBox("Máximo 5 líneas en Otros Alteraciones OD")
		End If
	End Sub

	Private Sub txtOtrosHallazgosOI_TextChanged(sender As System.Object, e As System.Windows.Controls.TextChangedEventArgs) Handles txtOtrosHallazgosOI.TextChanged
		If (txtOtrosHallazgosOI.LineCount() > 5) Then
			MsgBox("Máximo 5 líneas en Otros Alteraciones OI")
		End If
	End Sub
	
End Class
End Namespace
