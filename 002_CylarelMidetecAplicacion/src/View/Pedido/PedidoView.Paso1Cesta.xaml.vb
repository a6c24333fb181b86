' Sends the order from the basket step. It flags the order as coming from the basket, marks
' mounting conditions as accepted when the view's context asks for it, and loads step 1. It then
' strips the pending-promotions notice from the returned messages. Finally it recalculates
' repeatedly while the order asks for a promotion recalculation, first applying any per-eye
' product change from the header.
Imports System.Windows.Controls.Primitives
Imports Cylarel.Midetec.Aplicacion.View.Pedido.EnviarPedido

Namespace View.Pedido
Partial Public Class PedidoView
    Inherits System.Windows.Controls.UserControl

    Private Sub VerPaso1PedidoCestaPedidos(sender As Object, e As System.Windows.RoutedEventArgs)
        Dim idPedido As Integer = 0
        Dim pedidoEnvio As EnviarPedidoView = Nothing
        Dim codArt As String = ""
        Dim recupero As String = ""

        ' Stays True through CargaPaso1 and every recalculation below, and is reset only at the
        ' end of the handler.
        sender.datacontext.pedido.enviadodesdecesta = True
        If (Me.DataContext.aceptarCondicionesMontajeEnCesta) Then
            sender.datacontext.pedido.condicionesMontajeAceptadas = True
        End If
        ' Passes 0, a pedidoEnvio that is still Nothing, and each eye's edge thickness taken from
        ' the order.
        Me.DataContext.CargaPaso1(sender.datacontext.pedido, 0, pedidoEnvio, sender.datacontext.pedido.ojoinderecho.esp_borde, sender.datacontext.pedido.ojoinizquierdo.esp_borde)

        sender.datacontext.tipoaviso = ""
        ' No Select branch acts, so the loop's only effect is to blank the message and type of
        ' entries that contain the pending-promotions notice.
        For Each ErrorAviso As Object In sender.datacontext.pedido.listtreturn
            If (ErrorAviso.message.contains("Tiene promociones pendientes. Puedes ver el detalle apretando el botón de información")) Then
                ErrorAviso.message = ""
                ErrorAviso.type = ""
            End If
            Select Case ErrorAviso.type
                Case ""
                Case "S"

                Case "W"

                Case "E"
                    Select Case sender.datacontext.tipoaviso.ToString.ToUpper
                        Case ""
                        Case "S"

                        Case "W"

                        Case "E"
                    End Select
            End Select
        Next
        ' Replace removes every occurrence at once, so the loop normally runs a single pass.
        Do While (sender.datacontext.pedido.creturn.message.ToString.Contains("Tiene promociones pendientes. Puedes ver el detalle apretando el botón de información"))
            sender.datacontext.pedido.creturn.message = sender.datacontext.pedido.creturn.message.replace("Tiene promociones pendientes. Puedes ver el detalle apretando el botón de información", "")
        Loop
        ' The flag is cleared before recalculating, so the loop repeats only if
        ' RecalcularPedidoCesta sets it back to "R".
        Do While sender.DataContext.pedido.DEBE_RECALCULAR_POR_PROMOCION = "R"
            sender.DataContext.pedido.DEBE_RECALCULAR_POR_PROMOCION = ""

            ' When the header flags a promotion change, the eye takes the replacement code and its
            ' material is derived from that code. DIAMETRO becomes "OK" when the check passes. The
            ' left eye follows the same steps.
            If (sender.DataContext.pedido.cabin.FLAG_CAMB_PROMO_OD = "S") Then
                sender.DataContext.pedido.ojoinderecho.jer_edi_inet = sender.DataContext.pedido.cabin.jer_edi_camb_od
                sender.DataContext.pedido.ojoinderecho.foco_material = DAO.OfertaDAO.getFocoMaterialFromJerga(sender.DataContext.pedido.ojoinderecho.jer_edi_inet)
                If (Me.DataContext.bMiraSiMaximaAPartirJergaSinOjo(sender.DataContext.pedido.ojoinderecho.jer_edi_inet)) Then
                    sender.DataContext.pedido.ojoInDerecho.DIAMETRO = "OK"
                End If
            End If
            If (sender.DataContext.pedido.cabin.FLAG_CAMB_PROMO_Oi = "S") Then
                sender.DataContext.pedido.ojoinizquierdo.jer_edi_inet = sender.DataContext.pedido.cabin.jer_edi_camb_oi
                sender.DataContext.pedido.ojoinizquierdo.foco_material = DAO.OfertaDAO.getFocoMaterialFromJerga(sender.DataContext.pedido.ojoinizquierdo.jer_edi_inet)
                If (Me.DataContext.bMiraSiMaximaAPartirJergaSinOjo(sender.DataContext.pedido.ojoinizquierdo.jer_edi_inet)) Then
                    sender.DataContext.pedido.ojoInizquierdo.DIAMETRO = "OK"
                End If
            End If

            Me.DataContext.RecalcularPedidoCesta(sender.datacontext)

        Loop

        sender.datacontext.pedido.enviadodesdecesta = False

    End Sub
End Class
End Namespace
