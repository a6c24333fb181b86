' Code-behind for a WPF view where the customer requests pickups (warranty, assembly and a
' checking variant), sees how many free pickups have been used and remain, saves mailbox settings,
' and can jump to returns management. The order held by the ModelLocator singleton is completed
' with customer and sales-area codes before each request. Each request then goes through the
' AbrirVentanaEspera wait window. Loading the view picks a default recipient and calls
' BuscaRecogida to fill the counters. A successful request re-runs the Loaded handler, which
' refreshes them. A dismissable notice about returns management is remembered in a local SQLite
' table through a paired read and write on the same key.
Imports System.Data.Entity
Imports System.Windows
Imports System.Windows.Controls
Imports Cylarel.Midetec.Aplicacion.Servicios
Imports Cylarel.Midetec.ClassLibraryAlroza
Imports Cylarel.Midetec.Aplicacion.View.Comun
Imports Cylarel.Midetec.Aplicacion.View
Imports Cylarel.Midetec.Aplicacion.Resources

Namespace View.MiBuzon
    ''' <summary>
    ''' Pickup request view; all its state comes from the shared ModelLocator instance and the
    ''' counter text boxes filled by BuscaRecogida.
    ''' </summary>
    Public Class RecogidaView

#Region "Metodos click botones"

        Private Sub btnAceptar_Click(sender As Object, e As Windows.RoutedEventArgs)
            Try
                ' Any exception rethrown by GuardarMailMiBuzon after logging ends up here and is
                ' shown to the user in full.
                GuardarMailMiBuzon()
            Catch ex As Exception
                MsgBox(ex.ToString, MsgBoxStyle.Exclamation)
            End Try
        End Sub

        ''' <summary>
        ''' Runs the eGuardaMailMiBuzon service inside the wait window; a nonzero error code means
        ''' the save failed, zero means success.
        ''' </summary>
        Private Sub GuardarMailMiBuzon()
            Dim eErroresEspera As Integer
            Try
                Modulos.Utilidades.AbrirVentanaEspera(Modulos.Enumeraciones.eServicios.eGuardaMailMiBuzon, Aplicacion.Resources.Strings.ventana_espera_guardar_configuracion, eErroresEspera)
                If eErroresEspera <> 0 Then
                    MsgBox(Aplicacion.Resources.Strings.error_guardando_datos_configuracion, MsgBoxStyle.Exclamation, Aplicacion.Resources.Strings.alroza)
                Else
                    MsgBox(Aplicacion.Resources.Strings.configuracion_guardada_correctamente, MsgBoxStyle.Information, Aplicacion.Resources.Strings.alroza)
                End If
            Catch ex As Exception
                Modulos.LogAlroza.EscribirEventLog(ex.ToString, "GuardarConfiguracion")
                ' Rethrows after writing to the event log, so the caller still decides how the
                ' user sees the failure.
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Same pattern as GuardarMailMiBuzon, but a successful save also enables the assembly and
        ''' warranty pickup buttons.
        ''' </summary>
        Private Sub GuardarAceptarCondiciones()
            Dim eErroresEspera As Integer
            Try
                Modulos.Utilidades.AbrirVentanaEspera(Modulos.Enumeraciones.eServicios.eGuardarAceptarCondiciones, Aplicacion.Resources.Strings.ventana_espera_guardar_configuracion, eErroresEspera)
                If eErroresEspera <> 0 Then
                    MsgBox(Aplicacion.Resources.Strings.error_guardando_datos_configuracion, MsgBoxStyle.Exclamation, Aplicacion.Resources.Strings.alroza)
                Else
                    MsgBox(Aplicacion.Resources.Strings.configuracion_guardada_correctamente, MsgBoxStyle.Information, Aplicacion.Resources.Strings.alroza)
                    btnPedirRecogidaMontaje.IsEnabled = True
                    btnPedirRecogidaGarantia.IsEnabled = True
                End If
            Catch ex As Exception
                Modulos.LogAlroza.EscribirEventLog(ex.ToString, "GuardarAceptarCondiciones")
                Throw ex
            End Try
        End Sub

        Private Sub btnRecogidaGarantia_Click()
            Dim mensaje As String
            Dim nerror As Modulos.Enumeraciones.eErrores
            Dim oPedido As Midetec.ClassLibraryAlroza.EntidadesAlroza.clsPedido
            Dim oRes As MsgBoxResult
            ' The order lives on the ModelLocator singleton, so the defaults filled in below stay
            ' on it for later requests too.
            oPedido = Model.ModelLocator.GetInstance().pedido

            ' establece la organizacion de ventas, canal y sector en el pedido, para poder encontrar el precio del servicio en la tabla preciosServicios
            If String.IsNullOrEmpty(oPedido.CLIENTE) Then oPedido.CLIENTE = Model.ModelLocator.GetInstance().Cliente.CLIENTESAP
            ' Each field is only filled when empty, so values already on the order are never
            ' overwritten by the current sales area.
            If String.IsNullOrEmpty(oPedido.VKORG) Then oPedido.VKORG = Model.ModelLocator.GetInstance().AreaVenta.ORG_VENTA
            If String.IsNullOrEmpty(oPedido.VTWEG) Then oPedido.VTWEG = Model.ModelLocator.GetInstance().AreaVenta.CANAL_DIST
            If String.IsNullOrEmpty(oPedido.SPART) Then oPedido.SPART = Model.ModelLocator.GetInstance().AreaVenta.SECTOR

            ' A recipient must be chosen before any service call; without one the handler stops
            ' here.
            If String.IsNullOrEmpty(cmbDestinatario.SelectedValue) Then
                MsgBox("Debe escoger un destinatario")
                Exit Sub
            End If

            ' aviso para el cliente cuando:
            '    recogidasDisponibles = recogidasGratis - recogidasEfectuadas - recogidasVigentes <= cero
            '    recogidasVigentes = no entregadas ni canceladas (ESTADRECOG = ' ' o ESTADRECOG = 'P')
            ' Está metido en la query que llena la lista
            If txtNumRecogidasDisponibles.Text = "0" Then
                ' Only an explicit Yes goes on; No, Cancel or Abort leave the request unsent. A
                ' failed count lookup shows "N/A", which does not match "0", so no warning appears
                ' in that case.
                oRes = MsgBox(Strings.aviso_recogidas_gratis_agotadas, MsgBoxStyle.YesNo)
                If (oRes = MsgBoxResult.Abort) Or (oRes = MsgBoxResult.Cancel) Or (oRes = MsgBoxResult.No) Then
                    Exit Sub
                End If
            End If

            ' Preset to enumERROR before the call.
            nerror = Modulos.Enumeraciones.eErrores.enumERROR
            mensaje = ""
            ' The long run of empty arguments keeps positional optional parameters in place. This
            ' handler passes "G" where the assembly handlers pass "M", then "I" and the selected
            ' recipient.
            Modulos.Utilidades.AbrirVentanaEspera(Modulos.Enumeraciones.eServicios.ePedidosSolicitarRecogida, Aplicacion.Resources.Strings.ventana_espera_esperar, nerror, mensaje, , , , , , , , , , , , , , , , , , , , , , , "G", , , , "I", cmbDestinatario.SelectedValue)

            MsgBox(Strings.recogida_para_garantia & vbCr & mensaje)
            ' Zero or positive counts as success. Reloading the view with a null sender re-reads
            ' the counters and button states after the new pickup.
            If nerror >= 0 Then Call MiBuzonView_Loaded(Nothing, New Windows.RoutedEventArgs())
        End Sub


        ''' <summary>
        ''' Same flow as the warranty request, but without the free-pickup warning, and with "M" as
        ''' the request code.
        ''' </summary>
        Private Sub btnRecogidaMontaje_Click()
            Dim mensaje As String
            Dim nerror As Modulos.Enumeraciones.eErrores
            Dim oPedido As Midetec.ClassLibraryAlroza.EntidadesAlroza.clsPedido

            oPedido = Model.ModelLocator.GetInstance().pedido

            ' establece la organizacion de ventas, canal y sector en el pedido, para poder encontrar el precio del servicio en la tabla preciosServicios
            If String.IsNullOrEmpty(oPedido.CLIENTE) Then oPedido.CLIENTE = Model.ModelLocator.GetInstance().Cliente.CLIENTESAP
            If String.IsNullOrEmpty(oPedido.VKORG) Then oPedido.VKORG = Model.ModelLocator.GetInstance().AreaVenta.ORG_VENTA
            If String.IsNullOrEmpty(oPedido.VTWEG) Then oPedido.VTWEG = Model.ModelLocator.GetInstance().AreaVenta.CANAL_DIST
            If String.IsNullOrEmpty(oPedido.SPART) Then oPedido.SPART = Model.ModelLocator.GetInstance().AreaVenta.SECTOR


            If String.IsNullOrEmpty(cmbDestinatario.SelectedValue) Then
                MsgBox("Debe escoger un destinatario")
                Exit Sub
            End If

            mensaje = ""
            Modulos.Utilidades.AbrirVentanaEspera(Modulos.Enumeraciones.eServicios.ePedidosSolicitarRecogida, Aplicacion.Resources.Strings.ventana_espera_esperar, nerror, mensaje, , , , , , , , , , , , , , , , , , , , , , , "M", , , , "I", cmbDestinatario.SelectedValue)

            ' When the call fails and returns no text, "ERROR" is shown so the message box is
            ' never just the title.
            If nerror < 0 And String.IsNullOrEmpty(mensaje) Then mensaje = "ERROR"
            MsgBox(Strings.recogida_para_montaje & ":" & vbCr & mensaje)
            If nerror >= 0 Then Call MiBuzonView_Loaded(Nothing, New Windows.RoutedEventArgs())
        End Sub

        ''' <summary>
        ''' Completes the order like the other handlers and sends the same "M" request code, but
        ''' does not check for a chosen recipient first.
        ''' </summary>
        Private Sub btnRecogidaComprobacion_Click()
            Dim mensaje As String
            Dim nerror As Modulos.Enumeraciones.eErrores
            Dim oPedido As Midetec.ClassLibraryAlroza.EntidadesAlroza.clsPedido

            oPedido = Model.ModelLocator.GetInstance().pedido

            ' establece la organizacion de ventas, canal y sector en el pedido, para poder encontrar el precio del servicio en la tabla preciosServicios
            If String.IsNullOrEmpty(oPedido.CLIENTE) Then oPedido.CLIENTE = Model.ModelLocator.GetInstance().Cliente.CLIENTESAP
            If String.IsNullOrEmpty(oPedido.VKORG) Then oPedido.VKORG = Model.ModelLocator.GetInstance().AreaVenta.ORG_VENTA
            If String.IsNullOrEmpty(oPedido.VTWEG) Then oPedido.VTWEG = Model.ModelLocator.GetInstance().AreaVenta.CANAL_DIST
            If String.IsNullOrEmpty(oPedido.SPART) Then oPedido.SPART = Model.ModelLocator.GetInstance().AreaVenta.SECTOR

            mensaje = ""
            Modulos.Utilidades.AbrirVentanaEspera(Modulos.Enumeraciones.eServicios.ePedidosSolicitarRecogida, Aplicacion.Resources.Strings.ventana_espera_esperar, nerror, mensaje, , , , , , , , , , , , , , , , , , , , , , , "M", , , , "I", cmbDestinatario.SelectedValue)

            MsgBox("Recogida Comprobación:" & vbCr & mensaje)
            If nerror >= 0 Then Call MiBuzonView_Loaded(Nothing, New Windows.RoutedEventArgs())
        End Sub

