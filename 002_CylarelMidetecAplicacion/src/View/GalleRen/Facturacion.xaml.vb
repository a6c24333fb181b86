' Provides a WPF screen for searching invoices, showing current consumption with its delivery
' notes, and opening invoice or delivery-note PDFs downloaded from a web service. The constructor
' creates the service proxy oWS only when a URL is configured. The Loaded handler logs the visit,
' fills the help-message parts, sends a keep-alive through oWS and then loads the clients.
' Searches build a clsDatosObtenerFacturasIM request from the DataContext and the filter controls
' and run it through Utilidades.AbrirVentanaEspera. The results are then copied into the list the
' grid shows. The DataContext is read late-bound throughout, and the download handlers call oWS
' directly.
Imports System.IO
Imports Cylarel.Midetec.Aplicacion.Resources
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Threading
Imports System.Windows.Media.Imaging
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.ValriRia
Imports System.Diagnostics
Imports Cylarel.Midetec.Aplicacion.Componentes
Imports System.Configuration

Namespace View.GalleRen

    Partial Public Class Facturacion
        Inherits UserControl

        Private sURLVALRIRIA As String = ""
        ''' <summary>
        ''' Nothing when no URL is configured; the keep-alive checks for that, but both download
        ''' handlers call it unconditionally.
        ''' </summary>
        Private oWS As Service1
        ''' <summary>
        ''' True while the delivery-note grid is shown; VerDetalles flips it together with the
        ''' button caption.
        ''' </summary>
        Private bVerDetalles As Boolean
        Sub New()
            InitializeComponent()
            ' Any exception while reading the setting is swallowed and leaves the URL empty.
            Try
                ' A missing or empty setting leaves sURLVALRIRIA empty, and then oWS is never
                ' created.
                sURLVALRIRIA = ConfigurationManager.AppSettings("URLWebServiceBRIDAVIA")
            Catch ex As Exception
            End Try

            If Not String.IsNullOrEmpty(sURLVALRIRIA) Then
                oWS = New ValriRia.Service1
                oWS.Url = sURLVALRIRIA
                System.Threading.Thread.Sleep(1)
            End If
            ' Details start hidden, so the first VerDetalles call shows them.
            bVerDetalles = False
        End Sub

