' Code-behind for a WPF view where the user picks a destination from a combo, loads that
' destination's web-search listing from a SOAP service, edits it, and saves or deletes it. The
' listing covers contact data, weekly opening hours, services and a logo. Selecting a destination
' strips leading zeros from its code and calls Muestra_datos, which sends a JSON read request and
' maps each returned field record onto the DataContext. Saving goes the other way: ConstruyeJSON,
' construye_etiqueta and EscapaJSON turn the DataContext into one JSON string for
' DatosBuscadorWeb, and a logo picked earlier is uploaded first. State is shared between handlers:
' oCadenaB64 and sExtensionLogo link the logo picker to the save, and primeraVez keeps the combo
' fill to the first visible load.
Imports Cylarel.Midetec.ClassLibraryAlroza
Imports Cylarel.Midetec.Aplicacion.WSINDOSAT
Imports Cylarel.Midetec.Aplicacion.grupo7
Imports Cylarel.Midetec.Aplicacion.Componentes
Imports System.Security.Cryptography.X509Certificates
Imports System.Configuration
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.ViewModel.Comun.ViewModelBase
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports System.IO
Imports Cylarel.Midetec.Aplicacion.ViewModel
Imports Cylarel.Midetec.Aplicacion.ViewModel.Facturacion
Imports Cylarel.Midetec.Aplicacion.ViewModel.Simulaciones
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports Cylarel.Midetec.Modelo.IntegracionIndosat
Imports Cylarel.Midetec.Aplicacion.Resources
Imports Cylarel.Midetec.Aplicacion.Configuracion
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports Cylarel.Midetec.Aplicacion.View.Comun
Imports System.Windows
Imports System.Windows.Media
Imports System.Windows.Media.Imaging
Imports System.Windows.Forms
Imports System.Net

