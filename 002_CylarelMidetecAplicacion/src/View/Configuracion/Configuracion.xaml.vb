' Code-behind for a settings screen that edits groove and edge thickness values, display options
' and the user's password, and saves them through Utilidades.AbrirVentanaEspera service calls. The
' constructor sets bPrimeraVez. The first Loaded event then fills in unset controls and snapshots
' the shared ModelLocator.DatosConfig values into private fields. HayCambiosConfiguracion compares
' that snapshot with the live model and runs on Unloaded to warn about unsaved edits, and a
' successful save refreshes the snapshot. Thickness boxes are checked against a reference value on
' load and on LostFocus. The drill combo box moves edge thickness values between the model's
' ESPESORES rows and the text boxes.
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports Cylarel.Midetec.Aplicacion.Modulos

Namespace View.Configuracion
''' <summary>
''' Partial class whose controls come from the XAML; its state lives in the snapshot fields below
''' and in the shared ModelLocator instance.
''' </summary>
Public Class Configuracion

    ''' <summary>
    ''' Snapshot of DatosConfig.DETALLES taken by GuardaValoresIniciales, which
    ''' HayCambiosConfiguracion compares field by field with the live model. DIAS_PTE_VL is kept as
    ''' an Integer and the rest as strings.
    ''' </summary>
    Private sDETALLES_TIPO_ALT As String
    Private sDETALLES_DIAS_PTE_VL As Integer
    Private sDETALLES_ENTRA_JERGA As String
    Private sDETALLES_PRECAL_COTAS As String
    Private sDETALLES_ISOTIPO As String
    Private sDETALLES_ESP_R_METAL_CYLAREL As String
    Private sDETALLES_ESP_R_METAL_CTE As String
    Private sDETALLES_ESP_R_NYLON_CYLAREL As String
    Private sDETALLES_ESP_R_NYLON_CTE As String
    ''' <summary>
    ''' Copies of the key and thickness of each ESPESORES row. They are built as new objects, so
    ''' later edits to the model rows do not alter the snapshot.
    ''' </summary>
    Private oListaEspesores As List(Of clsZES_INET_ESPCLI) = New List(Of clsZES_INET_ESPCLI)
    Private sDETALLES_MONTURAS As String
    Private sDETALLES_BISEL_DEF As String
    ''' <summary>
    ''' True from the constructor until the first Loaded finishes. While it is True, CheckingValores
    ''' takes the snapshot and HayCambiosConfiguracion shows no warning.
    ''' </summary>
    Private bPrimeraVez As Boolean = False
    ''' <summary>
    ''' Set True by the first Loaded, and HayCambiosConfiguracion warns only while it is True. It is
    ''' public, so it can also be set from outside the class.
    ''' </summary>
    Public Property debeMirarCambios As Boolean

    Private Sub Configuracion_IsVisibleChanged(sender As Object, e As System.Windows.DependencyPropertyChangedEventArgs) Handles Me.IsVisibleChanged

    End Sub


    ''' <summary>
    ''' Returns True when any snapshot field differs from DatosConfig.DETALLES, or when a snapshot
    ''' thickness row has no model row with the same key and thickness. It can also show the
    ''' unsaved-changes message as a side effect.
    ''' </summary>
    Public Function HayCambiosConfiguracion() As Boolean

        Dim Alrozamodel As Model.ModelLocator = Model.ModelLocator.GetInstance()

        ' Or evaluates every comparison, so all eleven fields are read even after a difference is
        ' found.
        Dim hayCambiosConfig As Boolean = Not (sDETALLES_TIPO_ALT = Alrozamodel.DatosConfig.DETALLES.TIPO_ALT) Or _
                                          Not (sDETALLES_DIAS_PTE_VL = Alrozamodel.DatosConfig.DETALLES.DIAS_PTE_VL) Or _
                                          Not (sDETALLES_ENTRA_JERGA = Alrozamodel.DatosConfig.DETALLES.ENTRA_JERGA) Or _
                                          Not (sDETALLES_PRECAL_COTAS = Alrozamodel.DatosConfig.DETALLES.PRECAL_COTAS) Or _
                                          Not (sDETALLES_ISOTIPO = Alrozamodel.DatosConfig.DETALLES.ISOTIPO) Or _
                                          Not (sDETALLES_ESP_R_METAL_CYLAREL = Alrozamodel.DatosConfig.DETALLES.ESP_R_METAL_CYLAREL) Or _
                                          Not (sDETALLES_ESP_R_METAL_CTE = Alrozamodel.DatosConfig.DETALLES.ESP_R_METAL_CTE) Or _
                                          Not (sDETALLES_ESP_R_NYLON_CYLAREL = Alrozamodel.DatosConfig.DETALLES.ESP_R_NYLON_CYLAREL) Or _
                                          Not (sDETALLES_ESP_R_NYLON_CTE = Alrozamodel.DatosConfig.DETALLES.ESP_R_NYLON_CTE) Or _
                                          Not (sDETALLES_MONTURAS = Alrozamodel.DatosConfig.DETALLES.MONTURAS) Or _
                                          Not (sDETALLES_BISEL_DEF = Alrozamodel.DatosConfig.DETALLES.BISEL_DEF)
        Dim existe As Boolean = False
        ' Each snapshot row must match some model row on both key and thickness. Example: snapshot
        ' key T1 with 2.0 against model key T1 with 2.5 gives no match, so existe stays False and
        ' the result becomes True.
        For Each espesor_aux In Me.oListaEspesores
            existe = False
            'Booleano para saber si existe dicha linea de la config en la lista
            For Each espesor_obj In Model.ModelLocator.GetInstance.DatosConfig.ESPESORES

                ' The empty Then branch means a mismatch on either value just moves on to the next
                ' model row; only a full match sets existe.
                If Not (espesor_aux.CLAVE_TLDRO = espesor_obj.CLAVE_TLDRO) Or _
                        Not (espesor_aux.ESP_TALADRO = espesor_obj.ESP_TALADRO) Then 'espesores
                Else
                    existe = True
                    Exit For
                End If
            Next
            If existe = False Then
                hayCambiosConfig = True
                Exit For
            End If
        Next

        HayCambiosConfiguracion = hayCambiosConfig
        ' The message appears only after the first load has completed and while debeMirarCambios
        ' is True. The return value is set either way.
        If hayCambiosConfig And bPrimeraVez = False And debeMirarCambios = True Then
            debeMirarCambios = True
            MsgBox(Aplicacion.Resources.Strings.aviso_cambios_sin_guardar)

        End If


    End Function

    ''' <summary>
    ''' Sets the visibility of optional links first and ignores any error there, then fills in unset
    ''' controls and ends the first-time setup.
    ''' </summary>
    Private Sub Configuracion_Loaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded

        Try ' Comprobamos si debe mostrarse el apartado del Documento “Guía promociones”
            ' The promotions-guide checkbox is hidden when the promo list is missing or empty;
            ' otherwise its visibility is left as it was.
            If Model.ModelLocator.GetInstance.ListaPromos Is Nothing Then
                GuiaCheckBoxGuiaPromociones.Visibility = System.Windows.Visibility.Collapsed
            ElseIf Model.ModelLocator.GetInstance.ListaPromos.Count = 0 Then
                GuiaCheckBoxGuiaPromociones.Visibility = System.Windows.Visibility.Collapsed
            End If

            'A vista no permite ver el link a su catálogo
            If Model.ModelLocator.GetInstance.AreaVenta.ORG_VENTA = "3303" Then
                hyperlink_Brararen.Visibility = System.Windows.Visibility.Collapsed
            End If
            ' VisibilityFAP reads the model through the late-bound DataContext. If that throws,
            ' the empty Catch leaves the link as it was.
            hyperlink_FAP.Visibility = VisibilityFAP()

        Catch ex As Exception

        End Try

        Try
            ' CheckingValores must run before bPrimeraVez is cleared, because it takes the
            ' baseline snapshot only while the flag is True.
            CheckingValores()

            ' Clearing the flag here means later Loaded events re-run the checks but keep the
            ' original snapshot.
            If bPrimeraVez = True Then
                bPrimeraVez = False
                debeMirarCambios = True


            End If
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the three thickness checks, then gives each unset option group a default by executing
    ''' the command the chosen radio button is bound to, not by setting IsChecked.
    ''' </summary>
    Private Sub CheckingValores()
        CheckEspesor_Inicial(txtRanuraMetalPropio, txtRanuraMetalCYLAREL, ToolTipMETAL)
        CheckEspesor_Inicial(txtRanuraNylonPropio, txtRanuraNylonCYLAREL, ToolTipNYLON)
        CheckEspesor_Inicial(txtEspesorBordePropio, txtEspesorBordeCYLAREL, ToolTipBORDE)

        ' Neither height option checked counts as unset, so the rdbAlturaAro option is applied.
        If rdbAlturaAro.IsChecked = False And rdbAlturaBoxing.IsChecked = False Then
            rdbAlturaAro.Command.Execute(rdbAlturaAro.CommandParameter)
        End If

        ' A missing, empty or out-of-range day count falls back to 2. Example: with MinValue 1 and
        ' MaxValue 10, a stored 15 fails the range test and becomes 2.
        If numDias.Value Is Nothing Then
            numDias.Value = 2
        ElseIf numDias.Value = "" Then
            numDias.Value = 2
        ElseIf numDias.Value < Convert.ToInt32(numDias.MinValue) Or numDias.Value > Convert.ToInt32(numDias.MaxValue) Then
            numDias.Value = 2
        End If

        ' An unset naming option defaults to rdbNombreComercial, and an unset precalibration
        ' option to rdbPrecalibradoCotasDesactivado.
        If rdbJerga.IsChecked = False And rdbNombreComercial.IsChecked = False Then
            rdbNombreComercial.Command.Execute(rdbNombreComercial.CommandParameter)
        End If

        If rdbPrecalibradoCotasActivado.IsChecked = False And rdbPrecalibradoCotasDesactivado.IsChecked = False Then
            rdbPrecalibradoCotasDesactivado.Command.Execute(rdbPrecalibradoCotasDesactivado.CommandParameter)
        End If

        ' The snapshot is taken after the defaults above, so it reflects the model as it stands at
        ' that point of the first load.
        If bPrimeraVez = True Then
            GuardaValoresIniciales()
        End If

    End Sub

    ''' <summary>
    ''' Copies the current DatosConfig values into the snapshot fields. It is called on the first
    ''' load and after each successful save.
    ''' </summary>
    Private Sub GuardaValoresIniciales()

        sDETALLES_TIPO_ALT = Model.ModelLocator.GetInstance.DatosConfig.DETALLES.TIPO_ALT
        sDETALLES_DIAS_PTE_VL = Model.ModelLocator.GetInstance.DatosConfig.DETALLES.DIAS_PTE_VL
        sDETALLES_ENTRA_JERGA = Model.ModelLocator.GetInstance.DatosConfig.DETALLES.ENTRA_JERGA
        sDETALLES_PRECAL_COTAS = Model.ModelLocator.GetInstance.DatosConfig.DETALLES.PRECAL_COTAS
        sDETALLES_ISOTIPO = Model.ModelLocator.GetInstance.DatosConfig.DETALLES.ISOTIPO
        sDETALLES_ESP_R_METAL_CYLAREL = Model.ModelLocator.GetInstance.DatosConfig.DETALLES.ESP_R_METAL_CYLAREL
        sDETALLES_ESP_R_METAL_CTE = Model.ModelLocator.GetInstance.DatosConfig.DETALLES.ESP_R_METAL_CTE
        sDETALLES_ESP_R_NYLON_CYLAREL = Model.ModelLocator.GetInstance.DatosConfig.DETALLES.ESP_R_NYLON_CYLAREL
        sDETALLES_ESP_R_NYLON_CTE = Model.ModelLocator.GetInstance.DatosConfig.DETALLES.ESP_R_NYLON_CTE
        ' A fresh list replaces the old snapshot instead of clearing it, and each row is a new
        ' object holding only the key and thickness.
        oListaEspesores = New List(Of clsZES_INET_ESPCLI)
        Dim oEspesor As clsZES_INET_ESPCLI
        For Each espesor In Model.ModelLocator.GetInstance.DatosConfig.ESPESORES
            oEspesor = New clsZES_INET_ESPCLI()
            oEspesor.CLAVE_TLDRO = espesor.CLAVE_TLDRO
            oEspesor.ESP_TALADRO = espesor.ESP_TALADRO
            oListaEspesores.Add(oEspesor)
        Next
        sDETALLES_MONTURAS = Model.ModelLocator.GetInstance.DatosConfig.DETALLES.MONTURAS
        sDETALLES_BISEL_DEF = Model.ModelLocator.GetInstance.DatosConfig.DETALLES.BISEL_DEF

    End Sub


    ''' <summary>
    ''' Runs on load. If the CYLAREL value is empty, nothing is checked. If the own value is empty, it
    ''' is filled with the CYLAREL value. Otherwise the warning shows when own &lt; CYLAREL, for example
    ''' own 1.2 against CYLAREL 1.5.
    ''' </summary>
    Private Sub CheckEspesor_Inicial(ByVal ValorPropio As System.Windows.Controls.TextBox, ByVal ValorCYLAREL As System.Windows.Controls.TextBox, ByVal ImagenToolTip As System.Windows.Controls.Image)

        Try
            ' The warning is reset first, so an earlier warning disappears when the value no
            ' longer calls for it.
            ValorPropio.ToolTip = ""
            ImagenToolTip.Visibility = System.Windows.Visibility.Hidden

            If String.IsNullOrEmpty(ValorCYLAREL.Text.Trim()) Then
                Exit Sub
            End If

            If String.IsNullOrEmpty(ValorPropio.Text.Trim()) Then
                ValorPropio.Text = ValorCYLAREL.Text.Trim()
                ValorPropio.ToolTip = ""
                ImagenToolTip.Visibility = System.Windows.Visibility.Hidden
                Exit Sub
            End If

            ' Dots in both texts become the current culture's currency decimal separator before
            ' CDbl, which parses with the current culture. Example: under a comma culture, 1.2
            ' becomes 1,2 and parses as 1.2.
            Dim ValorCYLAREL_numerico As String = ValorCYLAREL.Text.Trim().Replace(".", System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyDecimalSeparator)
            Dim ValorPropio_numerico As String = ValorPropio.Text.Trim().Replace(".", System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyDecimalSeparator)

            'Comprobamos que sea CYLAREL minimo lo configurado
            If CDbl(ValorPropio_numerico) < CDbl(ValorCYLAREL_numerico) Then
                ValorPropio.ToolTip = Aplicacion.Resources.Strings.configuracion_tooltip_espesores
                ImagenToolTip.Visibility = System.Windows.Visibility.Visible
            End If

        Catch ex As Exception
            ' Non-numeric text makes CDbl throw. The exception goes up through CheckingValores and
            ' is shown by the Loaded handler.
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Commas are turned into dots, so the box keeps a dot-separated value. The check then converts
    ''' it back for parsing.
    ''' </summary>
    Private Sub txtRanuraMetalPropio_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles txtRanuraMetalPropio.LostFocus
        Try
            txtRanuraMetalPropio.Text = txtRanuraMetalPropio.Text.Trim.Replace(",", ".")
            ' The metal and nylon handlers ignore the OK result; only the edge handler acts on it.
            CheckEspesor_Insertado(txtRanuraMetalCYLAREL, txtRanuraMetalPropio, ToolTipMETAL, 0)
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub txtRanuraNylonPropio_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles txtRanuraNylonPropio.LostFocus
        Try
            txtRanuraNylonPropio.Text = txtRanuraNylonPropio.Text.Trim.Replace(",", ".")
            CheckEspesor_Insertado(txtRanuraNylonCYLAREL, txtRanuraNylonPropio, ToolTipNYLON, 0)
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the groove boxes, the edge thickness belongs to the drill selected in cmbTaladros, so
    ''' a passing value is also written into that drill's model row.
    ''' </summary>
    Private Sub txtEspesorBordePropio_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles txtEspesorBordePropio.LostFocus
        Try
            Dim OK As Boolean
            txtEspesorBordePropio.Text = txtEspesorBordePropio.Text.Trim.Replace(",", ".")
            ' OK comes back ByRef. The model row is updated only when the value is not below the
            ' CYLAREL minimum and a drill other than index 0 is selected.
            CheckEspesor_Insertado(txtEspesorBordeCYLAREL, txtEspesorBordePropio, ToolTipBORDE, OK)

            If OK = True And cmbTaladros.SelectedIndex > 0 Then
                GuardarTaladro(cmbTaladros.SelectedValue.ToString().Trim(), Model.ModelLocator.GetInstance().DatosConfig.ESPESORES)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Same comparison as CheckEspesor_Inicial, but for edited values. It never fills the own box
    ''' and reports the result through OK.
    ''' </summary>
    Private Sub CheckEspesor_Insertado(ByVal ValorCYLAREL As System.Windows.Controls.TextBox, ByVal ValorPropio As System.Windows.Controls.TextBox, ByVal ImagenToolTip As System.Windows.Controls.Image, ByRef OK As Boolean)

        Try
            ' With either box blank there is nothing to compare, so OK is True and the method
            ' returns before the tooltip and icon are reset.
            If String.IsNullOrEmpty(ValorCYLAREL.Text.Trim()) Or String.IsNullOrEmpty(ValorPropio.Text.Trim()) Then
                OK = True
                Exit Sub
            End If
            ValorPropio.ToolTip = ""
            ImagenToolTip.Visibility = System.Windows.Visibility.Hidden

            Dim ValorCYLAREL_numerico As String = ValorCYLAREL.Text.Trim().Replace(".", System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyDecimalSeparator)
            Dim ValorPropio_numerico As String = ValorPropio.Text.Trim().Replace(".", System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyDecimalSeparator)


            'Comprobamos que sea CYLAREL minimo lo configurado
            If CDbl(ValorPropio_numerico) < CDbl(ValorCYLAREL_numerico) Then
                ' Own values below the CYLAREL minimum show a warning icon and set OK False. Equal or
                ' higher values pass.
                ValorPropio.ToolTip = Aplicacion.Resources.Strings.configuracion_tooltip_espesores
                ImagenToolTip.Visibility = System.Windows.Visibility.Visible
                OK = False
            Else
                OK = True
            End If

        Catch ex As Exception
            ' OK is set False before rethrowing, so a caller that catches the error sees a failed
            ' check.
            OK = False
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Copies the reference values into the own boxes and re-applies the option defaults used by
    ''' CheckingValores. Setting Text does not raise LostFocus, so the edge value reaches the model
    ''' row through GuardarTaladro during save, unless the box later loses focus.
    ''' </summary>
    Private Sub RestablecerValoresPredeterminados(sender As System.Object, e As System.Windows.RoutedEventArgs)
        Try
            txtRanuraMetalPropio.Text = txtRanuraMetalCYLAREL.Text.Trim
            txtRanuraNylonPropio.Text = txtRanuraNylonCYLAREL.Text.Trim
            ' Without a selected drill there is no CYLAREL edge value to copy, so the field is
            ' blanked.
            If cmbTaladros.SelectedIndex <= 0 Then
                txtEspesorBordePropio.Text = ""
            Else
                txtEspesorBordePropio.Text = txtEspesorBordeCYLAREL.Text.Trim
            End If

            rdbAlturaAro.Command.Execute(rdbAlturaAro.CommandParameter)
            ' Same day default that CheckingValores uses.
            numDias.Value = 2
            rdbNombreComercial.Command.Execute(rdbNombreComercial.CommandParameter)
            rdbPrecalibradoCotasDesactivado.Command.Execute(rdbPrecalibradoCotasDesactivado.CommandParameter)

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' The baseline is refreshed by GuardarConfiguracion only when the save succeeds. This
    ''' keeps the unsaved-changes check comparing against the values last sent.
    ''' </summary>
    Private Sub btnAceptar_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)

        Try
            GuardarConfiguracion()

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Saves in two stages: an optional password change, then the configuration service call.
    ''' Exceptions are logged with LogAlroza and rethrown to btnAceptar_Click, which shows them.
    ''' </summary>
    Private Sub GuardarConfiguracion()
        Dim RC As Integer
        Dim MENSAJE_ERROR As String = ""
        Try
            ' The password change runs before the configuration save. A confirmation mismatch, a
            ' rejected new password or any non-zero RC exits without saving anything.
            If CanCambiarClave Then
                If txtNuevaClave.Password.Trim <> txtConfirmarClave.Password.Trim Then
                    MsgBox(Aplicacion.Resources.Strings.error_caracteres_diferentes_clave_acceso, MsgBoxStyle.Exclamation)
                    Exit Sub
                ElseIf txtNuevaClave.Password.Trim.ToUpper = "ALROZA" Then
                    MsgBox(Aplicacion.Resources.Strings.aviso_nueva_clave_no_es_alroza, MsgBoxStyle.Exclamation)
                    Exit Sub
                Else
                    ' Besides RC and MENSAJE_ERROR, only the service code, the waiting text, the
                    ' client code read from the late-bound DataContext and the current and new
                    ' passwords carry data. The other arguments are Nothing, empty or False.
                    Utilidades.AbrirVentanaEspera(eServicios.eCambioPassword, _
                                                  Aplicacion.Resources.Strings.ventana_espera_cambio_clave, _
                                                  RC, _
                                                  MENSAJE_ERROR, _
                                                  Nothing, _
                                                  Nothing, _
                                                  Nothing, _
                                                  Nothing, _
                                                  "", _
                                                  Nothing, _
                                                  Nothing, _
                                                  Nothing, _
                                                  CStr(Me.DataContext.Model.Cliente.CLIENTESAP), _
                                                  txtClaveActual.Password.Trim, _
                                                  txtNuevaClave.Password.Trim, _
                                                  Nothing, _
                                                  "", _
                                                  "", _
                                                  "", _
                                                  Nothing, _
                                                  Nothing, _
                                                  False, _
                                                  Nothing, _
                                                  "", _
                                                  "", _
                                                  "", _
                                                  "", _
                                                  "", _
                                                  Nothing, _
                                                  Nothing, _
                                                  Nothing, _
                                                  Nothing)

                    ' Codes that Utilidades.EsErrorSAP recognises get their text from
                    ' Utilidades.GetMensajeErrorSAP; any other non-zero code gets a generic
                    ' message.
                    If Not RC = 0 Then
                        If Utilidades.EsErrorSAP(RC) Then
                            MENSAJE_ERROR = Utilidades.GetMensajeErrorSAP(RC)
                            MsgBox(MENSAJE_ERROR, MsgBoxStyle.Exclamation, Aplicacion.Resources.Strings.error_cambiando_password)
                            Exit Sub
                        End If
                        MsgBox(Aplicacion.Resources.Strings.error_cambiando_password, MsgBoxStyle.Exclamation, Aplicacion.Resources.Strings.error_cambiando_password)
                        Exit Sub
                    Else
                        ' On success the password boxes are cleared, which through the
                        ' PasswordChanged handlers disables btnActualizarClave, and
                        ' bTieneQueCambiarContrasenya is set False.
                        txtClaveActual.Password = ""
                        txtNuevaClave.Password = ""
                        txtConfirmarClave.Password = ""
                        Model.ModelLocator.GetInstance().bTieneQueCambiarContrasenya = False

                    End If

                End If

            End If


            ' Writes the selected drill's edge value into its model row before saving. This covers
            ' values set without a LostFocus, such as those from
            ' RestablecerValoresPredeterminados.
            If cmbTaladros.SelectedIndex > 0 Then
                GuardarTaladro(cmbTaladros.SelectedValue.ToString().Trim(), Model.ModelLocator.GetInstance().DatosConfig.ESPESORES)
            End If

            ' This call passes no configuration values directly; every value argument is Nothing,
            ' empty or False.
            Utilidades.AbrirVentanaEspera(eServicios.eConfiguracionGuardar, _
                                          Aplicacion.Resources.Strings.ventana_espera_guardar_configuracion, _
                                          RC, _
                                          "", _
                                          Nothing, _
                                          Nothing, _
                                          Nothing, _
                                          Nothing, _
                                          "", _
                                          Nothing, _
                                          Nothing, _
                                          Nothing, _
                                          "", _
                                          "", _
                                          "", _
                                          Nothing, _
                                          "", _
                                          "", _
                                          "", _
                                          Nothing, _
                                          Nothing, _
                                          False, _
                                          Nothing, _
                                          "", _
                                          "", _
                                          "", _
                                          "", _
                                          "", _
                                          Nothing, _
                                          Nothing, _
                                          Nothing, _
                                          Nothing)
            If Not RC = 0 Then
                MsgBox(Aplicacion.Resources.Strings.error_guardando_datos_configuracion, MsgBoxStyle.Exclamation, Aplicacion.Resources.Strings.alroza)

            Else
                MsgBox(Aplicacion.Resources.Strings.configuracion_guardada_correctamente, MsgBoxStyle.Information, Aplicacion.Resources.Strings.alroza)
                GuardaValoresIniciales()
            End If


        Catch ex As Exception
            LogAlroza.EscribirEventLog(ex.ToString, "GuardarConfiguracion")
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Standalone password change with the same checks and service call as the first stage of
    ''' GuardarConfiguracion. Unlike it, this method reports success itself, shows a message when a
    ''' box is blank, and handles its own errors.
    ''' </summary>
    Private Sub fCambiarClave()
        Dim iRC As Integer = -9
        Dim MENSAJE_ERROR As String = ""
        Try
            If CanCambiarClave Then
                If txtNuevaClave.Password.Trim <> txtConfirmarClave.Password.Trim Then
                    MsgBox(Aplicacion.Resources.Strings.error_caracteres_diferentes_clave_acceso, MsgBoxStyle.Exclamation)
                Else
                    ' The new password is rejected when it equals "ALROZA", ignoring case and
                    ' surrounding spaces.
                    If (txtNuevaClave.Password.Trim.ToUpper = "ALROZA") Then
                        MsgBox(Aplicacion.Resources.Strings.aviso_nueva_clave_no_es_alroza, MsgBoxStyle.Exclamation)
                    Else
                        Utilidades.AbrirVentanaEspera(eServicios.eCambioPassword, _
                                                      Aplicacion.Resources.Strings.ventana_espera_cambio_clave, _
                                                      iRC, _
                                                      MENSAJE_ERROR, _
                                                      Nothing, _
                                                      Nothing, _
                                                      Nothing, _
                                                      Nothing, _
                                                      "", _
                                                      Nothing, _
                                                      Nothing, _
                                                      Nothing, _
                                                      CStr(Me.DataContext.Model.Cliente.CLIENTESAP), _
                                                      txtClaveActual.Password.Trim, _
                                                      txtNuevaClave.Password.Trim, _
                                                      Nothing, _
                                                      "", _
                                                      "", _
                                                      "", _
                                                      Nothing, _
                                                      Nothing, _
                                                      False, _
                                                      Nothing, _
                                                      "", _
                                                      "", _
                                                      "", _
                                                      "", _
                                                      "", _
                                                      Nothing, _
                                                      Nothing, _
                                                      Nothing, _
                                                      Nothing)

                        If Not iRC = 0 Then
                            If Utilidades.EsErrorSAP(iRC) Then
                                MENSAJE_ERROR = Utilidades.GetMensajeErrorSAP(iRC)
                                MsgBox(MENSAJE_ERROR, MsgBoxStyle.Exclamation, Aplicacion.Resources.Strings.error_cambiando_password)
                            Else
                                MsgBox(Aplicacion.Resources.Strings.error_cambiando_password, MsgBoxStyle.Exclamation, Aplicacion.Resources.Strings.error_cambiando_password)
                            End If
                        Else
                            txtClaveActual.Password = ""
                            txtNuevaClave.Password = ""
                            txtConfirmarClave.Password = ""
                            MsgBox(Aplicacion.Resources.Strings.paswword_actualizado)
                            Model.ModelLocator.GetInstance().bTieneQueCambiarContrasenya = False

                        End If
                    End If
                End If
            Else
                MsgBox(Aplicacion.Resources.Strings.aviso_debe_rellenar_todos_los_campos)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation)


        End Try

    End Sub

    ''' <summary>
    ''' The key handler and the three PasswordChanged handlers all apply the same rule, so
    ''' btnActualizarClave is enabled only while CanCambiarClave is True.
    ''' </summary>
    Private Sub OnKeyDownHandler(sender As Object, e As System.Windows.Input.KeyEventArgs)

        btnActualizarClave.IsEnabled = CanCambiarClave
    End Sub

    Private Sub txtNuevaClave_PasswordChanged(sender As Object, e As System.Windows.RoutedEventArgs) Handles txtNuevaClave.PasswordChanged
        btnActualizarClave.IsEnabled = CanCambiarClave
    End Sub

    Private Sub txtClaveActual_PasswordChanged(sender As Object, e As System.Windows.RoutedEventArgs) Handles txtClaveActual.PasswordChanged
        btnActualizarClave.IsEnabled = CanCambiarClave
    End Sub

    Private Sub txtConfirmarClave_PasswordChanged(sender As Object, e As System.Windows.RoutedEventArgs) Handles txtConfirmarClave.PasswordChanged
        btnActualizarClave.IsEnabled = CanCambiarClave

    End Sub

    ''' <summary>
    ''' True only when the current, new and confirmation boxes all hold non-blank text. It does not
    ''' compare the new and confirmation values; the callers do that.
    ''' </summary>
    Private ReadOnly Property CanCambiarClave() As Boolean
        Get
            ' All three fields are trimmed here, so a field holding only spaces counts as empty.
            If String.IsNullOrEmpty(txtClaveActual.Password.Trim()) Or String.IsNullOrEmpty(txtConfirmarClave.Password.Trim()) Or String.IsNullOrEmpty(txtNuevaClave.Password.Trim()) Then

                Return False
            End If
            Return True
        End Get
    End Property


    ''' <summary>
    ''' Writes the trimmed edge box text into ESP_TALADRO of every row whose CLAVE_TLDRO equals the
    ''' key. Duplicate keys all change, and an unknown key changes nothing. Rows are changed in
    ''' place, so the shared model list sees the new value.
    ''' </summary>
    Private Sub GuardarTaladro(ByVal clave_taladro As String, ByRef listaEspesores As List(Of clsZES_INET_ESPCLI))
        For Each espesor In listaEspesores
            If espesor.CLAVE_TLDRO = clave_taladro Then
                espesor.ESP_TALADRO = txtEspesorBordePropio.Text.Trim()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reads VKORG through the late-bound DataContext. The link is visible only for one sales
    ''' organisation code and collapsed for any other.
    ''' </summary>
    Private Function VisibilityFAP() As Windows.Visibility

        If Me.DataContext.Model.DatosConfig.CONFIGURACION.VKORG = "0803" Then 'POR AHORA SOLO LES APARECE LA FAP A ALEMANIA
            Return Windows.Visibility.Visible
        Else
            Return Windows.Visibility.Collapsed  'ESCONDIDO AMARILLO
        End If

    End Function

    ''' <summary>
    ''' Each hyperlink handler hands a target, mostly from the resource strings, to Process.Start,
    ''' which opens it with the system's default handler.
    ''' </summary>
    Private Sub Hyperlink_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Process.Start(Aplicacion.Resources.Strings.configuracion_URL_catalogo)
    End Sub

    Private Sub Hyperlink_HojaPedidoZaldanix_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Process.Start(Aplicacion.Resources.Strings.configuracion_link_hojaRombos)
    End Sub

    Private Sub Hyperlink_HojaPedido_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Process.Start(Aplicacion.Resources.Strings.configuracion_link_hojaPedidosFax)
    End Sub

    Private Sub Hyperlink_ManualZaldaNixIntegrado_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Process.Start(Aplicacion.Resources.Strings.configuracion_link_manualZaldaNixIntegrado)
    End Sub

    Private Sub Hyperlink_ManualAlroZa_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Process.Start(Aplicacion.Resources.Strings.configuracion_link_manualAlroZa)
    End Sub

    Private Sub Hyperlink_lentesMaxima_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Process.Start(Aplicacion.Resources.Strings.configuracion_link_lentesMaxima)
    End Sub

    Private Sub Hyperlink_WebCYLAREL_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Process.Start("https://www.fabricante-lentes.example/")
    End Sub

    Private Sub Hyperlink_ManualFavoritas_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Process.Start(Aplicacion.Resources.Strings.configuracion_link_manualFavoritas)
    End Sub

    Private Sub Hyperlink_FAP_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Process.Start(Aplicacion.Resources.Strings.configuracion_link_FAP)
    End Sub

    Private Sub Hyperlink_CatalogoBrararen_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        ' One sales area code selects a second catalogue resource; every other code uses the
        ' default one.
        If (Model.ModelLocator.GetInstance.AreaVenta.ORG_VENTA = "5403") Then
            Process.Start(Aplicacion.Resources.Strings.configuracion_link_catalogoBrararen_PT)
        Else
            Process.Start(Aplicacion.Resources.Strings.configuracion_link_catalogoBrararen)

        End If
    End Sub

    Private Sub Hyperlink_ProductosCYLAREL_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Process.Start(Aplicacion.Resources.Strings.configuracion_link_productosCYLAREL)
    End Sub

    ''' <summary>
    ''' Index 0 and no selection (-1) both clear the edge boxes, so the first combo entry acts as an
    ''' empty choice. Otherwise both boxes are filled from the ESPESORES row whose key matches the
    ''' selected value.
    ''' </summary>
    Private Sub cmbTaladros_SelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs) Handles cmbTaladros.SelectionChanged

        If cmbTaladros.SelectedIndex < 1 Then
            txtEspesorBordeCYLAREL.Text = ""
            txtEspesorBordePropio.Text = ""
        Else
            Try
                ' First throws when no row matches, and the Catch then blanks the box. The two
                ' lookups are separate, so a failure in one leaves the other untouched.
                txtEspesorBordeCYLAREL.Text = (From espesores In Model.ModelLocator.GetInstance().DatosConfig.ESPESORES _
                                      Where espesores.CLAVE_TLDRO = cmbTaladros.SelectedValue.ToString().Trim() _
                                      Select espesores.CYLAREL_ESP_TALADRO).First()
            Catch ex As Exception
                txtEspesorBordeCYLAREL.Text = ""
            End Try
            Try
                txtEspesorBordePropio.Text = (From espesores In Model.ModelLocator.GetInstance().DatosConfig.ESPESORES _
                                      Where espesores.CLAVE_TLDRO = cmbTaladros.SelectedValue.ToString().Trim() _
                                      Select espesores.ESP_TALADRO).First()
            Catch ex As Exception
                txtEspesorBordePropio.Text = ""
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Asks for confirmation, records the use through Utilidades.GuardaRegistroUsos, clears the
    ''' force-download button flag and runs Utilidades.ActualizarOfertaOFFLine on its own thread,
    ''' off the UI thread.
    ''' </summary>
    Private Sub btnUpdateOferta_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        If Not (Model.ModelLocator.GetInstance().FechaOferta = "01/01/2000") Then 'Si se esta forzando la descarga DE BBDD no permitimos reiniciarla ni descargarla 
            Dim Result As MsgBoxResult = Nothing
            ' With OkCancel, any answer other than Ok leaves everything untouched.
            Result = MsgBox(Aplicacion.Resources.Strings.aviso_reiniciar_oferta, MsgBoxStyle.OkCancel, "ALROZA")

            If Result = MsgBoxResult.Ok Then
                Utilidades.GuardaRegistroUsos(Model.ModelLocator.GetInstance().Cliente.CLIENTE, "", "CONFIGURACION", Now, Now, "Boton recarga oferta", "btnUpdateOferta_Click", "", "", "", "", "", "", "", "", "")

                Model.ModelLocator.GetInstance().bEnableBotonForzarDescarga = False
                ' The thread is STA, which WPF needs for any UI it creates. It is also a
                ' background thread, so it does not keep the process alive when the application
                ' closes.
                Dim theBackgroundWorker As New Threading.Thread(AddressOf Utilidades.ActualizarOfertaOFFLine)
                With theBackgroundWorker
                    .Priority = Threading.ThreadPriority.Highest
                    .SetApartmentState(System.Threading.ApartmentState.STA)
                    .IsBackground = True
                    .Start()
                End With

            End If

        End If
    End Sub


    ''' <summary>
    ''' bPrimeraVez is set here so the first Loaded takes the snapshot. fVisible runs only when
    ''' TablaConfiguracionPantallasFFS is present, and it receives this control as both arguments.
    ''' </summary>
    Public Sub New()


        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        bPrimeraVez = True
        If Not Model.ModelLocator.GetInstance().TablaConfiguracionPantallasFFS Is Nothing Then
            Model.ModelLocator.GetInstance().fVisible(Me, Me)
        End If

        ' The FFS documents tab is shown only in "ALROZAFFS" mode.
        If Not (Model.ModelLocator.GetInstance().Mode = "ALROZAFFS") Then
            tcDocumentsFFS.Visibility = System.Windows.Visibility.Collapsed
        End If

    End Sub

    ''' <summary>
    ''' This check is what shows the unsaved-changes warning when the screen is unloaded; the
    ''' returned value is not used.
    ''' </summary>
    Private Sub Configuracion_Unloaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles Me.Unloaded
        HayCambiosConfiguracion()
    End Sub
End Class
End Namespace