#Region "Scripting"
        ''' <summary>
        ''' Any exception, from the wait window or from the copy loop, is shown in a message box,
        ''' and oListaFacturasim keeps whatever rows were added before it.
        ''' </summary>
        Private Sub BuscarFacturacion()
            Try
                ' Index 0, or any index outside 0 to 2 such as -1 with nothing selected, keeps
                ' "T". Index 1 gives "A" and index 2 gives "C", the same codes the loop below maps
                ' to display text.
                Dim sTipoFactura As String = "T"

                'Todas
                Select Case Me.cmbTipologia.SelectedIndex
                    Case 0 : sTipoFactura = "T"
                    Case 1 : sTipoFactura = "A"
                    Case 2 : sTipoFactura = "C"
                End Select

                Dim id As Integer = -9
                Dim datosfactura = New ClassLibraryAlroza.EntidadesAlroza.clsDatosObtenerFacturasIM
                With datosfactura
                    ' DataContext is typed Object, so these member reads are late bound and a
                    ' missing member fails only at run time.
                    .sClienteManager = Me.DataContext.codigoIM
                    .sSolicitante = Me.cmbSolicitante.SelectedValue
                    ' Comparing a String with Nothing also matches "", so both an unselected combo
                    ' and an empty value are sent as "".
                    If .sSolicitante = Nothing Then .sSolicitante = ""
                    .org_ventas = Me.DataContext.organizacionIM
                    .sCanal = Me.DataContext.canalIM
                    .sSector = Me.DataContext.sectorIM
                    .dFechaInicio = Me.DataContext.FECHA_REC2_LOW
                    .dFechaFin = Me.DataContext.FECHA_REC2_HI
                    .sTipoFactura = sTipoFactura
                    ' Appending "" turns a Nothing Text into "" before Trim, so " 123 " is sent as
                    ' "123".
                    .sAlbaran = (txtNoAlbaran.Text & "").Trim
                    .sPedido = ""
                    .sReferencia = (txtReferencia.Text & "").Trim
                    .sFactura = (txtNoFactura.Text & "").Trim
                    .sIP = comprobarip()
                    .sIdioma = "ES"
                End With
                ' The loop below reads Me.DataContext.oListaFacturas, the list passed here, after
                ' this call returns.
                Utilidades.AbrirVentanaEspera(eServicios.eGalleRenBuscarFacturas, Strings.ventana_espera_busqueda_facturas, _
                                  id, "", Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, Nothing, "", "", "", Nothing, "", "", "", Nothing, Nothing, False, Nothing, "", "", "", "", "", Nothing, Nothing, Me.DataContext.oListaFacturas, datosfactura)
                ' A fresh list replaces earlier results instead of appending to them.
                Me.DataContext.oListaFacturasim = New List(Of clsFacturaIM)
                Dim oFactura As ValriRia.clsFactura
                Dim oFacturaIM As clsFacturaIM
                For Each oFactura In Me.DataContext.oListaFacturas
                    ' The type code is rewritten in place on the source invoice, "C" to
                    ' Strings.cargo and "A" to Strings.abono. Other codes pass through unchanged,
                    ' so after a search the raw list holds display text, not codes.
                    Select Case oFactura.TIPO_FACTURA
                        Case "C"
                            oFactura.TIPO_FACTURA = Strings.cargo
                        Case "A"
                            oFactura.TIPO_FACTURA = Strings.abono
                    End Select
                    ' Only eight fields are copied, so SELECCION, used by the mass-select methods,
                    ' starts at its default on every new row.
                    oFacturaIM = New clsFacturaIM
                    With oFacturaIM
                        .BRUTO = oFactura.BRUTO
                        .DTO = oFactura.DTO
                        .FACTURA = oFactura.FACTURA
                        .FECHA_FACTURA = oFactura.FECHA_FACTURA
                        .IMPORTE = oFactura.IMPORTE
                        .IVA = oFactura.IVA
                        .NETO = oFactura.NETO
                        .TIPO_FACTURA = oFactura.TIPO_FACTURA
                    End With
                    Me.DataContext.oListaFacturasim.add(oFacturaIM)
                Next
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Never assigns its result, so it always returns False.
        ''' </summary>
        Private Function Limpiar() As Boolean
            'Limpiar controles
            Me.txtReferencia.Text = ""
            Me.txtNoFactura.Text = ""
            Me.txtNoAlbaran.Text = ""
            Me.cmbSolicitante.SelectedValue = Strings.selecciona
            ' Index 0 is the "T" (all types) filter in BuscarFacturacion.
            Me.cmbTipologia.SelectedIndex = 0
            ' The raw list is cleared and oListaFacturasim, which the grid shows, gets a new empty list.
            Me.DataContext.oListaFacturas = Nothing
            Me.DataContext.oListaFacturasim = New List(Of clsFacturaIM)
        End Function

        ''' <summary>
        ''' The request carries only customer, solicitor, sales-area, IP and language, with no dates
        ''' or numbers. On an empty Mensaje it shows sRetorno in txtConsumoActual and binds
        ''' listaFacturas as the delivery notes; otherwise it clears the text and leaves the list
        ''' Nothing.
        ''' </summary>
        Private Function CalcularConsumo() As Boolean
            ' Starts as Nothing and is read after the wait window returns, so the Mensaje check
            ' below relies on that call setting it.
            Dim resultado As ValriRia.respuestaListaFacturas = Nothing
            Dim id As Integer = -9
            Dim datosconsumo = New ClassLibraryAlroza.EntidadesAlroza.clsDatosObtenerFacturasIM
            With datosconsumo
                .sClienteManager = Me.DataContext.codigoIM
                .sSolicitante = Me.cmbSolicitante.SelectedValue
                If .sSolicitante = Nothing Then .sSolicitante = ""
                .org_ventas = Me.DataContext.organizacionIM
                .sCanal = Me.DataContext.canalIM
                .sSector = Me.DataContext.sectorIM
                .sIP = comprobarip()
                .sIdioma = "ES"
            End With
            Utilidades.AbrirVentanaEspera(eServicios.eGalleRenCalcularConsumo, Strings.ventana_espera_busqueda_albaranes, _
                 id, "", Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, Nothing, "", "", "", Nothing, "", "", "", Nothing, Nothing, False, Nothing, "", "", "", "", "", Nothing, Nothing, resultado, datosconsumo)
            ' Cleared first, so a failed call never leaves earlier delivery notes on show.
            Me.DataContext.oListaAlbaranes = Nothing
            If resultado.Respuesta.Mensaje = "" Then
                Me.txtConsumoActual.Text = resultado.Respuesta.sRetorno
                Me.DataContext.oListaAlbaranes = resultado.listaFacturas
            Else
                Me.txtConsumoActual.Text = ""
            End If
        End Function

        ''' <summary>
        ''' The first call, with the flag False, shows dtgAlbaranes and sets the hide caption; the
        ''' next call collapses it and restores the caption. It always returns False.
        ''' </summary>
        Private Function VerDetalles() As Boolean
            If Not bVerDetalles Then
                bVerDetalles = True
                Me.btnVerDetalles.Content = Strings.ocultar_detalles
                Me.dtgAlbaranes.Visibility = Windows.Visibility.Visible
            Else
                Me.btnVerDetalles.Content = Strings.ver_detalles
                Me.dtgAlbaranes.Visibility = Windows.Visibility.Collapsed
                bVerDetalles = False
            End If
        End Function
#End Region

        Private Sub Facturacion_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
            ' An invisible control skips everything, including the keep-alive and the client load,
            ' so the IsVisible test that follows is always true.
            If Not Me.IsVisible Then Return

            If Me.IsVisible Then
                ' Records a usage entry for entering this screen, using Now for both timestamps.
                Utilidades.GuardaRegistroUsos(Model.ModelLocator.GetInstance.Cliente.CLIENTE, "", "GALLEREN", Now, Now, "Entra en FACTURACION", "Facturacion.xaml.vb", "", "", "", "", "", "", "", "", "")

                ' Only sales organisation 0803 gets the avatar. Both branches write the same
                ' mensaje_ayuda_gestora and galleren values and differ only in the six parts.
                If Model.ModelLocator.GetInstance.AreaVenta.ORG_VENTA = "0803" Then
                    Try
                        Dim uriSource As Uri
                        ' The file is FolderAlroza\avatar<CLIENTE>.png. If loading fails, the
                        ' catch leaves the avatar collapsed.
                        uriSource = New Uri(Utilidades.FolderAlroza & "\avatar" & Model.ModelLocator.GetInstance.AreaVenta.datosCliente.CLIENTE & ".png")
                        Dim myBitmapImage As New BitmapImage(uriSource)
                        Me.IMGavatar.Source = myBitmapImage
                        Me.IMGavatar.Visibility = System.Windows.Visibility.Visible
                    Catch ex As Exception
                    End Try
                    Model.ModelLocator.GetInstance.mensaje_ayuda_gestora = "*#@*"
                    Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte1 = "*"
                    Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte2 = "*"
                    Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte3 = "*"
                    Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte4 = "*"
                    Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte5 = "*"
                    Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte6 = "*"
                    ' The six text boxes show the values just stored in the model, so they always
                    ' match it.
                    Me.parte1.Text = Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte1
                    Me.parte2.Text = Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte2
                    Me.parte3.Text = Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte3
                    Me.parte4.Text = Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte4
                    Me.parte5.Text = Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte5
                    Me.parte6.Text = Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte6
                    ' The galleren text is padded with one space on each side.
                    Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren = " " & Strings.galleren & " "
                Else
                    Model.ModelLocator.GetInstance.mensaje_ayuda_gestora = "*#@*"
                    Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte1 = "*#@*"
                    Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte2 = "*#@*"
                    Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte3 = "*#@*"
                    Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte4 = "*#@*"
                    Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte5 = "*#@*"
                    Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte6 = "*#@*"
                    Me.parte1.Text = Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte1
                    Me.parte2.Text = Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte2
                    Me.parte3.Text = Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte3
                    Me.parte4.Text = Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte4
                    Me.parte5.Text = Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte5
                    Me.parte6.Text = Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte6
                    Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren = " " & Strings.galleren & " "
                End If
            End If

            'LIGADO A KEEP ALIVE
            Dim Result As String = ""
            ' Without a proxy, Result stays "" and the oWS test in the next check skips the
            ' redirect.
            If oWS IsNot Nothing Then Result = oWS.MantenerSesionActiva_IP_IM(Me.DataContext.CodigoIM, comprobarip())
            ' Any answer other than exactly "OK" sends the user to the GalleRen login with the
            ' main tab's current index, unless a login is already open.
            If oWS IsNot Nothing AndAlso Result <> "OK" Then
                If Me.DataContext.abiertoLogin = False Then
                    Dim pos As Integer
                    ' DataContext.view is assigned to a GalleRenView variable, which throws at run
                    ' time if it holds another type.
                    Dim vistaGalleRen As GalleRenView = Me.DataContext.view
                    pos = vistaGalleRen.MainTab.SelectedIndex()
                    Me.DataContext.ChangeWorkFlowlogin(Constantes.Modulos.GalleRen, pos)
                End If
            End If
            ' Clients load on every visible Loaded, whatever the keep-alive returned.
            Me.DataContext.CargaClientes()
        End Sub

        ''' <summary>
        ''' Double-clicking a row downloads that invoice by its number and opens it. The file name
        ''' carries a 14-digit yyyyMMddHHmmss stamp, so two downloads in the same second write to
        ''' the same path and the second replaces the first.
        ''' </summary>
        Private Sub dtgBuscarPedidos_MouseDoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs) Handles dtgBuscarPedidos.MouseDoubleClick
            Dim oFac As New clsFacturaIM
            ' The instance created above is replaced at once, and Nothing means no row is
            ' selected.
            oFac = Me.dtgBuscarPedidos.SelectedItem
            If oFac Is Nothing Then Exit Sub
            Dim sFichero As String = oFac.FACTURA
            Dim FacturaImpresa As ValriRia.clsFicheroFactura
            ' This call sits outside the Try, so service errors here do not reach the message box
            ' below.
            FacturaImpresa = oWS.RecuperarFactura(Me.DataContext.CodigoIM, sFichero, comprobarip, "ES")
            Dim sNombreFactura As String = "FAC-" & Format(Now, "yyyyMMddHHmmss")
            Try
                ' A reply other than "OK" shows the service's Mensaje and writes no file.
                If FacturaImpresa.sRetorno = "OK" Then
                    sNombreFactura = Utilidades.FolderAlroza & "\" & sNombreFactura & ".pdf"
                    File.WriteAllBytes(sNombreFactura, FacturaImpresa.contenido)
                Else
                    MsgBox(FacturaImpresa.Mensaje)
                    Return
                End If
                ' Opening a .pdf path starts its associated viewer. Errors from the write or the
                ' start are shown in a message.
                Process.Start(sNombreFactura)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Walks the grid's Items view and casts each entry to clsFacturaIM, so any other item type
        ''' throws.
        ''' </summary>
        Private Sub MasiveSelect()
            If Me.dtgBuscarPedidos.Items IsNot Nothing Then
                For Each item As clsFacturaIM In Me.dtgBuscarPedidos.Items
                    item.SELECCION = True
                Next
            End If
        End Sub

        ''' <summary>
        ''' Mirrors MasiveSelect, clearing SELECCION on each row.
        ''' </summary>
        Private Sub MasiveUnSelect()
            If Me.dtgBuscarPedidos.Items IsNot Nothing Then
                For Each item As clsFacturaIM In Me.dtgBuscarPedidos.Items
                    item.SELECCION = False
                Next
            End If
        End Sub

        ''' <summary>
        ''' Opens the delivery note typed in txtNoAlbaran only if the customer returned with it
        ''' appears in DataContext.oListaClientesIM.
        ''' </summary>
        Private Sub btnImprimeAlbaran_Click()
            If String.IsNullOrEmpty(Me.txtNoAlbaran.Text) Then Return
            Dim FacturaImpresa As ValriRia.clsFicheroFactura
            ' Passed in empty and compared after the call, so it matches a client only if the
            ' service call sets it.
            Dim cliente_alb As String = ""
            FacturaImpresa = oWS.RecuperarAlbaran(Me.txtNoAlbaran.Text, Me.DataContext.CodigoIM, cliente_alb, "YOUR_WS_USER", "YOUR_WS_PASSWORD", comprobarip, "ES")
            'COMPROBAMOS QUE EL CLIENTE DEL ALBARAN ES EL ASOCIADO
            Dim encontrado As Boolean = False
            ' Any reply other than "OK" leaves encontrado False, and the generic error below is
            ' shown.
            If FacturaImpresa.sRetorno = "OK" Then
                For Each c As ValriRia.clsSolicitante In Me.DataContext.oListaClientesIM
                    ' Exact string comparison; the first match ends the search.
                    If c.CLIENTE = cliente_alb Then
                        encontrado = True
                        Exit For
                    End If
                Next
            End If
            If encontrado = False Then
                MsgBox("Error en la consulta del albarán")
                Return
            End If
            'MuestraFactura
            Dim sNombreFactura As String = "ALB-" & Format(Now, "yyyyMMddHHmmss")
            Try
                If FacturaImpresa.sRetorno = "OK" Then
                    sNombreFactura = Utilidades.FolderAlroza & "\" & sNombreFactura & ".pdf"
                    File.WriteAllBytes(sNombreFactura, FacturaImpresa.contenido)
                Else
                    MsgBox(FacturaImpresa.Mensaje)
                    Return
                End If
                ' Unlike the invoice handler, errors from writing or opening the file are ignored
                ' silently.
                Process.Start(sNombreFactura)
            Catch ex As Exception
            End Try
        End Sub

    End Class
End Namespace
