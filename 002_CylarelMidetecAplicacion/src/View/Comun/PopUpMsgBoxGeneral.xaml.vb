' Three-button message dialog: each button stores "I", "C" or "D" and closes, and the caller reads
' sBotonSeleccionado afterwards, which stays empty if the window is closed another way. The window
' can be dragged, and its hyperlink opens ClicHyperlink.
Imports System.Windows.Controls

Namespace View.Comun
Public Class PopUpMsgBoxGeneral

    Public Property ClicHyperlink As String
    Private _sBotonSeleccionado As String = ""

    Public ReadOnly Property sBotonSeleccionado() As String
        Get
            Return _sBotonSeleccionado
        End Get
    End Property

    Private Sub BotonDerecho_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        _sBotonSeleccionado = "D"
        Me.Close()
    End Sub

    Private Sub BotonIzquierdo_Click(ByVal sender As System.Object,
 ByVal e As System.Windows.RoutedEventArgs)
        _sBotonSeleccionado = "I"
        Me.Close()
    End Sub

    Private Sub BotonCentral_Click(ByVal sender As System.Object,
 ByVal e As System.Windows.RoutedEventArgs)
        _sBotonSeleccionado = "C"
        Me.Close()

    End Sub

    Private Sub MoverVentana(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        Me.DragMove()
    End Sub

    Private Sub Hyperlink_Click(sender As Object, e As RoutedEventArgs)
        ' Process.Start runs whatever ClicHyperlink holds, so the caller must set it before the
        ' link is clicked.
        System.Diagnostics.Process.Start(ClicHyperlink)
    End Sub

    ''' <summary>
    ''' Shrinks filaCliente to a height of 5; this has to come after InitializeComponent, which
    ''' creates the named row.
    ''' </summary>
    Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        filaCliente.Height = New GridLength(5)
    End Sub

End Class
End Namespace
