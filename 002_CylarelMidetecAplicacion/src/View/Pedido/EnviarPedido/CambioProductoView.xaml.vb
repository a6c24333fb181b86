' Dialog that records in AceptaCambios whether the user accepted or cancelled before the window
' closes. It can also open a link taken from the order in its data context.
Imports Cylarel.Midetec.Aplicacion.ViewModel.Pedido.EnviarPedido
Imports Cylarel.Midetec.Aplicacion.Model
Imports System.Windows

Namespace View.Pedido.EnviarPedido
Partial Public Class CambioProductoView

    ''' <summary>
    ''' Set to True only by AceptarCambioPromocion. It stays False when the window is cancelled or
    ''' closed any other way.
    ''' </summary>
    Public AceptaCambios As Boolean = False

    Private Sub Paso1View_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        Try
        Catch ex As Exception


        End Try
    End Sub

    Private Sub AceptarCambioPromocion()
        AceptaCambios = True
        Me.Close()
    End Sub
    Private Sub CancelarCambios()
        AceptaCambios = False
        Me.Close()
    End Sub

    Private Sub VerRegalos()
        Dim ssCamb = ""
        ' DataContext is typed Object, so these member accesses are late-bound and resolved at run
        ' time. The right-side URL_CAMB wins, and the left one is used only when the right is null
        ' or empty.
        If Not String.IsNullOrEmpty(Me.DataContext.pedido.ojooutDerecho.URL_CAMB) Then
            ssCamb = Me.DataContext.pedido.ojooutDerecho.URL_CAMB
        Else
            If Not String.IsNullOrEmpty(Me.DataContext.pedido.ojooutIzquierdo.URL_CAMB) Then
                ssCamb = Me.DataContext.pedido.ojooutIzquierdo.URL_CAMB
            End If
        End If

        ' If neither side has a URL, the user gets a message instead of a failed launch.
        If Not String.IsNullOrEmpty(ssCamb) Then
            Process.Start(ssCamb)
        Else
            MsgBox("No se ha expecificado un enlace")
        End If
    End Sub
End Class
End Namespace
