' Provides another copy of the movable pop-up message window. Each of the three button handlers
' writes its code ("D" right, "I" left, "C" centre) before it calls Close, so the caller sees the
' choice through sBotonSeleccionado after the window closes. If the window closes without a button
' click, the value stays "".
Imports Microsoft.VisualBasic.CompilerServices
Imports System.Windows

Namespace View.Comun
    Partial Public Class PopUpMsgBoxGeneral4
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
        Private Sub MoverVentana(sender As Object, e As Input.MouseButtonEventArgs)

            MyBase.DragMove()

        End Sub
        ''' <summary>
        ''' ClicHyperlink must be set before this link is clicked, because its text goes straight to
        ''' Process.Start.
        ''' </summary>
        Private Sub Hyperlink_Click(sender As Object, e As RoutedEventArgs)
            Process.Start(Me._ClicHyperlink)
        End Sub

    End Class
End Namespace
