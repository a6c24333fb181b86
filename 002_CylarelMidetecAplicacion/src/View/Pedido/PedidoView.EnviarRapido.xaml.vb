' Handles the quick-send action of the order view, marks the controls tied to any returned errors,
' and switches the view into prize mode when an earned prize is being used. The send is made with
' code "R" only when the order has no VBELN yet. Error marking matches each return's INET_FOCO
' against the OMA column of the shared format table. Each matching row gives cambiaFormatoAError a
' block, control type and control name to restyle. Shared state lives in the ModelLocator
' singleton; the prize step copies earlier-order values into DataContext.pedido after
' recalculating both lens lists.
Imports System.ServiceModel
Imports WpfControls.PopUp
Imports Cylarel.Midetec.Aplicacion.WCF_Entidades
Imports Cylarel.Midetec.Aplicacion.Modelo
Imports System.Windows.Media
Imports System.Windows.Media.Media3D
Imports Microsoft.Win32
Imports System.Windows.Markup
Imports System.Windows.Interop
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Windows
Imports Cylarel.Midetec.Aplicacion.Wcf_DatosFacturas
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.Aplicacion.Class_Facturas
Imports Cylarel.Midetec.Aplicacion.Constantes
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports Cylarel.Midetec.Aplicacion.Wcf_Maestros_AgenteTrazador
Imports Cylarel.Midetec.ClassLibraryAlroza.clases
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.ClassLibraryAlroza
Imports Cylarel.Midetec.Aplicacion.Wcf_Maestros
Imports Cylarel.Midetec.Aplicacion.Wcf_DatosFacturas_V3

Imports WpfControls
Imports System.Linq
Imports Cylarel.Midetec.Aplicacion.View

