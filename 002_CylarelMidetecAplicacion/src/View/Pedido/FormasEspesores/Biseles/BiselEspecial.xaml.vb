' A WPF dialog for editing the special bevel of the current order, read through
' DataContext.Pedido.BISEL_ESPECIAL. On its first visible activation the window subscribes to the
' bevel's PropertyChanged, and each later change recomputes the minimum lens thickness with
' ComprobarDimensionesBisel, writing it back to the bevel and to txtEspMinLente. The frame-type
' combo sets ETYP and enables the matching option panels, while check boxes lock widths and depths
' to DataContext defaults or fill in safety bevel and polish values. Accepting turns ETYP and BEVP
' into the CABFRM.BISEL and ORIENTACION codes, and exiting or deleting blanks the bevel fields;
' both close the window with DialogResult True.
Imports System.ComponentModel
Namespace View.Pedido.FormasEspesores.Biseles
Public Class BiselEspecial
    ''' <summary>
    ''' Bevel object subscribed on first activation; TrataCambiosBisel reads its safety bevel values
    ''' when they change.
    ''' </summary>
    Private oBiselEspecial As ClassLibraryAlroza.EntidadesAlroza.clsBisel
    ''' <summary>
    ''' Makes sure AddHandler runs only once, because Activated fires every time the window regains
    ''' focus and each extra subscription would run TrataCambiosBisel again per change.
    ''' </summary>
    Dim primeraVez As Boolean = True
    Dim EspesorMinimoLente As String = ""
    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Dim ViewModel = Model.ModelLocator.GetInstance()

    End Sub
    ''' <summary>
    ''' Runs for every PropertyChanged raised by the bevel. Safety bevel changes tick their check
    ''' box first, and every property except EspesorMinimoLente then falls through to the thickness
    ''' recalculation.
    ''' </summary>
    Private Sub TrataCambiosBisel(sender As Object, es As System.ComponentModel.PropertyChangedEventArgs)
        Select Case es.PropertyName
            Case "EspesorMinimoLente"
                ' The recalculation below writes EspesorMinimoLente itself, so returning here
                ' stops that write from triggering another recalculation if it raises
                ' PropertyChanged.
                Exit Sub
            Case "SAFETY_BEVEL_ANT"
                ' A non-empty value only ever ticks the box, never unticks it; cbxBS_Checked then
                ' keeps the value because it is no longer empty.
                If Not String.IsNullOrEmpty(oBiselEspecial.SAFETY_BEVEL_ANT) Then
                    cbxBS.IsChecked = True
                End If
            Case "SAFETY_BEVEL_POST"
                If Not String.IsNullOrEmpty(oBiselEspecial.SAFETY_BEVEL_POST) Then
                    cbxBI.IsChecked = True
                End If

        End Select
        Try
            Dim distanciaMinima As Double = 0
            ' Only the ByRef result is used. Any exception, for example from a missing eye record,
            ' is swallowed, so the bevel and the text box keep their previous thickness.
            ComprobarDimensionesBisel(distanciaMinima)
            ' Example: BEVM "2", ETYP 7 with DEFAULT_GWIDTH_STEPBACK "1.2" and
            ' DEFAULT_DISTANCIA_CURVA_INFERIOR "0.5" gives 3.7, written with the current culture's
            ' number format.
            DataContext.Pedido.BISEL_ESPECIAL.EspesorMinimoLente = distanciaMinima.ToString
            txtEspMinLente.Text = distanciaMinima.ToString
        Catch ex As Exception

        End Try
    End Sub
    Private Sub appBar_MouseLeftButtonDown(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        Me.DragMove()
    End Sub
    'Tipo de montura
    Private Sub CustomComboBox_SelectionChanged(sender As Object, e As Windows.Controls.SelectionChangedEventArgs)
        ' "N" forces ETYP 3 and leaves only the groove panel enabled. "M" and "A" reset ETYP to -9
        ' only when it was 3, so a type already picked in their panels survives. "I" always resets
        ' to -9; that value matches no Case in Aceptar_click or ComprobarDimensionesBisel.
        Select Case TipoMontura.SelectedItem.id
            Case "N" ' No 
                DataContext.Pedido.BISEL_ESPECIAL.ETYP = 3
                stkTipoBiselEspecial.IsEnabled = False
                stkTipoBiselStepBack.IsEnabled = False
                stkTipoRanuraEspecial.IsEnabled = True
                stkTipoBiselPlano.IsEnabled = False
                stkTipoBiselMiniBisel.IsEnabled = False
                ' Ticking polish goes through cbxPulido_Checked, which sets POLISH to "1".
                cbxPulido.IsChecked = True
            Case "M" 'Metalica
                If DataContext.Pedido.BISEL_ESPECIAL.ETYP = 3 Then DataContext.Pedido.BISEL_ESPECIAL.ETYP = -9
                stkTipoBiselEspecial.IsEnabled = True
                stkTipoBiselStepBack.IsEnabled = True
                stkTipoRanuraEspecial.IsEnabled = False
                stkTipoBiselPlano.IsEnabled = False
                stkTipoBiselMiniBisel.IsEnabled = True
            Case "A" 'Ambas
                If DataContext.Pedido.BISEL_ESPECIAL.ETYP = 3 Then DataContext.Pedido.BISEL_ESPECIAL.ETYP = -9
                stkTipoBiselEspecial.IsEnabled = True
                stkTipoBiselStepBack.IsEnabled = True
                stkTipoRanuraEspecial.IsEnabled = False
                stkTipoBiselPlano.IsEnabled = False
                stkTipoBiselMiniBisel.IsEnabled = True
            Case "I" 'Integrada
                DataContext.Pedido.BISEL_ESPECIAL.ETYP = -9
                stkTipoBiselEspecial.IsEnabled = False
                stkTipoBiselStepBack.IsEnabled = False
                stkTipoRanuraEspecial.IsEnabled = False
                stkTipoBiselPlano.IsEnabled = True
                stkTipoBiselMiniBisel.IsEnabled = False
        End Select
    End Sub


    Private Sub Aceptar_click()

        'Llamamos a la codificacion y calculo de parametros
        AdaptaBevelPosition()


        ' An unticked top safety bevel is cleared for every frame type, while the bottom one is
        ' cleared only under ETYP 3 below.
        If cbxBS.IsChecked = False Then
            DataContext.Pedido.BISEL_ESPECIAL.SAFETY_BEVEL_ANT = ""
        End If

        'depende del tipo de montura
        Select Case DataContext.pedido.BISEL_ESPECIAL.ETYP
            ' Types 0 and 2, and any value not listed (such as -9), leave CABFRM.BISEL as it was;
            ' 1, 4, 5 and 7 always set "99".
            Case 0 '"No"
            Case 1 '"Total"
                DataContext.Pedido.CABFRM.BISEL = "99"
            Case 2 '"Mitad"
            Case 3 '"Integrada"
                If cbxBI.IsChecked = False Then
                    DataContext.Pedido.BISEL_ESPECIAL.SAFETY_BEVEL_POST = ""
                End If

                ' Under type 3, "99" is set only when the groove width differs from both the
                ' single and the double default. A width equal to either default leaves BISEL
                ' unchanged.
                If DataContext.Pedido.BISEL_ESPECIAL.GWIDTH <> DataContext.DEFAULT_GWIDTH And _
                    DataContext.Pedido.BISEL_ESPECIAL.GWIDTH <> DataContext.DEFAULT_GWIDTH_DOUBLE Then
                    DataContext.Pedido.CABFRM.BISEL = "99"
                End If
            Case 4 '"Super Integrada"
                DataContext.Pedido.CABFRM.BISEL = "99"
            Case 5 '"Integrada Cristal"
                With DataContext
                    ' This type drops both safety bevels whatever the check boxes say.
                    .Pedido.BISEL_ESPECIAL.SAFETY_BEVEL_ANT = ""
                    .Pedido.BISEL_ESPECIAL.SAFETY_BEVEL_POST = ""
                End With
                DataContext.Pedido.CABFRM.BISEL = "99"
            Case 7 '"Step Back"
                DataContext.Pedido.CABFRM.BISEL = "99"
        End Select

        ' Maps BEVP "1" to "01", "4" to "03" and "6" to "02", and "0", "2", "3", "5" to "99". Any
        ' other value, including an empty BEVP, leaves ORIENTACION untouched.
        Select Case DataContext.pedido.BISEL_ESPECIAL.BEVP
            Case "1"
                DataContext.Pedido.CABFRM.ORIENTACION = "01"
            Case "4"
                DataContext.Pedido.CABFRM.ORIENTACION = "03"
            Case "6"
                DataContext.Pedido.CABFRM.ORIENTACION = "02"
            Case "0", "2", "3", "5"
                DataContext.Pedido.CABFRM.ORIENTACION = "99"
        End Select


        ' Setting DialogResult closes a window opened with ShowDialog.
        Me.DialogResult = True
    End Sub

    Private Sub Salir_click()
        ' Blanks the bevel and sets ETYP to -9, the same value the frame combo uses for no
        ' selected type. It closes with True like Aceptar_click, so only the cleared fields show
        ' the bevel was discarded.
        DataContext.Pedido.BISEL_ESPECIAL.ETYP = -9
        DataContext.Pedido.BISEL_ESPECIAL.BEVP = ""
        DataContext.Pedido.BISEL_ESPECIAL.BEVM = ""
        DataContext.Pedido.BISEL_ESPECIAL.BEVC = ""
        DataContext.Pedido.BISEL_ESPECIAL.BTILT = ""
        DataContext.Pedido.BISEL_ESPECIAL.GDEPTH = ""
        DataContext.Pedido.BISEL_ESPECIAL.GWIDTH = ""
        DataContext.Pedido.BISEL_ESPECIAL.SAFETY_BEVEL_ANT = ""
        DataContext.Pedido.BISEL_ESPECIAL.SAFETY_BEVEL_POST = ""
        DataContext.Pedido.BISEL_ESPECIAL.NOMBRE = ""
        DataContext.Pedido.BISEL_ESPECIAL.POLISH = ""

        Me.DialogResult = True

    End Sub

    Private Sub Guardar_click()
        ' A name is asked for only when the bevel has none. An empty answer shows a message and
        ' returns without closing the window.
        If String.IsNullOrEmpty(DataContext.Pedido.BISEL_ESPECIAL.NOMBRE) Then
            Dim popup As New Comun.PopUpInputBox
            popup.txtAyudaEntrar.Text = My.Resources.Strings.debes_dar_nombre_a_bisel
            popup.txtPideEntrar.Text = My.Resources.Strings.nombre
            popup.ShowDialog()
            If String.IsNullOrEmpty(popup.txtAEntrar.Text) Then
                MsgBox(My.Resources.Strings.nombre_no_puede_estar_vacio)
                Exit Sub
            End If
            DataContext.Pedido.BISEL_ESPECIAL.NOMBRE = popup.txtAEntrar.Text
        End If
        Aceptar_click()
    End Sub

    Private Sub GuardarComo_click()
        ' Always asks for a name and replaces any existing one before accepting.
        Dim popup As New Comun.PopUpInputBox
        popup.txtAyudaEntrar.Text = My.Resources.Strings.nombre_nuevo_bisel
        popup.txtPideEntrar.Text = My.Resources.Strings.nombre
        popup.ShowDialog()
        If String.IsNullOrEmpty(popup.txtAEntrar.Text) Then
            MsgBox(My.Resources.Strings.nombre_no_puede_estar_vacio)
            Exit Sub
        End If
        DataContext.Pedido.BISEL_ESPECIAL.NOMBRE = popup.txtAEntrar.Text
        Aceptar_click()
    End Sub
    Private Sub Eliminar_click()
        Dim respuesta As MsgBoxResult
        ' MsgBox with only a prompt uses the OK-only style, so its answer is Ok, which this test
        ' accepts.
        respuesta = MsgBox(My.Resources.Strings.aviso_estas_seguro_eliminar_bisel)
        If respuesta = MsgBoxResult.Yes Or respuesta = MsgBoxResult.Ok Then
            Salir_click()
        End If

    End Sub

    Private Sub AdaptaBevelPosition()

    End Sub

    ''' <summary>
    ''' Fills the default lower safety bevel only when the value is empty, so a value loaded from
    ''' the order or set through TrataCambiosBisel is kept.
    ''' </summary>
    Private Sub cbxBI_Checked(sender As Object, e As Windows.RoutedEventArgs) Handles cbxBI.Checked
        If String.IsNullOrEmpty(Me.DataContext.pedido.BISEL_ESPECIAL.SAFETY_BEVEL_POST) Then
            Me.DataContext.pedido.BISEL_ESPECIAL.SAFETY_BEVEL_POST = Me.DataContext.DEFAULT_SAFETY_BEVEL_LOWER
        End If
    End Sub

    ''' <summary>
    ''' Unticking leaves the value in place; Aceptar_click clears SAFETY_BEVEL_POST only when ETYP
    ''' is 3.
    ''' </summary>
    Private Sub cbxBI_Unchecked(sender As Object, e As Windows.RoutedEventArgs) Handles cbxBI.Unchecked
    End Sub

    Private Sub cbxBS_Checked(sender As Object, e As Windows.RoutedEventArgs) Handles cbxBS.Checked
        If String.IsNullOrEmpty(Me.DataContext.pedido.BISEL_ESPECIAL.SAFETY_BEVEL_ANT) Then
            Me.DataContext.pedido.BISEL_ESPECIAL.SAFETY_BEVEL_ANT = Me.DataContext.DEFAULT_SAFETY_BEVEL_UPPER
        End If
    End Sub

    ''' <summary>
    ''' Unticking leaves the value in place; Aceptar_click clears SAFETY_BEVEL_ANT on accept.
    ''' </summary>
    Private Sub cbxBS_Unchecked(sender As Object, e As Windows.RoutedEventArgs) Handles cbxBS.Unchecked
    End Sub

    Private Sub BiselEspecial_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        ' Activated can fire while the window is not yet shown; the subscription and syncing wait
        ' until it is visible.
        If Not Me.IsVisible Then Exit Sub
        If primeraVez Then
            oBiselEspecial = DataContext.Pedido.BISEL_ESPECIAL
            AddHandler oBiselEspecial.PropertyChanged, AddressOf TrataCambiosBisel
            primeraVez = False
        End If
        ' Re-syncs both boxes with the current values on every activation. Ticking here runs the
        ' Checked handlers, which do not overwrite a non-empty value.
        If Not String.IsNullOrEmpty(Me.DataContext.Pedido.BISEL_ESPECIAL.SAFETY_BEVEL_POST) Then
            cbxBI.IsChecked = True
        Else
            cbxBI.IsChecked = False
        End If
        If Not String.IsNullOrEmpty(Me.DataContext.Pedido.BISEL_ESPECIAL.SAFETY_BEVEL_ANT) Then
            cbxBS.IsChecked = True
        Else
            cbxBS.IsChecked = False
        End If
    End Sub

    Private Sub cbxTipoRanuraDoble_Checked(sender As Object, e As Windows.RoutedEventArgs) Handles cbxTipoRanuraDoble.Checked
        ' The single and double groove boxes exclude each other. Unticking the other box runs its
        ' Unchecked handler, which enables nsWidth, so the disable must come after that.
        cbxTipoRanuraSencilla.IsChecked = False
        Me.nsWidth.Value = Me.DataContext.DEFAULT_GWIDTH_DOUBLE
        Me.nsWidth.IsEnabled = False
    End Sub

    Private Sub cbxTipoRanuraDoble_Unchecked(sender As Object, e As Windows.RoutedEventArgs) Handles cbxTipoRanuraDoble.Unchecked
        Me.nsWidth.IsEnabled = True
    End Sub

    Private Sub cbxTipoRanuraSencilla_Checked(sender As Object, e As Windows.RoutedEventArgs) Handles cbxTipoRanuraSencilla.Checked
        ' Same order as the double-groove handler: untick the other box first so its re-enable is
        ' overridden by the disable that follows.
        cbxTipoRanuraDoble.IsChecked = False
        nsWidth.IsEnabled = False
        nsWidth.Value = Me.DataContext.DEFAULT_GWIDTH
    End Sub

    Private Sub cbxTipoRanuraSencilla_Unchecked(sender As Object, e As Windows.RoutedEventArgs) Handles cbxTipoRanuraSencilla.Unchecked
        nsWidth.IsEnabled = True
    End Sub

    Private Sub cbxTipoRebajeBasico_Checked(sender As Object, e As Windows.RoutedEventArgs) Handles cbxTipoRebajeBasico.Checked
        ' The basic and safety step-back depths exclude each other in the same way, locking
        ' nsDepthStepBack to the chosen default.
        Me.cbxTipoRebajeSeguridad.IsChecked = False
        Me.nsDepthStepBack.IsEnabled = False
        Me.nsDepthStepBack.Value = Me.DataContext.DEFAULT_GDEPTH_BASICA
    End Sub

    Private Sub cbxTipoRebajeBasico_Unchecked(sender As Object, e As Windows.RoutedEventArgs) Handles cbxTipoRebajeBasico.Unchecked
        Me.nsDepthStepBack.IsEnabled = True
    End Sub

    Private Sub cbxTipoRebajeSeguridad_Checked(sender As Object, e As Windows.RoutedEventArgs) Handles cbxTipoRebajeSeguridad.Checked
        Me.cbxTipoRebajeBasico.IsChecked = False
        Me.nsDepthStepBack.IsEnabled = False
        Me.nsDepthStepBack.Value = Me.DataContext.DEFAULT_GDEPTH_SEGURIDAD
    End Sub

    Private Sub cbxTipoRebajeSeguridad_Unchecked(sender As Object, e As Windows.RoutedEventArgs) Handles cbxTipoRebajeSeguridad.Unchecked
        nsDepthStepBack.IsEnabled = True
    End Sub

    Private Sub cbxPulido_Checked(sender As Object, e As Windows.RoutedEventArgs) Handles cbxPulido.Checked
        DataContext.pedido.BISEL_ESPECIAL.POLISH = "1"
    End Sub

    Private Sub cbxPulido_Unchecked(sender As Object, e As Windows.RoutedEventArgs) Handles cbxPulido.Unchecked
        ' Unticking stores "0", unlike Salir_click, which blanks POLISH.
        DataContext.pedido.BISEL_ESPECIAL.POLISH = "0"
    End Sub
    ''' <summary>
    ''' Adds BEVM, a groove width chosen by ETYP and the lower-curve distance. Val reads the leading
    ''' numeric part with '.' as the decimal sign and gives 0 for empty text, so "1,5" counts as 1.
    ''' The Boolean result is False on every path; callers shown use only EspMin.
    ''' </summary>
    Private Function ComprobarDimensionesBisel(ByRef EspMin As Double) As Boolean
        'Calcular la distancia minima entre bordes y pasarla a pantalla
        EspMin = 0
        Dim AceptarVirtual As Boolean = False
        Dim BEVM As Decimal = 0
        Dim GWIDTH_DEFAULT As Decimal = 0
        Dim BISEL_DISTANCIA_DEFAULT As Decimal = 0

        ''bisel mas steps
        BEVM = CDec(Val(Me.DataContext.Pedido.BISEL_ESPECIAL.BEVM))

        '' constante para distancia al biselado inferior
        BISEL_DISTANCIA_DEFAULT = CDec(Val(Me.DataContext.DEFAULT_DISTANCIA_CURVA_INFERIOR))

        'limite de montura

        'segunda componente, distancia entre curva superior y la parte final del step 
        'step importante, biselado de dos puntos seguidos distintos..

        ''''valores por defecto
        Select Case Me.DataContext.Pedido.BISEL_ESPECIAL.ETYP
            ' Types 0, 2 and 5, and any unlisted ETYP, add no groove width.
            Case 0 '"No"
            Case 1 '"Total"
                GWIDTH_DEFAULT = CDec(Val(Me.DataContext.DEFAULT_GWIDTH_BISEL_ESPECIAL))
            Case 2 '"Mitad"
            Case 3 '"Integrada"
                ' Type 3 uses the order's own groove width rather than a default, so editing
                ' GWIDTH changes the result.
                GWIDTH_DEFAULT = CDec(Val(Me.DataContext.Pedido.BISEL_ESPECIAL.GWIDTH))
            Case 4 '"SuperIntegrada"
                GWIDTH_DEFAULT = CDec(Val(Me.DataContext.DEFAULT_GWIDTH_MINIBISEL))
            Case 5 '"Integrada Cristal"
            Case 7 '"Step Back"
                GWIDTH_DEFAULT = CDec(Val(Me.DataContext.DEFAULT_GWIDTH_STEPBACK))
        End Select

        EspMin = BEVM + GWIDTH_DEFAULT + BISEL_DISTANCIA_DEFAULT
        'Limite de montura
        If BEVM + GWIDTH_DEFAULT + BISEL_DISTANCIA_DEFAULT > Me.DataContext.Pedido.ojoOutDerecho.ESP_MIN Then
            Return False
        End If

        If BEVM + GWIDTH_DEFAULT + BISEL_DISTANCIA_DEFAULT > Me.DataContext.Pedido.ojoOutIzquierdo.ESP_MIN Then
            Return False
        End If

        Return AceptarVirtual
    End Function
End Class
End Namespace
