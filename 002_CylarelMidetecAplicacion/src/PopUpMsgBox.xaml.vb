''' <summary>
''' Dialog that asks the user to pick an eye: each button stores "D" or "I" and closes, and the
''' caller reads ojoSeleccionado afterwards, which stays "D" if closed otherwise.
''' </summary>
Public Class PopUpMsgBox

    Private _ojoSeleccionado As String = "D"

    Public ReadOnly Property ojoSeleccionado() As String
        Get
            Return _ojoSeleccionado
        End Get
    End Property

    Private Sub OjoDerecho_Click(ByVal sender As System.Object,
 ByVal e As System.Windows.RoutedEventArgs)
        _ojoSeleccionado = "D"
        Me.Close()
    End Sub

    Private Sub OjoIzquierdo_Click(ByVal sender As System.Object,
 ByVal e As System.Windows.RoutedEventArgs)
        _ojoSeleccionado = "I"
        Me.Close()
    End Sub
End Class
