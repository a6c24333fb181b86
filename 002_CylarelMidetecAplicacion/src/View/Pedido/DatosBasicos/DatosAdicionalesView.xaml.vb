' Builds an order's additional-data form at run time. Each grid's DataContext is a list of
' OFT_LENDAT rows, and each row becomes a label plus an input control bound two-way to a field of
' the order in the view's DataContext. Grid_DataContextChanged empties and rebuilds a grid, puts
' mandatory rows in GridDA and the rest in GridDAOpcionales, and sets shared flags on the
' ModelLocator singleton. CalculaEnablesDA then uses the configured fitting-position mode and the
' defaults checkbox to decide whether fitting-position rows stay editable. addToContainer lays out
' each row, controlsfactory picks the input control, and createBinding fills empty order fields
' with the row's default before binding them; clicking either checkbox rebuilds GridDA or toggles
' the optional rows' visibility.
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Data
Imports System.Windows.Media
Imports System.Windows.Media.Imaging
Imports Cylarel.Midetec.Aplicacion.Componentes
Imports Cylarel.Midetec.Aplicacion.Converters
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.View.Comun

Namespace View.Pedido.DatosBasicos
''' <summary>
''' Code-behind of the view. Me.DataContext is used late-bound, so at run time the view model must
''' expose pedido, bestacomparando and the bMuestra… flags read and written here.
''' </summary>
Public Class DatosAdicionalesView

    ''' <summary>
    ''' Runs for whichever grid's DataContext changed, so one call rebuilds only that grid. The mode
    ''' flags it computes live on the ModelLocator singleton and are shared by every grid and by the
    ''' compare view.
    ''' </summary>
    Private Sub Grid_DataContextChanged(sender As Object, e As DependencyPropertyChangedEventArgs)
        ' Each new row list starts with optional rows hidden. The
        ' bMuestraDatosAdicionalesOpcionales flag set on the next line drives their visibility
        ' through CreateBindingVisibilitat.
        cbxDatosOpcionales.IsChecked = False
        Me.DataContext.bMuestraDatosAdicionalesOpcionales = False
        ' Stays True until the end of this method, so CambiaEstadoControles returns at once if it
        ' is reached during the rebuild.
        bVieneDeCambiarJerga = True
        'Habilitar o no el check de Bloquear datos por defecto
        If ModelLocator.GetInstance().DatosConfig.CONFIGURACION.TIPO_POS_USO = "" Then
            ' With TIPO_POS_USO empty or "1" the defaults box starts checked, with "2" or "3"
            ' unchecked, and any other value leaves it as it was.
            cbxValoresPorDefecto.IsChecked = True
        ElseIf ModelLocator.GetInstance().DatosConfig.CONFIGURACION.TIPO_POS_USO = "1" Then
            cbxValoresPorDefecto.IsChecked = True
        ElseIf ModelLocator.GetInstance().DatosConfig.CONFIGURACION.TIPO_POS_USO = "2" Then
            cbxValoresPorDefecto.IsChecked = False
        ElseIf ModelLocator.GetInstance().DatosConfig.CONFIGURACION.TIPO_POS_USO = "3" Then
            cbxValoresPorDefecto.IsChecked = False
        End If

        'END Habilitar o no el check de Bloquear datos por defecto
        'Habilitar o no el check de Bloquear datos por defecto
        If Me.DataContext.pedido.CABIN.CHKB_POSUSO = "X" Then
            ' This runs after the configuration-based choice. An order whose CHKB_POSUSO is "X"
            ' therefore has the defaults box checked when its rows are built, and any other value
            ' builds them unchecked.
            cbxValoresPorDefecto.IsChecked = True
        Else
            cbxValoresPorDefecto.IsChecked = False
        End If

        'END Habilitar o no el check de Bloquear datos por defecto
        ModelLocator.GetInstance().bHiHaValorsPerDefecte = False
        ' Baseline only. CalculaEnablesDA below may lower it once the first pass has found out
        ' whether any fitting-position defaults exist.
        ModelLocator.GetInstance().bEnableValoresPorDefecto = True
        Dim sender2 As Grid = sender
        ' The grid's DataContext must be a List(Of OFT_LENDAT). Me.DataContext, in contrast, is
        ' the view's order model.
        Dim _array As List(Of OFT_LENDAT) = sender2.DataContext
        ' Controls are emptied while still bound and then unbound. A two-way binding can therefore
        ' carry the emptied value back to its source before it is removed.
        clearBindings(sender2.Children)
        sender2.Children.Clear()
        sender2.RowDefinitions.Clear()
        ModelLocator.GetInstance().bMuestraGraduacionResultante = False
        Me.DataContext.bMuestraCbxDatosOpcionales = False
        Dim bHayPosicionUso As Boolean = False
        ' First pass: only computes flags, so that CalculaEnablesDA and the row builder see the
        ' whole list's state before any control exists.
        For Each item As OFT_LENDAT In _array
            ' Example: POSICION_USO "X" with VALOR_DEFECTO "1.5" sets bHiHaValorsPerDefecte, while
            ' a default made only of spaces does not, because of the Trim.
            If item.VALOR_DEFECTO.Trim <> "" And item.POSICION_USO = "X" Then
                ModelLocator.GetInstance().bHiHaValorsPerDefecte = True
            End If
            If item.POSICION_USO = "X" Then
                ModelLocator.GetInstance().bMuestraGraduacionResultante = True
                bHayPosicionUso = True
            End If
            If item.OBLIGATORIO <> "X" Then
                Me.DataContext.bMuestraCbxDatosOpcionales = True
            End If

            ' When the configuration's ISOTIPO is "S", an ISOTIPO row writes "X" into both eyes of
            ' the order before the controls are bound to that field.
            If item.BAPI_STRUCT = "ZES_OJO_INPUT" And item.BAPI_CAMPO = "ISOTIPO" Then
                If ModelLocator.GetInstance().DatosConfig.DETALLES.ISOTIPO = "S" Then
                    Me.DataContext.pedido.ojoinderecho.isotipo = "X"
                    Me.DataContext.pedido.ojoinizquierdo.isotipo = "X"
                End If
            End If
        Next

        ' Must follow the loop, because it reads bHiHaValorsPerDefecte and sets
        ' bEnableValoresPorDefecto, which is passed to every addToContainer call below.
        Me.CalculaEnablesDA()

        ' Only the current mode's flag is set, from the whole shared list, so the run for either
        ' grid gives the same value. addToContainer sets it again for each fitting-position row
        ' it builds, and the check after the loop compares both modes.
        If Me.DataContext.bestacomparando Then
            ModelLocator.GetInstance().bDatosPosicionUsoEnComparar = bHayPosicionUso
        Else
            ModelLocator.GetInstance().bDatosPosicionUsoEnPrincipal = bHayPosicionUso
        End If

        Dim iRow As Integer = 0
        For Each carac As OFT_LENDAT In _array
            ' ALT_PAS is forced to be mandatory, so it always lands in GridDA and its row never
            ' gets the optional-visibility binding.
            If carac.BAPI_CAMPO = "ALT_PAS" Then carac.OBLIGATORIO = "X"
            ' GridDA keeps only rows with OBLIGATORIO "X", and GridDAOpcionales keeps only the
            ' others. A row thus appears in exactly one of the two grids. Rows are numbered only
            ' over the kept items, so there are no empty grid rows.
            If carac.OBLIGATORIO <> "X" And sender2.Name = GridDA.Name Then Continue For
            If carac.OBLIGATORIO = "X" And sender2.Name = GridDAOpcionales.Name Then Continue For
            Dim oRowDefinition As New RowDefinition
            oRowDefinition.Height = Windows.GridLength.Auto

            sender2.RowDefinitions.Add(oRowDefinition)
            ' Enablement follows the value just computed by CalculaEnablesDA. The final argument
            ' is True, so per-eye rows get their separator.
            addToContainer(sender2, carac, iRow, ModelLocator.GetInstance().bEnableValoresPorDefecto, cbxValoresPorDefecto.IsChecked, True)
            iRow += 1
        Next

        ' Compare mode has fitting-position rows but the main order has none, so the resultant
        ' graduation is hidden even if the first pass turned it on.
        If ModelLocator.GetInstance().bDatosPosicionUsoEnComparar And Not ModelLocator.GetInstance().bDatosPosicionUsoEnPrincipal Then
            ModelLocator.GetInstance().bMuestraGraduacionResultante = False
        End If
        bVieneDeCambiarJerga = False
    End Sub
    ''' <summary>
    ''' Guard flag shared by the two rebuild paths. It is True only during Grid_DataContextChanged.
    ''' </summary>
    Dim bVieneDeCambiarJerga As Boolean = False

    ''' <summary>
    ''' Rebuilds a grid after the defaults checkbox changes. Unlike the DataContext handler, it
    ''' keeps the order values of rows with an empty Tag. It also passes bBorrar True, so per-eye
    ''' rows rebuilt here keep their separator.
    ''' </summary>
    Private Sub CambiaEstadoControles(sender As Object)
        ' Recomputes the enable flags from the new checkbox state before rebuilding, so
        ' fitting-position rows are built enabled or disabled to match the click.
        If bVieneDeCambiarJerga Then Exit Sub
        'Te el chekx pulsat
        Me.CalculaEnablesDA()

        Dim sender2 As Grid = sender

        Dim _array As List(Of OFT_LENDAT) = sender2.DataContext
        ' Passing False leaves controls with an empty Tag untouched. Only controls whose Tag holds
        ' a POSICION_USO value are emptied and unbound here.
        clearBindings(sender2.Children, False)
        sender2.Children.Clear()
        sender2.RowDefinitions.Clear()
        Dim iRow As Integer = 0
        For Each carac As OFT_LENDAT In _array
            If carac.OBLIGATORIO <> "X" And sender2.Name = "GridDA" Then Continue For
            If carac.OBLIGATORIO = "X" And sender2.Name = "GridDAOpcionales" Then Continue For
            Dim oRowDefinition As New RowDefinition
            oRowDefinition.Height = Windows.GridLength.Auto
            sender2.RowDefinitions.Add(oRowDefinition)
            ' Enablement comes from the bEnableValoresPorDefecto value just recomputed. Whether a
            ' default is blanked is decided inside addToContainer from the checkbox itself.
            addToContainer(sender2, carac, iRow, ModelLocator.GetInstance().bEnableValoresPorDefecto, ModelLocator.GetInstance().bMuestraValoresPorDefecto, True)
            iRow += 1
        Next
    End Sub

    ''' <summary>
    ''' Decides from the configured fitting-position mode whether the defaults checkbox is shown and
    ''' whether fitting-position rows are editable. It does this only when the data has
    ''' fitting-position defaults; without them it only hides the checkbox and leaves
    ''' bEnableValoresPorDefecto as it was.
    ''' </summary>
    Private Sub CalculaEnablesDA()
        If ModelLocator.GetInstance().bHiHaValorsPerDefecte Then
            ModelLocator.GetInstance().bEnableValoresPorDefecto = True
            ' Mode "" or "1" (after Trim): the checkbox is shown and editability simply follows
            ' it. For example, with the box unchecked the fitting-position rows are built disabled
            ' and empty.
            If (ModelLocator.GetInstance().DatosConfig.CONFIGURACION.TIPO_POS_USO.Trim = "" Or ModelLocator.GetInstance().DatosConfig.CONFIGURACION.TIPO_POS_USO.Trim = "1") Then 'NORMAL:
                ModelLocator.GetInstance().bMuestraCBXPosicionUso = True
                If cbxValoresPorDefecto.IsChecked Then
                    ModelLocator.GetInstance().bEnableValoresPorDefecto = True
                Else
                    ModelLocator.GetInstance().bEnableValoresPorDefecto = False
                End If

            ElseIf (ModelLocator.GetInstance().DatosConfig.CONFIGURACION.TIPO_POS_USO.Trim = "2") Then 'Fusión:
                ModelLocator.GetInstance().bMuestraCBXPosicionUso = True
                If cbxValoresPorDefecto.IsChecked = False Then
                    ModelLocator.GetInstance().bEnableValoresPorDefecto = False
                Else
                    ModelLocator.GetInstance().bEnableValoresPorDefecto = True
                    ModelLocator.GetInstance().bMuestraGraduacionResultante = True
                End If

            ElseIf (ModelLocator.GetInstance().DatosConfig.CONFIGURACION.TIPO_POS_USO.Trim = "3") Then 'Ingenieria
                ModelLocator.GetInstance().bMuestraCBXPosicionUso = False
                ModelLocator.GetInstance().bEnableValoresPorDefecto = True
            ElseIf (ModelLocator.GetInstance().DatosConfig.CONFIGURACION.TIPO_POS_USO.Trim = "99") Then 'Editar todo
                ModelLocator.GetInstance().bMuestraCBXPosicionUso = False
                ModelLocator.GetInstance().bEnableValoresPorDefecto = True
            End If
        Else
            ' No fitting-position defaults: there is nothing to lock, so the checkbox is hidden.
            ModelLocator.GetInstance().bMuestraCBXPosicionUso = False
        End If
    End Sub
    ''' <summary>
    ''' UNIDAD_MEDIDA "CHB" always gives a check box. Otherwise a text box is used only when
    ''' VALOR_DESDE, VALOR_HASTA and STEP are all empty, so setting any one of them selects the
    ''' stepper, which then parses all three as numbers. bapiParam is the eye suffix ("D", "I" or
    ''' empty) passed on to createBinding.
    ''' </summary>
    Private Function controlsfactory(item As OFT_LENDAT, Optional bapiParam As String = "") As Control
        If item.UNIDAD_MEDIDA = "CHB" Then 'Check:
            Return createCheckBox(item, bapiParam)
        End If
        If (String.IsNullOrEmpty(item.VALOR_DESDE) And String.IsNullOrEmpty(item.VALOR_HASTA) And String.IsNullOrEmpty(item.STEP)) Then
            Return createTextBox(item, bapiParam)
        Else
            Return createStepper(item, bapiParam)
        End If
    End Function
    Private Function createStepper(ByVal caracteristicas As OFT_LENDAT, bapi_param As String) As NumericStepper
        Dim stepper As New NumericStepper
        With stepper
            ' Range values use "." as decimal mark and are converted to the current culture first.
            ' Under a comma culture "0.25" becomes "0,25" and parses as 0.25; under a dot culture
            ' the Replace changes nothing.
            .MinValue = Decimal.Parse(caracteristicas.VALOR_DESDE.Replace(".", System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator))
            .MaxValue = Decimal.Parse(caracteristicas.VALOR_HASTA.Replace(".", System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator))
            .StepValue = Decimal.Parse(caracteristicas.STEP.Replace(".", System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator))
            .Margin = New Thickness(0, 0, 0, 4)
            .VerticalAlignment = Windows.VerticalAlignment.Center
            .sNombreVariable = caracteristicas.NOM_PARAM
            ' The Tag holds the row's POSICION_USO, which clearBindings checks to decide what
            ' CambiaEstadoControles empties.
            .Tag = caracteristicas.POSICION_USO
            ' The first call only tests whether the sanitized BAPI_CAMPO is an acceptable name.
            ' The second passes the Name property ByRef, and VB copies the result back into it.
            If BuscaNombre(caracteristicas.BAPI_CAMPO, "") Then
                BuscaNombre(caracteristicas.BAPI_CAMPO, .Name)
            End If
        End With
        createBinding(stepper, caracteristicas, bapi_param)
        Return stepper
    End Function

    ''' <summary>
    ''' Replaces each listed separator with an underscore, for example "A.B 1" becomes "A_B_1". It
    ''' returns True with the result in sNombreFinal only if assigning it as a control Name
    ''' succeeds. If that assignment throws, the exception is swallowed, the result stays False and
    ''' sNombreFinal is not changed.
    ''' </summary>
    Private Function BuscaNombre(ByVal sNombreInicial As String, ByRef sNombreFinal As String) As Boolean
        Try
            BuscaNombre = False

            Dim oSeparadores As New List(Of String)

            oSeparadores.Add(" "): oSeparadores.Add(":"): oSeparadores.Add(".")
            oSeparadores.Add("*"): oSeparadores.Add("'"): oSeparadores.Add(",")
            oSeparadores.Add(";"): oSeparadores.Add("/"): oSeparadores.Add("+")

            For Each sSeparador As String In oSeparadores
                sNombreInicial = sNombreInicial.Replace(sSeparador, "_")
            Next

            Dim oControl As New Control
            ' The throwaway control is used only to see whether the name is accepted. Nothing else
            ' keeps it.
            oControl.Name = sNombreInicial

            sNombreFinal = sNombreInicial

            BuscaNombre = True
        Catch ex As Exception

        End Try
    End Function
    Private Function createTextBox(ByVal caracteristicas As OFT_LENDAT, bapi_param As String) As TextBox
        Dim oTextBox As New TextBox
        With oTextBox
            .Margin = New Thickness(0, 0, 0, 4)
            .VerticalAlignment = Windows.VerticalAlignment.Center
            .Tag = caracteristicas.POSICION_USO
            ' The name built from NOM_PARAM plus the eye suffix is kept only when BAPI_CAMPO
            ' cannot serve as a name; otherwise BuscaNombre replaces it just below.
            .Name = caracteristicas.NOM_PARAM.Replace(" ", "_").Replace(".", "_").Replace("*", "_") & bapi_param
            If BuscaNombre(caracteristicas.BAPI_CAMPO, "") Then
                BuscaNombre(caracteristicas.BAPI_CAMPO, .Name)
            End If
        End With
        createBinding(oTextBox, caracteristicas, bapi_param)
        Return oTextBox

    End Function
    Private Function createLabel(ByVal caracteristicas As OFT_LENDAT) As TextBlock
        Dim oLabel As New TextBlock
        With oLabel
            .Text = caracteristicas.NOM_PARAM
            .Margin = New Thickness(0, 0, 13, 4)
            .VerticalAlignment = Windows.VerticalAlignment.Center
        End With
        Return oLabel
    End Function
    ''' <summary>
    ''' Label for the ALT_PAS row: the name text plus a help icon. The text, the icon and the whole
    ''' panel each get their own Ayuda_ALT_PAS tooltip.
    ''' </summary>
    Private Function createLabelAlt_Pas(ByVal caracteristicas As OFT_LENDAT) As StackPanel
        Dim sp As New StackPanel()

        Dim oLabel As New TextBlock
        With oLabel
            .Text = caracteristicas.NOM_PARAM
            .Margin = New Thickness(0, 0, 13, 4)
            .VerticalAlignment = Windows.VerticalAlignment.Center
            Dim ToolTipAlura As New Ayuda_ALT_PAS
            .ToolTip = ToolTipAlura
        End With

        Dim img1 As New Image()

        With img1
            .Width = 17
            .Height = 16
            Dim objStream As New MemoryStream()
            Global.Cylarel.Midetec.Aplicacion.Resources.Strings.tip_help.Save(objStream, ImageFormat.Png)
            ' Save leaves the stream positioned at its end, so it is rewound before the bitmap
            ' reads it as the icon source.
            objStream.Position = 0
            Dim bi As New BitmapImage()
            bi.BeginInit()
            bi.StreamSource = objStream
            bi.EndInit()
            .Stretch = Stretch.Uniform
            .Source = bi
            Dim ToolTipAlura As New Ayuda_ALT_PAS
            .ToolTip = ToolTipAlura
        End With

        With sp
            .Orientation = Orientation.Horizontal
            .Children.Add(oLabel)
            .Children.Add(img1)
            Dim ToolTipAlura As New Ayuda_ALT_PAS
            .ToolTip = ToolTipAlura
        End With

        Return sp
    End Function
    ''' <summary>
    ''' Label for the CVITA row. Clicking its green-arrow icon opens an external web page in the
    ''' default browser through ButtonVITA_Click.
    ''' </summary>
    Private Function createLabelCodigoVita(ByVal caracteristicas As OFT_LENDAT) As StackPanel
        Dim sp As New StackPanel()

        Dim oLabel As New TextBlock
        With oLabel
            .Text = caracteristicas.NOM_PARAM
            .Margin = New Thickness(0, 0, 13, 4)
            .VerticalAlignment = Windows.VerticalAlignment.Center
            .ToolTip = caracteristicas.NOM_PARAM
        End With

        Dim img1 As New Image()

        With img1
            .Width = 17
            .Height = 16
            Dim objStream As New MemoryStream()
            Global.Cylarel.Midetec.Aplicacion.Resources.Strings.flecha_verde_2.Save(objStream, ImageFormat.Png)
            objStream.Position = 0
            Dim bi As New BitmapImage()
            bi.BeginInit()
            bi.StreamSource = objStream
            bi.EndInit()
            .Stretch = Stretch.Uniform
            .Source = bi
            .ToolTip = "Pulsa para calcular el código Vita en el navegador"
            ' VB's relaxed delegate conversion lets a parameterless function handle MouseDown, and
            ' the event ignores its Boolean result.
            AddHandler .MouseDown, AddressOf ButtonVITA_Click
        End With

        With sp
            .Orientation = Orientation.Horizontal
            .Children.Add(oLabel)
            .Children.Add(img1)
            .ToolTip = caracteristicas.NOM_PARAM
        End With

        Return sp
    End Function

    ''' <summary>
    ''' Launches the address through the shell, so the system's default browser opens it. Nothing is
    ''' read back.
    ''' </summary>
    Private Function ButtonVITA_Click() As Boolean
        'El botó Codig Vita ha estat picat
        System.Diagnostics.Process.Start("http://www.lens-portal.example/app/maxvita")
    End Function

    Private Function ButtonAlura_Click() As Boolean
        'El botó Codig Alurea ha estat picat
        System.Diagnostics.Process.Start("http://www.optics-vendor.example/es/optics/test-visual-alura")
    End Function
    ''' <summary>
    ''' Shows the Inset help page in a modal Help window sized 700 by 550. The address comes from
    ''' the application's string resources.
    ''' </summary>
    Private Function ButtonInset_Click() As Boolean

        'El botó Codig Inset ha estat picat
        Dim oHelp As New Help
        oHelp.Width = 700
        oHelp.Height = 550
        oHelp.Text = "Inset"
        Dim url1 As Uri = New Uri(Global.Cylarel.Midetec.Aplicacion.Resources.Strings.url_ayuda_inset)
        oHelp.WebBrowser1.Navigate(url1)
        oHelp.ShowDialog()
        ' ShowDialog blocks until the window closes, so disposing right after it releases the
        ' window and its browser.
        oHelp.Dispose()
    End Function

    ''' <summary>
    ''' Same layout as the CVITA label, but the icon opens the Alura page through ButtonAlura_Click.
    ''' </summary>
    Private Function createLabelCodigoAlura(ByVal caracteristicas As OFT_LENDAT) As StackPanel
        Dim sp As New StackPanel()

        Dim oLabel As New TextBlock
        With oLabel
            .Text = caracteristicas.NOM_PARAM
            .Margin = New Thickness(0, 0, 13, 4)
            .VerticalAlignment = Windows.VerticalAlignment.Center
            .ToolTip = caracteristicas.NOM_PARAM
        End With

        Dim img1 As New Image()

        With img1
            .Width = 17
            .Height = 16
            Dim objStream As New MemoryStream()
            Global.Cylarel.Midetec.Aplicacion.Resources.Strings.flecha_verde_2.Save(objStream, ImageFormat.Png)
            objStream.Position = 0
            Dim bi As New BitmapImage()
            bi.BeginInit()
            bi.StreamSource = objStream
            bi.EndInit()
            .Stretch = Stretch.Uniform
            .Source = bi
            .ToolTip = "Pulsa para calcular el código Alura en el navegador"
            AddHandler .MouseDown, AddressOf ButtonAlura_Click
        End With

        With sp
            .Orientation = Orientation.Horizontal
            .Children.Add(oLabel)
            .Children.Add(img1)
            .ToolTip = caracteristicas.NOM_PARAM
        End With

        Return sp
    End Function

    ''' <summary>
    ''' Same layout as the other icon labels; the icon uses the help image.
    ''' </summary>
    Private Function createLabelInset(ByVal caracteristicas As OFT_LENDAT) As StackPanel
        Dim sp As New StackPanel()

        Dim oLabel As New TextBlock
        With oLabel
            .Text = caracteristicas.NOM_PARAM
            .Margin = New Thickness(0, 0, 13, 4)
            .VerticalAlignment = Windows.VerticalAlignment.Center
            .ToolTip = caracteristicas.NOM_PARAM
        End With

        Dim img1 As New Image()

        With img1
            .Width = 17
            .Height = 16
            Dim objStream As New MemoryStream()
            Global.Cylarel.Midetec.Aplicacion.Resources.Strings.tip_help.Save(objStream, ImageFormat.Png) 'iNSET
            objStream.Position = 0
            Dim bi As New BitmapImage()
            bi.BeginInit()
            bi.StreamSource = objStream
            bi.EndInit()
            .Stretch = Stretch.Uniform
            .Source = bi
            .ToolTip = "Pulsa para ver ayuda del Inset"
            ' Clicking the icon opens the modal help.
            AddHandler .MouseDown, AddressOf ButtonInset_Click
        End With

        With sp
            .Orientation = Orientation.Horizontal
            .Children.Add(oLabel)
            .Children.Add(img1)
            .ToolTip = caracteristicas.NOM_PARAM
        End With

        Return sp
    End Function

    ''' <summary>
    ''' A one-pixel-wide grey border that fills column 2 between the right-eye and left-eye controls
    ''' of a per-eye row.
    ''' </summary>
    Private Function createSeparador() As Border
        Dim oBorder As New Border
        With oBorder
            .Margin = New Thickness(0, 0, 0, 5)
            .BorderThickness = New Thickness(1)
            .SetValue(Control.BorderBrushProperty, New SolidColorBrush(System.Windows.Media.Color.FromRgb(Convert.ToByte(99), Convert.ToByte(99), Convert.ToByte(99))))
            .Width = 1
        End With
        Return oBorder
    End Function
    ''' <summary>
    ''' Unlike the text box and stepper, the check box gets no Tag, so POSICION_USO is not recorded
    ''' on it.
    ''' </summary>
    Private Function createCheckBox(ByVal caracteristicas As OFT_LENDAT, bapi_param As String) As CheckBox
        Dim cbx As New CheckBox
        With cbx
            .Margin = New Thickness(0, 0, 0, 4)
            .HorizontalAlignment = System.Windows.HorizontalAlignment.Center
            .VerticalAlignment = Windows.VerticalAlignment.Center
            .Name = caracteristicas.NOM_PARAM.Replace(" ", "_").Replace(".", "_") & bapi_param
            If BuscaNombre(caracteristicas.BAPI_CAMPO, "") Then
                BuscaNombre(caracteristicas.BAPI_CAMPO, .Name)
            End If
        End With
        createBinding(cbx, caracteristicas, bapi_param)
        Return cbx
    End Function
    ''' <summary>
    ''' A check box whose IsChecked is bound to the order's bAlturaPasilloEnabled. Its negative left
    ''' margin shifts it 40 units to the left within its cell.
    ''' </summary>
    Private Function createCheckBoxAlturaPasilloOpcional(ByVal sTitol As String) As CheckBox
        Dim cbx As New CheckBox

        With cbx
            .Margin = New Thickness(-40, 0, 0, 4)
            .HorizontalAlignment = System.Windows.HorizontalAlignment.Center
            .VerticalAlignment = Windows.VerticalAlignment.Center
        End With
        cbx.Name = "cbxAlturaPasilloOpcional"
        cbx.Content = sTitol
        cbx.Visibility = Windows.Visibility.Visible
        CreateBindingCheckBoxALTPAS(cbx)
        Return cbx
    End Function
    ''' <summary>
    ''' Adds one characteristic as a grid row: the label in column 0, then either right-eye,
    ''' separator and left-eye controls in columns 1 to 3, or one control spanning them. The row
    ''' index must already have a RowDefinition in oGrid.
    ''' </summary>
    Private Sub addToContainer(ByRef oGrid As Grid, carac As OFT_LENDAT, row As Integer, Optional ByVal bEnabled As Boolean = True, Optional ByVal bDefecto As Boolean = True, Optional ByRef bBorrar As Boolean = True)
        ' Cleared on each row. Nothing in this method sets it back to True.
        Me.DataContext.bTieneDatosAdicionalesPosUso = False

        Dim _caracteristicas As New OFT_LENDAT
        Try
            ' Works on a copy so that blanking VALOR_DEFECTO below does not change the shared row
            ' list. If deepCopy throws, the row is built from a fresh, unfilled OFT_LENDAT.
            _caracteristicas = deepCopy(carac)
        Catch ex As Exception

        End Try


        'Creem label:
        Dim tbxLabel As TextBlock = Nothing
        ' ALT_PAS, CVITA, CALURA and INSET0 get a label panel with an icon. Only the plain
        ' TextBlock case sets tbxLabel, so only plain labels are disabled further down.
        If carac.BAPI_CAMPO = "ALT_PAS" Then
            Dim spLabelAlura As StackPanel = createLabelAlt_Pas(_caracteristicas)
            ' Optional rows bind each of their elements' visibility to
            ' bMuestraDatosAdicionalesOpcionales, so the optional-data checkbox shows or hides
            ' them.
            If carac.OBLIGATORIO <> "X" Then
                CreateBindingVisibilitat(spLabelAlura)
            End If
            Grid.SetColumn(spLabelAlura, 0)
            Grid.SetRow(spLabelAlura, row)
            oGrid.Children.Add(spLabelAlura)
        ElseIf carac.BAPI_CAMPO = "CVITA" Then
            Dim spLabelVita As StackPanel = createLabelCodigoVita(_caracteristicas)
            If carac.OBLIGATORIO <> "X" Then
                CreateBindingVisibilitat(spLabelVita)
            End If
            Grid.SetColumn(spLabelVita, 0)
            Grid.SetRow(spLabelVita, row)
            oGrid.Children.Add(spLabelVita)
        ElseIf carac.BAPI_CAMPO = "CALURA" Then
            Dim spLabelAlura As StackPanel = createLabelCodigoAlura(_caracteristicas)
            If carac.OBLIGATORIO <> "X" Then
                CreateBindingVisibilitat(spLabelAlura)
            End If
            Grid.SetColumn(spLabelAlura, 0)
            Grid.SetRow(spLabelAlura, row)
            oGrid.Children.Add(spLabelAlura)
        ElseIf carac.BAPI_CAMPO = "INSET0" Then
            Dim spLabelInset As StackPanel = createLabelInset(_caracteristicas)
            If carac.OBLIGATORIO <> "X" Then
                CreateBindingVisibilitat(spLabelInset)
            End If
            Grid.SetColumn(spLabelInset, 0)
            Grid.SetRow(spLabelInset, row)
            oGrid.Children.Add(spLabelInset)
        Else
            tbxLabel = createLabel(_caracteristicas)
            If carac.OBLIGATORIO <> "X" Then
                CreateBindingVisibilitat(tbxLabel)
            End If
            Grid.SetColumn(tbxLabel, 0)
            Grid.SetRow(tbxLabel, row)
            oGrid.Children.Add(tbxLabel)
        End If

        ' IsChecked is Boolean?, so an indeterminate box gives Nothing, and If treats Nothing as
        ' False.
        Dim bValorPorDefecto As Boolean? = cbxValoresPorDefecto.IsChecked = False
        Dim bActualizaValorPorDefecto As Boolean? = If(_caracteristicas.POSICION_USO = "X", bValorPorDefecto, False)
        ' Fitting-position row with the defaults box unchecked: the copy's default is blanked, so
        ' createBinding leaves empty order fields empty instead of filling them. With the box
        ' checked, the default is written into them.
        If bActualizaValorPorDefecto Then
            _caracteristicas.VALOR_DEFECTO = ""
        End If
        ' Setting the flag for the current mode here lets the check after the build loop know
        ' which modes produced fitting-position rows.
        If _caracteristicas.POSICION_USO = "X" Then
            If Me.DataContext.bestacomparando Then
                ModelLocator.GetInstance().bDatosPosicionUsoEnComparar = True
            Else
                ModelLocator.GetInstance().bDatosPosicionUsoEnPrincipal = True
            End If
        End If

        ' NIVEL_PARAM "O" gives one control per eye, each bound to its own eye's field. Any other
        ' level gives a single control.
        If _caracteristicas.NIVEL_PARAM = "O" Then
            'Creem derecho:
            Dim DD As Control = controlsfactory(_caracteristicas, "D")
            Dim bdSeparador As Border = createSeparador()
            'Creem izquierdo:
            Dim DI As Control = controlsfactory(_caracteristicas, "I")
            'Putting controls into the grid:
            Grid.SetColumn(DD, 1)
            Grid.SetColumn(bdSeparador, 2)
            Grid.SetColumn(DI, 3)

            Grid.SetRow(DD, row)
            Grid.SetRow(bdSeparador, row)
            Grid.SetRow(DI, row)
            ' Both rebuilds pass True. The separator is still configured below
            ' even when it is not added.
            If bBorrar Then
                oGrid.Children.Add(bdSeparador)
            End If

            oGrid.Children.Add(DD)
            oGrid.Children.Add(DI)

            ' Locked fitting-position row: the controls are disabled, emptied and unbound, so a
            ' value shown earlier is removed from the screen. While still bound, the emptied value
            ' can flow back through the two-way binding.
            If ((Not bEnabled) And carac.POSICION_USO = "X") Then
                If tbxLabel IsNot Nothing Then tbxLabel.IsEnabled = False
                DD.IsEnabled = False
                DI.IsEnabled = False
                bdSeparador.IsEnabled = False
                If TypeOf DD Is TextBox Then
                    Dim textbox1 As TextBox = DD
                    textbox1.Text = ""
                    clearBinding(DD)
                ElseIf TypeOf DD Is NumericStepper Then
                    Dim textbox1 As NumericStepper = DD
                    textbox1.Value = ""
                    clearBinding(DD)
                ElseIf TypeOf DD Is CheckBox Then
                    Dim CheckBox1 As CheckBox = DD
                    CheckBox1.IsChecked = False
                    clearBinding(DD)
                End If

                If TypeOf DI Is TextBox Then
                    Dim textbox1 As TextBox = DI
                    textbox1.Text = ""
                    clearBinding(DI)
                ElseIf TypeOf DI Is NumericStepper Then
                    Dim textbox1 As NumericStepper = DI
                    textbox1.Value = ""
                    clearBinding(DI)
                ElseIf TypeOf DI Is CheckBox Then
                    Dim CheckBox1 As CheckBox = DI
                    CheckBox1.IsChecked = False
                    clearBinding(DI)
                End If
            End If
            ' Only optional rows get the visibility binding. The separator is bound too even when
            ' bBorrar kept it out of the grid.
            If carac.OBLIGATORIO <> "X" Then
                CreateBindingVisibilitat(DD)
                CreateBindingVisibilitat(DI)
                CreateBindingVisibilitat(bdSeparador)
            End If
        Else
            ' With no eye suffix and BAPI_PARAM "O", createBinding fills an empty default into
            ' both eyes and binds this single control to the field of both.
            Dim unico As Control = controlsfactory(_caracteristicas)
            ' Spanning columns 1 to 3 lets the single control take the width that the two eye
            ' controls and separator would share.
            Grid.SetColumnSpan(unico, 3)
            Grid.SetColumn(unico, 1)
            Grid.SetRow(unico, row)
            oGrid.Children.Add(unico)
            ' Same locking as in the per-eye branch, applied to the one control.
            If ((Not bEnabled) And carac.POSICION_USO = "X") Then
                If tbxLabel IsNot Nothing Then tbxLabel.IsEnabled = False
                unico.IsEnabled = False
                If ((Not bEnabled) And carac.POSICION_USO = "X") Then
                    If tbxLabel IsNot Nothing Then tbxLabel.IsEnabled = False
                    unico.IsEnabled = False

                    If TypeOf unico Is TextBox Then
                        Dim textbox1 As TextBox = unico
                        textbox1.Text = ""
                        clearBinding(unico)
                    ElseIf TypeOf unico Is NumericStepper Then
                        Dim textbox1 As NumericStepper = unico
                        textbox1.Value = ""
                        clearBinding(unico)
                    ElseIf TypeOf unico Is CheckBox Then
                        Dim CheckBox1 As CheckBox = unico
                        CheckBox1.IsChecked = False
                        clearBinding(unico)
                    End If
                End If
            End If
            If carac.OBLIGATORIO <> "X" Then
                CreateBindingVisibilitat(unico)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replaces item with valor when item is null or empty. String.IsNullOrEmpty is reached
    ''' late-bound on an Object argument.
    ''' </summary>
    Private Sub valorPorDefecto(ByRef item As Object, valor As Object)
        If String.IsNullOrEmpty(item) Then item = valor
    End Sub
    ''' <summary>
    ''' Finds the order property a control edits and binds it. BAPI_PARAM "O" targets eye data: with
    ''' no eye suffix both ojoInDerecho and ojoInIzquierdo, with "D" or "I" only that eye. Any other
    ''' BAPI_PARAM targets the CABFRM header. A target property that is null or empty first receives
    ''' VALOR_DEFECTO by reflection, so a value already in the order always wins over the default.
    ''' </summary>
    Private Sub createBinding(ByVal item As Control, ByVal caracterisitica As OFT_LENDAT, ojo As String)
        Dim nombreBapi As String = ""
        Dim nombreBapiInderecho As String = ""
        Dim textboxbinding As DependencyProperty = Nothing
        nombreBapi = ""
        nombreBapiInderecho = ""
        If caracterisitica.BAPI_PARAM = "O" Then
            If String.IsNullOrEmpty(ojo) Then
                nombreBapi = "DataContext.pedido.ojoInDerecho." & caracterisitica.BAPI_CAMPO
                nombreBapiInderecho = "DataContext.pedido.ojoInIzquierdo." & caracterisitica.BAPI_CAMPO
                ' BAPI_CAMPO must name a public property of the eye object, because the result of
                ' GetProperty is used without a check.
                If String.IsNullOrEmpty(DataContext.pedido.ojoInDerecho.GetType.
                                    GetProperty(caracterisitica.BAPI_CAMPO).GetValue(DataContext.pedido.ojoInDerecho, Nothing)) Then
                    DataContext.pedido.ojoInDerecho.GetType.GetProperty(caracterisitica.BAPI_CAMPO).
                        SetValue(DataContext.pedido.ojoInDerecho, caracterisitica.VALOR_DEFECTO, Nothing)
                End If
                If String.IsNullOrEmpty(DataContext.pedido.ojoInIzquierdo.GetType.
                                    GetProperty(caracterisitica.BAPI_CAMPO).GetValue(DataContext.pedido.ojoInIzquierdo, Nothing)) Then
                    DataContext.pedido.ojoInIzquierdo.GetType.GetProperty(caracterisitica.BAPI_CAMPO).
                        SetValue(DataContext.pedido.ojoInIzquierdo, caracterisitica.VALOR_DEFECTO, Nothing)
                End If
            Else
                If ojo.Equals("D") Then
                    nombreBapi = "DataContext.pedido.ojoInDerecho." & caracterisitica.BAPI_CAMPO
                    If String.IsNullOrEmpty(DataContext.pedido.ojoInDerecho.GetType.GetProperty(caracterisitica.BAPI_CAMPO).GetValue(DataContext.pedido.ojoInDerecho, Nothing)) Then
                        DataContext.pedido.ojoInDerecho.GetType.GetProperty(caracterisitica.BAPI_CAMPO).SetValue(DataContext.pedido.ojoInDerecho, caracterisitica.VALOR_DEFECTO, Nothing)
                    End If
                End If
                If ojo.Equals("I") Then
                    nombreBapi = "DataContext.pedido.ojoInIzquierdo." & caracterisitica.BAPI_CAMPO
                    If String.IsNullOrEmpty(DataContext.pedido.ojoInIzquierdo.GetType.GetProperty(caracterisitica.BAPI_CAMPO).GetValue(DataContext.pedido.ojoInIzquierdo, Nothing)) Then
                        DataContext.pedido.ojoInIzquierdo.GetType.GetProperty(caracterisitica.BAPI_CAMPO).SetValue(DataContext.pedido.ojoInIzquierdo, caracterisitica.VALOR_DEFECTO, Nothing)
                    End If
                End If

            End If
        Else
            ' Header-level rows ignore the eye suffix and always bind to CABFRM.
            nombreBapi = "DataContext.pedido.CABFRM." & caracterisitica.BAPI_CAMPO
            If String.IsNullOrEmpty(DataContext.pedido.CABFRM.GetType.GetProperty(caracterisitica.BAPI_CAMPO).GetValue(DataContext.pedido.CABFRM, Nothing)) Then
                DataContext.pedido.CABFRM.GetType.GetProperty(caracterisitica.BAPI_CAMPO).SetValue(DataContext.pedido.CABFRM, caracterisitica.VALOR_DEFECTO, Nothing)
            End If
        End If
        ' Picks the value property by control type: Text for text boxes, Value for steppers,
        ' IsChecked for check boxes.
        If TypeOf item Is TextBox Then
            textboxbinding = TextBox.TextProperty
        ElseIf TypeOf item Is NumericStepper Then
            textboxbinding = NumericStepper.ValueProperty
        ElseIf TypeOf item Is CheckBox Then
            textboxbinding = ToggleButton.IsCheckedProperty
        End If
        ' A control already bound on that property keeps its current binding.
        If Not (BindingOperations.IsDataBound(item, textboxbinding)) Then
            If Not String.IsNullOrEmpty(nombreBapiInderecho) Then
                ' One control for both eyes: it shows the right eye's field and writes into both.
                Dim textBinding As New MultiBinding()
                Dim ambosOjos As New AmbosOjosConverter()
                textBinding.Mode = BindingMode.TwoWay
                textBinding.UpdateSourceTrigger = UpdateSourceTrigger.PropertyChanged
                textBinding.Converter = ambosOjos
                ' The paths are read from the enclosing DatosAdicionalesView's DataContext, not the
                ' grid's. The grid's DataContext is the OFT_LENDAT list, so paths that start with
                ' "DataContext.pedido" only resolve through the view.
                For Each ruta As String In {nombreBapi, nombreBapiInderecho}
                    textBinding.Bindings.Add(New Binding(ruta) With {.RelativeSource = New RelativeSource(RelativeSourceMode.FindAncestor, GetType(DatosAdicionalesView), 1)})
                Next
                If TypeOf item Is CheckBox Then
                    Dim convertir As New CharToBoolConverter()
                    ambosOjos.Conversor = convertir
                End If
                BindingOperations.SetBinding(item, textboxbinding, textBinding)
            Else
                ' Example: ojo "D" and field F give the path DataContext.pedido.ojoInDerecho.F,
                ' resolved from the enclosing view as in the two-eye case. Check boxes convert
                ' between the stored character and the bool through CharToBoolConverter.
                Dim textBinding As New Binding(nombreBapi)
                textBinding.Mode = BindingMode.TwoWay
                textBinding.UpdateSourceTrigger = UpdateSourceTrigger.PropertyChanged
                textBinding.RelativeSource = New RelativeSource(RelativeSourceMode.FindAncestor, GetType(DatosAdicionalesView), 1)
                If TypeOf item Is CheckBox Then
                    Dim convertir As New CharToBoolConverter()
                    textBinding.Converter = convertir
                End If
                BindingOperations.SetBinding(item, textboxbinding, textBinding)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Binds a check box's IsChecked two-way to the order's bAlturaPasilloEnabled, resolved through
    ''' the enclosing view.
    ''' </summary>
    Private Sub CreateBindingCheckBoxALTPAS(ByVal item As Control)
        Dim textboxbinding As DependencyProperty = Nothing
        textboxbinding = ToggleButton.IsCheckedProperty

        If Not (BindingOperations.IsDataBound(item, textboxbinding)) Then
            Dim textBinding As New Binding("DataContext.pedido.bAlturaPasilloEnabled")
            textBinding.Mode = BindingMode.TwoWay
            textBinding.UpdateSourceTrigger = UpdateSourceTrigger.PropertyChanged
            textBinding.RelativeSource = New RelativeSource(RelativeSourceMode.FindAncestor, GetType(DatosAdicionalesView), 1)
            BindingOperations.SetBinding(item, textboxbinding, textBinding)
        End If
    End Sub
    ''' <summary>
    ''' Binds visibility to the same bAlturaPasilloEnabled flag through
    ''' VisibilityOppositeHiddenConverter, so it follows the ALT_PAS check box.
    ''' </summary>
    Private Sub CreateBindingALTPASEnabled(ByVal item As Control)
        Dim textboxbinding As DependencyProperty = Nothing
        textboxbinding = VisibilityProperty

        If Not (BindingOperations.IsDataBound(item, textboxbinding)) Then
            Dim textBinding As New Binding("DataContext.pedido.bAlturaPasilloEnabled")
            textBinding.Mode = BindingMode.TwoWay
            textBinding.UpdateSourceTrigger = UpdateSourceTrigger.PropertyChanged
            textBinding.RelativeSource = New RelativeSource(RelativeSourceMode.FindAncestor, GetType(DatosAdicionalesView), 1)
            Dim oConv As New VisibilityOppositeHiddenConverter()
            textBinding.Converter = oConv
            BindingOperations.SetBinding(item, textboxbinding, textBinding)
        End If
    End Sub
    ''' <summary>
    ''' Binds an element's visibility to the view model's bMuestraDatosAdicionalesOpcionales through
    ''' VisibilityOppositeCollapsedConverter. It takes Object so that both label panels and input
    ''' controls can be passed.
    ''' </summary>
    Private Sub CreateBindingVisibilitat(ByVal item As Object)
        Dim textboxbinding As DependencyProperty = Nothing
        textboxbinding = VisibilityProperty

        If Not (BindingOperations.IsDataBound(item, textboxbinding)) Then
            Dim textBinding As New Binding("DataContext.bMuestraDatosAdicionalesOpcionales")
            textBinding.Mode = BindingMode.TwoWay
            textBinding.UpdateSourceTrigger = UpdateSourceTrigger.PropertyChanged
            textBinding.RelativeSource = New RelativeSource(RelativeSourceMode.FindAncestor, GetType(DatosAdicionalesView), 1)
            Dim oConv As New VisibilityOppositeCollapsedConverter()
            textBinding.Converter = oConv
            BindingOperations.SetBinding(item, textboxbinding, textBinding)
        End If
    End Sub
    ''' <summary>
    ''' Removes the binding on the value property that matches the control type. Callers pass only
    ''' controls built by controlsfactory, so one of the three properties always applies.
    ''' </summary>
    Private Sub clearBinding(ByVal item As Control)
        Dim oPropiedad As DependencyProperty = Nothing
        If TypeOf item Is TextBox Then
            oPropiedad = TextBox.TextProperty
        ElseIf TypeOf item Is NumericStepper Then
            oPropiedad = NumericStepper.ValueProperty
        ElseIf TypeOf item Is CheckBox Then
            oPropiedad = ToggleButton.IsCheckedProperty
        End If
        If BindingOperations.IsDataBound(item, oPropiedad) Then
            BindingOperations.ClearBinding(item, oPropiedad)
        End If
    End Sub
    ''' <summary>
    ''' Empties each input control and then removes its binding; other children such as labels and
    ''' separators are skipped. With bClear False, controls whose Tag is empty are left as they are.
    ''' </summary>
    Private Sub clearBindings(ByVal items As UIElementCollection, Optional bClear As Boolean = True)
        For Each item As UIElement In items
            If TypeOf item Is TextBox Then
                Dim oTextBox As TextBox = item
                If (Not bClear) And (oTextBox.Tag = "") Then Continue For
                oTextBox.Text = ""
                clearBinding(item)
            ElseIf TypeOf item Is NumericStepper Then
                Dim oStepper As NumericStepper = item
                If (Not bClear) And (oStepper.Tag = "") Then Continue For
                oStepper.Value = ""
                clearBinding(item)
            ElseIf TypeOf item Is CheckBox Then
                Dim oCheckBox As CheckBox = item
                If (Not bClear) And (oCheckBox.Tag = "") Then Continue For
                oCheckBox.IsChecked = False
                clearBinding(item)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Only GridDA is rebuilt. GridDAOpcionales keeps its controls until its own DataContext
    ''' changes.
    ''' </summary>
    Private Sub cbxValoresPorDefecto_Click(sender As Object, e As RoutedEventArgs) Handles cbxValoresPorDefecto.Click
        CambiaEstadoControles(GridDA)
    End Sub

    ''' <summary>
    ''' Mirrors the checkbox into the flag that optional rows' visibility is bound to. An
    ''' indeterminate state counts as unchecked.
    ''' </summary>
    Private Sub cbxDatosOpcionales_Click(sender As Object, e As RoutedEventArgs) Handles cbxDatosOpcionales.Click
        If cbxDatosOpcionales.IsChecked Then
            Me.DataContext.bMuestraDatosAdicionalesOpcionales = True
        Else
            Me.DataContext.bMuestraDatosAdicionalesOpcionales = False
        End If
    End Sub

    Public Sub New()

        ' Esta llamada es exigida por el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub
End Class
End Namespace
