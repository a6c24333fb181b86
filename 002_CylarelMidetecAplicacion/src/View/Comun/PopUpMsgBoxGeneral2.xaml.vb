' Shows a movable pop-up message window that records which of its three buttons closed it and can
' open the link held in ClicHyperlink. Each button handler stores a one-letter code and then
' closes the window, so the caller should read sBotonSeleccionado after the window has closed; it
' stays empty if the window closes any other way.
Imports Microsoft.VisualBasic.CompilerServices
Imports System.Windows

Namespace View.Comun
    Partial Public Class PopUpMsgBoxGeneral2
        Inherits Window

        Private _ClicHyperlink As String
        Private _sBotonSeleccionado As String = ""

        Public Property ClicHyperlink() As String
            Get
                Return Me._ClicHyperlink
            End Get
            Set(value As String)
                Me._ClicHyperlink = value
            End Set
        End Property
        ''' <summary>
        ''' Gives "D", "I" or "C" for the right, left or centre button.
        ''' </summary>
        Public ReadOnly Property sBotonSeleccionado() As String
            Get
                Return Me._sBotonSeleccionado
            End Get
        End Property

        Private Sub BotonDerecho_Click(sender As Object, e As RoutedEventArgs)
            Me._sBotonSeleccionado = "D"
            MyBase.Close()
        End Sub
        Private Sub BotonIzquierdo_Click(sender As Object, e As RoutedEventArgs)
            Me._sBotonSeleccionado = "I"
            MyBase.Close()
        End Sub
        Private Sub BotonCentral_Click(sender As Object, e As RoutedEventArgs)
            Me._sBotonSeleccionado = "C"
            MyBase.Close()
        End Sub
        Private Sub MoverVentana(sender As Object, e As Input.MouseButtonEventArgs)

            MyBase.DragMove()

        End Sub
        ''' <summary>
        ''' Passes the stored text to Process.Start, so ClicHyperlink must be set before the link
        ''' can be clicked.
        ''' </summary>
        Private Sub Hyperlink_Click(sender As Object, e As RoutedEventArgs)
            Process.Start(Me._ClicHyperlink)
        End Sub
        ''' <summary>
        ''' Keeps the window 60 units taller than the text block; for example, text 100 units high
        ''' gives a window 160 units high.
        ''' </summary>
        Private Sub txtTextoMsgBox_SizeChanged(sender As Object, e As SizeChangedEventArgs) Handles txtTextoMsgBox.SizeChanged
            Me.Height = txtTextoMsgBox.Height + 60
        End Sub
        Private Sub PopUpMsgBoxGeneral2_LostFocus(sender As Object, e As RoutedEventArgs) Handles Me.LostFocus

        End Sub

    End Class
End Namespace
