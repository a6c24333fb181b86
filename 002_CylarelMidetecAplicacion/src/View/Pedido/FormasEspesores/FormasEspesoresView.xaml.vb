' Shows a combo of shape sources for the current order (pedido) and, for the chosen source, shows
' one sub-panel and sets or clears the order's header fields (CABIN, CABFRM, MonturaAdicional).
' The dictionary built by Formas is stored as the "formas" resource. The IsVisibleChanged handler
' edits that dictionary in place, and a selection in cmbFormas calls showViewForma. The frame,
' bevel and mounting checkbox handlers share the ModelLocator flag bMonTyBiselAbierto: a handler
' sets it before changing a checkbox from code, so the handler fired by that change skips its
' later steps, and then clears it.
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.DAO
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.Common
Imports Cylarel.Midetec.Aplicacion.Resources
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras


Namespace View.Pedido.FormasEspesores

Partial Public Class FormasEspesoresView
    Inherits UserControl

    ''' <summary>
    ''' Shared ModelLocator singleton; Formas reads pedido.bEsMaxima from it before any handler
    ''' runs. Several handlers declare a local oModel that hides this field but holds the same
    ''' instance.
    ''' </summary>
    Dim oModel As ModelLocator = ModelLocator.GetInstance()
    Dim iVeces As Integer = 0

    Public Sub New()
        InitializeComponent()
        ' Formas replaces the resource only when "formas" already exists, so this Add is what
        ' first creates the entry. On this first read, Contains is still false.
        Me.Resources.Add("formas", Me.Formas)
    End Sub

    ''' <summary>
    ''' Builds a new dictionary on every read, keyed by the ORIGEN_DATOS code with the display text
    ''' as value. Reading it after construction replaces the resource and discards edits made by the
    ''' IsVisibleChanged handler. The blank key's label depends on bEsMaxima: "select" when true,
    ''' "none" otherwise.
    ''' </summary>
    Public ReadOnly Property Formas() As IDictionary
        Get
            Dim dictionary As IDictionary = New System.Collections.Generic.Dictionary(Of String, String)
            If (oModel.pedido.bEsMaxima) Then
                dictionary.Add("", Strings.selecciona)
            Else
                dictionary.Add("", Strings.ninguna)
            End If

            dictionary.Add("S", Strings.basicas)
            dictionary.Add("M", Strings.base_de_datos_de_marcas)
            dictionary.Add("C", Strings.mis_biselados)
            dictionary.Add("B", Strings.biselador_remoto)
            ' For one specific sales organization, the "G" entry gets a fixed label instead of the
            ' localized second-glasses text.
            If Cylarel.Midetec.Aplicacion.Model.ModelLocator.GetInstance.AreaVenta.ORG_VENTA = "3303" Then 'select * from s090 where VKORG = '3303' and spart = '61'
                dictionary.Add("G", "Óptica Ejemplo")
            Else
                dictionary.Add("G", Strings.segunda_gafa)
            End If

            dictionary.Add("F", Strings.desde_scanner)

            If Me.Resources.Contains("formas") Then
                Me.Resources.Remove("formas")
                Me.Resources.Add("formas", dictionary)
            End If
            Return dictionary
        End Get
    End Property

    ''' <summary>
    ''' SelectedItem is a dictionary entry, and its key is read late-bound. A null selection leaves
    ''' the panels and order fields as they were.
    ''' </summary>
    Private Sub cmbFormas_SelectionChanged(ByVal sender As Object, ByVal e As SelectionChangedEventArgs)
        Dim combo As ComboBox = sender

        If Not combo.SelectedItem Is Nothing Then
            showViewForma(combo.SelectedItem.key)
        End If

    End Sub

    ''' <summary>
    ''' Collapses every panel and checkbox first, so after the Select Case exactly one panel is
    ''' visible. Only the checkboxes that the chosen key allows are shown again.
    ''' </summary>
    Private Sub showViewForma(ByVal key As String)
        viewVoid.Visibility = Visibility.Collapsed
        viewBasica.Visibility = Visibility.Collapsed
        viewMarcas.Visibility = Visibility.Collapsed
        viewMisBiselados.Visibility = Visibility.Collapsed
        viewFormasRemotas.Visibility = Visibility.Collapsed
        viewSegundaGafa.Visibility = Visibility.Collapsed
        cbxMontura.Visibility = Visibility.Collapsed
        cbxMontaje.Visibility = Visibility.Collapsed
        cbxMontaje2.Visibility = Visibility.Collapsed
        viewFormaScanner.Visibility = Visibility.Collapsed

        ' For an editable order, every key except "B" clears SERVIR_GAFA, BISEL and MONTAJE before
        ' its case sets them again. For example, switching from "G" to "S" drops the SERVIR_GAFA
        ' "X" that "G" set, while "B" keeps the earlier values.
        If Not Me.DataContext Is Nothing AndAlso (Me.DataContext.pedido.EDITABLE = True And Not key = "B") Then
            DataContext.pedido.CABIN.SERVIR_GAFA = ""
            DataContext.pedido.CABIN.BISEL = ""
            DataContext.pedido.CABIN.MONTAJE = ""
        End If

        Select Case key
            Case "S"
                viewBasica.Visibility = Visibility.Visible
            Case "M"
                viewMarcas.Visibility = Visibility.Visible
            Case "C"
                ' When the configuration's BISEL_DEF is "S", choosing this source on an editable
                ' order pre-marks the bevel.
                If Not Me.DataContext Is Nothing And Me.DataContext.pedido.EDITABLE = True AndAlso ModelLocator.GetInstance().DatosConfig.DETALLES.BISEL_DEF = "S" Then
                    DataContext.pedido.CABIN.BISEL = "X"
                End If
                viewMisBiselados.Visibility = Visibility.Visible
            Case "B"
                If Not Me.DataContext Is Nothing And Me.DataContext.pedido.EDITABLE = True AndAlso ModelLocator.GetInstance().DatosConfig.DETALLES.BISEL_DEF = "S" Then
                    DataContext.pedido.CABIN.BISEL = "X"
                End If
                viewFormasRemotas.Visibility = Visibility.Visible

                ' With MONTURAS "X", the frame checkbox appears. If the main frame has a model
                ' that is neither blank nor "00000", it is copied into MonturaAdicional.CABFRM.
                If ModelLocator.GetInstance().DatosConfig.DETALLES.MONTURAS = "X" Then
                    cbxMontura.Visibility = Visibility.Visible
                    If Me.DataContext.pedido.CABFRM.Modelo <> "" And Me.DataContext.pedido.CABFRM.Modelo <> "00000" Then
                        With Me.DataContext.pedido.MonturaAdicional
                            .CABFRM.MARCA = Me.DataContext.pedido.CABFRM.MARCA
                            .CABFRM.MODELO = Me.DataContext.pedido.CABFRM.MODELO
                            .CABFRM.CALIBRE = Me.DataContext.pedido.CABFRM.CALIBRE
                            .CABFRM.COLOR_TXT = Me.DataContext.pedido.CABFRM.COLOR_TXT
                            .CABFRM.EAN11 = Me.DataContext.pedido.CABFRM.EAN11
                            .CABFRM.PUENTE = Me.DataContext.pedido.CABFRM.PUENTE
                        End With
                    End If
                    Dim ListadoGafasSegundaGafa As New System.Collections.Generic.List(Of clsZGAFAS)
                    ' Looks up second-glasses records by the additional frame's EAN11. The first
                    ' record's TIPO_MONTU becomes the order's frame type only for a new order,
                    ' meaning one not loaded from an existing order or a prescription.
                    ListadoGafasSegundaGafa = MonturasDAO.BuscaDatosSegundaGafa(Me.DataContext.pedido.MonturaAdicional.EAN11)
                    If ListadoGafasSegundaGafa.Count > 0 And Me.DataContext.pedido.bVieneDePedido = False And Me.DataContext.pedido.bVieneDeReceta = False Then
                        With Me.DataContext.pedido.cabfrm
                            .TIPO_MONTURA = ListadoGafasSegundaGafa(0).TIPO_MONTU
                        End With
                    End If
                End If
            Case "G"
                viewSegundaGafa.Visibility = Visibility.Visible
                ' For a new order, "G" marks SERVIR_GAFA, applies the default bevel when
                ' configured, shows the mounting checkbox if mounting is visible to the user, and
                ' resets MONTAJE.
                If Me.DataContext.pedido.bvienedereceta = False And Me.DataContext.pedido.bvienedepedido = False Then
                    DataContext.pedido.CABIN.SERVIR_GAFA = "X"
                    If ModelLocator.GetInstance().DatosConfig.DETALLES.BISEL_DEF = "S" Then
                        DataContext.pedido.CABIN.BISEL = "X"
                    End If

                    If Me.DataContext.puedeVerMontaje = Visibility.Visible Then
                        cbxMontaje.Visibility = Visibility.Visible
                    End If
                    DataContext.pedido.CABIN.MONTAJE = ""
                End If
                cbxMontura.Visibility = Visibility.Visible
                ' Copies data in the opposite direction to the "B" case: a selected additional
                ' frame overwrites the main CABFRM frame data.
                If Me.DataContext.pedido.MonturaAdicional.Modelo <> "" Then
                    With Me.DataContext.pedido.MonturaAdicional
                        Me.DataContext.pedido.CABFRM.MARCA = .MARCA
                        Me.DataContext.pedido.CABFRM.MODELO = .MODELO
                        Me.DataContext.pedido.CABFRM.CALIBRE = .CALIBRE
                        Me.DataContext.pedido.CABFRM.COLOR_TXT = .COLOR_TXT
                        Me.DataContext.pedido.CABFRM.EAN11 = .EAN11
                        Me.DataContext.pedido.CABFRM.PUENTE = .PUENTE
                    End With
                End If
            Case "F"
                ' The scanner panel starts with an empty shape list.
                Me.DataContext.pedido.listformas.clear()
                viewFormaScanner.Visibility = Visibility.Visible
            Case Else
                ' Covers the blank key and any unknown key. It clears the precalibration, the
                ' thickness model and the shape list, but only when a DataContext is set.
                viewVoid.Visibility = Visibility.Visible
                cbxMontaje.Visibility = Visibility.Collapsed
                If Not Me.DataContext Is Nothing Then
                    Me.DataContext.pedido.Precalibrado = ""
                    Me.DataContext.pedido.CABIN.MOD_ESPESORES = ""
                    Me.DataContext.pedido.listformas.clear()
                End If
        End Select

        ' Automatic thickness is recalculated for every source except "S" and blank.
        If key = "C" Or key = "B" Or key = "M" Or key = "G" Or key = "F" Then
            Me.DataContext.setAutoEspesores()
        End If

        ' The second mounting checkbox appears for every source except "G" and blank, and only
        ' when mounting is visible to the user.
        If (key = "C" Or key = "B" Or key = "M" Or key = "F" Or key = "S") AndAlso Me.DataContext.puedeVerMontaje = Visibility.Visible Then
            cbxMontaje2.Visibility = Visibility.Visible
        End If

    End Sub

    ''' <summary>
    ''' Returns True only when jerga is non-empty and not a stock item, servicio is "02", and the
    ''' resulting sign is "+". Example: ep "2", cp "-1" gives 2 + (-1) = 1, so "+" and True.
    ''' Example: ep "1.5", cp "-2" gives -0.5, so "-" and False.
    ''' </summary>
    Private Function autoSelect(ByVal servicio As String, ByVal jerga As String, ByVal ep As String, ByVal cp As String) As Boolean

        ' The initial sign comes only from ep's text. An empty ep contains no "-", so it starts as
        ' "+".
        Dim sEspesor As String = IIf(ep.IndexOf("-") >= 0, "-", "+")

        If DAO.OfertaDAO.esDeStock(jerga) = False And servicio = "02" AndAlso String.IsNullOrEmpty(jerga) = False AndAlso DAO.OfertaDAO.esDeStock(jerga) = False And servicio = "02" Then
            Dim ValorCarcasa As Double
            Dim ValorPrecalibrado As Double

            If String.IsNullOrEmpty(ep) Then
                ValorPrecalibrado = 0
            Else
                ' The "." is replaced by the current culture's decimal separator before parsing.
                ' Double.Parse raises an exception on non-numeric text, and nothing here catches
                ' it.
                ValorPrecalibrado = Double.Parse(ep.Replace(".", Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator))
            End If
            If String.IsNullOrEmpty(cp) Then
                ValorCarcasa = 0
            Else

                ValorCarcasa = Double.Parse(cp.Replace(".", Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator))
            End If
            ' Only a negative cp changes the sign: it is added to ep, and the sign of the sum
            ' decides.
            If ValorCarcasa < 0 Then

                ValorPrecalibrado = ValorPrecalibrado + ValorCarcasa
                ValorCarcasa = ValorCarcasa * -1
                If ValorPrecalibrado < 0 Then
                    sEspesor = "-"
                Else
                    sEspesor = "+"
                End If
            End If
            If sEspesor = "+" Then
                Return True
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' Writes one edge-thickness string to both eyes' ESP_BORDE, chosen by CABFRM.TIPO_MONTURA. Any
    ''' exception leaves both eyes blank and is logged.
    ''' </summary>
    Private Sub SetValoresESPESOR()

        Dim sESPESOR As String = ""

        With Me.DataContext.pedido
            Dim sTipoMontura As Object
            Try
                sTipoMontura = DataContext.pedido.CABFRM.TIPO_MONTURA
                ' For frame type "I", the drill key comes from the right eye's item, or from the
                ' left eye's item when the right gives none.
                If sTipoMontura = "I" Then
                    Dim CVE_TALADRO As String = OfertaDAO.getClaveTaladro(DataContext.pedido.ojoInDerecho.JER_EDI_INET)

                    If String.IsNullOrEmpty(CVE_TALADRO) Then
                        CVE_TALADRO = OfertaDAO.getClaveTaladro(DataContext.pedido.ojoInIzquierdo.JER_EDI_INET)
                    End If
                    ' Single throws when no ESPESORES row, or more than one, has that drill key;
                    ' the Catch then blanks both eyes. An empty ESP_BORDE falls back to the row's
                    ' alternate edge column.
                    sESPESOR = (From espesores In ModelLocator.GetInstance.DatosConfig.ESPESORES Where espesores.CLAVE_TLDRO = CVE_TALADRO Select espesores.ESP_BORDE).Single

                    If String.IsNullOrEmpty(sESPESOR) Then
                        sESPESOR = (From espesores In ModelLocator.GetInstance.DatosConfig.ESPESORES Where espesores.CLAVE_TLDRO = CVE_TALADRO Select espesores.CYLAREL_ESP_BORDE).Single
                    End If

                ElseIf sTipoMontura = "N" Then
                    ' For "N", bevel "05" reads the ESP_R_METAL pair and "06" the ESP_R_NYLON
                    ' pair. The client value wins, and the CYLAREL value is used when it is empty.
                    If .CABFRM.BISEL = "05" Then
                        sESPESOR = ModelLocator.GetInstance.DatosConfig.DETALLES.ESP_R_METAL_CTE
                        If String.IsNullOrEmpty(sESPESOR) Then
                            sESPESOR = ModelLocator.GetInstance.DatosConfig.DETALLES.ESP_R_METAL_CYLAREL
                        End If
                    ElseIf .CABFRM.BISEL = "06" Then
                        sESPESOR = ModelLocator.GetInstance.DatosConfig.DETALLES.ESP_R_NYLON_CTE
                        If String.IsNullOrEmpty(sESPESOR) Then
                            sESPESOR = ModelLocator.GetInstance.DatosConfig.DETALLES.ESP_R_NYLON_CYLAREL
                        End If
                    Else
                        sESPESOR = ""
                    End If
                ElseIf sTipoMontura = "M" Or sTipoMontura = "A" Then
                    ' Frame types "M" and "A" store the integer -1, which is converted implicitly
                    ' to the string "-1".
                    sESPESOR = 1 * -1
                Else
                    sESPESOR = ""
                End If
                ' Uses the culture's currency decimal separator, so "1.2" becomes "1,2" under a
                ' culture whose separator is a comma.
                sESPESOR = sESPESOR.Replace(".", Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyDecimalSeparator)
                .ojoInDerecho.ESP_BORDE = sESPESOR
                .ojoInIzquierdo.ESP_BORDE = sESPESOR
            Catch ex As Exception
                LogAlroza.EscribirEventLog(ex.ToString, "ESPESOR DIGITAL -> SetValoresESPESOR")
                .ojoInDerecho.ESP_BORDE = ""
                .ojoInIzquierdo.ESP_BORDE = ""
            End Try
        End With
    End Sub

    ''' <summary>
    ''' The list is edited in place each time the view is shown. With bEsMaxima, "S" is removed and
    ''' the blank entry asks for a selection, and a current "S" choice is cleared from both the
    ''' combo and ORIGEN_DATOS. "G" is present only when MONTURAS is "X". ALROZAFFS mode drops "M"
    ''' and "C".
    ''' </summary>
    Private Sub FormasEspesoresView_IsVisibleChanged(sender As Object, e As System.Windows.DependencyPropertyChangedEventArgs) Handles Me.IsVisibleChanged
        ' The event also fires when the view is hidden, so these edits happen on both show and
        ' hide. They change the resource dictionary, not the order, except when a current "S"
        ' choice is cleared.
        If DataContext.pedido.besmaxima Then
            If Me.Resources("formas")("") = Strings.ninguna Then
                Me.Resources("formas")("") = Strings.selecciona
            End If
            If Me.Resources("formas").containskey("S") = True Then
                Me.Resources("formas").remove("S")
            End If

            If cmbFormas.SelectedValue = "S" Then
                cmbFormas.SelectedItem = ""
                DataContext.pedido.cabfrm.ORIGEN_DATOS = ""
            End If
        Else
            If Me.Resources("formas").containskey("S") = False Then
                Me.Resources("formas").Add("S", Strings.basicas)
            End If
            If Me.Resources("formas")("") = Strings.selecciona Then
                Me.Resources("formas")("") = Strings.ninguna
            End If
        End If

        If ModelLocator.GetInstance().DatosConfig.DETALLES.MONTURAS = "X" Then
            If Me.Resources("formas").containskey("G") = False Then
                Me.Resources("formas").Add("G", Strings.segunda_gafa)
            End If
        Else
            ' Removing a missing key from the dictionary does nothing, so no ContainsKey check is
            ' needed here or for "M" and "C".
            Me.Resources("formas").Remove("G")
        End If

        If ModelLocator.GetInstance().Mode = "ALROZAFFS" Then
            Me.Resources("formas").remove("M")
            Me.Resources("formas").remove("C")
        End If

        ' The dictionary sends no change notifications, so the combo must be told to re-read its
        ' items.
        cmbFormas.Items.Refresh()
    End Sub

    ''' <summary>
    ''' With remote source "B" and no additional model yet, opens the second-glasses picker in the
    ''' remote panel. Otherwise it runs the guard sequence shared with the bevel and mounting
    ''' handlers, then the mounting screen.
    ''' </summary>
    Private Sub cbxMontura_Checked(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles cbxMontura.Checked

        If Me.DataContext.pedido.cabfrm.origen_datos = "B" AndAlso Me.DataContext.pedido.monturaAdicional.modelo = "" Then
            viewFormasRemotas.AbrirVentanaSegundaGafa()
        Else
            Dim oModel As ModelLocator = ModelLocator.GetInstance()

            ' Guards shared by the checkbox handlers. The handler exits when frames are enabled
            ' but no model is chosen, the source is not "G", the order is read-only, or another
            ' handler is changing a checkbox from code.
            If oModel.DatosConfig.DETALLES.MONTURAS = "X" And oModel.pedido.CABFRM.MODELO = "" Then
                Exit Sub
            End If

            If oModel.pedido.CABFRM.ORIGEN_DATOS <> "G" Then
                Exit Sub
            End If

            If Not oModel.pedido.EDITABLE Then
                Exit Sub
            End If

            If oModel.bMonTyBiselAbierto Then
                Exit Sub
            End If

            If Me.DataContext.pedido.cabfrm.origen_datos = "G" Then
                ' The mounting screen may change SERVIR_GAFA, BISEL or MONTAJE; the check that
                ' follows reads the result.
                Call Utilidades.PantallaMontaje(oModel.pedido, Me.DataContext.puedeVerMontaje)
            End If

            'Si no tiene servir gafa añadido es que no hay segunda gafa.
            If oModel.pedido.CABIN.SERVIR_GAFA = "" Then
                ' Desactiva Montura y evento checked se ejecuta otra vez lo que origina
                ' que vuelva a buscar la segunda gafa.
                oModel.bMonTyBiselAbierto = True
                Me.cbxMontura.IsChecked = False
                oModel.bMonTyBiselAbierto = False
            End If
        End If


    End Sub

    ''' <summary>
    ''' For source "B", unchecking clears the additional frame and disables the remote panel's state
    ''' button and frame text. This runs before the guards, so it also happens during a change made
    ''' from code.
    ''' </summary>
    Private Sub cbxMontura_Unchecked(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles cbxMontura.Unchecked
        If Me.DataContext.pedido.CABFRM.ORIGEN_DATOS = "B" Then
            With Me.DataContext.pedido.MonturaAdicional
                .MARCA = ""
                .MODELO = ""
                .CALIBRE = ""
                .COLOR_TXT = ""
                .EAN11 = ""
                .PUENTE = ""
            End With

            viewFormasRemotas.btnEstado.IsEnabled = False
            viewFormasRemotas.txtMonturaSeleccionada.IsEnabled = False
        End If

        Dim oModel As ModelLocator = ModelLocator.GetInstance()

        If oModel.DatosConfig.DETALLES.MONTURAS = "X" And oModel.pedido.CABFRM.MODELO = "" Then
            Exit Sub
        End If

        If oModel.pedido.CABFRM.ORIGEN_DATOS <> "G" Then
            Exit Sub
        End If

        If Not oModel.pedido.EDITABLE Then
            Exit Sub
        End If

        If oModel.bMonTyBiselAbierto Then
            Exit Sub
        End If

        If Me.DataContext.pedido.cabfrm.origen_datos = "G" Then
            Call Utilidades.PantallaMontaje(oModel.pedido, Me.DataContext.puedeVerMontaje)
        End If

        ' The box is re-checked only if the mounting screen left SERVIR_GAFA marked.
        If oModel.pedido.CABIN.SERVIR_GAFA = "X" Then
            ' Cuando el evento Unchecked se ejecuta es porque quiere despreciar la segunda gafa
            ' y hay otra vez que volver a activar montura para que el evento
            ' Checked vuelva a ser chequeado.
            oModel.bMonTyBiselAbierto = True
            Me.cbxMontura.IsChecked = True
            oModel.bMonTyBiselAbierto = False
        End If
    End Sub

    ''' <summary>
    ''' Same guards as the frame handler. After the mounting screen, a blank BISEL means the bevel
    ''' was not confirmed, so the box is unchecked again under the flag.
    ''' </summary>
    Private Sub chkBiselar_Checked(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles chkBiselar.Checked
        Dim oModel As ModelLocator = ModelLocator.GetInstance()

        If oModel.DatosConfig.DETALLES.MONTURAS = "X" And oModel.pedido.CABFRM.MODELO = "" Then
            Exit Sub
        End If

        If oModel.pedido.CABFRM.ORIGEN_DATOS <> "G" Then
            Exit Sub
        End If

        If Not oModel.pedido.EDITABLE Then
            Exit Sub
        End If

        If oModel.bMonTyBiselAbierto Then
            Exit Sub
        End If

        If Me.DataContext.pedido.cabfrm.origen_datos = "G" Then
            Call Utilidades.PantallaMontaje(ModelLocator.GetInstance().pedido, Me.DataContext.puedeVerMontaje)
        End If

        If ModelLocator.GetInstance().pedido.CABIN.BISEL = "" Then
            ModelLocator.GetInstance().bMonTyBiselAbierto = True
            Me.chkBiselar.IsChecked = False
            ModelLocator.GetInstance().bMonTyBiselAbierto = False
            Exit Sub
        End If


    End Sub

    Private Sub chkBiselar_Unchecked(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles chkBiselar.Unchecked
        Dim oModel As ModelLocator = ModelLocator.GetInstance()

        ' Unchecking the bevel always clears MONTAJE, even when a guard below exits.
        oModel.pedido.CABIN.MONTAJE = ""

        If oModel.DatosConfig.DETALLES.MONTURAS = "X" And oModel.pedido.CABFRM.MODELO = "" Then
            Exit Sub
        End If

        If oModel.pedido.CABFRM.ORIGEN_DATOS <> "G" Then
            Exit Sub
        End If

        If Not oModel.pedido.EDITABLE Then
            Exit Sub
        End If

        If oModel.bMonTyBiselAbierto Then
            Exit Sub
        End If

        If Me.DataContext.pedido.cabfrm.origen_datos = "G" Then
            Call Utilidades.PantallaMontaje(ModelLocator.GetInstance().pedido, Me.DataContext.puedeVerMontaje)
        End If

        ' If the mounting screen kept the bevel marked, the box is checked again under the flag so
        ' its own handler does nothing.
        If ModelLocator.GetInstance().pedido.CABIN.BISEL = "X" Then
            ModelLocator.GetInstance().bMonTyBiselAbierto = True
            Me.chkBiselar.IsChecked = True
            ModelLocator.GetInstance().bMonTyBiselAbierto = False
            Exit Sub
        End If

    End Sub

    Private Sub cbxMontaje_Checked(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles cbxMontaje.Checked
        Dim oModel As ModelLocator = ModelLocator.GetInstance()

        ' Checking mounting always marks the bevel, before any guard can exit.
        oModel.pedido.CABIN.BISEL = "X"

        If oModel.DatosConfig.DETALLES.MONTURAS = "X" And oModel.pedido.CABFRM.MODELO = "" Then
            Exit Sub
        End If

        If oModel.pedido.CABFRM.ORIGEN_DATOS <> "G" Then
            Exit Sub
        End If

        If Not oModel.pedido.EDITABLE Then
            Exit Sub
        End If

        If oModel.bMonTyBiselAbierto Then
            Exit Sub
        End If

        If Me.DataContext.pedido.cabfrm.origen_datos = "G" Then
            Call Utilidades.PantallaMontaje(ModelLocator.GetInstance().pedido, Me.DataContext.puedeVerMontaje)
        End If

        ' A blank MONTAJE after the screen means mounting was not confirmed, so the box reverts to
        ' unchecked.
        If ModelLocator.GetInstance().pedido.CABIN.MONTAJE = "" Then
            ModelLocator.GetInstance().bMonTyBiselAbierto = True
            Me.cbxMontaje.IsChecked = False
            ModelLocator.GetInstance().bMonTyBiselAbierto = False
            Exit Sub
        End If

    End Sub

    Private Sub cbxMontaje_Unchecked(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles cbxMontaje.Unchecked
        Dim oModel As ModelLocator = ModelLocator.GetInstance()

        If oModel.DatosConfig.DETALLES.MONTURAS = "X" And oModel.pedido.CABFRM.MODELO = "" Then
            Exit Sub
        End If

        If oModel.pedido.CABFRM.ORIGEN_DATOS <> "G" Then
            Exit Sub
        End If

        If Not oModel.pedido.EDITABLE Then
            Exit Sub
        End If

        If oModel.bMonTyBiselAbierto Then
            Exit Sub
        End If

        If Me.DataContext.pedido.cabfrm.origen_datos = "G" Then
            Call Utilidades.PantallaMontaje(ModelLocator.GetInstance().pedido, Me.DataContext.puedeVerMontaje)
        End If

        ' The box is re-checked if the screen kept MONTAJE marked, so the order and the checkbox
        ' stay in agreement.
        If ModelLocator.GetInstance().pedido.CABIN.MONTAJE = "X" Then
            ModelLocator.GetInstance().bMonTyBiselAbierto = True
            Me.cbxMontaje.IsChecked = True
            ModelLocator.GetInstance().bMonTyBiselAbierto = False
            Exit Sub
        End If

    End Sub


    Private Sub cbxMontaje2_Checked(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles cbxMontaje2.Checked
        ' Checking the second mounting box re-enables the bevel checkbox.
        chkBiselar.IsEnabled = True
    End Sub

    Private Sub cbxMontaje2_Unchecked(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles cbxMontaje2.Unchecked
        ' Only the "S" and "F" sources clear the bevel and lock its checkbox when this box is
        ' unchecked; other sources keep BISEL unchanged.
        If ModelLocator.GetInstance().pedido.cabfrm.origen_datos = "S" Or ModelLocator.GetInstance().pedido.cabfrm.origen_datos = "F" Then
            ModelLocator.GetInstance().pedido.CABIN.BISEL = ""
            chkBiselar.IsEnabled = False
        End If

    End Sub

    Private Sub FormasEspesoresView_Loaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded

    End Sub
End Class
End Namespace
