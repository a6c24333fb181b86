' Dialog window for accepting conditions. Accepting sets DialogResult to True and closes the
' window. Declining sets it to False and then ends the whole application with End. Pressing the
' left button on the bar lets the user drag the window.
Imports System.Windows.Controls
Imports System.Windows
Imports System.Windows.Input

Namespace View.Comun
    Public Class CondicionesView

        Public Sub New()
            Me.InitializeComponent()
        End Sub

#Region "Metodos Privados"
        Private Sub btnAceptar_Click(ByVal sender As Object, _
                                    ByVal e As RoutedEventArgs)
            Me.DialogResult = True
            Me.Close()
        End Sub

        Private Sub btnCancelar_Click(ByVal sender As Object, _
                             ByVal e As RoutedEventArgs)
            Me.DialogResult = False
            End
        End Sub

        Private Sub appBar_MouseLeftButtonDown(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
            Me.DragMove()
        End Sub

#End Region

    End Class
End Namespace