Namespace View.Configuracion

    ''' <summary>
    ''' Works against a late-bound DataContext, so every field name used on it must exist on the
    ''' bound view model at run time.
    ''' </summary>
    Public Class BuscadorWeb

        ''' <summary>
        ''' Replaced on load by the top parent found by Utilidades.GetTopParent, and used as the
        ''' owner of the conditions dialog.
        ''' </summary>
        Private MainForm As New Window

        'Lista de destinatarios para rellenar combo del buscador
        Public Property listDESTINATARIOS_BUSCADOR As New List(Of clsZES_DEST_MCIA)

        ''' <summary>
        ''' Fills the destination combo only on the first load where the control is visible, because
        ''' Loaded can fire again when the view re-enters the visual tree.
        ''' </summary>
        Private Sub BuscadorWeb_Loaded(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded
            Dim grupo As clsZES_DEST_MCIA

            Try
                ' Resolved again on every load, even when the combo is not refilled, so the dialog
                ' owner follows the current parent window.
                MainForm = Utilidades.GetTopParent(Me, "MAINVIEW")

                If Me.IsVisible And primeraVez Then

                    'Limpiar lista
                    listDESTINATARIOS_BUSCADOR.Clear()
                    ' Reads the destination list already held by the shared ModelLocator instance;
                    ' nothing is fetched from the service here.
                    For Each grupo In ModelLocator.GetInstance().AreaVenta.listDESTINATARIOS
                        ' A destination is skipped only when it has a client code but no BUSCA_WEB
                        ' value. For example, CLIENTE "0001234" with BUSCA_WEB "" is skipped,
                        ' while CLIENTE "" with BUSCA_WEB "" is kept.
                        If String.IsNullOrEmpty(grupo.BUSCA_WEB) And Not String.IsNullOrEmpty(grupo.CLIENTE) Then
                            Continue For
                        Else
                            listDESTINATARIOS_BUSCADOR.Add(grupo)
                        End If
                    Next
                    ' Binding the list does not select anything by itself, so no listing is loaded
                    ' until a selection is made.
                    cmbDestinatario.ItemsSource = listDESTINATARIOS_BUSCADOR

                    ' With exactly two entries the second one is selected automatically. That
                    ' raises cmbDestinatario_SelectionChanged, which loads its listing with no
                    ' user action.
                    If cmbDestinatario.Items.Count = 2 Then
                        cmbDestinatario.SelectedIndex = 1
                    End If
                    ' Cleared only after the fill succeeds; if anything above throws, the next
                    ' Loaded tries the fill again.
                    primeraVez = False
                End If
            Catch ex As Exception
                ' The full exception text, stack included, is shown to the user.
                MsgBox(ex.ToString, MsgBoxStyle.Exclamation)
            Finally

            End Try
        End Sub


        '' " leer condiciones"
        Private Sub AbreCondiciones(ByVal sender As Object, ByVal e As RoutedEventArgs)
            'permite leer las condiciones
            Dim wPopupDocumentos As New CondicionesView
            ' Setting the owner keeps the modal dialog centred over, and above, the main view.
            Try
                wPopupDocumentos.Owner = MainForm
                wPopupDocumentos.ShowDialog()
            Catch ex As Exception

            Finally
                ' Exceptions from showing the dialog are swallowed, and the reference is released
                ' either way.
                wPopupDocumentos = Nothing
            End Try
        End Sub
        ''' <summary>
        ''' Starting with empty logo data makes GuardarDatos skip the logo upload until a file is
        ''' picked in btnExplorarLogo_Click.
        ''' </summary>
        Public Sub New()
            ' Llamada necesaria para el diseñador.
            InitializeComponent()
            ' An empty oCadenaB64 is the signal GuardarDatos checks to skip the upload loop.
            oCadenaB64 = ""
            sExtensionLogo = ""

        End Sub
        ''' <summary>
        ''' Sends the full record once, with no authorization check and no retry, then reloads the
        ''' form from the service so the view shows what is stored.
        ''' </summary>
        Private Sub ModificarDatos_Click()
            ' direccion del metodo modificar
            Dim SHora As String = ConstruyeJSON("")
            Dim wsServicios As New ValriRia.Service1
            ' The endpoint comes from the application's AppSettings, so every service call in this
            ' view goes to the same configured URL.
            wsServicios.Url = ConfigurationManager.AppSettings("URLWebServiceBRIDAVIA")
            Dim oRespuesta_modificar() As ValriRia.clsRespuesta = Nothing
            ' The response array is filled by the call but not inspected here.
            wsServicios.DatosBuscadorWeb("ALROZA", "SERVICE_PASSWORD", SHora, oRespuesta_modificar)
            Muestra_datos(sCodigoCliente)

        End Sub
        Private Sub GuardarDatos_Click()
            ' Muestra_datos sets autorizo True when the read returned records and False when it
            ' returned Nothing, and this check stops the save while it is False.
            If DataContext.autorizo = False Then
                MsgBox("Debe autorizar a CYLAREL conservar estos datos")
                Exit Sub
            End If

            ' direccion del metodo modificar
            Dim iIntento As Integer

            ' A single proxy instance is shared by both the logo upload and the data save below.
            Dim wsServicios As New ValriRia.Service1

            wsServicios.Url = ConfigurationManager.AppSettings("URLWebServiceBRIDAVIA")
            Dim oRespuesta() As ValriRia.clsRespuesta = Nothing

            iIntento = 0
            Dim bLogo As Boolean = False

            ' Leading zeros are stripped so the logo is stored under the same code form that
            ' sCodigoCliente sends. Example: "0001234" becomes "1234", and "000" becomes "".
            Dim sCodigoClienteSinCeros As String = ModelLocator.GetInstance().AreaVenta.CLIENTE
            While Left(sCodigoClienteSinCeros, 1) = "0"
                sCodigoClienteSinCeros = sCodigoClienteSinCeros.Substring(1)
            End While

            Dim sURLLogo As String = ""
            ' The logo is uploaded first so its returned URL can go into url_logo in the same
            ' save. Only exceptions retry, up to 3 attempts. A False result stops at once, and the
            ' entry then keeps the url_logo it has. With no logo picked in this session,
            ' oCadenaB64 is empty, the loop is skipped and url_logo is sent as loaded from the
            ' service (empty after btnLimpiarLogo).
            While iIntento < 3 And Not String.IsNullOrEmpty(oCadenaB64)
                Try
                    ' The upload gives back the hosted URL in sURLLogo, and bLogo records that it
                    ' is usable.
                    If wsServicios.LogoBuscadorWeb(sCodigoClienteSinCeros, oCadenaB64, sExtensionLogo, sURLLogo) Then
                        bLogo = True
                    End If
                    ' Any non-exception result, True or False, ends the loop, so retries happen
                    ' only after exceptions.
                    Exit While
                Catch ex As Exception
                    iIntento += 1
                End Try
            End While

            ' The counter is reset so the data save gets its own three attempts, independent of
            ' the logo upload.
            iIntento = 0
            While iIntento < 3
                Try
                    ' The URL is written into the DataContext before ConstruyeJSON runs, so
                    ' url_logo in this payload carries it.
                    If bLogo Then
                        DataContext.logo_cliente = sURLLogo
                    End If
                    ' The JSON is rebuilt on each attempt from the current DataContext.
                    Dim SHora As String = ConstruyeJSON("")
                    wsServicios.DatosBuscadorWeb("ALROZA", "SERVICE_PASSWORD", SHora, oRespuesta)

                    ' A Nothing response is treated as success. Otherwise the first record's
                    ' Mensaje is shown, and the loop still ends after one answered call.
                    If oRespuesta Is Nothing Then
                        MsgBox("Alta/modificación correcta")
                        Exit While
                    Else
                        MsgBox(oRespuesta(0).Mensaje)
                    End If
                    Exit While
                Catch ex As Exception
                    iIntento += 1
                End Try
            End While

            ' The form is reloaded from the service whatever the outcome, so unsaved edits are
            ' replaced by the stored values.
            Muestra_datos(sCodigoCliente)

        End Sub
        ''' <summary>
        ''' Asks for confirmation, then sends a delete request for the selected destination and
        ''' reloads. After the reload the read returns Nothing, so the form is cleared and autorizo
        ''' becomes False.
        ''' </summary>
        Private Sub BorrarDatos_Click()
            Dim wsServicios As ValriRia.Service1
            Dim oRespuesta_borrar() As ValriRia.clsRespuesta = Nothing
            Dim aviso As String = ""
            aviso = Aplicacion.Resources.Strings.aviso_eliminar_buscador_web

            ' MsgBox returns a MsgBoxResult, and the value is kept here in a MessageBoxResult
            ' variable.
            Dim veces As MessageBoxResult = MsgBox(aviso, MsgBoxStyle.YesNo)
            ' 6 is the numeric value of Yes and 1 of OK, so either answer confirms the delete.
            If veces = 1 Or veces = 6 Then
                ' With the selected code "1234", the payload is
                ' {"codigo_cliente":"1234","delete":"1"}.
                Dim SHora As String = ConstruyeJSON("D")
                wsServicios = New ValriRia.Service1
                wsServicios.Url = ConfigurationManager.AppSettings("URLWebServiceBRIDAVIA")
                wsServicios.DatosBuscadorWeb("ALROZA", "SERVICE_PASSWORD", SHora, oRespuesta_borrar)
                Muestra_datos(sCodigoCliente)
            End If
        End Sub
        ''' <summary>
        ''' Opens the public search page for the current client in the default browser. It uses
        ''' AreaVenta.CLIENTE, not the destination selected in the combo.
        ''' </summary>
        Private Sub VisualizarDatos_Click()
            'Codigo_cliente sin ceros a la izquierda
            Dim sCodigoClienteSinCeros As String

            Try
                ' The placeholder is replaced textually below rather than through String.Format.
                Dim sURL As String = "https://buscador-opticas.example/es/optics/busca-tu-optica?codigo-optica={0}"
                sCodigoClienteSinCeros = ModelLocator.GetInstance().AreaVenta.CLIENTE

                ' Leading zeros are stripped as in GuardarDatos. Example: "0001234" gives
                ' codigo-optica=1234.
                While Left(sCodigoClienteSinCeros, 1) = "0"
                    sCodigoClienteSinCeros = sCodigoClienteSinCeros.Substring(1)
                End While
                sURL = sURL.Replace("{0}", sCodigoClienteSinCeros)
                ' Process.Start on a URL opens the default browser; any failure is swallowed
                ' silently.
                Process.Start(sURL)
            Catch ex As Exception

            End Try
        End Sub
        ''' <summary>
        ''' Builds the request JSON by string concatenation. "R" gives a read request, "D" a delete
        ''' request, and any other value, including "", gives the full record taken from the
        ''' DataContext.
        ''' </summary>
        Private Function ConstruyeJSON(ByVal sParametro As String) As String
            Dim SHora As String = ""

            ' The code comes from sCodigoCliente, which is the combo selection without leading
            ' zeros.
            SHora = "{""codigo_cliente"":" & """" & EscapaJSON(sCodigoCliente) & """"

            If sParametro = "R" Then 'leer
                SHora = SHora & ",""read"":""1""}"
                Return SHora

            ElseIf sParametro = "D" Then
                SHora = SHora & ",""delete"":""1""}"
                Return SHora
            End If

            Dim etiqueta As String
            Dim horario As String = "" 'Construye horario

            etiqueta = ""

            ' A day is included only if at least one of its four hour fields is non-blank. For
            ' example, Monday 09:00, 13:30, 17:00 and 20:00 gives "lunes
            ' 09:00-13:30;17:00-20:00.".
            etiqueta = ("" & DataContext.lunes_mañana_de & DataContext.lunes_mañana_a & DataContext.lunes_tarde_de & DataContext.lunes_tarde_a).trim
            If Not String.IsNullOrEmpty(etiqueta) Then
                ' Monday is written without spaces around "-" and ";". Muestra_datos reads both
                ' forms back by splitting on ".", ";" and "-", so hour values must not contain
                ' those characters.
                horario = "lunes " & DataContext.lunes_mañana_de & "-" & DataContext.lunes_mañana_a & ";" & DataContext.lunes_tarde_de & "-" & DataContext.lunes_tarde_a & "."
            End If

            etiqueta = ("" & DataContext.martes_mañana_de & DataContext.martes_mañana_a & DataContext.martes_tarde_de & DataContext.martes_tarde_a).trim
            If Not String.IsNullOrEmpty(etiqueta) Then
                ' From Tuesday on, the separators have spaces. Example: "martes 09:00 - 13:30 ;
                ' 17:00 - 20:00.".
                horario = horario & "martes " & DataContext.martes_mañana_de & " - " & DataContext.martes_mañana_a & " ; " & DataContext.martes_tarde_de & " - " & DataContext.martes_tarde_a & "."
            End If

            etiqueta = ("" & DataContext.miercoles_mañana_de & DataContext.miercoles_mañana_a & DataContext.miercoles_tarde_de & DataContext.miercoles_tarde_a).trim
            If Not String.IsNullOrEmpty(etiqueta) Then
                horario = horario & "miercoles " & DataContext.miercoles_mañana_de & " - " & DataContext.miercoles_mañana_a & " ; " & DataContext.miercoles_tarde_de & " - " & DataContext.miercoles_tarde_a & "."
            End If

            etiqueta = ("" & DataContext.jueves_mañana_de & DataContext.jueves_mañana_a & DataContext.jueves_tarde_de & DataContext.jueves_tarde_a).trim

            If Not String.IsNullOrEmpty(etiqueta) Then
                horario = horario & "jueves " & DataContext.jueves_mañana_de & " - " & DataContext.jueves_mañana_a & " ; " & DataContext.jueves_tarde_de & " - " & DataContext.jueves_tarde_a & "."

            End If

            etiqueta = ("" & DataContext.viernes_mañana_de & DataContext.viernes_mañana_a & DataContext.viernes_tarde_de & DataContext.viernes_tarde_a).trim
            If Not String.IsNullOrEmpty(etiqueta) Then
                horario = horario & "viernes " & DataContext.viernes_mañana_de & " - " & DataContext.viernes_mañana_a & " ; " & DataContext.viernes_tarde_de & " - " & DataContext.viernes_tarde_a & "."
            End If

            etiqueta = ("" & DataContext.sabado_mañana_de & DataContext.sabado_mañana_a & DataContext.sabado_tarde_de & DataContext.sabado_tarde_a).trim
            If Not String.IsNullOrEmpty(etiqueta) Then
                horario = horario & "sabado " & DataContext.sabado_mañana_de & " - " & DataContext.sabado_mañana_a & " ; " & DataContext.sabado_tarde_de & " - " & DataContext.sabado_tarde_a & "."
            End If

            etiqueta = ("" & DataContext.domingo_mañana_de & DataContext.domingo_mañana_a & DataContext.domingo_tarde_de & DataContext.domingo_tarde_a).trim
            If Not String.IsNullOrEmpty(etiqueta) Then
                horario = horario & "domingo " & DataContext.domingo_mañana_de & " - " & DataContext.domingo_mañana_a & " ; " & DataContext.domingo_tarde_de & " - " & DataContext.domingo_tarde_a & "."

            End If
            ' When no day has hours, horario is sent as an empty string rather than left out.
            SHora = SHora & "," & construye_etiqueta("horario", horario)

            ' Each field is trimmed and escaped by construye_etiqueta and written as a quoted
            ' string value.
            SHora = SHora & "," & construye_etiqueta("direccion", DataContext.direccion)
            SHora = SHora & "," & construye_etiqueta("poblacion", DataContext.poblacion)
            SHora = SHora & "," & construye_etiqueta("codigo_postal", DataContext.codigo_postal)
            SHora = SHora & "," & construye_etiqueta("telefono", DataContext.telefono)
            SHora = SHora & "," & construye_etiqueta("mail", DataContext.email)
            SHora = SHora & "," & construye_etiqueta("web", DataContext.web)

            ' The selected services become one comma-separated string, in fixed order.
            ' Muestra_datos matches these names back case-insensitively.
            etiqueta = ""
            If (DataContext.bOptometria) Then
                etiqueta = "optometria"
            End If
            If (DataContext.bTerapia_visual) Then
                etiqueta = etiqueta & ",Terapia visual"
            End If
            If (DataContext.bBaja_vision) Then
                etiqueta = etiqueta & ",Baja vision"
            End If
            If (DataContext.bAudiologia) Then
                etiqueta = etiqueta & ",audiologia"
            End If
            If (DataContext.bTaller_montaje) Then
                etiqueta = etiqueta & ",Taller de montaje"
            End If
            If (DataContext.bVenta_online) Then
                etiqueta = etiqueta & ",Venta online"
            End If
            ' The leading comma appears whenever optometria is off. Example: ",Terapia
            ' visual,Venta online" becomes "Terapia visual,Venta online".
            If Left(etiqueta, 1) = "," Then
                etiqueta = etiqueta.Substring(1)
            End If
            SHora = SHora & "," & construye_etiqueta("servicios", etiqueta)

            SHora = SHora & "," & construye_etiqueta("descripcion", DataContext.descripcion)

            SHora = SHora & "," & construye_etiqueta("nombre", DataContext.nombre)

            ' This holds either the URL loaded from the service, the URL just uploaded in
            ' GuardarDatos, or "" after btnLimpiarLogo.
            SHora = SHora & "," & construye_etiqueta("url_logo", DataContext.logo_cliente)

            ' The closing brace completes the object opened with codigo_cliente.
            SHora = SHora & "}"
            Return SHora
        End Function
        ''' <summary>
        ''' Returns one "key":"value" pair for ConstruyeJSON, or "" when the key is empty.
        ''' </summary>
        Private Function construye_etiqueta(ByVal etiqueta As String, ByVal valor As String) As String
            If String.IsNullOrEmpty(etiqueta) Then
                Return ""
            End If
            Dim con_comillas As String
            con_comillas = """" & EscapaJSON(etiqueta.Trim) & """"
            ' A "#" in the value becomes a double quote before escaping, so it reaches the JSON as
            ' \". Example: "Sol #1#" becomes "Sol \"1\"".
            con_comillas = con_comillas & ":" & """" & EscapaJSON(valor.Trim.Replace("#", """")) & """"
            Return con_comillas
        End Function
        Private Function EscapaJSON(ByVal sTexto As String) As String
            If sTexto Is Nothing Then
                Return ""
            End If
            ' The initial capacity is the input length, which is exact when nothing needs
            ' escaping.
            Dim sb As New System.Text.StringBuilder(sTexto.Length)
            For Each c As Char In sTexto
                Select Case c
                    Case """"c
                        sb.Append("\""")
                    Case "\"c
                        sb.Append("\\")
                    Case ControlChars.Cr
                        sb.Append("\r")
                    Case ControlChars.Lf
                        sb.Append("\n")
                    Case ControlChars.Tab
                        sb.Append("\t")
                    Case Else
                        If AscW(c) < &H20 Then
                            sb.Append("\u" & AscW(c).ToString("x4"))
                        Else
                            sb.Append(c)
                        End If
                End Select
            Next
            Return sb.ToString()
        End Function
        ''' <summary>
        ''' The result comes back only through SinCeros. Passing the same variable as both arguments
        ''' works because sCadena is a ByVal copy. Example: "00450" gives "450", and "000" gives "".
        ''' </summary>
        Private Function limpiaCerosIzquierda(ByVal sCadena As String, ByRef SinCeros As String) As Boolean
            SinCeros = sCadena

            While Left(sCadena, 1) = "0"
                sCadena = sCadena.Substring(1)
            End While
            SinCeros = sCadena
        End Function


        ''' <summary>
        ''' Discards the user's edits by clearing the DataContext and reloading the selected
        ''' destination from the service. With no selection the form is only cleared.
        ''' </summary>
        Private Sub CancelarDatos_Click()
            Me.DataContext.LimpiarBuscadorWeb()
            Dim sDestinatario As String = cmbDestinatario.SelectedValue

            If String.IsNullOrEmpty(sDestinatario) Then
                Exit Sub

            Else
                limpiaCerosIzquierda(sDestinatario, sDestinatario)
                Muestra_datos(sDestinatario)
            End If
        End Sub

        ''' <summary>
        ''' Overwrites name, address, town, postcode, phone and email with the selected
        ''' destination's master data, accessed late-bound on SelectedItem. Hours, services,
        ''' description, web and logo are left as they are.
        ''' </summary>
        Private Sub DatosPorDefecto_Click()
            Me.DataContext.nombre = cmbDestinatario.SelectedItem.nombre
            Me.DataContext.direccion = cmbDestinatario.SelectedItem.calle
            Me.DataContext.poblacion = cmbDestinatario.SelectedItem.ciudad
            Me.DataContext.codigo_postal = cmbDestinatario.SelectedItem.cpost
            Me.DataContext.telefono = cmbDestinatario.SelectedItem.telf1
            Me.DataContext.email = cmbDestinatario.SelectedItem.email

        End Sub
        ''' <summary>
        ''' Gives the code that every request in this view uses for the selected destination. It
        ''' reads the combo's SelectedValue without leading zeros, or "" when nothing is selected.
        ''' </summary>
        Public ReadOnly Property sCodigoCliente As String
            Get
                Dim sRetorno As String = cmbDestinatario.SelectedValue

                If String.IsNullOrEmpty(sRetorno) Then
                    sRetorno = ""

                End If
                limpiaCerosIzquierda(sRetorno, sRetorno)
                Return sRetorno

            End Get
        End Property

        ''' <summary>
        ''' Reads the stored listing for sCodigo and loads it into the DataContext. Each response
        ''' record carries a field name in Mensaje and its value in sRetorno, and a Nothing response
        ''' means no listing is stored.
        ''' </summary>
        Private Sub Muestra_datos(ByVal sCodigo As String)
            Dim sDia As String
            Dim dayhour() As String
            Dim hours1 As String
            Dim hours2() As String


            Dim wsServicios As New ValriRia.Service1
            wsServicios.Url = ConfigurationManager.AppSettings("URLWebServiceBRIDAVIA")
            Dim oRespuesta() As ValriRia.clsRespuesta = Nothing
            Dim SHora As String = ""
            ' This is the same payload ConstruyeJSON("R") builds, but for the given code rather
            ' than the combo selection.
            SHora = "{""codigo_cliente"":" & """" & EscapaJSON(sCodigo) & """,""read"":""1""}"
            wsServicios.DatosBuscadorWeb("ALROZA", "SERVICE_PASSWORD", SHora, oRespuesta)

            ' The form is cleared after the call and before mapping, so any field missing from the
            ' response stays blank instead of keeping the previous destination's value.
            Me.DataContext.LimpiarBuscadorWeb()

            ' autorizo mirrors whether a stored listing exists, and GuardarDatos refuses to save
            ' while it is False.
            If oRespuesta Is Nothing Then
                DataContext.autorizo = False
                Exit Sub
            Else
                DataContext.autorizo = True

            End If

            For Each grupo As ValriRia.clsRespuesta In oRespuesta
                ' Each record has its own Try, so a record that fails to parse is skipped without
                ' stopping the others.
                Try

                    ' Field names are matched in uppercase, so the service may send them in any
                    ' case.
                    Select Case grupo.Mensaje.ToString.ToUpper
                        Case "CODIGO"
                            Continue For
                        Case "NOMBRE" ' nombre
                            DataContext.nombre = grupo.sRetorno
                        Case "DIRECCION" ' calle
                            DataContext.direccion = grupo.sRetorno
                        Case "POBLACION" ' poblacion
                            DataContext.poblacion = grupo.sRetorno

                        Case "CODIGO_POSTAL" ' codigo postal
                            DataContext.codigo_postal = grupo.sRetorno

                        Case "TELEFONO" ' telefono
                            DataContext.telefono = grupo.sRetorno

                        Case "MAIL" ' correo electronico
                            DataContext.email = grupo.sRetorno

                        ' Matched here so it does not reach Case Else; VB cases do not fall
                        ' through, so nothing is done for it.
                        Case "CODIGO_CLIENTE" ' codigo cliente
                        Case "WEB"
                            DataContext.web = grupo.sRetorno
                        Case "HORARIO"
                            Dim oHorario() As String
                            ' Splitting on "." gives one segment per day. Example: "lunes
                            ' 09:00-13:30;17:00-20:00." gives "lunes 09:00-13:30;17:00-20:00" and
                            ' "", and the trailing empty segment is skipped in the Else branch.
                            oHorario = grupo.sRetorno.Split(".")
                            For Each sDia In oHorario
                                'Primero buscamos los dias
                                Dim horas_dia As String
                                ' The day name is removed from the uppercased segment, leaving "
                                ' 09:00-13:30;17:00-20:00". Splitting on ";" then "-" gives "
                                ' 09:00", "13:30", "17:00" and "20:00", with surrounding spaces
                                ' kept. A segment without ";" or "-" throws, which ends this
                                ' HORARIO record and leaves the later days empty.
                                If sDia.ToString.ToUpper.Contains("LUNES") Then
                                    horas_dia = sDia.ToUpper.Replace("LUNES", "")
                                    dayhour = horas_dia.Split(";")
                                    hours1 = dayhour(0)
                                    hours2 = hours1.Split("-")
                                    DataContext.lunes_mañana_de() = hours2(0)
                                    DataContext.lunes_mañana_a() = hours2(1)
                                    hours1 = dayhour(1)
                                    hours2 = hours1.Split("-")
                                    DataContext.lunes_tarde_de() = hours2(0)
                                    DataContext.lunes_tarde_a() = hours2(1)
                                ElseIf sDia.ToString.ToUpper.Contains("MARTES") Then
                                    horas_dia = sDia.ToUpper.Replace("MARTES", "")
                                    dayhour = horas_dia.Split(";")
                                    hours1 = dayhour(0)
                                    hours2 = hours1.Split("-")
                                    DataContext.martes_mañana_de() = hours2(0)
                                    DataContext.martes_mañana_a() = hours2(1)
                                    hours1 = dayhour(1)
                                    hours2 = hours1.Split("-")
                                    DataContext.martes_tarde_de() = hours2(0)
                                    DataContext.martes_tarde_a() = hours2(1)
                                ElseIf sDia.ToString.ToUpper.Contains("MIERCOLES") Then
                                    horas_dia = sDia.ToUpper.Replace("MIERCOLES", "")
                                    dayhour = horas_dia.Split(";")
                                    hours1 = dayhour(0)
                                    hours2 = hours1.Split("-")
                                    DataContext.miercoles_mañana_de() = hours2(0)
                                    DataContext.miercoles_mañana_a() = hours2(1)
                                    hours1 = dayhour(1)
                                    hours2 = hours1.Split("-")
                                    DataContext.miercoles_tarde_de() = hours2(0)
                                    DataContext.miercoles_tarde_a() = hours2(1)
                                ElseIf sDia.ToString.ToUpper.Contains("JUEVES") Then
                                    horas_dia = sDia.ToUpper.Replace("JUEVES", "")
                                    dayhour = horas_dia.Split(";")
                                    hours1 = dayhour(0)
                                    hours2 = hours1.Split("-")
                                    DataContext.jueves_mañana_de() = hours2(0)
                                    DataContext.jueves_mañana_a() = hours2(1)
                                    hours1 = dayhour(1)
                                    hours2 = hours1.Split("-")
                                    DataContext.jueves_tarde_de() = hours2(0)
                                    DataContext.jueves_tarde_a() = hours2(1)
                                ElseIf sDia.ToString.ToUpper.Contains("VIERNES") Then
                                    horas_dia = sDia.ToUpper.Replace("VIERNES", "")
                                    dayhour = horas_dia.Split(";")
                                    hours1 = dayhour(0)
                                    hours2 = hours1.Split("-")
                                    DataContext.viernes_mañana_de() = hours2(0)
                                    DataContext.viernes_mañana_a() = hours2(1)

                                    hours1 = dayhour(1)
                                    hours2 = hours1.Split("-")
                                    DataContext.viernes_tarde_de() = hours2(0)
                                    DataContext.viernes_tarde_a() = hours2(1)
                                ElseIf sDia.ToString.ToUpper.Contains("SABADO") Then
                                    horas_dia = sDia.ToUpper.Replace("SABADO", "")
                                    dayhour = horas_dia.Split(";")
                                    hours1 = dayhour(0)
                                    hours2 = hours1.Split("-")
                                    DataContext.sabado_mañana_de() = hours2(0)
                                    DataContext.sabado_mañana_a() = hours2(1)

                                    hours1 = dayhour(1)
                                    hours2 = hours1.Split("-")
                                    DataContext.sabado_tarde_de() = hours2(0)
                                    DataContext.sabado_tarde_a() = hours2(1)
                                ElseIf sDia.ToString.ToUpper.Contains("DOMINGO") Then
                                    horas_dia = sDia.ToUpper.Replace("DOMINGO", "")
                                    dayhour = horas_dia.Split(";")
                                    hours1 = dayhour(0)
                                    hours2 = hours1.Split("-")
                                    DataContext.domingo_mañana_de() = hours2(0)
                                    DataContext.domingo_mañana_a() = hours2(1)

                                    hours1 = dayhour(1)
                                    hours2 = hours1.Split("-")
                                    DataContext.domingo_tarde_de() = hours2(0)
                                    DataContext.domingo_tarde_a() = hours2(1)
                                Else
                                    ' Any non-blank segment naming no known day is shown to the
                                    ' user as it is.
                                    If Not String.IsNullOrEmpty(sDia.Trim) Then
                                        MsgBox(sDia)
                                    End If

                                End If
                            Next
                        Case "DESCRIPCION"
                            DataContext.descripcion = grupo.sRetorno

                        Case "SERVICIOS"
                            Dim oServicios() As String
                            ' The word SERVICIOS is removed and the rest split on ",". Each piece
                            ' is trimmed and compared in uppercase with the fixed Spanish names,
                            ' with and without accents, and with the localized resource strings.
                            oServicios = grupo.sRetorno.ToString.ToUpper.Replace("SERVICIOS", "").Split(",")
                            For Each sTipo In oServicios

                                Select Case sTipo.ToString.ToUpper.Trim
                                    Case "OPTOMETRÍA", "OPTOMETRIA", Aplicacion.Resources.Strings.optometria.ToUpper
                                        DataContext.bOptometria = True

                                    Case "TERAPIA VISUAL", Aplicacion.Resources.Strings.terapia_visual.ToUpper
                                        DataContext.bTerapia_visual = True

                                    Case "BAJA VISIÓN", "BAJA VISION", Aplicacion.Resources.Strings.baja_vision.ToUpper
                                        DataContext.bBaja_vision = True

                                    Case "AUDIOLOGÍA", "AUDIOLOGIA", Aplicacion.Resources.Strings.audiologia.ToUpper
                                        DataContext.bAudiologia = True

                                    Case "TALLER DE MONTAJE", Aplicacion.Resources.Strings.taller_de_montaje.ToUpper
                                        DataContext.bTaller_montaje = True
                                    Case "VENTA ONLINE", Aplicacion.Resources.Strings.venta_online.ToUpper
                                        DataContext.bVenta_online = True
                                    ' Blank pieces, such as the one from a trailing comma, are
                                    ' ignored.
                                    Case ""
                                    Case Else
                                        ' Unrecognized service names are shown to the user and set
                                        ' no flag.
                                        MsgBox(sTipo)
                                End Select

                            Next
                        ' These fields are accepted but not shown in this view, so they are kept
                        ' out of the Case Else check.
                        Case "POLITICA_PRIVACIDAD"
                        Case "AUTORIZACION_ENVIO"
                        Case "COORDINATES"
                        Case "CAMPANIA_BLACKFRIDAY"
                        Case "SOLIDARIA"
                        Case "ID"
                        Case "URL_LOGO"
                            ' The URL is stored even when empty, so a later save sends back what
                            ' the service holds.
                            DataContext.logo_cliente = grupo.sRetorno
                            If Not String.IsNullOrEmpty(grupo.sRetorno) Then
                                Dim sMensajeError As String = ""

                                ' The download only updates the preview image, and the error text
                                ' it returns is not used.
                                descarregaImatge(grupo.sRetorno, sMensajeError)
                            End If

                        Case Else

                            ' For any other field, the user is told only when the field name is
                            ' ERROR.
                            If grupo.Mensaje.ToUpper = "ERROR" Then
                                MsgBox("ERROR")
                            End If

                    End Select

                Catch ex As Exception
                End Try

            Next
        End Sub

        ''' <summary>
        ''' Downloads the image at sURL with up to three attempts, decodes it and shows it in
        ''' imgPreLogo. Callers use only this effect on the preview and the error text returned
        ''' through sMensajeError.
        ''' </summary>
        Private Function descarregaImatge(ByVal sURL As String, ByRef sMensajeError As String) As Byte()
            Dim wc As WebClient
            Dim imagenBytes() As Byte
            Dim iIntentoDescarga As Integer
            Dim sRuta As String

            sRuta = sURL
            iIntentoDescarga = 0
            imagenBytes = Nothing
            sMensajeError = ""

            While iIntentoDescarga < 3
                Try
                    wc = New WebClient()
                    ' A new WebClient is created on each attempt, and DownloadData returns the
                    ' whole response body.
                    imagenBytes = wc.DownloadData(sURL)

                    Dim oImagen As New System.Windows.Media.Imaging.BitmapImage
                    Using mem As New MemoryStream(imagenBytes)
                        mem.Seek(0, SeekOrigin.Begin)
                        oImagen.BeginInit()
                        oImagen.StreamSource = mem
                        oImagen.CreateOptions = System.Windows.Media.Imaging.BitmapCreateOptions.PreservePixelFormat
                        ' OnLoad decodes everything during EndInit, which is needed because the
                        ' MemoryStream is disposed when the Using block ends.
                        oImagen.CacheOption = System.Windows.Media.Imaging.BitmapCacheOption.OnLoad
                        oImagen.UriSource = Nothing
                        oImagen.EndInit()
                    End Using
                    ' The stretch mode is chosen by Utilidades from the image size and the control
                    ' size.
                    imgPreLogo.Stretch = Utilidades.AdaptacionTamanoImagen(oImagen, Me.imgPreLogo.Width, Me.imgPreLogo.Height)
                    imgPreLogo.Source = oImagen
                    sMensajeError = ""

                    Exit While

                Catch ex As Exception
                    ' Both download and decode failures count as attempts; after three, the
                    ' preview is left unchanged and the last exception's message is kept.
                    iIntentoDescarga += 1
                    sMensajeError = ex.Message

                End Try
            End While
            wc = Nothing

        End Function

        ''' <summary>
        ''' Opens the contact link stored in the resources in the default browser, with no exception
        ''' handling.
        ''' </summary>
        Private Sub Hyperlink_BRIDAVIA_Click(sender As Object, e As RoutedEventArgs)
            Process.Start(Aplicacion.Resources.Strings.url_contacto_bridavia)
        End Sub

        ''' <summary>
        ''' Runs both on user selection and on the automatic selection made in BuscadorWeb_Loaded.
        ''' SelectedValue is the destination code, which is stripped of leading zeros before the
        ''' read.
        ''' </summary>
        Private Sub cmbDestinatario_SelectionChanged(sender As System.Object, e As System.Windows.Controls.SelectionChangedEventArgs) Handles cmbDestinatario.SelectionChanged
            Dim cbxDestinatario As CustomComboBox = sender
            Dim sDestinatario As String

            If String.IsNullOrEmpty(cbxDestinatario.SelectedValue) Then
                ' Without a selection the form and the logo preview are cleared, and no service
                ' call is made.
                Me.DataContext.LimpiarBuscadorWeb()
                imgPreLogo.Source = Nothing
            Else

                sDestinatario = cbxDestinatario.SelectedValue
                limpiaCerosIzquierda(sDestinatario, sDestinatario)
                Muestra_datos(sDestinatario)
            End If
        End Sub
        ''' <summary>
        ''' Base64 of the last logo file picked; it stays set after a save, so every later save
        ''' uploads it again until btnLimpiarLogo clears it.
        ''' </summary>
        Private oCadenaB64 As String
        ''' <summary>
        ''' The extension sent with the upload, without the dot.
        ''' </summary>
        Private sExtensionLogo As String

        ''' <summary>
        ''' Lets the user pick an image file, shows it as the preview and prepares its bytes for
        ''' GuardarDatos. Nothing is sent to the service until a save.
        ''' </summary>
        Private Sub btnExplorarLogo_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles btnExplorarLogo.Click
            Dim dlgLogo As OpenFileDialog = New OpenFileDialog()

            dlgLogo.CheckFileExists = True
            dlgLogo.CheckPathExists = True
            dlgLogo.InitialDirectory = FileIO.SpecialDirectories.MyPictures
            ' The filter's first entry lists all supported image types, and the other entries
            ' narrow it to one format each.
            dlgLogo.DefaultExt = "*.bmp;*.gif;*.jpg;*.jpeg;*.png;*.ico;*.emf;*.wmf"
            dlgLogo.Filter = "Image files|*.bmp;*.gif;*.jpg;*.jpeg;*.png;*.ico;*.emf;*.wmf|File bitmap (*.bmp)|*.bmp|File GIF (*.gif)|*.gif|File JPEG (*.jpg, *.jpeg)|*.jpg;*.jpeg|File PNG (*.png)|*.png|Icone (*.ico)|*.ico|Metafile (*.emf, *.wmf)|*.emf;*.wmf"

            Dim dlgResultado As DialogResult
            Dim sRutaFichero As String = ""

            dlgResultado = dlgLogo.ShowDialog()

            sRutaFichero = dlgLogo.FileName

            ' Any other result, such as Cancel, leaves the preview and the pending logo data
            ' unchanged.
            If dlgResultado = Forms.DialogResult.OK Or dlgResultado = Forms.DialogResult.Yes Then
                Dim sRutaSoloCarpeta As String

                ' The folder is found by removing the file name from the full path, and the bare
                ' file name by removing that folder.
                sRutaSoloCarpeta = sRutaFichero.Replace(dlgLogo.SafeFileName, "")

                Dim sFicheroSinRuta As String = dlgLogo.FileName.Replace(sRutaSoloCarpeta, "")

                Dim bimage As New BitmapImage()
                ' Utilidades.CargarImagen loads the picked file into bimage, and the handler stops
                ' if bimage is Nothing.
                Utilidades.CargarImagen(bimage, sRutaFichero)
                If bimage Is Nothing Then
                    Exit Sub
                End If

                Dim imagenFile As System.Drawing.Bitmap = New System.Drawing.Bitmap(sRutaFichero)
                Dim imagenRedimens As New System.Drawing.Bitmap(100, 100)


                ' The drawing is scaled to exactly 100 by 100 pixels, whatever the source aspect
                ' ratio.
                Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(imagenRedimens)
                    'dibuja la nueva imagen con la escala especificada
                    g.DrawImage(imagenFile, 0, 0, 100, 100)
                End Using


                Dim ic As New System.Drawing.ImageConverter
                Dim ImgBytes As Byte() = Nothing
                ImgBytes = ic.ConvertTo(imagenRedimens, GetType(Byte()))

                imgPreLogo.Stretch = Utilidades.AdaptacionTamanoImagen(bimage, Me.imgPreLogo.Width, Me.imgPreLogo.Height)
                imgPreLogo.Source = bimage
                Try

                    'Convirtiendo imagen para el web server
                    Dim oImagen As ImageSource
                    oImagen = imgPreLogo.Source
                    Dim ImgBytes2 As Byte() = Nothing

                    Dim encoder As BitmapEncoder = New JpegBitmapEncoder()
                    ImgBytes2 = ImageSourceToBytes(encoder, oImagen)
                    ' The bytes encoded from the preview are replaced by the file's own bytes, so
                    ' the upload carries the file exactly as picked, in its original format.
                    ImgBytes2 = File.ReadAllBytes(sRutaFichero)

                    ' Stored for GuardarDatos, which uploads it before the next data save.
                    oCadenaB64 = Convert.ToBase64String(ImgBytes2)

                    'Para recalcular extension 

                    Dim ultimoPunto As Integer = sRutaFichero.LastIndexOf(".")
                    ' The extension is the text after the last dot, so "C:\fotos\logo.png" gives
                    ' "png". Without a dot, the previous extension is kept.
                    If ultimoPunto >= 0 Then
                        sExtensionLogo = sRutaFichero.Substring(ultimoPunto + 1)
                    End If
                Catch ex As Exception

                End Try

            End If


        End Sub

        ''' <summary>
        ''' Encodes a BitmapSource as a single frame with the given encoder and returns the bytes,
        ''' or Nothing when the source is Nothing. A source that is not a BitmapSource makes the
        ''' CType throw.
        ''' </summary>
        Public Function ImageSourceToBytes(encoder As BitmapEncoder, imageSource As ImageSource) As Byte()
            Dim bytes As Byte() = Nothing
            Dim bmpSource As BitmapSource = CType(imageSource, BitmapSource)

            If bmpSource IsNot Nothing Then
                encoder.Frames.Add(BitmapFrame.Create(bmpSource))

                ' The stream is copied out with ToArray before it is disposed.
                Using memStream = New MemoryStream()
                    encoder.Save(memStream)
                    bytes = memStream.ToArray()
                End Using
            End If

            Return bytes
        End Function
        ''' <summary>
        ''' Returns a 100 by 100 thumbnail of the image, so the aspect ratio is not kept.
        ''' </summary>
        Public Function redimensionaImagen(imagenInicial As System.Drawing.Image, ByVal factor As Double) As System.Drawing.Image
            Dim myCallback As New System.Drawing.Image.GetThumbnailImageAbort(AddressOf Me.MycallBack)

            ' GetThumbnailImage requires an abort callback even though it does not use it, and
            ' IntPtr.Zero is the required callback data.
            Return imagenInicial.GetThumbnailImage(100, 100, myCallback, IntPtr.Zero)

        End Function

        ''' <summary>
        ''' Returning False means the thumbnail generation is never aborted.
        ''' </summary>
        Public Function MycallBack() As Boolean
            Return False
        End Function

        ''' <summary>
        ''' Removes the logo: the preview becomes an empty image, the pending upload is dropped, and
        ''' url_logo is emptied, so the next save sends "url_logo":"".
        ''' </summary>
        Private Sub btnLimpiarLogo_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles btnLimpiarLogo.Click

            Dim img As New BitmapImage()
            imgPreLogo.Source = img
            oCadenaB64 = ""
            DataContext.logo_cliente = ""

        End Sub

        ''' <summary>
        ''' Copies Monday's four hour fields to Tuesday through Saturday and leaves Sunday
        ''' unchanged, which lets the user fill in a standard week from Monday alone.
        ''' </summary>
        Private Sub btnCopiarHorario_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles btnCopiarHorario.Click
            Try
                DataContext.martes_mañana_a = DataContext.lunes_mañana_a
                DataContext.miercoles_mañana_a = DataContext.lunes_mañana_a
                DataContext.jueves_mañana_a = DataContext.lunes_mañana_a
                DataContext.viernes_mañana_a = DataContext.lunes_mañana_a
                DataContext.sabado_mañana_a = DataContext.lunes_mañana_a
                DataContext.martes_mañana_de = DataContext.lunes_mañana_de
                DataContext.miercoles_mañana_de = DataContext.lunes_mañana_de
                DataContext.jueves_mañana_de = DataContext.lunes_mañana_de
                DataContext.viernes_mañana_de = DataContext.lunes_mañana_de
                DataContext.sabado_mañana_de = DataContext.lunes_mañana_de
                DataContext.martes_tarde_a = DataContext.lunes_tarde_a
                DataContext.miercoles_tarde_a = DataContext.lunes_tarde_a
                DataContext.jueves_tarde_a = DataContext.lunes_tarde_a
                DataContext.viernes_tarde_a = DataContext.lunes_tarde_a
                DataContext.sabado_tarde_a = DataContext.lunes_tarde_a
                DataContext.martes_tarde_de = DataContext.lunes_tarde_de
                DataContext.miercoles_tarde_de = DataContext.lunes_tarde_de
                DataContext.jueves_tarde_de = DataContext.lunes_tarde_de
                DataContext.viernes_tarde_de = DataContext.lunes_tarde_de
                DataContext.sabado_tarde_de = DataContext.lunes_tarde_de

            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Empties all 28 hour fields (7 days times 4). ConstruyeJSON then leaves every day out,
        ''' and the next save sends an empty horario.
        ''' </summary>
        Private Sub btnLimpiarHorario_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles btnLimpiarHorario.Click
            Try
                DataContext.lunes_mañana_a = ""
                DataContext.martes_mañana_a = ""
                DataContext.miercoles_mañana_a = ""
                DataContext.jueves_mañana_a = ""
                DataContext.viernes_mañana_a = ""
                DataContext.sabado_mañana_a = ""
                DataContext.domingo_mañana_a = ""
                DataContext.lunes_mañana_de = ""
                DataContext.martes_mañana_de = ""
                DataContext.miercoles_mañana_de = ""
                DataContext.jueves_mañana_de = ""
                DataContext.viernes_mañana_de = ""
                DataContext.sabado_mañana_de = ""
                DataContext.domingo_mañana_de = ""
                DataContext.lunes_tarde_a = ""
                DataContext.martes_tarde_a = ""
                DataContext.miercoles_tarde_a = ""
                DataContext.jueves_tarde_a = ""
                DataContext.viernes_tarde_a = ""
                DataContext.sabado_tarde_a = ""
                DataContext.domingo_tarde_a = ""
                DataContext.lunes_tarde_de = ""
                DataContext.martes_tarde_de = ""
                DataContext.miercoles_tarde_de = ""
                DataContext.jueves_tarde_de = ""
                DataContext.viernes_tarde_de = ""
                DataContext.sabado_tarde_de = ""
                DataContext.domingo_tarde_de = ""


            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Set to False in BuscadorWeb_Loaded after the combo is filled, so each instance fills it
        ''' once.
        ''' </summary>
        Private primeraVez As Boolean = True

    End Class
End Namespace