Namespace View.Pedido
Partial Public Class PedidoView
    Inherits System.Windows.Controls.UserControl

    Private Sub ClicarEnviarRapidoDesdeXAML()
        ' With a VBELN already present the send is skipped and only logged, but error marking and
        ' the prize step below still run.
        If Not String.IsNullOrEmpty(DataContext.pedido.cabout.vbeln) Then
            Modulos.LogAlroza.EscribirEventLog("Tiene VBELN", "ClicarEnviarRapidoDesdeXAML")
        Else
            Call DataContext.EnviarPedidoDesdeBoton("R")
        End If

        ' The nested empty Catch blocks swallow every failure. A fault while scanning rows
        ' abandons only the current return, and a fault restyling one control abandons only that
        ' row.
        Try
            For Each returns In DataContext.pedido.listtreturn
                Try
                    For Each item In ModelLocator.GetInstance.oTablaFormatoErrores.Rows
                        ' Every row is checked with no early exit, so one INET_FOCO value can mark
                        ' several controls.
                        If item("OMA") = returns.INET_FOCO Then
                            Try
                                cambiaFormatoAError(item, True)
                            Catch ex As Exception

                            End Try
                        End If
                    Next
                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception

        End Try

        With ModelLocator.GetInstance.pedido

            ' Prize mode needs both the opt-in flag and at least one earned prize. Only the first
            ' earned prize is consulted for FLAG_GRAD.
            If .AprovecharPremioConseguido AndAlso .listPREMIOS_CONSEGUIDOS.Count > 0 Then
                Dim cod_jerga_od, cod_jerga_oi, cod_fotocromico, cod_coloracion, cod_color, cod_tono As String

                ' These lens codes are read before the lens lists are recalculated and are written
                ' back into the order at the end of this branch.
                cod_jerga_od = ModelLocator.GetInstance.PrimerPedidoParaPremio_jerga_OD
                cod_jerga_oi = ModelLocator.GetInstance.PrimerPedidoParaPremio_jerga_OI

                cod_fotocromico = ModelLocator.GetInstance.PrimerPedidoParaPremio_Fotocromico
                cod_coloracion = ModelLocator.GetInstance.PrimerPedidoParaPremio_Coloracion
                cod_color = ModelLocator.GetInstance.PrimerPedidoParaPremio_Color
                cod_tono = ModelLocator.GetInstance.PrimerPedidoParaPremio_Tono
                ' Turns off the active-promotions-only filter, enables the prizes button and
                ' restricts selection to prizes.
                ModelLocator.GetInstance.SOLO_PROMOCIONES_ACTIVAS = False
                Utilidades.DesactivaChkSoloPromos()
                Utilidades.ActivaBtnPremiosPromos()
                ModelLocator.GetInstance.SOLO_PREMIOS = True
                ' When the first prize carries "X", sphere, cylinder, axis and addition for each
                ' eye are copied from the ModelLocator order. Editing of the prescription is
                ' disabled.
                If .listPREMIOS_CONSEGUIDOS(0).FLAG_GRAD = "X" Then

                    DataContext.pedido.EDITAR_GRADUACION = False
                    DataContext.pedido.ojoinderecho.ESFERA_CON_SIGNO = .ojoInDerecho.ESFERA_CON_SIGNO
                    DataContext.pedido.ojoinderecho.CILINDRO_CON_SIGNO = .ojoInDerecho.CILINDRO_CON_SIGNO
                    DataContext.pedido.ojoinderecho.EJE = .ojoInDerecho.EJE
                    DataContext.pedido.ojoinderecho.ADICION = .ojoInDerecho.ADICION

                    DataContext.pedido.ojoInIzquierdo.ESFERA_CON_SIGNO = .ojoInIzquierdo.ESFERA_CON_SIGNO
                    DataContext.pedido.ojoInIzquierdo.CILINDRO_CON_SIGNO = .ojoInIzquierdo.CILINDRO_CON_SIGNO
                    DataContext.pedido.ojoInIzquierdo.EJE = .ojoInIzquierdo.EJE
                    DataContext.pedido.ojoInIzquierdo.ADICION = .ojoInIzquierdo.ADICION

                End If

                ' Both filtered lists are emptied, but only datosGeneradoresFiltrados is refilled
                ' here.
                ModelLocator.GetInstance.datosGeneradoresFiltrados.Clear()
                ModelLocator.GetInstance.datosPremiosFiltrados.Clear()

                ' Keeps each catalogue entry whose PROMO and GRUPO both equal those of some earned
                ' prize. For example, an entry with PROMO A and GRUPO 1 is added once, even if two
                ' earned prizes are (A, 1), because of the Exit For.
                For Each itPromocion As clsZES_PROM_PROD In ModelLocator.GetInstance.datosPremios

                    For Each itGenerador As clsZES_PROM_PREMIOS In .listPREMIOS_CONSEGUIDOS
                        If itPromocion.PROMO = itGenerador.PROMO And itPromocion.GRUPO = itGenerador.GRUPO Then
                            ModelLocator.GetInstance.datosGeneradoresFiltrados.Add(itPromocion)
                            Exit For
                        End If
                    Next
                Next
                Utilidades.AdjudicaEstilGuiaPromos()
                Utilidades.CreaColorSegundaRecetaActivat()

                DataContext.TextoChkSoloPromos = My.Resources.Strings.primera_pareja
                ' Recalculates the lens list for the right eye ("D") and then the left eye ("I").
                DataContext.ReCalculaListaLentes("D")
                DataContext.ReCalculaListaLentes("I")
                ' The With block keeps the order object it evaluated at its start, so this
                ' reassignment does not change what the dot-prefixed references above read.
                ModelLocator.GetInstance.pedido = DataContext.pedido
                DataContext.pedido.fotocromico = cod_fotocromico
                DataContext.pedido.coloracion = cod_coloracion
                DataContext.pedido.color = cod_color
                DataContext.pedido.tono = cod_tono
                DataContext.pedido.ojoinderecho.jer_edi_inet = cod_jerga_od
                DataContext.pedido.ojoinizquierdo.jer_edi_inet = cod_jerga_oi
            Else
                ' Without a usable prize the view returns to its normal colours and the prizes
                ' button is disabled.
                Utilidades.CreaColorNormal()
                Utilidades.DesactivaBtnPremiosPromos()

            End If
        End With
    End Sub
    ''' <summary>
    ''' Restyles the single control described by a format-table row. The row supplies BLOQUE,
    ''' TIPO_CONTROL and NOMBRE_CONTROL; conError picks the error style when True and the normal
    ''' style when False. If the block is not found, nothing happens.
    ''' </summary>
    Private Sub cambiaFormatoAError(ByVal fila As DataRow, ByVal conError As Boolean)
        Dim bloqueDestino As Object = Nothing
        Dim margen As Thickness
        bloqueDestino = BuscaBloque(fila("BLOQUE"))
        If bloqueDestino Is Nothing Then
            Exit Sub
        End If
        ' For TEXTBOX and COMBOBOX the block itself is enumerated. Names are compared
        ' case-insensitively, and only the first match is restyled.
        If fila("TIPO_CONTROL").ToString.ToUpper = "TEXTBOX" Then
            For Each ele As Object In bloqueDestino
                If ele.name.ToString.ToUpper = fila("NOMBRE_CONTROL").ToString.ToUpper Then
                    ' The margin read before the style swap is written back afterwards, so the
                    ' control keeps its position whatever the new style sets.
                    margen = ele.Margin
                    If conError Then
                        ele.Style = ModelLocator.GetInstance.oStyle_txtCylarel_Error
                    Else
                        ele.Style = ModelLocator.GetInstance.oStyle_txtCylarel
                    End If
                    ele.Margin = margen
                    Exit For
                End If
            Next
        End If
        If fila("TIPO_CONTROL").ToString.ToUpper = "COMBOBOX" Then
            For Each ele As Object In bloqueDestino
                If ele.name.ToString.ToUpper = fila("NOMBRE_CONTROL").ToString.ToUpper Then
                    margen = ele.Margin
                    If conError Then
                        ele.Style = ModelLocator.GetInstance.oStyle_ComboBox_Error
                    Else
                        ele.Style = ModelLocator.GetInstance.oStyle_ComboBox
                    End If
                    ele.Margin = margen
                    Exit For
                End If
            Next
        End If
        ' NSTEPADIC walks the block's Children and skips unnamed elements. With no Exit For, every
        ' child with a matching name is processed.
        If fila("TIPO_CONTROL").ToString.ToUpper = "NSTEPADIC" Then
            For Each ele As Object In bloqueDestino.Children
                If String.IsNullOrEmpty(ele.name) Then
                ElseIf ele.name.ToString.ToUpper = fila("NOMBRE_CONTROL").ToString.ToUpper Then
                    margen = ele.Margin
                    ' A matching TextBox only gets its style changed. Any other match is treated
                    ' as a stepper whose content children are searched for the named border.
                    If TypeOf ele Is System.Windows.Controls.TextBox Then
                        If conError Then
                            ele.Style = ModelLocator.GetInstance.oStyle_txtCylarel_Error
                        Else
                            ele.Style = ModelLocator.GetInstance.oStyle_txtCylarel
                        End If
                    Else
                        For Each ele2 As Object In ele.content.children
                            If ele2.name = "BorderNumericStepper" Then
                                ' The stepper border turns red on error and grey otherwise. Its
                                ' inner valueText child gets the matching text style.
                                ele2.BorderBrush = If(conError, System.Windows.Media.Brushes.Red, System.Windows.Media.Brushes.Gray)
                                If ele2.child.name = "valueText" Then
                                    If conError Then
                                        ele2.child.style = ModelLocator.GetInstance.oStyle_txtCylarel_Error
                                    Else
                                        ele2.child.style = ModelLocator.GetInstance.oStyle_txtCylarel
                                    End If
                                End If
                            End If
                        Next
                    End If
                End If
            Next
        End If
        ' NSTEP hands the whole block to CambiaEstadoNumericStepperAError instead of looking up a
        ' named control.
        If fila("TIPO_CONTROL").ToString.ToUpper = "NSTEP" Then
            Call CambiaEstadoNumericStepperAError(bloqueDestino, conError)
        End If
    End Sub


End Class
End Namespace
