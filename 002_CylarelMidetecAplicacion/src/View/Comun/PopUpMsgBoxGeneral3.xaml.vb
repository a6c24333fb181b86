' Provides the same pop-up window as the other message boxes, without automatic resizing to fit
' the text. A click on the right, left or centre button stores "D", "I" or "C" and then closes the
' window, so the caller reads sBotonSeleccionado once the window has closed; it is "" if no button
' closed it.
Imports Microsoft.VisualBasic.CompilerServices
Imports System.Windows

Namespace View.Comun
    Partial Public Class PopUpMsgBoxGeneral3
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
        ''' <summary>
        ''' DragMove moves the window with the mouse, and WPF allows it only while the left button
        ''' is held down.
        ''' </summary>
        Private Sub MoverVentana(sender As Object, e As Input.MouseButtonEventArgs)

            MyBase.DragMove()

        End Sub
        ''' <summary>
        ''' Opens whatever text ClicHyperlink holds through Process.Start.
        ''' </summary>
        Private Sub Hyperlink_Click(sender As Object, e As RoutedEventArgs)
            Process.Start(Me._ClicHyperlink)
        End Sub

    End Class
End Namespace
