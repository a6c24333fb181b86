Imports System.ComponentModel

Namespace View.Comun

    Public Class PopUpAvisoGenerico

        Public Property ClicHyperlink As String
        Private _sBotonSeleccionado As String = ""
        ''' <summary>
        ''' Holds "" until one of the three buttons is clicked, then "D" (right), "I" (left) or "C"
        ''' (centre), so a caller reading it after the window closes can tell which button closed
        ''' it, or that none did.
        ''' </summary>
        Public ReadOnly Property sBotonSeleccionado As String
            Get
                Return _sBotonSeleccionado
            End Get
        End Property


        Private Sub BotonDerecho_Click(sender As Object, e As RoutedEventArgs)
            _sBotonSeleccionado = "D"
            Me.Close()
        End Sub
        Private Sub BotonIzquierdo_Click(sender As Object, e As RoutedEventArgs)
            _sBotonSeleccionado = "I"
            Me.Close()
        End Sub

        Private Sub BotonCentral_Click(sender As Object, e As RoutedEventArgs)
            _sBotonSeleccionado = "C"
            Me.Close()
        End Sub

        Private Sub MoverVentana(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
            Me.DragMove()
        End Sub

        Private Sub Hyperlink_Click(sender As Object, e As RoutedEventArgs)
            ' Whatever string the caller put in ClicHyperlink is handed straight to Process.Start,
            ' so it must be set before the link can be clicked.
            System.Diagnostics.Process.Start(_ClicHyperlink)
        End Sub

        Private Sub txtTextoMsgBox_SizeChanged(sender As Object, e As SizeChangedEventArgs)
            ' The window grows with the message text, e.g. a text block 140 high gives a window
            ' 200 high.
            Me.Height = txtTextoMsgBox.Height + 60
        End Sub

        Private Sub PopUpAvisoGenerico_LostFocus(sender As Object, e As RoutedEventArgs) Handles Me.LostFocus

        End Sub

    End Class


End Namespace
