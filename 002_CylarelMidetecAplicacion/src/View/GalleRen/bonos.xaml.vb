Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.DataVisualization.Charting
Imports System.Windows.Data
Imports System.Windows.Media
Imports System.Windows.Media.Imaging

Namespace View.GalleRen
Partial Public Class Bonos
    Private sURLVALRIRIA As String = ""
    Private oWS As ValriRia.Service1
    Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        ' Inicializar la conexión con el servicio web
        Try
            ' A missing or unreadable setting is swallowed here and leaves the URL empty.
            sURLVALRIRIA = System.Configuration.ConfigurationManager.AppSettings("URLWebServiceBRIDAVIA")
        Catch ex As Exception
        End Try
        ' oWS stays Nothing when the setting is missing or empty. Bonos_Loaded calls it outside
        ' any Try, so the setting is required for this screen.
        If Not String.IsNullOrEmpty(sURLVALRIRIA) Then
            oWS = New ValriRia.Service1
            oWS.Url = sURLVALRIRIA
        End If
        primeraVez = True
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub

    ''' <summary>
    ''' Rebuilds the chart from ListaBonosIM. Each voucher gets two single-point bar series under
    ''' the key "DESCRIPCION-BONO": consumed (colour 3, orange) and remaining (colour 4, olive).
    ''' </summary>
    Private Sub MuestraGraficaBonos()
        ' Series are cleared first, so a null list leaves an empty chart rather than stale bars.
        barChartBonos.Series.Clear()

        If Model.ModelLocator.GetInstance.ListaBonosIM Is Nothing Then
            Exit Sub
        End If

        'Creamos un objeto tipo BarSeries, que será el que se añada al control.
        Dim MyBarSeries As BarSeries

        'Creamos la lista que contendrá los elementos a representar en la gráfica.
        Dim MyList As New List(Of KeyValuePair(Of String, Double))
        Dim MyKeyValuePair As KeyValuePair(Of String, Double)

        'Pasamos los datos de la lista sobre la que estamos asignando el binding a la lista que representa la gráfica.
        For Each bono In Model.ModelLocator.GetInstance.ListaBonosIM
            MyKeyValuePair = New KeyValuePair(Of String, Double)(bono.DESCRIPCION + "-" + bono.BONO, Val(bono.CANTIDAD_TOTAL_BONO))
            MyList.Add(MyKeyValuePair)
        Next


        ' Una serie para cada tipo de bono
        For Each bono In Model.ModelLocator.GetInstance.ListaBonosIM
            Dim MyLisTotales As New List(Of KeyValuePair(Of String, Double))
            Dim MyKeyValueTotales As KeyValuePair(Of String, Double)
            'Pasamos los datos de la lista sobre la que estamos asignando el binding a la lista que representa la gráfica.
            MyKeyValueTotales = New KeyValuePair(Of String, Double)(bono.DESCRIPCION + "-" + bono.BONO, Val(bono.CANTIDAD_CONSUMIDA.Replace(",", ".")))
            MyLisTotales.Add(MyKeyValueTotales)

            'Añadimos la lista como Series al control.
            MyBarSeries = New BarSeries()
            MyBarSeries.Title = "Bonos"
            ' These paths must be set before CreaToolTipBar is called, because the tooltip binds
            ' to the same "Value" and "Key" members of the KeyValuePair.
            MyBarSeries.DependentValuePath = "Value"
            MyBarSeries.IndependentValuePath = "Key"
            MyBarSeries.ItemsSource = MyLisTotales
            MyBarSeries.DataPointStyle = CreaToolTipBar(MyBarSeries, 3, Aplicacion.Resources.Strings.cantidad_consumida, bono.BONO, bono.FECFIN)
            MyBarSeries.LegendItemStyle = Nothing    ' Esto hace que no se muestre el item en la leyenda

            barChartBonos.Series.Add(MyBarSeries)

            Dim MyLisAvisos As New List(Of KeyValuePair(Of String, Double))
            Dim MyKeyValueAvisos As KeyValuePair(Of String, Double)
            'Pasamos los datos de la lista sobre la que estamos asignando el binding a la lista que representa la gráfica.
            MyKeyValueAvisos = New KeyValuePair(Of String, Double)(bono.DESCRIPCION + "-" + bono.BONO, Val(bono.CANTIDAD_TOTAL_BONO.Replace(",", ".")) - Val(bono.CANTIDAD_CONSUMIDA.Replace(",", ".")))
            MyLisAvisos.Add(MyKeyValueAvisos)
            ' tooltip bar
            Dim agotandose As Boolean = False
            Dim esfinferior As Boolean = False
            Dim dTot As Double
            Dim dCons As Double
            ' Val only reads a period as the decimal separator and stops at a comma, so "12,5"
            ' would give 12. After the replace it gives 12.5.
            dTot = Val(bono.CANTIDAD_TOTAL_BONO.Replace(",", "."))
            dCons = Val(bono.CANTIDAD_CONSUMIDA.Replace(",", "."))
            ' Fewer than 15% of the voucher left marks it as running out and draws its remaining
            ' bar with a red outline. For example, total 100 and consumed 90 gives 10 / 100 =
            ' 0.10, which is marked. A total of 0 makes the division give NaN (false) or -Infinity
            ' (true), never an exception.
            If ((dTot - dCons) / dTot) < 0.15 Then
                agotandose = True
            End If
            ' CUMPLE = "X" is passed on as esfinferior.
            If bono.CUMPLE = "X" Then
                esfinferior = True
            End If


            'Añadimos la lista como Series al control.
            MyBarSeries = New BarSeries()
            MyBarSeries.Title = "Bonos"
            MyBarSeries.DependentValuePath = "Value"
            MyBarSeries.IndependentValuePath = "Key"
            MyBarSeries.ItemsSource = MyLisAvisos
            MyBarSeries.DataPointStyle = CreaToolTipBar(MyBarSeries, 4, Aplicacion.Resources.Strings.contratados_en_vigor, bono.BONO, bono.FECFIN, agotandose, esfinferior)
            MyBarSeries.LegendItemStyle = Nothing    ' Esto hace que no se muestre el item en la leyenda

            barChartBonos.Series.Add(MyBarSeries)

        Next

        'Como no tenemos la leyenda visibles no nos carga bien la gráfica por nada mejor pongo esto que mira todas las leyendas del control y las pone no visibles
        'que fuente mas valida, Senyores !!!  http://msdn.microsoft.com/en-us/library/dd489400(v=vs.95).aspx
        For Each leyenda As LegendItem In barChartBonos.LegendItems
            leyenda.Visibility = Windows.Visibility.Collapsed
        Next
    End Sub

    ''' <summary>
    ''' Builds a BarDataPoint style. The bar is a Rectangle inside a Border. Its fill comes from
    ''' Background, set to the palette colour for iColor. Its outline is red when agotandose is set,
    ''' and otherwise taken from the border brush. The Border carries a tooltip with the key,
    ''' "sTextoBono: value", the code and the expiry date.
    ''' </summary>
    Private Function CreaToolTipBar(ByVal MyBarSeries As BarSeries, Optional ByVal iColor As Integer = 0, Optional ByVal sTextoBono As String = "AAA", Optional ByVal sCodigo As String = "", Optional ByVal sFecha As String = "", Optional ByVal agotandose As Boolean = False, Optional ByVal esfinferior As Boolean = False) As Style
        ' crear un objeto Style

        Dim MyFillColor As Brush = Brushes.Blue

        Dim MyFill As Brush = MyFillColor
        MyFill = retornaColor(iColor)

        Dim myBarStyle As New Style(GetType(BarDataPoint))

        ' crear un objeto ControlTemplate
        Dim myTemplate As New ControlTemplate(GetType(BarDataPoint))
        ' crear el visual del control padre
        Dim myBorderFactory As New FrameworkElementFactory(GetType(Border))

        ' enlazar el visual a los datos
        Dim MyBarTip As New StackPanel()
        MyBarTip.Orientation = Orientation.Vertical
        Dim MyCabecera As New StackPanel()
        MyCabecera.Orientation = Orientation.Horizontal
        Dim myContentPresenter_MB As New ContentControl()
        ' enlazar el visual a los datos
        myContentPresenter_MB.SetBinding(ContentControl.ContentProperty, New Binding(MyBarSeries.DependentValuePath))
        ' darle un formato
        myContentPresenter_MB.ContentStringFormat = sTextoBono + ": {0}"
        myContentPresenter_MB.Foreground = Brushes.Black
        MyCabecera.Children.Add(myContentPresenter_MB)
        Dim myContentPresenter_Mod As New ContentControl()
        ' enlazar el visual a los datos
        myContentPresenter_Mod.SetBinding(ContentControl.ContentProperty, New Binding(MyBarSeries.IndependentValuePath))
        ' darle un formato
        myContentPresenter_Mod.ContentStringFormat = "{0}"
        myContentPresenter_Mod.Foreground = MyFill
        Dim myContentPresenter_Part As New ContentControl()
        myContentPresenter_Part.Content = Aplicacion.Resources.Strings.codigo + ": " + sCodigo
        myContentPresenter_Part.Foreground = Brushes.Black
        Dim myContentPresenter_Fecha As New ContentControl()
        myContentPresenter_Fecha.Content = Aplicacion.Resources.Strings.caducidad + ": " + sFecha
        myContentPresenter_Fecha.Foreground = Brushes.Black
        MyBarTip.Children.Add(myContentPresenter_Mod)
        MyBarTip.Children.Add(MyCabecera)
        MyBarTip.Children.Add(myContentPresenter_Part)
        MyBarTip.Children.Add(myContentPresenter_Fecha)

        ' asignar a la propiedad ToolTop del borde
        myBorderFactory.SetValue(ToolTipService.ToolTipProperty, MyBarTip)

        ' crear el visual de la forma
        Dim myForm As New FrameworkElementFactory(GetType(System.Windows.Shapes.Rectangle))
        ' asignar el grosor y el color del borde
        myForm.SetValue(Shapes.Shape.StrokeThicknessProperty, New TemplateBindingExtension(Border.BorderThicknessProperty))
        If agotandose Then
            myForm.SetValue(Shapes.Shape.StrokeProperty, Brushes.Red)
        Else
            ' si no es de pago no manetamos el color de fondo
            myForm.SetValue(Shapes.Shape.StrokeProperty, New TemplateBindingExtension(Border.BorderBrushProperty))
        End If

        ' Fill is template-bound to Background, which the setter below fills with MyFill.
        myForm.SetValue(Shapes.Shape.FillProperty, New TemplateBindingExtension(Panel.BackgroundProperty))
        ' añadir el visual de la forma al borde
        myBorderFactory.AppendChild(myForm)

        ' registramos el visual en el template
        myTemplate.VisualTree = myBorderFactory

        ' crear un objeto Setter para asignar el template 
        Dim myTemplateSetter As New Setter()
        myTemplateSetter.Property = Control.TemplateProperty
        myTemplateSetter.Value = myTemplate

        ' añadir el estilo
        myBarStyle.Setters.Add(myTemplateSetter)


        ' crear un objeto Setter para asignar el fondo 
        Dim myBackgroundSetter As New Setter()
        myBackgroundSetter.Property = Control.BackgroundProperty
        myBackgroundSetter.Value = MyFill
        ' añadir el estilo
        myBarStyle.Setters.Add(myBackgroundSetter)

        Return (myBarStyle)
    End Function

    ''' <summary>
    ''' Maps an index to a brush. Indexes above 12 wrap with Mod 12: 13 gives 1, and 24 gives 0.
    ''' Exactly 12 stays DarkGray. Negative values match no case and stay Blue.
    ''' </summary>
    Private Function retornaColor(ByVal iColor As Integer) As Brush

        Dim myColor As Brush = Brushes.Blue

        If iColor > 12 Then
            iColor = iColor Mod 12
        End If

        Select Case iColor
            Case 0
                myColor = Brushes.Blue
            Case 1
                myColor = Brushes.Red
            Case 2
                myColor = Brushes.Green
            Case 3
                myColor = Brushes.Orange
            Case 4
                myColor = Brushes.Olive
            Case 5
                myColor = Brushes.Brown
            Case 6
                myColor = Brushes.Black
            Case 7
                myColor = Brushes.AliceBlue
            Case 8
                myColor = Brushes.BlueViolet
            Case 9
                myColor = Brushes.Pink
            Case 10
                myColor = Brushes.CadetBlue
            Case 11
                myColor = Brushes.Cyan
            Case 12
                myColor = Brushes.DarkGray
        End Select

        Return (myColor)
    End Function

    Public Sub GuardarMailBonos()
        Try
            ' A failed call, including one made while oWS is Nothing, is caught and its message
            ' shown. The checkbox state is sent as "S" or "N", and once sent it is the stored choice
            ' the checkbox shows.
            oWS.Recibir_mailings_renovacion_bono(Me.DataContext.CodigoIM, IIf(cbxGuardarOpcionMail.IsChecked, "S", "N"), Modulos.Utilidades.comprobarip(), "es-ES")
            Me.DataContext.MailingIM = IIf(cbxGuardarOpcionMail.IsChecked, "S", "N")
            MsgBox("OK")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub actualizaDatosParaInforme()
        ' traemos la lista de detalle de puntos, aplicamos el ordenamiento y la guardamos en un listado llamado ListaPuntosBonosParaImprimir
        ' traemos el nombre del cliente y la patria y la exportamos 'ClienteDetallePuntos'
        ' traemos el bono y lo exportamos
        ' traemos los datos visibles del bono y los exportamos a ' BonoDetallePuntos
        ' todos deben ser campos notificables para que se enganchen al XAML.
        Dim sColumSort As String = ""
        Dim iSentido As Integer = 1
        ' Only the first column with a sort direction counts. The list is sorted in that
        ' direction. Columns not named below keep the grid's item order.
        For Each miColumna As Microsoft.Windows.Controls.DataGridColumn In dtgPuntosBonos.Columns
            If miColumna.SortDirection IsNot Nothing Then
                sColumSort = miColumna.SortMemberPath
                If miColumna.SortDirection.Value = System.ComponentModel.ListSortDirection.Descending Then iSentido = -1
                Exit For
            End If
        Next
        Dim oListado As New List(Of clsDetallePuntosBonoIM)
        ' The grid's items are copied, so sorting for the report leaves the grid's own source
        ' untouched.
        For Each it In dtgPuntosBonos.ItemsSource
            oListado.Add(it)
        Next
        If sColumSort = "PUNTOS" Then
            oListado.Sort(Function(x, y) iSentido * x.PUNTOS.CompareTo(y.PUNTOS))
        ElseIf sColumSort = "IMPORTE" Then
            oListado.Sort(Function(x, y) iSentido * x.IMPORTE.CompareTo(y.IMPORTE))
        ElseIf sColumSort = "DESC_EDI" Then
            oListado.Sort(Function(x, y) iSentido * x.DESC_EDI.CompareTo(y.DESC_EDI))
        ElseIf sColumSort = "JERGA_EDI" Then
            oListado.Sort(Function(x, y) iSentido * x.JERGA_EDI.CompareTo(y.JERGA_EDI))
        End If

        Me.DataContext.ListaPuntosBonosParaImprimir = oListado


        Dim sCliente As String = ""
        Dim sClienteNombre As String = ""
        If cmbSolicitantePuntos.SelectedItem IsNot Nothing Then
            sCliente = "" & cmbSolicitantePuntos.SelectedItem.CLIENTE
            ' Strips leading zeros, so "000123" becomes "123". CLIENTE must contain a non-zero
            ' character, or Substring runs on an empty string and throws.
            While sCliente.Substring(0, 1) = "0" ' Borramos los ceros de delante
                sCliente = sCliente.Substring(1)
            End While

            sClienteNombre = ("" & cmbSolicitantePuntos.SelectedItem.NOMBRE).trim
        End If
        ' With no client selected, this stores " - ".
        Me.dataContext.ClienteDetallePuntos = sCliente + " - " + sClienteNombre

        Dim sBono As String = ""
        Dim sBonoDescrip As String = ""
        If cmbBono.SelectedItem IsNot Nothing Then
            sBono = "" & cmbBono.SelectedItem.BONO
            sBonoDescrip = ("" & cmbBono.SelectedItem.DESCRIP).trim
        End If
        Me.DataContext.BonoDetallePuntos = sBono + " - " + sBonoDescrip

    End Sub
    Private Sub ImprimirListadoPuntosBonos()
        ' actualizar los objetos
        actualizaDatosParaInforme()
        ' llamar a la impresión
        Me.DataContext.ImprimirListadoPuntosBonos()
    End Sub
    Dim primeraVez As Boolean = True
    Private Sub Bonos_Loaded(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        ' Loaded can fire while the control is hidden. Nothing is loaded in that case.
        If Not Me.IsVisible Then Exit Sub

        If Me.IsVisible Then
            Modulos.Utilidades.GuardaRegistroUsos(Model.ModelLocator.GetInstance.Cliente.CLIENTE, "", "GALLEREN", Now, Now, "Entra en BONOS", "Bonos.xaml.vb", "", "", "", "", "", "", "", "", "")
            ' Only sales organisation "0803" gets an avatar. It is read from avatar<CLIENTE>.png
            ' in FolderAlroza. Any failure building the image is ignored, and the avatar stays
            ' collapsed.
            If Model.ModelLocator.GetInstance.AreaVenta.ORG_VENTA = "0803" Then
                Try
                    Dim oUri As New Uri(Modulos.Utilidades.FolderAlroza + "\" & "avatar" + Model.ModelLocator.GetInstance.AreaVenta.datosCliente.CLIENTE & ".png")
                    Dim oImagen As New BitmapImage(oUri)
                    AvatarGestora.Source = oImagen
                    AvatarGestora.Visibility = Visibility.Visible
                Catch ex As Exception
                End Try
                Model.ModelLocator.GetInstance.mensaje_ayuda_gestora = "*#@*"
                Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte1 = "*"
                Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte2 = "*"
                Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte3 = "*"
                Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte4 = "*"
                Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte5 = "*"
                Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte6 = "*"
                parte1.Text = Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte1
                parte2.Text = Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte2
                parte3.Text = Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte3
                parte4.Text = Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte4
                parte5.Text = Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte5
                parte6.Text = Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte6
                Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren = " " + Aplicacion.Resources.Strings.galleren + " "
            Else
                ' This branch differs from the one above only in the text given to the six message
                ' parts.
                Model.ModelLocator.GetInstance.mensaje_ayuda_gestora = "*#@*"
                Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte1 = "*#@*"
                Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte2 = "*#@*"
                Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte3 = "*#@*"
                Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte4 = "*#@*"
                Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte5 = "*#@*"
                Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte6 = "*#@*"
                parte1.Text = Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte1
                parte2.Text = Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte2
                parte3.Text = Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte3
                parte4.Text = Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte4
                parte5.Text = Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte5
                parte6.Text = Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren_parte6
                Model.ModelLocator.GetInstance.mensaje_ayuda_gestora_galleren = " " + Aplicacion.Resources.Strings.galleren + " "
            End If
        End If
        ' The points expander is forced open only until the first voucher selection, which clears
        ' primeraVez.
        If primeraVez Then
            Me.DataContext.PuntosBonosExpandido = True
        End If

        ' A null or empty points list binds the grid to a new empty list instead.
        If Me.DataContext.listapuntosbonos Is Nothing Then
            Dim ListaDetallePuntosBono As New List(Of clsDetallePuntosBonoIM)
            dtgPuntosBonos.ItemsSource = ListaDetallePuntosBono
        ElseIf Me.DataContext.listapuntosbonos.count = 0 Then
            Dim ListaDetallePuntosBono As New List(Of clsDetallePuntosBonoIM)
            dtgPuntosBonos.ItemsSource = ListaDetallePuntosBono
        End If
        ' VB compares Nothing as equal to "", so this also covers a combo with no selection.
        If cmbSolicitante_bonos.SelectedValue = "" Then
            For Each item In Me.DataContext.oListaClientesIM
                If item.CLIENTE = Model.ModelLocator.GetInstance.Cliente.CLIENTESAP Then
                    cmbSolicitante_bonos.SelectedItem = item
                    Exit For
                End If
            Next
        End If
        Dim IP_status_session As String = ""
        ' Any answer other than "OK" starts the login workflow on the currently selected tab,
        ' unless a login is already open.
        IP_status_session = oWS.MantenerSesionActiva_IP_IM(Me.DataContext.CodigoIM, Modulos.Utilidades.comprobarip())
        If IP_status_session <> "OK" Then
            If Me.DataContext.abiertoLogin = False Then
                Dim tabselected As Integer = Me.DataContext.view.MainTab.SelectedIndex
                Me.datacontext.changeWorkFlowlogin(0, tabselected)
            End If
        End If
        ' On arrival from a renewal banner, BanerARenovar indexes ListaBonosCli to preselect the
        ' client and voucher in the renewal view. The flag is then cleared so this happens only
        ' once.
        If Model.ModelLocator.GetInstance.VieneDeRenovarBono Then
            viewRenovarBonos.cmbSolicitante.SelectedValue = Model.ModelLocator.GetInstance.ListaBonosCli(Model.ModelLocator.GetInstance.BanerARenovar).CLIENTE
            viewRenovarBonos.cmbBono.SelectedItem = Model.ModelLocator.GetInstance.ListaBonosCli(Model.ModelLocator.GetInstance.BanerARenovar)

            Dim bonoSeleccionado = viewRenovarBonos.cmbBono.SelectedItem
            viewRenovarBonos.ActualizaForm()
            Model.ModelLocator.GetInstance.VieneDeRenovarBono = False
        End If

        MuestraGraficaBonos()

        ' With the points section collapsed, no client is preselected for points.
        If Not viewDetallePuntosAlert.IsExpanded Then
            Exit Sub
        End If
        If cmbSolicitantePuntos.SelectedValue = "" And Me.DataContext.oListaClientesIM.count = 2 Then
            ' Seleccionamos al cliente que no es la aspa, ya que el combo viene con valores -- y ese cliente que se busque por el número. 
            For Each item In Me.DataContext.oListaClientesIM
                If item.CLIENTE = Model.ModelLocator.GetInstance.Cliente.CLIENTESAP Then
                    cmbSolicitantePuntos.SelectedItem = item
                    Exit For
                End If
            Next
        End If

    End Sub

    Private Sub cmbSolicitante_bonos_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)
        If Not Me.IsVisible Then Exit Sub
        Dim MyClien As String = cmbSolicitante_bonos.SelectedValue
        Dim sCliente As String = ""
        ' Skips leading zeros, so "000123" becomes "123". Each character is compared with the
        ' number 0, so the value must be digits only. A value of all zeros leaves sCliente empty.
        For i As Integer = 0 To MyClien.Length - 1
            If MyClien.Substring(i, 1) <> 0 Then
                sCliente = MyClien.Substring(i, MyClien.Length - i)
                Exit For
            End If
        Next
        ' The client's voucher list is reloaded first so the chart is redrawn from the new data.
        Modulos.Utilidades.BuscaListaBonosCLiIM(sCliente)
        MuestraGraficaBonos()
    End Sub
    Private Sub viewDetallePuntosAlert_Collapsed(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles viewDetallePuntosAlert.Collapsed
        ' No hace nada sigilosa sin ser novia de NADIE ...
    End Sub
    Private Sub viewDetallePuntosAlert_Expanded(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles viewDetallePuntosAlert.Expanded

        ' 1º cargar los datos sobre los selector

        'Es el caso cuando abrimos por primera vez la pantalla de BONOS la autoselección está hecha en cmbSolicitante_bonos , cmbBono , cmbSolicitantePuntos
        'Si cuando se muestra la pantalla de puntos el combo selector está vacio entonces recuperamos el valor de cmbSolicitante_bonos para que salga en la pantalla de puntos
        If cmbSolicitantePuntos.SelectedValue = "" And Me.DataContext.oListaClientesIM.count = 2 Then
            ' Seleccionamos al cliente que no es la aspa, ya que el combo viene con valores -- y ese cliente que se busque por el número. 
            For Each item In Me.DataContext.oListaClientesIM
                If item.CLIENTE = Model.ModelLocator.GetInstance.Cliente.CLIENTESAP Then
                    cmbSolicitantePuntos.SelectedItem = item
                    Exit For
                End If
            Next
        End If

        BuscaPuntosBonos(cmbSolicitante_bonos.SelectedValue, cmbBono.SelectedValue)
    End Sub
    ''' <summary>
    ''' Fills dtgPuntosBonos with the voucher's points, taken from the cache when possible and
    ''' otherwise from the web service. A missing client or voucher after a cache miss leaves the
    ''' grid unchanged.
    ''' </summary>
    Private Function BuscaPuntosBonos(ByVal sCliente As String, ByVal sBono As String) As Boolean
        ' 20120906 NO puede ser con base de datos, como se dijo que todos los datos estaban ya en GalleRen, que no haría falta ir a la DDBB
        ' la función para buscar quita ceros del cliente.

        If Me.DataContext.listapuntosbonos IsNot Nothing Then
            For Each item In Me.DataContext.listapuntosbonos
                If item.BONO = sBono Then
                    Dim oListaBono As New List(Of clsDetallePuntosBonoIM)
                    For Each it In Me.DataContext.listapuntosbonos
                        If it.bono = sBono Then
                            oListaBono.Add(it)
                        End If
                    Next
                    dtgPuntosBonos.ItemsSource = oListaBono
                    Exit Function
                End If
            Next
        End If

        ' Si llega a este punto es que la lista de puntos está precargada y las gestoras buscan en una lista de clientes y bonos
        ' la lista de bonos no está en el cliente.

        If String.IsNullOrEmpty(sCliente) Or String.IsNullOrEmpty(sBono) Then
            Exit Function
        End If


        Modulos.Utilidades.netejaZeros(sCliente)

        Dim ListaWSDetallePuntosBono As New ValriRia.respuestaListaDetallePuntosBonos
        Dim respuesta As Integer = -9

        Dim _datosPedido As New ClassLibraryAlroza.EntidadesAlroza.clsDatosObtenerFacturasIM
        With _datosPedido
            .sClienteManager = Me.DataContext.codigoIM
            .org_ventas = Me.DataContext.organizacionIM
            .sCanal = Me.DataContext.canalIM
            .sSector = Me.DataContext.sectorIM
            .sFactura = sBono
            .sIP = Modulos.Utilidades.comprobarip
            .sIdioma = "ES"
        End With
        ' Esto es para que espere un segundo o dos
        Modulos.Utilidades.AbrirVentanaEspera(Modulos.Enumeraciones.eServicios.eGalleRenBuscarDetallesPuntosBonos, Aplicacion.Resources.Strings.ventana_espera_esperar, respuesta, "", Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, Nothing, "", "", "", Nothing, "", "", "", Nothing, Nothing, False, Nothing, "", "", "", "", "", Nothing, Nothing, ListaWSDetallePuntosBono, _datosPedido)

        'gestion de peticion de WS
        Dim oListaPuntosBono As New List(Of clsDetallePuntosBonoIM)
        Dim entPuntosBono As clsDetallePuntosBonoIM
        ' Service rows are kept only when ListaPuntosBonos already exists. Otherwise the grid gets
        ' an empty list.
        If Not Me.DataContext.ListaPuntosBonos Is Nothing Then
            ' Una llamada y los fuerzo
            If Not ListaWSDetallePuntosBono.listaRespuestaDetallePuntosBonos Is Nothing Then
                Dim WSDetallePuntosBono As ValriRia.clsDetallePuntosBono
                For Each WSDetallePuntosBono In ListaWSDetallePuntosBono.listaRespuestaDetallePuntosBonos
                    entPuntosBono = New clsDetallePuntosBonoIM

                    With WSDetallePuntosBono
                        entPuntosBono.BONO = .BONO
                        ' Each row stores the client value as it stands after netejaZeros.
                        entPuntosBono.CLIENTE = sCliente
                        entPuntosBono.DESC_EDI = .DESC_EDI
                        entPuntosBono.IMPORTE = .IMPORTE
                        entPuntosBono.JERGA_EDI = .JERGA_EDI
                        entPuntosBono.PUNTOS = .PUNTOS
                    End With


                    ' Rows without a product description go neither to the cache nor to the grid.
                    ' FiltrarPuntos skips them by the same rule.
                    If ("" & entPuntosBono.DESC_EDI).Trim = "" Then

                    Else
                        ' Appending here fills the cache that the loop above reads, so the next
                        ' selection of this voucher makes no service call.
                        Me.DataContext.listapuntosbonos.add(entPuntosBono)
                        oListaPuntosBono.Add(entPuntosBono)
                    End If
                Next
            End If
        End If
        dtgPuntosBonos.ItemsSource = oListaPuntosBono


    End Function
    Private Function FiltrarPuntos() As Boolean
        If Me.DataContext.ListaPuntosBonos Is Nothing Then
            Exit Function
        End If

        ' Builds a Like pattern. For example, "prog " becomes "*PROG*" and matches "LENTE
        ' PROGRESIVA". Trim only drops trailing spaces because the leading "*" is already in
        ' place. An empty filter gives "**", which matches every row. The characters ?, # and [ in
        ' the filter act as Like wildcards.
        Dim sFiltro As String = ("*" & Me.DataContext.FiltroProductoPuntos).ToString.ToUpper.Trim + "*"
        Dim oListaFiltrada As New List(Of clsDetallePuntosBonoIM)
        For Each item As clsDetallePuntosBonoIM In Me.DataContext.ListaPuntosBonos
            ' Only rows of the voucher selected in cmbBono are considered.
            If "" & item.BONO <> cmbBono.SelectedValue Then Continue For
            If ("" & item.DESC_EDI).Trim = "" Then
                'no disponemos de una descripcion de producto a filtrar.
                Continue For
            End If
            ' Both sides are upper-cased, so the match ignores case.
            If (("" & item.JERGA_EDI).ToUpper Like sFiltro) _
                Or (("" & item.DESC_EDI).ToUpper Like sFiltro) Then
                oListaFiltrada.Add(item)
            End If
        Next
        dtgPuntosBonos.ItemsSource = oListaFiltrada
    End Function
    Public Sub ActualizaForm()
        Dim sBonoSel As String = String.Empty
        sBonoSel = cmbBono.SelectedValue
        For Each item In Model.ModelLocator.GetInstance.ListaBonosIM
            If item.BONO = sBonoSel Then
                Exit For
            End If
        Next

    End Sub

    Private Sub cmbBono_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs) Handles cmbBono.SelectionChanged
        ' cuando se selecciona un bono hay que buscar los puntos.

        Me.ActualizaForm()


        ' Volcar los datos del bono seleccionado 

        Dim myArgs As New System.Windows.RoutedEventArgs
        ' The Expanded handler is reused to reload the points for the new voucher. It runs even
        ' while the expander is collapsed, and the sender is Nothing.
        Dim obj
        viewDetallePuntosAlert_Expanded(obj, myArgs)
        ' The first voucher selection ends the first-time auto-expand in Bonos_Loaded.
        primeraVez = False
    End Sub

    Private Sub cmbSolicitantePuntos_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs) Handles cmbSolicitantePuntos.SelectionChanged
        ' Al cambiar el solicitante primero descarga el valor (con el nuevo valor) y Luego accede al objeto de seleccion de bonos para refrescar los datos.
        If Not Me.IsVisible Then Exit Sub

        ' The leading zeros are cleaned before the client's voucher list is looked up.
        Dim MyClien As String = cmbSolicitantePuntos.SelectedValue
        Modulos.Utilidades.netejaZeros(MyClien)
        Modulos.Utilidades.BuscaListaBonosCLiIM(MyClien)

        ' The voucher combo is rebound before the null check, so a client without vouchers leaves
        ' it empty.
        cmbBono.ItemsSource = Model.ModelLocator.GetInstance.ListaBonosCliIM
        If Model.ModelLocator.GetInstance.ListaBonosCliIM Is Nothing Then
            Exit Sub
        Else
            ' A single voucher is selected automatically. That selection raises
            ' cmbBono_SelectionChanged, which loads its points.
            If cmbBono.SelectedValue = "" And Model.ModelLocator.GetInstance.ListaBonosCliIM.Count = 1 Then
                cmbBono.SelectedItem = Model.ModelLocator.GetInstance.ListaBonosCliIM(0)

            End If
        End If

    End Sub

    Private Class datos
        Public Property Valor As Integer
        Public Property Clave As String
    End Class
End Class
End Namespace