#End Region

        ''' <summary>
        ''' Both request buttons start enabled; their state, and that of the checking button, is
        ''' reset each time BuscaRecogida runs.
        ''' </summary>
        Public Sub New()

            ' Llamada necesaria para el diseñador.
            InitializeComponent()

            ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
            btnPedirRecogidaGarantia.IsEnabled = True
            btnPedirRecogidaMontaje.IsEnabled = True

        End Sub


        ''' <summary>
        ''' Also called directly after successful requests; the IsVisible check skips the refresh
        ''' while the view is hidden.
        ''' </summary>
        Private Sub MiBuzonView_Loaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded
            If Me.IsVisible = True Then
                ' 12.04.2019 ---------------------------
                If String.IsNullOrEmpty(cmbDestinatario.SelectedValue) Then cmbDestinatario.SelectedValue = Model.ModelLocator.GetInstance.AreaVenta.CLIENTESAP
                ' If the combo still shows the "selecciona" placeholder text, the sales area's
                ' CLIENTE is used instead.
                If cmbDestinatario.SelectedValue = Strings.selecciona Then cmbDestinatario.SelectedValue = Model.ModelLocator.GetInstance.AreaVenta.CLIENTE
                ' 12.04.2019 ---------------------------
                Call BuscaRecogida()
            End If
        End Sub

        ''' <summary>
        ''' Fills the pickup counters from the ServicioPedidos lookup for the shared sales area's
        ''' CLIENTE.
        ''' </summary>
        Private Sub BuscaRecogida()
            Dim nCuenta As Integer = 0
            Dim dError As Modulos.Enumeraciones.eErrores
            Dim s As String
            Dim recogidasEfectuadas As String
            Dim recogidasGratuitas As String
            Dim pedidoRecogida As String

            pedidoRecogida = ""
            dError = Modulos.Enumeraciones.eErrores.enumERROR
            nCuenta = 0
            recogidasEfectuadas = ""
            recogidasGratuitas = ""

            ' Tries the lookup up to three times, stopping at the first enumOK. Exceptions are
            ' swallowed, so a thrown error simply uses up one attempt.
            Do While nCuenta < 3
                Try
                    s = ""
                    recogidasEfectuadas = ""
                    recogidasGratuitas = ""
                    ' Reset each pass so a result from a failed earlier attempt is never taken as
                    ' the final one.
                    dError = Modulos.Enumeraciones.eErrores.enumERROR

                    dError = Servicios.ServicioPedidos.BuscarNumRecogidas(recogidasEfectuadas, recogidasGratuitas, s, Model.ModelLocator.GetInstance.AreaVenta.CLIENTE)
                    If dError = Modulos.Enumeraciones.eErrores.enumOK Then
                        Exit Do
                    End If

                Catch ex As System.Exception

                End Try
                nCuenta += 1
            Loop

            ' "N/A" stays shown whenever all three attempts fail.
            txtNumRecogidasEfectuadas.Text = "N/A"
            txtNumRecogidasDisponibles.Text = "N/A"
            Try
                If dError = Modulos.Enumeraciones.eErrores.enumOK Then
                    txtNumRecogidasEfectuadas.Text = recogidasEfectuadas
                    ' Available equals free minus used, floored at zero; for example, free "5" and
                    ' used "3" give 2, while free "3" and used "5" give 0. Val turns non-numeric
                    ' text into 0. This box's value is what the warranty handler compares with
                    ' "0".
                    txtNumRecogidasDisponibles.Text = Math.Max(0, CInt(Val(recogidasGratuitas) - Val(recogidasEfectuadas))).ToString()
                    ' The free-pickup count replaces the "{2}" placeholder in the resource text.
                    txtNumRecogidasGratuitas.Text = Strings.aviso_recogidas_montaje_o_devolucion_2.Replace("{2}", recogidasGratuitas)

                End If
            Catch ex As Exception

            End Try

            If Not String.IsNullOrEmpty(pedidoRecogida) Then
                txtNumRecogida.Visibility = Windows.Visibility.Visible
                txtNumRecogida.Text = Strings.tiene_recogida_solicitada & pedidoRecogida
                Model.ModelLocator.GetInstance.PedidoRecogida = pedidoRecogida
                btnPedirRecogidaMontaje.IsEnabled = False
                btnPedirRecogidaGarantia.IsEnabled = False
                btnPedirRecogidaComprobacion.IsEnabled = False
            Else
                txtNumRecogida.Visibility = Windows.Visibility.Collapsed
                btnPedirRecogidaMontaje.IsEnabled = True
                btnPedirRecogidaGarantia.IsEnabled = True
                btnPedirRecogidaComprobacion.IsEnabled = True
            End If

        End Sub

        ''' <summary>
        ''' Changing the recipient re-runs the counter lookup.
        ''' </summary>
        Private Sub cmbDestinatario_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
            Call BuscaRecogida()
        End Sub

        Private Sub btnIrGestionDevoluciones_Click()
            ' With the notice already dismissed, or with no usable local database, the view goes
            ' straight to workflow step 3 through the late-bound DataContext call.
            If MiraSiPresentaAviso() = False Then
                Me.DataContext.changeWorkFlow(3)
            Else
                'Cargamos los elementos del mensaje los textos, botones, etc
                Dim PopUpGenerico = New Cylarel.Midetec.Aplicacion.View.Comun.PopUpMsgBoxGeneral()
                With PopUpGenerico
                    .txtTextoMsgBox.Text = Strings.redireccion_pestaña_devoluciones
                    .btnCentral.Visibility = Visibility.Collapsed
                    .btnIzqdo.Content = Strings.si
                    .btnDcho.Content = Strings.continuar_sin_verlo
                    Dim gl As GridLength
                    ' Row height 35 makes room for the "don't show again" checkbox row.
                    gl = New GridLength(35) : .filaCliente.Height = gl
                    .stkCbx.Visibility = Visibility.Visible
                    .cbxNoVolverAMostrar.Content = Strings.no_volver_a_mostrar
                    .stcLink.Visibility = Visibility.Collapsed
                    .stkSelecDestRecogida.Visibility = Visibility.Collapsed
                    .stkTextoInput.Visibility = Visibility.Collapsed
                    .Height = 250
                End With

                PopUpGenerico.ShowDialog()

                ' The dismissal is saved whichever button was pressed. IsChecked is a nullable
                ' Boolean; an unset value counts as not checked here.
                If PopUpGenerico.cbxNoVolverAMostrar.IsChecked Then
                    Call GuardaAvisoGestionDevoluciones()
                End If

                ' "D" (the right button, "continue without viewing") goes on to returns
                ' management. Any other way of closing logs a tutorial use and opens the tutorials
                ' URL instead.
                If PopUpGenerico.sBotonSeleccionado = "D" Then
                    Me.DataContext.changeWorkFlow(3)
                Else
                    Modulos.Utilidades.GuardaRegistroUsos(Model.ModelLocator.GetInstance.Cliente.CLIENTE, "", "RECOGIDAS", Now(), Now(), "Tutoriales Alroza", "RecogidaView.xaml.vb", "", "", "", "", "", "", "", "", "")
                    Process.Start(Strings.url_tutoriales)
                End If
            End If
        End Sub


        ''' <summary>
        ''' Returns True when the notice should be shown. It returns False when the BaseDatosLocal
        ''' setting is not "SQLite" or the per-customer database file does not exist.
        ''' </summary>
        Private Function MiraSiPresentaAviso() As Boolean
            Dim bPresentaAviso As Boolean = False

            Dim baseDatosLocal As String = System.Configuration.ConfigurationManager.AppSettings("BaseDatosLocal")
            Dim localDB As Model.clsSQLite = Nothing
            Select Case baseDatosLocal
                Case "SQLite"
                    localDB = New Model.clsSQLite(Model.ModelLocator.GetInstance.Cliente.CLIENTE)
                Case Else
                    Modulos.LogAlroza.EscribirEventLog(Strings.error_tipo_de_base_de_datos_desconocida, "Utilidades.ActualizarOfertaOFFLine")
            End Select

            If localDB IsNot Nothing AndAlso localDB.ExisteBD() Then
                localDB.Conectar()
                ' REGISTRO_AVISOS reports whether the key already has a record; the key text must
                ' match the one inserted by GuardaAvisoGestionDevoluciones exactly.
                bPresentaAviso = Not (localDB.REGISTRO_AVISOS("004-Ir a gestion devoluciones"))
            End If

            Return (bPresentaAviso)
        End Function


        ''' <summary>
        ''' Records the dismissal in the per-customer SQLite database under the same key that
        ''' MiraSiPresentaAviso reads. Nothing is written when the database type is not SQLite or
        ''' the file is absent.
        ''' </summary>
        Private Sub GuardaAvisoGestionDevoluciones()

            Dim baseDatosLocal As String = System.Configuration.ConfigurationManager.AppSettings("BaseDatosLocal")
            Dim localDB As Model.clsSQLite = Nothing
            Select Case baseDatosLocal
                Case "SQLite"
                    localDB = New Model.clsSQLite(Model.ModelLocator.GetInstance.Cliente.CLIENTE)
                Case Else
                    Modulos.LogAlroza.EscribirEventLog(Strings.error_tipo_de_base_de_datos_desconocida, "Utilidades.ActualizarOfertaOFFLine")
            End Select

            If localDB IsNot Nothing AndAlso localDB.ExisteBD() Then
                localDB.Conectar()
                ' Inserts the row as accepted ('S') and dated with SQLite's current date. Repeated
                ' dismissals add further rows.
                localDB.EjecutarComando("INSERT INTO REGISTRO_AVISOS (AVISO,ESTAACEPTADO, FECHA) VALUES ('004-Ir a gestion devoluciones','S',date('now'))")
            End If
        End Sub

    End Class
End Namespace
