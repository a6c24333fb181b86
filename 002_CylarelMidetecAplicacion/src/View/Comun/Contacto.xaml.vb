' Drives a contact window in which the user picks a request type, then a reason, fills in the
' field that reason needs, attaches files, and sends everything to a web service. The radio click
' handlers clear and uncheck the other groups' radios and reset fields to their placeholder texts.
' The validation and the message builder both read the form through seleccionaPeticion and then
' seleccionaMotivo, so what is checked is exactly what is sent. listaFicheros holds the
' attachments shown in grid1, and ocontrol remembers which field was painted with the error style
' so the next send attempt can restore it.
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Resources
Namespace View.Comun
Public Class Contacto
    ''' <summary>
    ''' Attachment list shown in grid1. It is a plain List, which raises no change notifications, so
    ''' every change is followed by reassigning grid1.ItemsSource.
    ''' </summary>
    Dim listaFicheros As New List(Of clsFichero)

    ' <summary>
    ' Clase que trata la ruta de un fichero enviado como adjunto
    ' </summary>

    Private Class clsFichero
        Inherits Bindable

        Private _nombreFichero As String

        Public Property nombreFichero() As String
            Get
                Return _nombreFichero
            End Get
            Set(ByVal value As String)
                _nombreFichero = value
                ' The name passed must match the property name exactly, or bound grid cells will
                ' not refresh when the path changes.
                OnPropertyChanged("nombreFichero")
            End Set
        End Property
    End Class
    ' <summary>
    ' Atributo con la ruta de acceso del HiperLink
    ' </summary>
    Public Property ClicHyperlink As String

    ''' <summary>
    ''' WPF DragMove only works while the left mouse button is down, so this must stay attached to a
    ''' mouse-down event of the window's drag area.
    ''' </summary>
    Private Sub MoverVentana(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        Me.DragMove()
    End Sub

    Private Sub Hyperlink_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        ' The shell opens the stored target with its default handler, so a URL opens the browser
        ' and a mailto: link opens the mail client.
        System.Diagnostics.Process.Start(_ClicHyperlink)
    End Sub

    ''' <summary>
    ''' Builds a mailto: URI from the sales contact's address in the model from
    ''' ModelLocator.GetInstance. Missing client data or a failing mail client is swallowed, so
    ''' nothing is shown to the user.
    ''' </summary>
    Private Sub OpenMailComercial()
        Try
            Process.Start("mailto:" & ModelLocator.GetInstance().AreaVenta.datosCliente.SU_COMERCIAL.CUENTA_CORREO.Trim())
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same as OpenMailComercial, but it uses the manager's address stored on the client data.
    ''' </summary>
    Private Sub OpenMailGestor()
        Try
            Process.Start("mailto:" & ModelLocator.GetInstance().AreaVenta.datosCliente.SU_GESTOR.CUENTA_CORREO.Trim())
        Catch ex As Exception

        End Try
    End Sub
    ' Declaramos  el objeto Open que utilizaremos para abrir los archivos con el cuadro de diálogo

    Private Sub BotonAnadirFicheros()

        Dim resul As New System.Windows.Forms.DialogResult
        Dim fich As String
        Dim openFile = New Microsoft.Win32.OpenFileDialog()
        ' With both checks on, the dialog only returns paths to files that existed when they were
        ' picked.
        openFile.CheckFileExists = True
        openFile.CheckPathExists = True

        ' Microsoft.Win32.OpenFileDialog.ShowDialog returns a nullable Boolean rather than a
        ' DialogResult. Under VB conversion True becomes -1, which is why the test below accepts
        ' -1 as well as OK and Yes. Cancel gives False, which becomes 0, and no file is added.
        resul = openFile.ShowDialog()
        fich = openFile.FileName
        If resul = Windows.Forms.DialogResult.OK Or resul = Windows.Forms.DialogResult.Yes Or resul = -1 Then
            Dim oFichero As New clsFichero
            oFichero.nombreFichero = openFile.FileName
            listaFicheros.Add(oFichero)

        End If

        ' Clearing ItemsSource first makes the grid let go of the same list instance and read it
        ' again. Without this the new row would not appear.
        Me.grid1.ItemsSource = Nothing
        Me.grid1.ItemsSource = listaFicheros
    End Sub

    ''' <summary>
    ''' Returns True when the chosen request lacks data it needs. It sets oControl to the field to
    ''' highlight, or Nothing when no single field applies. Empty fields hold placeholder texts, not
    ''' "", so each check also compares sValor with the placeholder that field shows. For example,
    ''' Consulta with "Consulta Pedido" checked and the box still showing
    ''' Strings.referencia_o_numero_de_albaran returns True and points oControl at
    ''' txtAlbaranConsultaPedido.
    ''' </summary>
    Private Function faltanCondiciones(ByRef oControl As Object) As Boolean
        Dim resultado As Boolean = False
        Dim sValor As String
        Dim sMotivo As String = ""
        Dim sPeticion As String
        ' Clears the ByRef output first so a branch that never assigns it cannot hand back a
        ' control from an earlier call.
        oControl = Nothing
        sValor = ""
        sPeticion = ""
        ' Request type comes first because seleccionaMotivo chooses the radios to read from it;
        ' seleccionaPeticion leaves sValor untouched.
        seleccionaPeticion(sPeticion, sValor)
        ' No request type checked counts as missing data.
        If sPeticion = "" Then
            Return True
        End If
        seleccionaMotivo(sMotivo, sValor, sPeticion)
        ' No reason checked in the chosen group also counts as missing. Otros and Sugerencias get
        ' the reason "*" and so pass this test.
        If sMotivo = "" Then
            Return True
        End If
        Select Case sPeticion
            Case "Gestión"
                Select Case sMotivo
                    Case "Piezas Pendientes Bono"
                        ' Combo values reach here as SelectedValue. The first "selecciona" entry
                        ' has the value "", so IsNullOrEmpty catches it, and the comparison with
                        ' Strings.selecciona covers a display text coming back instead.
                        Return String.IsNullOrEmpty(sValor) Or sValor = Strings.selecciona
                    Case "Renovacion bono"
                        Return String.IsNullOrEmpty(sValor) Or sValor = Strings.selecciona
                    Case "Abonos"
                        oControl = Me.txtNumBonoAbonos
                        Return String.IsNullOrEmpty(sValor) Or sValor = Strings.numero_de_albaran
                    Case "Consulta Pedido"
                        oControl = Me.txtAlbaranConsultaPedido
                        Return String.IsNullOrEmpty(sValor) Or sValor = Strings.referencia_o_numero_de_albaran
                    Case "Consulta Factura"
                        oControl = Me.txtFacuraMesNumFactura
                        Return String.IsNullOrEmpty(sValor) Or sValor = Strings.mes_o_numero_factura
                    Case "Duplicado Factura"
                        Return String.IsNullOrEmpty(sValor) Or sValor = Strings.mes_o_numero_factura
                End Select
            Case "Consulta"
                Select Case sMotivo
                    ' Reasons that return False need no extra field, so checking the radio is
                    ' enough.
                    Case "Condiciones comerciales" '-> No hace falta validar nada
                        Return False
                    Case "Consulta Pedido"
                        oControl = Me.txtAlbaranConsultaPedido
                        Return String.IsNullOrEmpty(sValor) Or sValor = Strings.referencia_o_numero_de_albaran
                    Case "Consulta Factura"
                        oControl = Me.txtFacuraMesNumFactura
                        Return String.IsNullOrEmpty(sValor) Or sValor = Strings.mes_o_numero_factura
                    Case "Promociones" '-> No hace falta validar nada
                        Return False
                    Case "Bono-Tarifa plana"
                        Return String.IsNullOrEmpty(sValor) Or sValor = Strings.selecciona
                    Case "Oferta Lentes Bono" '-> No hace falta validar nada
                        Return False
                    Case "Renovacion bono"
                        Return String.IsNullOrEmpty(sValor) Or sValor = Strings.selecciona
                    Case "Abonos"
                        oControl = Me.txtNumBonoAbonos
                        Return String.IsNullOrEmpty(sValor) Or sValor = Strings.numero_de_albaran
                    Case "Giro"
                        oControl = Me.txtGiro
                        Return String.IsNullOrEmpty(sValor) Or sValor = Strings.fecha_o_importe
                    Case "Servicios"
                        oControl = Me.cmbServicios
                        Return String.IsNullOrEmpty(sValor) Or sValor = Strings.selecciona
                    Case "Solicitar información"
                        oControl = Me.txtProductoIndicaProducto
                        Return String.IsNullOrEmpty(sValor) Or sValor = Strings.indicar_producto_o_tratamiento
                    ' For this reason seleccionaMotivo takes the value from txtDetalles, so only a
                    ' non-empty details box is required and no single field is highlighted.
                    Case "Consulta Otros"
                        oControl = Nothing
                        Return String.IsNullOrEmpty(sValor)
                    Case "Duplicado Factura"
                        Return String.IsNullOrEmpty(sValor) Or sValor = Strings.mes_o_numero_factura
                End Select
            Case "Solicitudes"
                Select Case sMotivo
                    Case "Solicitar formación" '-> No hace falta validar nada
                        Return False
                    Case "Solicitar tarifa"
                        oControl = Me.cmbTarifa
                        Return String.IsNullOrEmpty(sValor) Or sValor = Strings.selecciona
                    Case "Extracto Cuenta"
                        oControl = Me.txtExtractoCuenta
                        Return String.IsNullOrEmpty(sValor) Or sValor = Strings.indicar_periodo
                    Case "Detalle 347" '-> No hace falta validar nada
                        Return False
                    Case "Cambio Datos Fiscales"
                        Return False
                    Case "Contraseña Galleren"
                        Return False
                    Case "Duplicado Albaran"
                        oControl = Me.txtDuplicadoMesNumAlbaran
                        Return String.IsNullOrEmpty(sValor) Or sValor = Strings.referencia_o_numero_de_albaran
                    Case "Duplicado carta detalle bono"
                        oControl = Me.txtDuplicadoCartaDetalleBono
                        Return String.IsNullOrEmpty(sValor) Or sValor = Strings.indicar_mes
                    ' Like the other "Otros" reasons, the value here is the trimmed details text,
                    ' with no placeholder to compare.
                    Case "Solicitudes Otros"
                        Return String.IsNullOrEmpty(sValor)
                End Select
            Case "Producto"
                Select Case sMotivo
                    Case "Solicitar información"
                        oControl = Me.txtProductoIndicaProducto
                        Return String.IsNullOrEmpty(sValor) Or sValor = Strings.indicar_producto_o_tratamiento
                    Case "Solicitar tarifa"
                        Return False
                End Select
            Case "Incidencias"
                ' A reason that matches none of the inner cases leaves the Select, and the
                ' function ends returning the default False. For example, "Incidencia CylarelShow"
                ' from seleccionaMotivo is treated as complete.
                Select Case sMotivo
                    Case "Incidencia pedido"
                        oControl = Me.txtAlbaranIncidenciaPedido
                        Return String.IsNullOrEmpty(sValor) Or sValor = Strings.referencia_o_numero_de_albaran
                    Case "Solicitar tarifa"
                        Return False
                    Case "Incidencia factura"
                        oControl = Me.txtFacuraIncidenciaFactura
                        Return String.IsNullOrEmpty(sValor) Or sValor = Strings.mes_o_numero_factura
                    Case "Incidencia servicios"
                        oControl = Me.cmbIncidenciaServicios
                        Return String.IsNullOrEmpty(sValor) Or sValor = Strings.selecciona
                    Case "Incidencia Otros"
                        Return String.IsNullOrEmpty(sValor)
                End Select
            ' Comercial only reaches here once a reason radio is checked, because an empty reason
            ' already returned True above.
            Case "Comercial"
                Return False 'No hay nada que validar
            Case "Servicios"
                Return False 'No hay nada que validar
            ' For Otros and Sugerencias the value is the trimmed details text, so an empty details
            ' box blocks them.
            Case "Otros"
                Return String.IsNullOrEmpty(sValor)
            Case "Sugerencias"
                Return String.IsNullOrEmpty(sValor)
            ' Any other request label falls through as complete, with resultado still False.
            Case Else
                Return resultado
        End Select
    End Function
    Private oControlText As New TextBox
    Private oControlCombo As New Aplicacion.Componentes.CustomComboBox
    ''' <summary>
    ''' Field painted with the error style by the last send attempt; btnSalir restores its normal
    ''' style before validating again.
    ''' </summary>
    Private ocontrol As Object = Nothing

    ''' <summary>
    ''' Send action. It restores the previous error style, validates, lets the user confirm sending
    ''' incomplete data, calls the web service, and then closes the window.
    ''' </summary>
    Private Sub btnSalir()
        If Not ocontrol Is Nothing Then
            If TypeOf ocontrol Is TextBox Then
                ' ocontrol is typed Object, so Style is set through late binding; the normal
                ' styles come from hidden template controls in the window.
                ocontrol.Style = TXT_para_estilo.Style
            ElseIf TypeOf ocontrol Is System.Windows.Controls.ComboBox Then
                ocontrol.Style = ComboBox_para_estilo.Style
            End If
        End If
        ocontrol = Nothing

        ' faltanCondiciones fills ocontrol by reference with the field to highlight.
        If Me.faltanCondiciones(ocontrol) = True Then
            If Not ocontrol Is Nothing Then
                If TypeOf ocontrol Is TextBox Then
                    ocontrol.Style = TXT_para_estilo_Error.Style
                ElseIf TypeOf ocontrol Is System.Windows.Controls.ComboBox Then
                    ocontrol.Style = ComboBox_para_estilo_Error.Style
                End If
            End If

            Dim oPopup As New PopUpMsgBoxGeneral
            ' The central button sends and the right button cancels; the left one is hidden so
            ' only two choices exist.
            oPopup.txtTextoMsgBox.Text = Strings.aviso_faltan_datos + vbCrLf + Strings.pregunta_enviar_o_cancelar
            oPopup.btnCentral.Visibility = Windows.Visibility.Visible
            oPopup.btnCentral.Content = Strings.enviar
            oPopup.btnDcho.Visibility = Windows.Visibility.Visible
            oPopup.btnDcho.Content = Strings.cancelar
            oPopup.btnIzqdo.Visibility = Windows.Visibility.Hidden
            oPopup.Owner = Me
            oPopup.ShowDialog()
            ' "D" is the right button, labelled cancelar. Any other value, including closing the
            ' popup without a button, goes on to send the incomplete request.
            If oPopup.sBotonSeleccionado = "D" Then
                oPopup = Nothing
                Return
            End If
            oPopup = Nothing
        End If

        Dim o_WS As New ValriRia.Service1
        Dim sUrlWS As String = ""

        Try
            ' If the setting cannot be read the URL stays empty and the failure only shows up in
            ' the call below.
            sUrlWS = System.Configuration.ConfigurationManager.AppSettings("URLWebServiceBRIDAVIA")
        Catch ex As Exception

        End Try
        Try
            ' Timeout is in milliseconds, so 60000 gives each service call 60 seconds. It is set
            ' before the keep-alive call and again before sending.
            o_WS.Timeout = 60000
            o_WS.Url = sUrlWS
            ' Keeps the client's service session alive, using the current client code, before the
            ' form is sent.
            o_WS.MantenerSesionActiva(Model.ModelLocator.GetInstance.Cliente.CLIENTE)
            o_WS.Timeout = 60000
            ' Any failure here, including an attachment that cannot be read, is shown in a message
            ' box and written to the event log.
            enviaCorreoSRI(o_WS)
        Catch ex As Exception
            MsgBox(ex.Message)
            LogAlroza.EscribirEventLog(ex.Message & vbCr & ex.ToString(), "")
        End Try
        ' The window closes after every send attempt, successful or not; only cancelling in the
        ' popup returns without closing.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Removes the row selected in grid1. With nothing selected, Remove finds no match and the list
    ''' is unchanged.
    ''' </summary>
    Private Sub BorrarFichero()
        Dim fichero As clsFichero
        fichero = grid1.SelectedItem
        listaFicheros.Remove(fichero)
        ' Copying into a new list gives grid1 a different instance, so assigning ItemsSource makes
        ' it refresh.
        Dim nuevaLista As New List(Of clsFichero)
        For Each oFichero As clsFichero In listaFicheros
            nuevaLista.Add(oFichero)

        Next
        listaFicheros = nuevaLista
        Me.grid1.ItemsSource = listaFicheros
    End Sub

    ''' <summary>
    ''' Builds the form object sent to the service: attachments as encoded bytes, one request
    ''' holding one reason, the client code, the contact email, the details text and the subject. It
    ''' then calls EnviarMail2SRI and logs the reply.
    ''' </summary>
    Private Function enviaCorreoSRI(ByVal oWS As ValriRia.Service1) As String
        Dim [oF] As New ValriRia.clsFormIncidencia
        With [oF]

            Dim oFichero As ValriRia.clsFichero
            Dim oFich() As ValriRia.clsFichero = Nothing
            Dim oPeticion As ValriRia.clsPeticion
            Dim oPeticiones() As ValriRia.clsPeticion
            Dim aVFicheros As Array

            ' aFicheros is only assigned when at least one attachment exists.
            If listaFicheros.Count > 0 Then
                aVFicheros = Nothing
                ReDim oFich(0)
                Dim i As Integer = 0
                oFichero = Nothing
                For Each oFichero_local As clsFichero In listaFicheros
                    If oFichero_local.ToString().Trim() = "" Then
                        Continue For
                    End If
                    ' ReDim Preserve grows the array to i + 1 slots while keeping earlier entries;
                    ' for three files it holds 1, then 2, then 3 entries.
                    ReDim Preserve oFich(i)

                    'a partir de la ruta obtenemos el nombre del fichero y su extensión
                    Dim sNombreFichero = ""
                    ' Takes the text after the last backslash. For "C:\docs\a.pdf", pos2 is 7 and
                    ' the length is 13, so lonNomFich is 6 and Substring(8, 5) gives "a.pdf". With
                    ' no backslash, pos2 is -1 and the whole string is kept.
                    Dim pos2 = oFichero_local.nombreFichero.ToString().LastIndexOf("\")
                    Dim lonNomFich = oFichero_local.nombreFichero.ToString().Length - pos2
                    sNombreFichero = oFichero_local.nombreFichero.ToString().Substring(pos2 + 1, lonNomFich - 1)
                    oFichero = New ValriRia.clsFichero
                    oFichero.sNombre = sNombreFichero
                    ' If the file cannot be read, the exception is passed on to the caller, which
                    ' shows it, and the request is not sent.
                    Try
                        Dim vFich As Byte()
                        Dim vFich2 As Byte()
                        Dim sFich2 As String

                        ' Removes every carriage return and line feed from the stored path before
                        ' reading it from disk.
                        Dim sRuta = oFichero_local.nombreFichero.ToString().Replace(Chr(13), "")
                        sRuta = sRuta.ToString().Replace(Chr(13) & Chr(10), "")
                        sRuta = sRuta.ToString().Replace(Chr(10), "")

                        vFich = File.ReadAllBytes(sRuta)
                        ' The service gets the Base64 text as UTF-8 bytes, not the raw file bytes.
                        ' A 3-byte file becomes 4 Base64 characters and so 4 bytes in Contenido.
                        sFich2 = Convert.ToBase64String(vFich)
                        vFich2 = System.Text.Encoding.UTF8.GetBytes(sFich2)

                        oFichero.Contenido = vFich2
                    Catch ex As Exception
                        Throw
                    End Try
                    oFich(i) = oFichero
                    i += 1
                Next
                If i = 0 Then
                    oFich(0).sNombre = ""
                End If

                .aFicheros = oFich
            End If

            ' los ficheros van aparte
            oPeticiones = Nothing
            ' Each submission carries exactly one request with exactly one reason, filled by the
            ' same helpers that faltanCondiciones uses.
            oPeticion = New ValriRia.clsPeticion

            With oPeticion
                ' sTema is passed by reference, so VB copies the request label back into the
                ' property after the call.
                seleccionaPeticion(.sTema, "")
                Dim oMotivo() As ValriRia.clsMotivo = Nothing
                Dim motivo As New ValriRia.clsMotivo
                With motivo
                    .sMotivo = ""
                    .sValor = ""
                    ' Passing oPeticion.sTema makes the reason come from the same request type
                    ' just stored. .sMotivo and .sValor are written back through VB's ByRef
                    ' copy-back.
                    seleccionaMotivo(.sMotivo, .sValor, oPeticion.sTema)
                End With
                ReDim oMotivo(0)
                oMotivo(0) = motivo
                .Motivos = oMotivo
                ReDim Preserve oPeticiones(0)
                oPeticiones(0) = oPeticion
            End With

            .Peticiones = oPeticiones
            .sCodigoCliente = Cylarel.Midetec.Aplicacion.Model.ModelLocator.GetInstance.Cliente.CLIENTE
            ' Contact email and details are sent as typed. The contact box was filled from the
            ' configured contact address in the constructor.
            .sEmailContacto = txtContacto.Text
            .sObservaciones = txtDetalles.Text
            .sRefIncidencia = txtAsunto.Text
            ' Every submission from this window is sent with form type "1".
            .sTipo_form = "1"
        End With

        Dim retorno As ValriRia.clsRespuesta

        Dim sClaveCliente As String = ""
        retorno = New ValriRia.clsRespuesta
        ' The response created on the line above is replaced by the service's reply. The call also
        ' takes the configured client code, the flag True and the "es-ES" culture name.
        retorno = oWS.EnviarMail2SRI(sClaveCliente, [oF], Cylarel.Midetec.Aplicacion.Model.ModelLocator.GetInstance.DatosConfig.CLIENTESAP, True, "es-ES")

        ' A reply reporting failure raises no exception, so it is only written to the event log
        ' and not shown to the user.
        LogAlroza.EscribirEventLog("Envia SRI. Mensaje respuesta:" & retorno.Mensaje & ". Retorno:" & retorno.sRetorno, "")
    End Function

    ''' <summary>
    ''' Turns the checked reason radio for the given request type into a reason label and its value,
    ''' both by reference. The labels must match faltanCondiciones' case strings exactly. In the
    ''' Consulta and Solicitudes branches, no checked radio leaves both outputs as the caller passed
    ''' them; every caller passes "".
    ''' </summary>
    Private Sub seleccionaMotivo(ByRef sMotivo As String, ByRef sValor As String, ByVal sPeticion As String)
        If String.IsNullOrEmpty(sPeticion) Then
            sMotivo = ""
            sValor = ""
            Return
        End If
        Select Case sPeticion
            Case "Consulta"
                If rdbCondicionesComerciales.IsChecked Then
                    sMotivo = "Condiciones comerciales"
                    sValor = ""
                ElseIf rdbConsultaPedido.IsChecked Then
                    sMotivo = "Consulta Pedido"
                    ' Joining with "" turns a Nothing text or SelectedValue into "", so Trim
                    ' cannot fail on an unset field.
                    sValor = ("" & txtAlbaranConsultaPedido.Text).Trim
                ElseIf rdbConsultaFactura.IsChecked Then
                    sMotivo = "Consulta Factura"
                    sValor = ("" & txtFacuraMesNumFactura.Text).Trim
                ElseIf rdbPromociones.IsChecked Then
                    sMotivo = "Promociones"
                    sValor = ""
                ElseIf rdbBono_TarifaPlana.IsChecked Then
                    sMotivo = "Bono-Tarifa plana"
                    sValor = ("" & cmbBono_tarifaPlana.SelectedValue).Trim
                ElseIf rdbOfertaLentesBono.IsChecked Then
                    sMotivo = "Oferta Lentes Bono"
                    sValor = ""
                ElseIf rdbAbonos.IsChecked Then
                    sMotivo = "Abonos"
                    sValor = ("" & txtNumBonoAbonos.Text).Trim
                ElseIf rdbGiro.IsChecked Then
                    sMotivo = "Giro"
                    sValor = ("" & txtGiro.Text).Trim
                ElseIf rdbServicios.IsChecked Then
                    sMotivo = "Servicios"
                    sValor = ("" & cmbServicios.SelectedValue).Trim
                ElseIf rdbProducto.IsChecked Then
                    sMotivo = "Solicitar información"
                    sValor = ("" & txtProductoIndicaProducto.Text).Trim
                ElseIf rdbConsultaOtros.IsChecked Then
                    sMotivo = "Consulta Otros"
                    ' Consulta Otros uses the free details box as its value, as do the other
                    ' "Otros" reasons below.
                    sValor = (txtDetalles.Text).Trim
                End If
            Case "Solicitudes"
                If rdbSolicitarTarifa.IsChecked Then
                    sMotivo = "Solicitar tarifa"
                    sValor = ("" & cmbTarifa.SelectedValue).trim
                ElseIf rdbFormacion.IsChecked Then
                    sMotivo = "Solicitar formación"
                    sValor = ""
                ElseIf rdbExtractoCuenta.IsChecked Then
                    sMotivo = "Extracto Cuenta"
                    sValor = ("" & txtExtractoCuenta.Text).Trim
                ElseIf rdbDetalle347.IsChecked Then
                    sMotivo = "Detalle 347"
                    sValor = ""
                ElseIf rdbCambioDatosFiscales.IsChecked Then
                    sMotivo = "Cambio Datos Fiscales"
                    sValor = ""
                ElseIf rdbContraseñaGalleren.IsChecked Then
                    sMotivo = "Contraseña Galleren"
                    sValor = ""
                ElseIf rdbDuplicadoAlbaran.IsChecked Then
                    sMotivo = "Duplicado Albaran"
                    sValor = ("" & txtDuplicadoMesNumAlbaran.Text).Trim
                ElseIf rdbDuplicadoCartaDetalleBono.IsChecked Then
                    sMotivo = "Duplicado carta detalle bono"
                    sValor = ("" & txtDuplicadoCartaDetalleBono.Text).Trim
                ElseIf rdbSolicitudesOtros.IsChecked Then
                    sMotivo = "Solicitudes Otros"
                    sValor = ("" & txtDetalles.Text).Trim
                End If

            ' The Comercial reasons carry no value, so an empty string is sent.
            Case "Comercial"
                If rdbSolicitarVisita.IsChecked Then
                    sMotivo = "Solicitar visita"
                    sValor = ""
                ElseIf rdbSolicitarLlamada.IsChecked Then
                    sMotivo = "Solicitar llamada"
                    sValor = ""
                Else
                    sMotivo = ""
                    sValor = ""
                End If
            Case "Incidencias"
                If rdbIncidenciaPedido.IsChecked Then
                    sMotivo = "Incidencia pedido"
                    sValor = ("" & txtAlbaranIncidenciaPedido.Text).Trim
                ElseIf rdbIncidenciaFactura.IsChecked Then
                    sMotivo = "Incidencia factura"
                    sValor = ("" & txtFacuraIncidenciaFactura.Text).Trim
                ElseIf rdbIncidenciaServicios.IsChecked Then
                    sMotivo = "Incidencia servicios"
                    sValor = ("" & cmbIncidenciaServicios.SelectedValue).Trim
                    ' In the services incident, the combo choice replaces the reason. "Alroza",
                    ' "CylarelShow" and "JalmeNia" become their own reason with an empty
                    ' value. Any other value keeps "Incidencia servicios" with the combo value, so
                    ' the empty "selecciona" entry fails validation.
                    If sValor = "Alroza" Then
                        sMotivo = "Incidéncia Alroza"
                        sValor = ""
                    ElseIf sValor = "CylarelShow" Then
                        sMotivo = "Incidencia CylarelShow"
                        sValor = ""
                    ElseIf sValor = "JalmeNia" Then
                        sMotivo = "Incidencia JalmeNia"
                        sValor = ""
                    ElseIf sValor = "Otro" Then
                        sMotivo = "Incidencia Otros"
                        sValor = ("" & txtDetalles.Text).Trim
                    End If
                ElseIf rdbIncidenciaOtros.IsChecked Then
                    sMotivo = "Incidencia Otros"
                    sValor = ("" & txtDetalles.Text).Trim
                Else
                    sMotivo = ""
                    sValor = ""
                End If
            ' Gestión reuses the Consulta radios and fields, so the same checked radio gives the
            ' same reason under either request type.
            Case "Gestión"
                If rdbOfertaLentesBono.IsChecked Then
                    sMotivo = "Oferta Lentes Bono"
                    sValor = ""
                ElseIf rdbPromociones.IsChecked Then
                    sMotivo = "Promociones"
                    sValor = ""
                ElseIf rdbAbonos.IsChecked Then
                    sMotivo = "Abonos"
                    sValor = ("" & txtNumBonoAbonos.Text).Trim
                ElseIf rdbConsultaPedido.IsChecked Then
                    sMotivo = "Consulta Pedido"
                    sValor = ("" & txtAlbaranConsultaPedido.Text).Trim
                ElseIf rdbConsultaFactura.IsChecked Then
                    sMotivo = "Consulta Factura"
                    sValor = ("" & txtFacuraMesNumFactura.Text).Trim
                Else
                    sMotivo = ""
                    sValor = ""
                End If
            Case "Producto"
                If rdbSolicitarTarifa.IsChecked Then
                    sMotivo = "Solicitar tarifa"
                    sValor = ""
                ElseIf rdbProducto.IsChecked Then
                    sMotivo = "Solicitar información"
                    sValor = ("" & txtProductoIndicaProducto.Text).Trim
                Else
                    sMotivo = ""
                    sValor = ""
                End If
            ' Servicios assigns nothing, so both outputs stay as the caller passed them.
            Case "Servicios"
            Case "Otros"
                ' "*" stands in as a non-empty reason so faltanCondiciones does not stop on an
                ' empty reason; whether the request is complete then depends only on the details
                ' text.
                sMotivo = "*"
                sValor = ("" & txtDetalles.Text).Trim
            Case "Sugerencias"
                sMotivo = "*"
                sValor = ("" & txtDetalles.Text).Trim
            Case Else
                sMotivo = ""
                sValor = ""
        End Select
    End Sub
    ''' <summary>
    ''' Reads the top-level radios in a fixed order, and the first checked one wins. It yields one
    ''' of six labels, or "" when none is checked. sValor is never read or written.
    ''' </summary>
    Private Sub seleccionaPeticion(ByRef sPeticion As String, ByRef sValor As String)

        If rdbConsulta.IsChecked Then
            sPeticion = "Consulta"
        ElseIf rdbSolicitudes.IsChecked Then
            sPeticion = "Solicitudes"
        ElseIf rdbComercial.IsChecked Then
            sPeticion = "Comercial"
        ElseIf rdbOtros.IsChecked Then
            sPeticion = "Otros"
        ElseIf rdbSugerencias.IsChecked Then
            sPeticion = "Sugerencias"
        ElseIf rdbIncidencia.IsChecked Then
            sPeticion = "Incidencias"
        Else
            sPeticion = ""
        End If
    End Sub
    Private Sub btnCancelar()
        'cerrar
        Me.Close()
    End Sub
    ''' <summary>
    ''' After InitializeComponent, copies the styles of hidden template controls into the shared
    ''' model so other screens can use the same normal and error looks; a failure there is ignored.
    ''' Four input boxes get their placeholder texts here, the same strings faltanCondiciones treats
    ''' as empty.
    ''' </summary>
    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        Try
            ModelLocator.GetInstance.oStyle_txtCylarel = Me.TXT_para_estilo.Style
            ModelLocator.GetInstance.oStyle_txtCylarel_Error = Me.TXT_para_estilo_Error.Style
            ModelLocator.GetInstance.oStyle_ComboBox = Me.ComboBox_para_estilo.Style
            ModelLocator.GetInstance.oStyle_ComboBox_Error = Me.ComboBox_para_estilo_Error.Style
            ModelLocator.GetInstance.oStyle_AutoComboBox = Me.AutoComboBox_para_estilo.Style
            ModelLocator.GetInstance.oStyle_AutoComboBox_Error = Me.AutoComboBox_para_estilo_Error.Style
        Catch ex As Exception
            'do nothing
        End Try
        ' Ahí podemos inicializar cualquier elemento adicional.
        txtDireccion.Content = "Empresa Ejemplo, S.A. - " & Strings.direccion_cylarel

        ' Inicializar email de contacto con el del cliente
        txtContacto.Text = ModelLocator.GetInstance.DatosConfig.DIRECCIONCONTACTO.E_MAIL
        txtAlbaranConsultaPedido.Text = Cylarel.Midetec.Aplicacion.Resources.Strings.referencia_o_numero_de_albaran
        txtFacuraMesNumFactura.Text = Cylarel.Midetec.Aplicacion.Resources.Strings.mes_o_numero_factura
        txtNumBonoAbonos.Text = Cylarel.Midetec.Aplicacion.Resources.Strings.numero_de_albaran
        txtProductoIndicaProducto.Text = Cylarel.Midetec.Aplicacion.Resources.Strings.indicar_producto_o_tratamiento

        ' The grid is bound to the starting list here; later changes reassign ItemsSource.
        grid1.Width = 400
        grid1.ItemsSource = listaFicheros

        InicializaCombos()
    End Sub
    ''' <summary>
    ''' Fills the rate combo and the two service combos. Each list starts with a "selecciona" entry
    ''' whose value is "", so leaving it selected yields an empty value that fails validation.
    ''' </summary>
    Private Sub InicializaCombos()
        Dim vacio As ClassLibraryAlroza.EntidadesAlroza.ValuePair
        Dim lista As New List(Of ClassLibraryAlroza.EntidadesAlroza.ValuePair)
        vacio = New ClassLibraryAlroza.EntidadesAlroza.ValuePair("", Strings.selecciona)
        lista.Add(vacio)
        vacio = New ClassLibraryAlroza.EntidadesAlroza.ValuePair("PVP", "PVP")
        lista.Add(vacio)
        vacio = New ClassLibraryAlroza.EntidadesAlroza.ValuePair("PVO", "PVO")
        lista.Add(vacio)

        cmbTarifa.ItemsSource = lista
        lista = New List(Of ClassLibraryAlroza.EntidadesAlroza.ValuePair)
        vacio = New ClassLibraryAlroza.EntidadesAlroza.ValuePair("", Strings.selecciona)
        lista.Add(vacio)
        ' These keys are the values seleccionaMotivo compares the incident-service choice against,
        ' so renaming one here breaks that mapping.
        vacio = New ClassLibraryAlroza.EntidadesAlroza.ValuePair("Alroza", "Alroza")
        lista.Add(vacio)
        vacio = New ClassLibraryAlroza.EntidadesAlroza.ValuePair("CylarelShow", "CylarelShow")
        lista.Add(vacio)
        vacio = New ClassLibraryAlroza.EntidadesAlroza.ValuePair("JalmeNia", "JalmeNia")
        lista.Add(vacio)
        vacio = New ClassLibraryAlroza.EntidadesAlroza.ValuePair("Otro", "Otro")
        lista.Add(vacio)
        cmbServicios.ItemsSource = lista
        ' Both service combos share one list instance, so a change to it shows in both.
        cmbIncidenciaServicios.ItemsSource = lista

    End Sub
    ''' <summary>
    ''' The Consulta reason radios form three groups; each reason click handler unchecks the two
    ''' groups it does not belong to, so only one Consulta reason stays checked.
    ''' </summary>
    Private Sub desactivaRdbsConsulta1()
        rdbCondicionesComerciales.IsChecked = False
        rdbConsultaPedido.IsChecked = False
        rdbConsultaFactura.IsChecked = False
        rdbPromociones.IsChecked = False

    End Sub
    Private Sub desactivaRdbsConsulta2()
        rdbBono_TarifaPlana.IsChecked = False
        rdbOfertaLentesBono.IsChecked = False
        rdbAbonos.IsChecked = False
    End Sub
    Private Sub desactivaRdbsConsulta3()
        rdbGiro.IsChecked = False
        rdbServicios.IsChecked = False
        rdbProducto.IsChecked = False
        rdbConsultaOtros.IsChecked = False
    End Sub
    ''' <summary>
    ''' Solicitudes reasons use the same three-group scheme as Consulta.
    ''' </summary>
    Private Sub desactivaRdbsSolicitudes1()
        rdbSolicitarTarifa.IsChecked = False
        rdbFormacion.IsChecked = False
        rdbExtractoCuenta.IsChecked = False
        rdbDetalle347.IsChecked = False

    End Sub
    Private Sub desactivaRdbsSolicitudes2()
        rdbCambioDatosFiscales.IsChecked = False
        rdbContraseñaGalleren.IsChecked = False
        rdbDuplicadoAlbaran.IsChecked = False

    End Sub
    Private Sub desactivaRdbsSolicitudes3()
        rdbDuplicadoCartaDetalleBono.IsChecked = False
        rdbSolicitudesOtros.IsChecked = False

    End Sub
    Private Sub desactivaRdbsComercial()
        rdbSolicitarVisita.IsChecked = False
        rdbSolicitarLlamada.IsChecked = False
    End Sub
    ''' <summary>
    ''' Unchecks every incident reason when another request type is chosen.
    ''' </summary>
    Private Sub desactivaRdbsIncidencia()
        rdbIncidenciaFactura.IsChecked = False
        rdbIncidenciaPedido.IsChecked = False
        rdbIncidenciaServicios.IsChecked = False
        rdbIncidenciaOtros.IsChecked = False

    End Sub

    ''' <summary>
    ''' Hides every Consulta input and puts back its placeholder text. A combo's SelectedValue of ""
    ''' selects the "selecciona" entry. Each reason handler calls this before showing its own field,
    ''' so values typed for another reason are dropped.
    ''' </summary>
    Private Sub desactivaTxtConsulta()

        txtAlbaranConsultaPedido.Text = Strings.referencia_o_numero_de_albaran
        txtAlbaranConsultaPedido.Visibility = Windows.Visibility.Hidden
        txtFacuraMesNumFactura.Text = Strings.mes_o_numero_factura
        txtFacuraMesNumFactura.Visibility = Windows.Visibility.Hidden
        cmbBono_tarifaPlana.SelectedValue = ""
        cmbBono_tarifaPlana.Visibility = Windows.Visibility.Hidden
        txtNumBonoAbonos.Text = Strings.numero_de_albaran
        txtNumBonoAbonos.Visibility = Windows.Visibility.Hidden
        txtGiro.Text = Strings.fecha_o_importe
        txtGiro.Visibility = Windows.Visibility.Hidden
        cmbServicios.SelectedValue = ""
        cmbServicios.Visibility = Windows.Visibility.Hidden
        txtProductoIndicaProducto.Text = Strings.indicar_producto_o_tratamiento
        txtProductoIndicaProducto.Visibility = Windows.Visibility.Hidden
    End Sub
    ''' <summary>
    ''' Same reset for the Solicitudes inputs.
    ''' </summary>
    Private Sub desactivaTxtSolicitudes()
        cmbTarifa.SelectedValue = ""
        cmbTarifa.Visibility = Windows.Visibility.Hidden
        txtExtractoCuenta.Text = Strings.indicar_periodo
        txtExtractoCuenta.Visibility = Windows.Visibility.Hidden
        txtDuplicadoMesNumAlbaran.Text = Strings.referencia_o_numero_de_albaran
        txtDuplicadoMesNumAlbaran.Visibility = Windows.Visibility.Hidden
        txtDuplicadoCartaDetalleBono.Text = Strings.indicar_mes
        txtDuplicadoCartaDetalleBono.Visibility = Windows.Visibility.Hidden

    End Sub
    ''' <summary>
    ''' Same reset for the incident inputs.
    ''' </summary>
    Private Sub desactivaTxtIncidencias()
        cmbIncidenciaServicios.SelectedValue = ""
        cmbIncidenciaServicios.Visibility = Windows.Visibility.Hidden
        txtFacuraIncidenciaFactura.Text = Strings.mes_o_numero_factura
        txtFacuraIncidenciaFactura.Visibility = Windows.Visibility.Hidden
        txtAlbaranIncidenciaPedido.Text = Strings.referencia_o_numero_de_albaran
        txtAlbaranIncidenciaPedido.Visibility = Windows.Visibility.Hidden
    End Sub
    Private Sub amagaRdbsSolicitudes()
        HeaderMotivosSolicitudes.Visibility = Windows.Visibility.Hidden
    End Sub
    Private Sub amagaRdbsComercial()
        HeaderMotivosComercial.Visibility = Windows.Visibility.Hidden
    End Sub
    Private Sub amagaRdbsConsulta()
        HeaderMotivosConsulta.Visibility = Windows.Visibility.Hidden
    End Sub
    Private Sub amagaRdbsIncidencias()
        HeaderMotivosIncidencia.Visibility = Windows.Visibility.Hidden
    End Sub
    ''' <summary>
    ''' Hides all four reason panels at once.
    ''' </summary>
    Private Sub amagaRDBsPrincipals()
        HeaderMotivosConsulta.Visibility = Windows.Visibility.Hidden
        HeaderMotivosComercial.Visibility = Windows.Visibility.Hidden
        HeaderMotivosSolicitudes.Visibility = Windows.Visibility.Hidden
        HeaderMotivosIncidencia.Visibility = Windows.Visibility.Hidden
    End Sub
    ''' <summary>
    ''' Runs only when the radio ends up checked. It clears the reasons of the other request types
    ''' and shows only the Consulta reason panel, keeping any Consulta reason already chosen.
    ''' </summary>
    Private Sub rdbConsulta_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles rdbConsulta.Click
        If sender.ischecked Then
            desactivaRdbsSolicitudes1()
            desactivaRdbsSolicitudes2()
            desactivaRdbsComercial()
            desactivaRdbsIncidencia()
            amagaRdbsSolicitudes()
            amagaRdbsComercial()
            amagaRdbsIncidencias()
            HeaderMotivosConsulta.Visibility = Windows.Visibility.Visible
            HeaderMotivosSolicitudes.Visibility = Windows.Visibility.Hidden
            HeaderMotivosComercial.Visibility = Windows.Visibility.Hidden
            HeaderMotivosIncidencia.Visibility = Windows.Visibility.Hidden
        End If

    End Sub
    ''' <summary>
    ''' Same pattern for Solicitudes. It unchecks reasons of every other type but leaves its own
    ''' reasons checked.
    ''' </summary>
    Private Sub rdbrdbSolicitudes_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles rdbSolicitudes.Click
        If sender.ischecked Then
            desactivaRdbsConsulta1()
            desactivaRdbsConsulta2()
            desactivaRdbsConsulta3()
            desactivaRdbsComercial()
            desactivaRdbsIncidencia()

            amagaRdbsConsulta()
            amagaRdbsComercial()
            amagaRdbsIncidencias()

            HeaderMotivosConsulta.Visibility = Windows.Visibility.Hidden
            HeaderMotivosSolicitudes.Visibility = Windows.Visibility.Visible
            HeaderMotivosComercial.Visibility = Windows.Visibility.Hidden
            HeaderMotivosIncidencia.Visibility = Windows.Visibility.Hidden
        End If

    End Sub
    ''' <summary>
    ''' Shows only the Comercial reason panel and clears reasons belonging to the other types.
    ''' </summary>
    Private Sub rdbComercial_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles rdbComercial.Click

        If sender.ischecked Then
            desactivaRdbsConsulta1()
            desactivaRdbsConsulta2()
            desactivaRdbsConsulta3()
            desactivaRdbsSolicitudes1()
            desactivaRdbsSolicitudes2()
            desactivaRdbsIncidencia()

            amagaRdbsConsulta()
            amagaRdbsSolicitudes()
            amagaRdbsIncidencias()


            HeaderMotivosConsulta.Visibility = Windows.Visibility.Hidden
            HeaderMotivosSolicitudes.Visibility = Windows.Visibility.Hidden
            HeaderMotivosComercial.Visibility = Windows.Visibility.Visible
            HeaderMotivosIncidencia.Visibility = Windows.Visibility.Hidden
        End If

    End Sub
    ''' <summary>
    ''' Otros has no reason panel: all reasons are cleared and every panel hidden, leaving the
    ''' details text as the only input.
    ''' </summary>
    Private Sub rdbOtros_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles rdbOtros.Click
        If sender.ischecked Then
            desactivaRdbsConsulta1()
            desactivaRdbsConsulta2()
            desactivaRdbsConsulta3()
            desactivaRdbsSolicitudes1()
            desactivaRdbsSolicitudes2()
            desactivaRdbsComercial()
            desactivaRdbsIncidencia()

            amagaRdbsConsulta()
            amagaRdbsSolicitudes()
            amagaRdbsComercial()
            amagaRdbsIncidencias()

            HeaderMotivosConsulta.Visibility = Windows.Visibility.Hidden
            HeaderMotivosSolicitudes.Visibility = Windows.Visibility.Hidden
            HeaderMotivosComercial.Visibility = Windows.Visibility.Hidden
            HeaderMotivosIncidencia.Visibility = Windows.Visibility.Hidden
        End If
    End Sub
    ''' <summary>
    ''' Same as Otros; Sugerencias also relies only on the details text.
    ''' </summary>
    Private Sub rdbSugerencias_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        If sender.ischecked Then
            desactivaRdbsConsulta1()
            desactivaRdbsConsulta2()
            desactivaRdbsConsulta3()
            desactivaRdbsSolicitudes1()
            desactivaRdbsSolicitudes2()
            desactivaRdbsComercial()
            desactivaRdbsIncidencia()
            amagaRdbsConsulta()
            amagaRdbsSolicitudes()
            amagaRdbsComercial()
            amagaRdbsIncidencias()

            HeaderMotivosConsulta.Visibility = Windows.Visibility.Hidden
            HeaderMotivosSolicitudes.Visibility = Windows.Visibility.Hidden
            HeaderMotivosComercial.Visibility = Windows.Visibility.Hidden
            HeaderMotivosIncidencia.Visibility = Windows.Visibility.Hidden
        End If
    End Sub
    ''' <summary>
    ''' Shows the incident panel and clears reasons of the other types, keeping any incident reason
    ''' already checked.
    ''' </summary>
    Private Sub rdbIncidencia_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        If sender.ischecked Then
            desactivaRdbsConsulta1()
            desactivaRdbsConsulta2()
            desactivaRdbsConsulta3()
            desactivaRdbsSolicitudes1()
            desactivaRdbsSolicitudes2()
            desactivaRdbsComercial()
            amagaRdbsConsulta()
            amagaRdbsSolicitudes()
            amagaRdbsComercial()


            HeaderMotivosConsulta.Visibility = Windows.Visibility.Hidden
            HeaderMotivosSolicitudes.Visibility = Windows.Visibility.Hidden
            HeaderMotivosComercial.Visibility = Windows.Visibility.Hidden
            HeaderMotivosIncidencia.Visibility = Windows.Visibility.Visible
        End If

    End Sub
    ''' <summary>
    ''' Reasons with no extra input only uncheck the other groups and reset the fields.
    ''' </summary>
    Private Sub rdbCondicionesComerciales_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles rdbCondicionesComerciales.Click
        'deselecciona las demas
        desactivaRdbsConsulta2()
        desactivaRdbsConsulta3()
        desactivaTxtConsulta()
    End Sub
    ''' <summary>
    ''' Unchecks the other Consulta groups, resets all Consulta fields, and then shows only the
    ''' reference box this reason needs.
    ''' </summary>
    Private Sub rdbConsultaPedido_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles rdbConsultaPedido.Click
        'deselecciona las demas
        'dejas visible su textLabel
        desactivaRdbsConsulta2()
        desactivaRdbsConsulta3()
        desactivaTxtConsulta()

        txtAlbaranConsultaPedido.Visibility = Windows.Visibility.Visible


    End Sub
    Private Sub rdbConsultaFactura_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles rdbConsultaFactura.Click
        desactivaRdbsConsulta2()
        desactivaRdbsConsulta3()
        desactivaTxtConsulta()
        txtFacuraMesNumFactura.Visibility = Windows.Visibility.Visible
    End Sub
    Private Sub rdbPromociones_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles rdbPromociones.Click
        'deselecciona las demas
        desactivaRdbsConsulta2()
        desactivaRdbsConsulta3()
        desactivaTxtConsulta()
    End Sub

    ''' <summary>
    ''' Shows the bono combo after the reset; its value is read through SelectedValue.
    ''' </summary>
    Private Sub rdbBono_TarifaPlana_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles rdbBono_TarifaPlana.Click
        'deselecciona las demas
        desactivaRdbsConsulta1()
        desactivaRdbsConsulta3()
        desactivaTxtConsulta()
        cmbBono_tarifaPlana.Visibility = Windows.Visibility.Visible
    End Sub
    Private Sub rdbOfertaLentesBono_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles rdbOfertaLentesBono.Click
        'deselecciona las demas
        desactivaRdbsConsulta1()
        desactivaRdbsConsulta3()
        desactivaTxtConsulta()
    End Sub
    Private Sub rdbAbonos_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles rdbAbonos.Click
        'deselecciona las demas
        desactivaRdbsConsulta1()
        desactivaRdbsConsulta3()
        desactivaTxtConsulta()
        txtNumBonoAbonos.Visibility = Windows.Visibility.Visible

    End Sub
    ''' <summary>
    ''' Giro, Servicios, Producto and Consulta Otros share a group, so they uncheck groups 1 and 2.
    ''' </summary>
    Private Sub rdbGiro_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles rdbGiro.Click
        'deselecciona las demas
        desactivaRdbsConsulta1()
        desactivaRdbsConsulta2()
        desactivaTxtConsulta()
        txtGiro.Visibility = Windows.Visibility.Visible
    End Sub
    Private Sub rdbServicios_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles rdbServicios.Click
        'deselecciona las demas
        desactivaRdbsConsulta1()
        desactivaRdbsConsulta2()
        desactivaTxtConsulta()
        cmbServicios.Visibility = Windows.Visibility.Visible
    End Sub
    Private Sub rdbProducto_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles rdbProducto.Click
        'deselecciona las demas
        desactivaRdbsConsulta1()
        desactivaRdbsConsulta2()
        desactivaTxtConsulta()

        txtProductoIndicaProducto.Visibility = Windows.Visibility.Visible

    End Sub
    Private Sub rdbConsultaOtros_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles rdbConsultaOtros.Click
        'deselecciona las demas
        desactivaRdbsConsulta1()
        desactivaRdbsConsulta2()
        desactivaTxtConsulta()
    End Sub
    ''' <summary>
    ''' Shows the rate combo; the "selecciona" entry left selected fails validation.
    ''' </summary>
    Private Sub rdbSolicitarTarifa_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles rdbSolicitarTarifa.Click
        'deselecciona las demas
        desactivaRdbsSolicitudes2()
        desactivaRdbsSolicitudes3()
        desactivaTxtSolicitudes()
        cmbTarifa.Visibility = Windows.Visibility.Visible


    End Sub
    Private Sub rdbFormacion_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles rdbFormacion.Click
        'deselecciona las demas
        desactivaRdbsSolicitudes2()
        desactivaRdbsSolicitudes3()
        desactivaTxtSolicitudes()
    End Sub
    Private Sub rdbExtractoCuenta_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles rdbExtractoCuenta.Click
        'deselecciona las demas
        desactivaRdbsSolicitudes2()
        desactivaRdbsSolicitudes3()
        desactivaTxtSolicitudes()
        txtExtractoCuenta.Visibility = Windows.Visibility.Visible

    End Sub
    Private Sub rdbDetalle347_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        'deselecciona las demas
        desactivaRdbsSolicitudes2()
        desactivaRdbsSolicitudes3()
        desactivaTxtSolicitudes()
    End Sub
    ''' <summary>
    ''' Cambio Datos Fiscales, Contraseña and Duplicado Albaran share group 2, so they uncheck
    ''' groups 1 and 3.
    ''' </summary>
    Private Sub rdbCambioDatosFiscales_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        'deselecciona las demas
        desactivaRdbsSolicitudes1()
        desactivaRdbsSolicitudes3()
        desactivaTxtSolicitudes()

    End Sub
    Private Sub rdbContraseñaGalleren_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        'deselecciona las demas
        desactivaRdbsSolicitudes1()
        desactivaRdbsSolicitudes3()
        desactivaTxtSolicitudes()

    End Sub
    Private Sub rdbDuplicadoAlbaran_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles rdbDuplicadoAlbaran.Click
        'deselecciona las demas
        desactivaRdbsSolicitudes1()
        desactivaRdbsSolicitudes3()
        desactivaTxtSolicitudes()
        txtDuplicadoMesNumAlbaran.Visibility = Windows.Visibility.Visible

    End Sub
    ''' <summary>
    ''' Group 3 reasons uncheck groups 1 and 2.
    ''' </summary>
    Private Sub rdbDuplicadoCartaDetalleBono_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles rdbDuplicadoCartaDetalleBono.Click
        'deselecciona las demas
        desactivaRdbsSolicitudes1()
        desactivaRdbsSolicitudes2()
        desactivaTxtSolicitudes()
        txtDuplicadoCartaDetalleBono.Visibility = Windows.Visibility.Visible

    End Sub
    Private Sub rdbSolicitudesOtros_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles rdbSolicitudesOtros.Click
        'deselecciona las demas
        desactivaRdbsSolicitudes1()
        desactivaRdbsSolicitudes2()
        desactivaTxtSolicitudes()
    End Sub
    ' Movimiento entre subMotivo-> incidencia->selecion de combobox relacionadas.
    Private Sub rdbIncidenciaFactura_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles rdbIncidenciaFactura.Click
        ' deshaciendo
        desactivaTxtIncidencias()
        txtFacuraIncidenciaFactura.Visibility = Windows.Visibility.Visible



    End Sub
    Private Sub rdbIncidenciaOtros_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles rdbIncidenciaOtros.Click
        desactivaTxtIncidencias()
    End Sub
    Private Sub rdbIncidenciaPedido_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles rdbIncidenciaPedido.Click
        desactivaTxtIncidencias()
        txtAlbaranIncidenciaPedido.Visibility = Windows.Visibility.Visible

    End Sub
    ''' <summary>
    ''' Shows the service combo, whose choice seleccionaMotivo may turn into its own reason.
    ''' </summary>
    Private Sub rdbIncidenciaServicios_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles rdbIncidenciaServicios.Click
        desactivaTxtIncidencias()
        cmbIncidenciaServicios.Visibility = Windows.Visibility.Visible


    End Sub
    ' Estos gotfocus y lostfocus son para mejorar el tema de no poder escribir nada mas en ese campo
    Private Sub txtAlbaranConsultaPedido_GotFocus(sender As Object, e As RoutedEventArgs) Handles txtAlbaranConsultaPedido.GotFocus
        ' Each GotFocus/LostFocus pair uses the text box text as a placeholder. The placeholder is
        ' cleared when the box gets focus and put back when it is left empty. That placeholder is
        ' what faltanCondiciones treats as missing, so the strings here must match those used
        ' there and in the reset methods. sender is used through late binding.
        If sender.Text = Strings.referencia_o_numero_de_albaran Then
            sender.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Only an exactly empty box gets the placeholder back; a box holding only spaces keeps them,
    ''' and they are trimmed away later.
    ''' </summary>
    Private Sub txtAlbaranConsultaPedido_LostFocus(sender As Object, e As RoutedEventArgs) Handles txtAlbaranConsultaPedido.LostFocus
        If sender.Text = "" Then
            sender.Text = Strings.referencia_o_numero_de_albaran
        End If
    End Sub

    Private Sub txtFacuraMesNumFactura_GotFocus(sender As Object, e As RoutedEventArgs) Handles txtFacuraMesNumFactura.GotFocus
        If sender.Text = Strings.mes_o_numero_factura Then
            sender.Text = ""
        End If
    End Sub
    Private Sub txtFacuraMesNumFactura_LostFocus(sender As Object, e As RoutedEventArgs) Handles txtFacuraMesNumFactura.LostFocus
        If sender.Text = "" Then
            sender.Text = Strings.mes_o_numero_factura
        End If
    End Sub
    Private Sub txtNumBonoAbonos_GotFocus(sender As Object, e As RoutedEventArgs) Handles txtNumBonoAbonos.GotFocus
        If sender.Text = Strings.numero_de_albaran Then
            sender.Text = ""
        End If
    End Sub
    Private Sub txtNumBonoAbonos_LostFocus(sender As Object, e As RoutedEventArgs) Handles txtNumBonoAbonos.LostFocus
        If sender.Text = "" Then
            sender.Text = Strings.numero_de_albaran
        End If
    End Sub

    ''' <summary>
    ''' Same placeholder handling with the date-or-amount hint.
    ''' </summary>
    Private Sub txtGiro_GotFocus(sender As Object, e As RoutedEventArgs) Handles txtGiro.GotFocus
        If sender.Text = Strings.fecha_o_importe Then
            sender.Text = ""
        End If
    End Sub
    Private Sub txtGiro_LostFocus(sender As Object, e As RoutedEventArgs) Handles txtGiro.LostFocus
        If sender.Text = "" Then
            sender.Text = Strings.fecha_o_importe
        End If
    End Sub
    Private Sub txtProductoIndicaProducto_GotFocus(sender As Object, e As RoutedEventArgs) Handles txtProductoIndicaProducto.GotFocus
        If sender.Text = Strings.indicar_producto_o_tratamiento Then
            sender.Text = ""
        End If
    End Sub
    Private Sub txtProductoIndicaProducto_LostFocus(sender As Object, e As RoutedEventArgs) Handles txtProductoIndicaProducto.LostFocus
        If sender.Text = "" Then
            sender.Text = Strings.indicar_producto_o_tratamiento
        End If
    End Sub
    ''' <summary>
    ''' Same handling with the period hint used by the account statement reason.
    ''' </summary>
    Private Sub txtExtractoCuenta_GotFocus(sender As Object, e As RoutedEventArgs) Handles txtExtractoCuenta.GotFocus
        If sender.Text = Strings.indicar_periodo Then
            sender.Text = ""
        End If
    End Sub
    Private Sub txtExtractoCuenta_LostFocus(sender As Object, e As RoutedEventArgs) Handles txtExtractoCuenta.LostFocus
        If sender.Text = "" Then
            sender.Text = Strings.indicar_periodo
        End If
    End Sub

    Private Sub txtDuplicadoMesNumAlbaran_GotFocus(sender As Object, e As RoutedEventArgs) Handles txtDuplicadoMesNumAlbaran.GotFocus
        If sender.Text = Strings.referencia_o_numero_de_albaran Then
            sender.Text = ""
        End If
    End Sub
    Private Sub txtDuplicadoMesNumAlbaran_LostFocus(sender As Object, e As RoutedEventArgs) Handles txtDuplicadoMesNumAlbaran.LostFocus
        If sender.Text = "" Then
            sender.Text = Strings.referencia_o_numero_de_albaran
        End If
    End Sub

    ''' <summary>
    ''' Same handling with the month hint compared in faltanCondiciones.
    ''' </summary>
    Private Sub txtDuplicadoCartaDetalleBono_GotFocus(sender As Object, e As RoutedEventArgs) Handles txtDuplicadoCartaDetalleBono.GotFocus
        If sender.Text = Strings.indicar_mes Then
            sender.Text = ""
        End If
    End Sub
    Private Sub txtDuplicadoCartaDetalleBono_LostFocus(sender As Object, e As RoutedEventArgs) Handles txtDuplicadoCartaDetalleBono.LostFocus
        If sender.Text = "" Then
            sender.Text = Strings.indicar_mes
        End If
    End Sub

    Private Sub txtAlbaranIncidenciaPedido_GotFocus(sender As Object, e As RoutedEventArgs) Handles txtAlbaranIncidenciaPedido.GotFocus
        If sender.Text = Strings.referencia_o_numero_de_albaran Then
            sender.Text = ""
        End If
    End Sub
    Private Sub txtAlbaranIncidenciaPedido_LostFocus(sender As Object, e As RoutedEventArgs) Handles txtAlbaranIncidenciaPedido.LostFocus
        If sender.Text = "" Then
            sender.Text = Strings.referencia_o_numero_de_albaran
        End If
    End Sub

    ''' <summary>
    ''' Same handling for the incident invoice box, which shares its hint with the consultation
    ''' invoice box.
    ''' </summary>
    Private Sub txtFacuraIncidenciaFactura_GotFocus(sender As Object, e As RoutedEventArgs) Handles txtFacuraIncidenciaFactura.GotFocus
        If sender.Text = Strings.mes_o_numero_factura Then
            sender.Text = ""
        End If
    End Sub
    Private Sub txtFacuraIncidenciaFactura_LostFocus(sender As Object, e As RoutedEventArgs) Handles txtFacuraIncidenciaFactura.LostFocus
        If sender.Text = "" Then
            sender.Text = Strings.mes_o_numero_factura
        End If
    End Sub
End Class
End Namespace
