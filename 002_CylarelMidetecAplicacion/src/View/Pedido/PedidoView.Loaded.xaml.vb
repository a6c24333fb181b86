' Code-behind for PedidoView that sets up the order screen when it loads and handles two basket
' interactions. On load it reads the shared ModelLocator singleton and the late-bound
' DataContext's pedidorapidoclasico value to pick classic ("C") or quick ordering. It then shows
' or hides the send buttons and the basket to match, and sets the send tooltip from the
' configuration. Double-clicking a basket row clears the form lists, loads any missing catalogues
' the selected order needs, and hands the order to the DataContext's mostrarPedido. A separate
' click handler collapses the basket expander.
Imports System.Windows
Imports Microsoft.Windows.Controls
Imports System.Windows.Input
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.View.Comun
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Resources
Imports System.Configuration

Namespace View.Pedido
Partial Public Class PedidoView
    Inherits System.Windows.Controls.UserControl

    ''' <summary>
    ''' When the singleton turns quick orders off, the mode is forced to "C", so the next branch
    ''' always shows the classic send panel and the basket. Otherwise the saved value decides both
    ''' the radios and the panels.
    ''' </summary>
    Private Sub PedidoView_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        Dim mostrarAvisoCaja As Boolean = False
        If Not ModelLocator.GetInstance().VerPedidoRapido Then
            Me.DataContext.pedidorapidoclasico = "C"
        Else
            Me.stkPedidoRapido.Visibility = Windows.Visibility.Visible
            ' The saved choice checks its radio; the classic one's Checked shows the basket buttons.
            Me.rdbPedidoClasico.IsChecked = (Me.DataContext.pedidorapidoclasico = "C")
            Me.rdbPedidoRapido.IsChecked = Not Me.rdbPedidoClasico.IsChecked
        End If


        ' Only "C" counts as classic; any other value takes the quick branch. That branch hides
        ' stkEnviarPedido but leaves stckCesta as it already was.
        If Me.DataContext.pedidorapidoclasico = "C" Then
            Me.stkEnviarPedido.Visibility = Windows.Visibility.Visible
            Me.btnEnviarRapido.Visibility = Windows.Visibility.Hidden
            Me.stckCesta.Visibility = Windows.Visibility.Visible
        Else
            Me.stkEnviarPedido.Visibility = Windows.Visibility.Hidden
            Me.btnEnviarRapido.Visibility = Windows.Visibility.Visible
        End If

        ' The send button's tooltip switches to Strings.finalizar_pedido only when the config flag
        ' DETALLES.MONTURAS equals "X".
        If ModelLocator.GetInstance().DatosConfig.DETALLES.MONTURAS = "X" Then
            Me.btnEnviar.ToolTip = Strings.finalizar_pedido()
        Else
            Me.btnEnviar.ToolTip = Strings.enviar()
        End If
        Me.TabBlankRange.Visibility = Windows.Visibility.Collapsed
        If ModelLocator.GetInstance().Mode <> "ALROZAFFS" Then
            Me.TabBlankRange.Visibility = Windows.Visibility.Collapsed
        End If


        ' Everything above is applied even when the view is hidden at load; only the steps below
        ' need it to be visible.
        If Not Me.IsVisible Then
            Return
        End If

        Dim fechaSinDatos As Date = CDate("#2019-01-01#")


        If 0 = 1 And Now < fechaSinDatos And ModelLocator.GetInstance.VerGuiaPromociones = True Then
            Dim bbbdd As String = System.Configuration.ConfigurationManager.AppSettings("BaseDatosLocal")
            Dim db As Model.clsSQLite = Nothing

            Select Case bbbdd
                Case "SQLite"
                    db = New Model.clsSQLite(ModelLocator.GetInstance.Cliente.CLIENTE)
                Case Else
                    LogAlroza.EscribirEventLog(Strings.error_tipo_de_base_de_datos_desconocida(), "PedidoView.New")
            End Select
            If db.ExisteBD Then
                db.Conectar()
                If db.REGISTRO_AVISOS("003-Aviso Botones Promociones") = False Then
                    Dim ventanaAviso As New PopUpAvisoGenerico
                    With ventanaAviso
                        .btnDcho.Visibility = Visibility.Collapsed
                        .btnIzqdo.Visibility = Visibility.Collapsed
                        .btnCentral.Content = Strings.entendido()
                        .txtTextoMsgBox.Text = Strings.aviso_nuevos_botones_promociones()

                    End With
                    Try
                        For Each Ventana As Object In Application.Current.Windows
                            If Ventana.isvisible Then
                                ventanaAviso.Owner = Ventana
                                Exit For
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                    ventanaAviso.ShowDialog()
                    If ventanaAviso.cbxNoVolveraMostrar.IsChecked = True Then
                        db.Conectar()
                        db.EjecutarComando("INSERT INTO REGISTRO_AVISOS (AVISO,ESTAACEPTADO, FECHA) VALUES ('003-Aviso Botones Promociones','S',date('now'))")
                    End If
                    ventanaAviso = Nothing
                End If
            End If
        End If

        mostrarAvisoCaja = ModelLocator.GetInstance.TIENE_PROMOS_CON_PREMIOS
        ModelLocator.GetInstance.TIENE_PROMOS_CON_PREMIOS = mostrarAvisoCaja

    End Sub

    Private Sub CestaPedidosDobleClic(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)

        ' Both listFORMAS collections are emptied before any checks, so they stay cleared even
        ' when the click is then ignored.
        ModelLocator.GetInstance.pedido.listFORMAS.Clear()
        Me.DataContext.pedido.listFormas.clear()
        Dim columna As DataGridColumn

        Dim dp As DataGrid = sender

        columna = dp.CurrentColumn


        ' A double-click that lands outside any cell column leaves CurrentColumn as Nothing and
        ' does nothing more.
        If columna Is Nothing Then
            Return
        End If

        Dim tagColum As String = columna.Header

        ' A null or empty header becomes "", which matches none of the allowed headers below, so
        ' the click is ignored.
        If String.IsNullOrEmpty(tagColum) Then
            tagColum = ""
        End If
        ' Only the columns headed Strings.lente, referencia, rx, prevision, resultados() or
        ' exactly three spaces open the order.
        If Not (tagColum = Strings.lente Or tagColum = Strings.referencia Or tagColum = Strings.rx Or tagColum = "   " Or tagColum = Strings.prevision Or tagColum = Strings.resultados()) Then
            Return
        End If

        ' Each catalogue is loaded at most once, when its ModelLocator list is still empty, and
        ' only for orders whose CABFRM.ORIGEN_DATOS asks for it: "M" uses obtenerMonturas and "G"
        ' uses obtenerMonturasSegundaGafa.
        If sender.selecteditem.pedido.CABFRM.ORIGEN_DATOS = "M" AndAlso ModelLocator.GetInstance.listaMarcaMonturas.Count = 0 Then
            Utilidades.obtenerMonturas()
        End If
        If sender.selecteditem.pedido.CABFRM.ORIGEN_DATOS = "G" AndAlso ModelLocator.GetInstance.listaMarcaMonturasSegundaGafa.Count = 0 Then
            Utilidades.obtenerMonturasSegundaGafa()
        End If
        If sender.selecteditem.pedido.CABFRM.ORIGEN_DATOS = "C" And ModelLocator.GetInstance.listaMisBiselados.listFORMAS_CTE.Count = 0 Then
            Utilidades.obtenerMisBiselados()
        End If

        If sender.selecteditem.pedido.listaclipspedido.count > 0 And ModelLocator.GetInstance.listaMarcaMonturasCLIPS.Count = 0 Then
            Utilidades.obtenerMonturasSegundaGafa()
        End If
        ' This runs after the catalogue loads above, so the lists are already filled when the
        ' selected row's pedido is shown.
        Me.DataContext.mostrarPedido(sender.selectedItem.pedido)

    End Sub


    Private Sub escondeCestaClick(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        ' This only collapses the viewCesta expander; the basket contents and the DataContext are
        ' left unchanged.
        Me.viewCesta.IsExpanded = False
    End Sub
End Class
End Namespace
