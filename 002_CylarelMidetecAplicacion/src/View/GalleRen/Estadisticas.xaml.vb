' A WPF user control that shows a customer's monthly consumption and service statistics for a
' chosen range of at most twelve months. The constructor fills the year and month selectors and
' creates the web-service client when the URL setting is present. On Loaded the control records
' the visit and keeps the remote session alive, switching to login when the service does not
' answer OK. BuscarEstadisticas checks the range and stores it on the DataContext, and
' buscarEstadisticas2 then fetches the data and feeds three paths: PreparaLLista builds a tree of
' total rows that PresentaNivel and ContraerFilas filter into the grid, PintaLineas with fesResum
' and buscaValoresLineaSuplementos builds the monthly line series with their checkboxes, and
' PintaTarta draws the pies. The DataContext is used late-bound throughout, so its members are
' resolved only at run time.
Imports Cylarel.Midetec.Aplicacion.ValriRia
Imports System.Configuration
Imports System.Web.Services
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports System.Data
Imports System.Globalization
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports WpfCustomControlLibrary1
Imports WpfControls
Imports System.Windows.Markup
Imports System.Windows.Controls.DataVisualization.Charting


Namespace View.GalleRen
Partial Public Class Estadisticas
    Inherits System.Windows.Controls.UserControl

    ''' <summary>
    ''' Fills the four range selectors after InitializeComponent, because the combos must exist
    ''' first. Both year combos share one list instance, and both month combos share another.
    ''' </summary>
    Sub New()
        InitializeComponent()
        Dim kvp As KeyValuePair(Of Short, String)
        Dim kvp2 As KeyValuePair(Of String, Short)

        Try
            ' Reading the setting is wrapped, so a configuration failure leaves the URL at its
            ' empty initial value. In that case no client is created below.
            sURLVALRIRIA = ConfigurationManager.AppSettings("URLWebServiceBRIDAVIA")
        Catch ex As Exception
        End Try
        ' A missing setting comes back as Nothing and is caught here too. oWS then stays Nothing,
        ' and Estadisticas_Loaded skips the keep-alive call.
        If Not String.IsNullOrEmpty(sURLVALRIRIA) Then
            oWS = New ValriRia.Service1
            oWS.Url = sURLVALRIRIA
        End If

        Dim listaYears As New List(Of KeyValuePair(Of String, Short))
        ' Offers four years, the current year Y and the three before it, Y-3 to Y. Key holds the
        ' year text that BuscarEstadisticas splices into the date string, and Value holds the
        ' number the combo shows.
        For i As Int32 = Now.Year - 3 To Now.Year
            kvp2 = New KeyValuePair(Of String, Short)(i.ToString(), i)
            listaYears.Add(kvp2)
        Next i
        Me.anyo_desde.ItemsSource = listaYears
        Me.anyo_desde.SelectedValue = "Key"
        Me.anyo_desde.DisplayMemberPath = "Value"

        Me.anyo_hasta.ItemsSource = listaYears
        Me.anyo_hasta.SelectedValue = "Key"
        Me.anyo_hasta.DisplayMemberPath = "Value"


        Dim listaMeses As New List(Of KeyValuePair(Of Short, String))
        For i1 As Int32 = 1 To 12
            ' Parses the first of each month in a fixed year with the day-first en-GB culture, so
            ' the string built for month 3 reads as the first of March. Format then writes that
            ' month's name in the current culture, upper-cased. Key keeps the month number 1-12
            ' for the date string.
            kvp = New KeyValuePair(Of Short, String)(i1, Format(Date.Parse("01/" + i1.ToString().PadLeft(2, "0") + "/2016", New System.Globalization.CultureInfo("en-GB", False)), "MMMMM").ToUpper())
            listaMeses.Add(kvp)
        Next i1
        Me.mes_desde.ItemsSource = listaMeses
        Me.mes_desde.SelectedValue = "Key"
        Me.mes_desde.DisplayMemberPath = "Value"

        Me.mes_hasta.ItemsSource = listaMeses
        Me.mes_hasta.SelectedValue = "Key"
        Me.mes_hasta.DisplayMemberPath = "Value"
    End Sub

    ''' <summary>
    ''' Service URL from the application settings. It stays empty when the setting is missing or
    ''' unreadable.
    ''' </summary>
    Dim sURLVALRIRIA As String = ""
    ''' <summary>
    ''' Web-service client. It is Nothing when no URL is configured, and then Estadisticas_Loaded
    ''' leaves before the keep-alive call.
    ''' </summary>
    Dim oWS As ValriRia.Service1
    ''' <summary>
    ''' Service-statistics answer, held in a field rather than a local. buscarEstadisticas2 reads it
    ''' after the second request, and it keeps the last answer between searches.
    ''' </summary>
    Dim EstadisticasServicio As ValriRia.clsRespuestaEstadisticaServicio
    ''' <summary>
    ''' Full tree of total rows built by PreparaLLista. PresentaNivel sorts it, and both
    ''' PresentaNivel and ContraerFilas change the flags on its rows.
    ''' </summary>
    Dim oLListaPreparada As New List(Of FilaCompleta)
    ''' <summary>
    ''' The rows currently shown in dg1, a subset of oLListaPreparada. The list is cleared and
    ''' refilled in place, never replaced, so the grid has to be rebound to see a change.
    ''' </summary>
    Dim oLListaPreparadaDetall As New List(Of FilaCompleta)
    Dim primeraVez As Boolean = True
    ''' <summary>
    ''' Runs only while the control is visible, so a Loaded event raised while it is hidden neither
    ''' records a use nor checks the session. The help text depends on the sales organisation of the
    ''' current sales area.
    ''' </summary>
    Private Sub Estadisticas_Loaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        If Not IsVisible Then : Exit Sub : End If
        If IsVisible = True Then
            GuardaRegistroUsos(ModelLocator.GetInstance().Cliente.CLIENTE, "", "GALLEREN", Now(), Now(), "Entra en ESTADISTICAS", "Estadisticas.xaml.vb", "", "", "", "", "", "", "", "", "")

            If ModelLocator.GetInstance().AreaVenta.ORG_VENTA = "0803" Then
                ModelLocator.GetInstance().mensaje_ayuda_gestora = " " + Aplicacion.Resources.Strings.galleren + " "
            Else
                ModelLocator.GetInstance().mensaje_ayuda_gestora = "*#@*"
            End If
        End If

        'Control del logout por inactividad
        Dim rdo As String = ""
        If oWS Is Nothing Then : Exit Sub : End If
        ' Keep-alive call that sends the IM code and this machine's IP. Any answer other than "OK"
        ' is treated as an ended session.
        rdo = oWS.MantenerSesionActiva_IP_IM(Me.DataContext.CodigoIM, comprobarip())

        ' Switches to the login workflow only when the DataContext reports that login is not
        ' already open. The parent GalleRenView's current tab index is passed along with the
        ' module.
        If rdo <> "OK" AndAlso Me.DataContext.abiertoLogin = False Then
            Dim oView As GalleRenView = CType(Me.DataContext.view, GalleRenView)
            Dim p_value As Integer
            p_value = oView.MainTab.SelectedIndex
            Me.DataContext.ChangeWorkFlowlogin(Constantes.Modulos.GalleRen, p_value)
        End If

    End Sub

#Region "Estadisticas"
    Private Sub BuscarEstadisticas()
        ' SelectedValuePath is never set, so SelectedValue is the whole KeyValuePair and .key is
        ' read late-bound. For years that is the year text; for months it is the number 1-12.
        ' Month 3 gives "01/3/" plus the year, which en-GB reads day first as the first of March.
        ' All four combos need a selection; while any of them is empty the search does not run.
        If mes_desde.SelectedValue Is Nothing OrElse anyo_desde.SelectedValue Is Nothing OrElse mes_hasta.SelectedValue Is Nothing OrElse anyo_hasta.SelectedValue Is Nothing Then : Exit Sub : End If
        ' Stores both month starts on the DataContext, and buscarEstadisticas2 reads them back as
        ' FECHA_REC2_LOW and FECHA_REC2_HI. Visual Basic late binding ignores case, so both
        ' spellings reach the same members.
        Me.DataContext.fecha_rec2_low = Date.Parse("01/" & mes_desde.SelectedValue.key & "/" & anyo_desde.SelectedValue.key, New System.Globalization.CultureInfo("en-GB", False))
        Me.DataContext.fecha_rec2_hi = Date.Parse("01/" & mes_hasta.SelectedValue.key & "/" & anyo_hasta.SelectedValue.key, New System.Globalization.CultureInfo("en-GB", False))
        ' Both dates are the first day of their month, so the difference below counts whole
        ' calendar months from one month start to the other.
        Dim dc As Date = CDate(Me.DataContext.fecha_rec2_hi)
        Dim dc02 As Date = CDate(Me.DataContext.fecha_rec2_low)
        Dim iMonths As Long = DateDiff(DateInterval.Month, dc02, dc)

        ' DateDiff counts month boundaries crossed. January to December of one year gives 11 and
        ' passes; January to the next January gives 12 and is refused. At most twelve calendar
        ' months are accepted, so each month fills its own cons_m column without mixing years. A
        ' "to" month earlier than the "from" month gives a negative count and is also refused.
        If iMonths >= 12 OrElse iMonths < 0 Then
            MsgBox(Aplicacion.Resources.Strings.periodo_maximo_es_un_año)
            Exit Sub
        End If


        ' Reached only with all four selections made and a range accepted by the check above.
        buscarEstadisticas2()
    End Sub
    ''' <summary>
    ''' Asks for the consumption (code 202) and service (code 203) statistics of the chosen months,
    ''' then fills the grid at level 1, one line chart per family group with its checkboxes, and the
    ''' pie charts with their totals. Service errors are shown as a message.
    ''' </summary>
    Private Sub buscarEstadisticas2()
        Try
            ' The value -9 is passed as the id argument to both waiting-window calls.
            Dim id As Integer = -9
            Dim oRespuesta As ValriRia.clsRespuestaEstadisticas = Nothing
            ' One request object serves both service calls. It carries the IM code, sales
            ' organisation, channel and sector from the DataContext, the two month starts, this
            ' machine's IP and the Spanish language code.
            Dim oDatos As New ClassLibraryAlroza.EntidadesAlroza.clsDatosObtenerFacturasIM
            With oDatos
                .sClienteManager = Me.DataContext.CodigoIM
                .org_ventas = Me.DataContext.organizacionIM
                .sCanal = Me.DataContext.canalIM
                .sSector = Me.DataContext.sectorIM
                .dFechaInicio = Me.DataContext.FECHA_REC2_LOW
                .dFechaFin = Me.DataContext.FECHA_REC2_HI
                .sIP = comprobarip()
                .sIdioma = "ES"
            End With
            ' Requests the consumption statistics into oRespuesta. oRespuesta starts as Nothing
            ' and is read straight after, so if this call leaves it unfilled the next read throws
            ' and the Catch shows the message.
            AbrirVentanaEspera(Enumeraciones.eServicios.eGalleRenBuscarEstadisticas, Aplicacion.Resources.Strings.ventana_espera_esperar, _
                               id, "", Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, Nothing, "", "", "", Nothing, "", "", "", Nothing, Nothing, False, Nothing, "", "", "", "", "", Nothing, Nothing, oRespuesta, oDatos)
            ' Requests the service statistics with the same request object into the
            ' EstadisticasServicio field. It runs only after the first call has returned.
            AbrirVentanaEspera(Enumeraciones.eServicios.eGalleRenBuscarEstadisticasServicio, Aplicacion.Resources.Strings.ventana_espera_esperar, _
                               id, "", Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, Nothing, "", "", "", Nothing, "", "", "", Nothing, Nothing, False, Nothing, "", "", "", "", "", Nothing, Nothing, EstadisticasServicio, oDatos)

            ' Grid: the level tree of the consumption, shown at level 1.
            PreparaLLista(oRespuesta.LISTACONSUMOS, oLListaPreparada)
            ' PreparaLLista has just replaced oLListaPreparada through its ByRef parameter.
            ' PresentaNivel1 then shows the level-1 rows and the total row.
            PresentaNivel1()

            ' Line charts: the progressive and the single-vision families of the consumption, and
            ' every supplement family.
            PintaLineas(oRespuesta.LISTACONSUMOS, "PROGRES", barChartProgresivos, stkProgresivos, AddressOf ClicaCBXProgres)
            ' PintaLineas compares sFamilia with the upper-cased family description, so these
            ' filters must be written in upper case. The empty filter for supplements matches
            ' every family, because Contains("") is always true.
            PintaLineas(oRespuesta.LISTACONSUMOS, "MONOFOC", barChartMonofocales, stkMonofocales, AddressOf ClicaCBXMonos)
            PintaLineas(oRespuesta.LISTASUPLEMENTOS, "", barChartSuplementos, stkSuplementos, AddressOf ClicaCBXSuplem)

            ' Pies: pieces per level-1 family and the share of each order mode.
            Dim oFamilias As New List(Of KeyValuePair(Of String, Double))
            ' Groups on the level-1 description with its parenthesised code removed, so two codes
            ' with the same description merge into one slice. The "" & prefix turns Nothing into
            ' an empty string before quitaParentesis, and "0" & makes an empty piece count add 0.
            For Each oGrupo In oRespuesta.LISTACONSUMOS.GroupBy(Function(f) quitaParentesis("" & f.IM_NIVEL1))
                oFamilias.Add(New KeyValuePair(Of String, Double)(oGrupo.Key, oGrupo.Sum(Function(f) Val("0" & f.PZA_MES))))
            Next
            PintaTarta(pieChart, oFamilias)
            Dim oModos As New List(Of KeyValuePair(Of String, Double))
            ' When LISTAMODOPEDIDO is Nothing, the order-mode pie is drawn with no slices.
            ' PORCENTAJE goes through Val, so text that is not a number gives 0.
            If oRespuesta.LISTAMODOPEDIDO IsNot Nothing Then
                For Each oModo In oRespuesta.LISTAMODOPEDIDO
                    oModos.Add(New KeyValuePair(Of String, Double)(oModo.BSARK, Val(oModo.PORCENTAJE)))
                Next
            End If
            PintaTarta(pieChartPedidos, oModos)
            txt_devoluciones.Text = Aplicacion.Resources.Strings.devoluciones & ": " & oRespuesta.DEVOLUCIONES

            ' Service: orders served from stock and from the laboratory, in time and late.
            Dim oServicio = If(EstadisticasServicio.LISTASERVICIO, New ValriRia.cls_ZES_STATISTICS_SERV() {})
            Dim dCumplePack As Double = oServicio.Sum(Function(f) Val("0" & f.CUMPLE_PACK))
            Dim dDemorasPack As Double = oServicio.Sum(Function(f) Val("0" & f.DEMORAS_PACK))
            Dim dCumpleLab As Double = oServicio.Sum(Function(f) Val("0" & f.CUMPLE_LAB))
            Dim dDemorasLab As Double = oServicio.Sum(Function(f) Val("0" & f.DEMORAS_LAB))
            ' The stock total is the sum of SERVICIO_PACK. The in-time and late figures come from
            ' separate fields, so the code does not force them to add up to the total; the
            ' laboratory figures follow the same pattern.
            txt_pedido_stock.Text = Aplicacion.Resources.Strings.stock & ": " & oServicio.Sum(Function(f) Val("0" & f.SERVICIO_PACK))
            txt_en_plazo_stock.Text = "En plazo: " & dCumplePack
            txt_con_demora_stock.Text = "Con demora: " & dDemorasPack
            txt_pedidos_lab.Text = "Laboratorio: " & oServicio.Sum(Function(f) Val("0" & f.SERVICIO_LAB))
            txt_en_plazo_lab.Text = "En plazo: " & dCumpleLab
            txt_con_demora_lab.Text = "Con demora: " & dDemorasLab
            ' The stock and laboratory pies each get two slices, in time and late, drawn from the
            ' sums above.
            PintaTarta(pieChartStock, New List(Of KeyValuePair(Of String, Double)) From {
                New KeyValuePair(Of String, Double)("En plazo", dCumplePack), New KeyValuePair(Of String, Double)("Con demora", dDemorasPack)})
            PintaTarta(pieChartLab, New List(Of KeyValuePair(Of String, Double)) From {
                New KeyValuePair(Of String, Double)("En plazo", dCumpleLab), New KeyValuePair(Of String, Double)("Con demora", dDemorasLab)})
        Catch ex As Exception
            ' Any failure in the two requests or in drawing ends here with the exception text.
            ' Whatever was drawn before the failure stays on screen.
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' One line series, each with a checkbox that shows or hides it, per level-2 and level-3 group
    ''' of the level-1 families whose description contains sFamilia (every family when empty).
    ''' </summary>
    Private Sub PintaLineas(oLista() As cls_ZES_STATISTICS_BILL, sFamilia As String, oChart As Chart, oStk As StackPanel, oClick As RoutedEventHandler)
        Dim oListas As New List(Of List(Of KeyValuePair(Of String, Short)))
        Dim oTitulos As New List(Of String)
        ' Clears the chart and the checkbox panel first, so a new search replaces the previous
        ' series instead of adding to them. A Nothing list leaves both empty.
        oChart.Series.Clear()
        oStk.Children.Clear()
        If oLista Is Nothing Then Return
        ' fesResum reads the month points from LISTACONSUMOS, so this list stands there, in month
        ' order: each run of one month makes a point.
        Dim oRespuesta As New ValriRia.clsRespuestaEstadisticas With {.LISTACONSUMOS = oLista.OrderBy(Function(f) f.ANY_CNS & f.MES_CNS).ToArray()}
        ' Passes each distinct value of the first three characters of IM_NIVEL1, taken from the
        ' matching families, as the family key, and fesResum compares those same three characters.
        ' fesResum walks the unsorted oLista to find groups, but takes each point's value from the
        ' sorted copy.
        For Each sFamilia1 As String In oLista.Where(Function(f) quitaParentesis("" & f.IM_NIVEL1).ToUpper.Contains(sFamilia)).Select(Function(f) Left(f.IM_NIVEL1, 3)).Distinct.ToList
            fesResum(oLista, oRespuesta, "", Nothing, sFamilia1, "", "", Nothing, oListas, oTitulos)
        Next
        ' Creates one line series and one checkbox for each list that fesResum collected. Both
        ' carry the same title and colour index i, and the click handler later finds the series
        ' again by that title.
        For i As Integer = 0 To oListas.Count - 1
            Dim oSerie As New LineSeries
            oSerie.Title = oTitulos(i)
            oSerie.DependentValuePath = "Value"
            oSerie.IndependentValuePath = "Key"
            oSerie.ItemsSource = oListas(i)
            ' The title and both value paths are set before this call because CreaToolTipLinea
            ' reads them while building the style.
            oSerie.DataPointStyle = CreaToolTipLinea(oSerie, i)
            oChart.Series.Add(oSerie)
            ' The checkbox starts checked to match the series, which starts visible. Its text
            ' colour uses the same index as the series' points.
            Dim ocbx As New CheckBox With {.Content = oTitulos(i), .IsChecked = True, .Foreground = retornaColor(i)}
            AddHandler ocbx.Click, oClick
            oStk.Children.Add(ocbx)
        Next
    End Sub
    ''' <summary>
    ''' Replaces whatever series the chart holds with one pie series, where Key names each slice and
    ''' Value sizes it. An empty list gives an empty pie.
    ''' </summary>
    Private Sub PintaTarta(oChart As Chart, oValores As List(Of KeyValuePair(Of String, Double)))
        oChart.Series.Clear()
        Dim oSerie As New PieSeries
        oSerie.DependentValuePath = "Value"
        oSerie.IndependentValuePath = "Key"
        oSerie.ItemsSource = oValores
        oChart.Series.Add(oSerie)
    End Sub
    ''' <summary>
    ''' Setting ItemsSource to Nothing first makes the grid re-read oLListaPreparadaDetall. It is
    ''' the same List instance and raises no change notice, so assigning it again directly would not
    ''' refresh the grid.
    ''' </summary>
    Private Sub PresentaNivel1()
        PresentaNivel("1")
        Me.dg1.ItemsSource = Nothing
        Me.dg1.ItemsSource = oLListaPreparadaDetall
    End Sub
    ''' <summary>
    ''' Same steps as PresentaNivel1, but rows down to level 2 stay visible.
    ''' </summary>
    Private Sub PresentaNivel2()
        PresentaNivel("2")
        Me.dg1.ItemsSource = Nothing
        Me.dg1.ItemsSource = oLListaPreparadaDetall
    End Sub
    ''' <summary>
    ''' Same steps as PresentaNivel1, but rows down to level 3 stay visible.
    ''' </summary>
    Private Sub PresentaNivel3()
        PresentaNivel("3")
        Me.dg1.ItemsSource = Nothing
        Me.dg1.ItemsSource = oLListaPreparadaDetall
    End Sub
    ''' <summary>
    ''' Same steps as PresentaNivel1, but rows down to level 4 stay visible.
    ''' </summary>
    Private Sub PresentaNivel4()
        PresentaNivel("4")
        Me.dg1.ItemsSource = Nothing
        Me.dg1.ItemsSource = oLListaPreparadaDetall
    End Sub
    ''' <summary>
    ''' Rebuilds the shown list from the whole tree by level. With sNivel "2", level-0 and level-1
    ''' rows are shown expanded, level-2 rows are shown collapsed, and deeper rows are marked
    ''' collapsed and left out.
    ''' </summary>
    Private Sub PresentaNivel(sNivel As String)
        If Not oLListaPreparadaDetall Is Nothing Then
            oLListaPreparadaDetall.Clear()
        End If
        ' ContraerFilas treats a code as a descendant when it starts with the parent's code plus a
        ' dot. Sorting by code therefore puts each row right after its parent, as in 1, 1.1,
        ' 1.1.2, 1.2, 2.
        oLListaPreparada = oLListaPreparada.OrderBy(Function(x) x.CODI_NIVEL_GENERAL).ToList
        For Each fila1 As FilaCompleta In oLListaPreparada
            ' Rows without a code never reach the grid, which includes levels whose text had no
            ' parenthesised code.
            If String.IsNullOrEmpty(fila1.CODI_NIVEL_GENERAL) Then
                Continue For
            End If
            ' Clears every collapse flag first, so toggles made earlier in ContraerFilas do not
            ' carry over into a level change.
            fila1.colapsada = False
            If fila1.Nivel Is Nothing Then Continue For
            ' Nivel is compared as text. For the single-digit levels "0" to "5" this orders the
            ' same as numbers, so "3" > "2" puts level 3 below level 2.
            If fila1.Nivel > sNivel Then
                fila1.colapsada = True
            Else
                If fila1.Nivel = sNivel Then
                    fila1.colapsada = True
                End If
                oLListaPreparadaDetall.Add(fila1)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Toggles the row selected in dg1 and rebuilds the shown list from the whole tree. A row must
    ''' be selected, since its code is read straight away.
    ''' </summary>
    Private Sub ContraerFilas()
        Dim fila1 As FilaCompleta = Me.dg1.SelectedItem
        Dim fila0 As FilaCompleta
        Dim sSignesAbaix1 As String = fila1.CODI_NIVEL_GENERAL
        If Not oLListaPreparadaDetall Is Nothing Then
            oLListaPreparadaDetall.Clear()
        End If
        Dim bColapso As Boolean = False
        ' Flips the collapse flag of the first row in the full list that has the selected code,
        ' and keeps the new state in bColapso for the second pass.
        For Each fila0 In oLListaPreparada
            If fila0.CODI_NIVEL_GENERAL = sSignesAbaix1 Then
                bColapso = Not fila0.colapsada
                fila0.colapsada = Not fila0.colapsada
                Exit For
            End If
        Next
        ' sSignesAbaix holds the code of the latest collapsed row outside the selected branch, and
        ' rows under it are skipped. It starts empty, and the resulting prefix "." skips nothing
        ' unless a code itself begins with a dot.
        Dim sSignesAbaix As String = ""
        For Each fila2 As FilaCompleta In oLListaPreparada
            If fila2.CODI_NIVEL_GENERAL = "" Then
                Continue For
            End If
            ' The dot makes this an exact descendant test. With "1.2" collapsed, "1.2.1" is left
            ' out, but "1.20" is not.
            If Left(fila2.CODI_NIVEL_GENERAL, sSignesAbaix.Length + 1) = sSignesAbaix + "." Then
                Continue For
            Else
                ' The selected row is always shown, carrying its new state.
                If fila2.CODI_NIVEL_GENERAL = sSignesAbaix1 Then
                    fila2.colapsada = bColapso
                    oLListaPreparadaDetall.Add(fila2)
                    Continue For

                End If
                ' Handles the descendants of the selected row. Collapsing hides all of them.
                ' Expanding shows each one, and a descendant that is itself collapsed becomes
                ' sSignesAbaix, so its own subtree stays hidden.
                If Left(fila2.CODI_NIVEL_GENERAL, sSignesAbaix1.Length + 1) = sSignesAbaix1 + "." Then
                    If bColapso = True Then
                        fila2.esVisible = False
                    Else
                        If fila2.colapsada = True Then
                            sSignesAbaix = fila2.CODI_NIVEL_GENERAL
                            oLListaPreparadaDetall.Add(fila2)
                        Else
                            fila2.esVisible = True
                            oLListaPreparadaDetall.Add(fila2)
                        End If

                    End If
                Else

                    ' Rows outside the selected branch keep their own state. A collapsed row hides
                    ' its subtree, and an expanded one clears sSignesAbaix so later rows are not
                    ' skipped. Example: in 1, 1.1, 2, collapsing "1" leaves out "1.1" and shows
                    ' "2" as it was.
                    If fila2.colapsada = True Then
                        sSignesAbaix = fila2.CODI_NIVEL_GENERAL
                        oLListaPreparadaDetall.Add(fila2)
                    Else
                        sSignesAbaix = ""
                        oLListaPreparadaDetall.Add(fila2)
                        fila2.esVisible = False
                    End If

                End If
            End If

        Next
        ' Rebinds through Nothing for the same reason as in PresentaNivel1.
        Me.dg1.ItemsSource = Nothing
        Me.dg1.ItemsSource = oLListaPreparadaDetall
    End Sub
    ''' <summary>
    ''' Splits a level text into the code inside the parentheses and the description after them.
    ''' Example: "(1.2) LENTES" gives codi "1.2" and desc "LENTES". Text that is empty, does not
    ''' start with "(" once trimmed, or has no ")" leaves both values empty, and "()" gives an empty
    ''' code.
    ''' </summary>
    Private Sub split_IM_GENERAL(im_general As String, ByRef desc As String, ByRef codi As String)
        desc = ""
        codi = ""
        If String.IsNullOrEmpty(im_general) Then : Exit Sub : End If
        im_general = Trim(im_general)
        If Left(im_general, 1) = "(" = False Then : Exit Sub : End If
        ' The search starts at index 1, just past the opening parenthesis. When ")" is missing,
        ' IndexOf returns -1 and the p1 < 1 test rejects the text.
        Dim p1 = im_general.IndexOf(")", 1)
        If p1 < 1 Then : Exit Sub : End If

        codi = im_general.Substring(1, (p1 - 1))
        desc = im_general.Substring(p1 + 1).Trim
    End Sub
    ''' <summary>
    ''' Copies the five level texts, year, month and piece count into the given row. Month columns,
    ''' codes and Nivel are left untouched, so a newly opened total row starts with its first source
    ''' row's pieces and empty month columns.
    ''' </summary>
    Private Sub copiaFila(fila1 As cls_ZES_STATISTICS_BILL, ByRef fila2 As FilaCompleta)
        With fila1
            fila2.IM_NIVEL1 = .IM_NIVEL1
            fila2.IM_NIVEL2 = .IM_NIVEL2
            fila2.IM_NIVEL3 = .IM_NIVEL3
            fila2.IM_NIVEL4 = .IM_NIVEL4
            fila2.IM_NIVEL5 = .IM_NIVEL5

            fila2.ANY_CNS = .ANY_CNS
            fila2.MES_CNS = .MES_CNS
            fila2.PZA_MES = .PZA_MES
        End With
    End Sub
    ''' <summary>
    ''' Walks the consumption rows once in the order received. For each of the five levels it keeps
    ''' one open total row, which is closed and appended with its Nivel when that level's text
    ''' differs from the previous row's. Each level is compared only with the same level of the
    ''' previous row, so rows of one group must be adjacent. The output is in closing order, and
    ''' PresentaNivel sorts it afterwards.
    ''' </summary>
    Private Sub PreparaLLista(llistaOriginal() As cls_ZES_STATISTICS_BILL, ByRef LlistaPreparada As List(Of FilaCompleta))
        LlistaPreparada = New List(Of FilaCompleta)
        ' The value "-999" means no row has been seen yet, so the first row opens every level
        ' without closing anything. An empty remembered text also closes nothing.
        Dim sIMLIN1 As String = "-999"
        Dim sIMLIN2 As String = "-999"
        Dim sIMLIN3 As String = "-999"
        Dim sIMLIN4 As String = "-999"
        Dim sIMLIN5 As String = "-999"
        ' Grand total row, which receives every row's pieces in the matching month column.
        Dim oLiniaTotals As New FilaCompleta
        Dim oLiniaIMLinia1BAK As FilaCompleta = Nothing
        Dim oLiniaIMLinia2BAK As FilaCompleta = Nothing
        Dim oLiniaIMLinia3BAK As FilaCompleta = Nothing
        Dim oLiniaIMLinia4BAK As FilaCompleta = Nothing
        Dim oLiniaIMLinia5BAK As FilaCompleta = Nothing
        Dim oLiniaIMLinia6BAK As FilaCompleta = Nothing
        Dim iPzaCSV As Integer
        Dim obj1 As cls_ZES_STATISTICS_BILL
        Dim KEY_CODI_NIVEll As String
        For Each obj1 In llistaOriginal
            With obj1
                ' Level 1. When the text changes, the previous total row is closed, and a new one
                ' is opened from this row with the other four level texts blanked and the code and
                ' description split from this level's text. When the text matches, this row's
                ' pieces are added to PZA_MES.
                If sIMLIN1 <> .IM_NIVEL1 Then
                    If oLiniaIMLinia2BAK Is Nothing Then
                        oLiniaIMLinia2BAK = New FilaCompleta
                    End If
                    If "" <> sIMLIN1 And sIMLIN1 <> "-999" Then
                        oLiniaIMLinia2BAK.Nivel = "1"
                        LlistaPreparada.Add(oLiniaIMLinia2BAK)
                    End If

                    ' The new row takes this row's PZA_MES through copiaFila, so the first row of
                    ' a group is counted here, and later rows are counted in the Else branch.
                    oLiniaIMLinia2BAK = New FilaCompleta
                    copiaFila(obj1, oLiniaIMLinia2BAK)

                    oLiniaIMLinia2BAK.IM_NIVEL2 = ""
                    oLiniaIMLinia2BAK.IM_NIVEL3 = ""
                    oLiniaIMLinia2BAK.IM_NIVEL4 = ""
                    oLiniaIMLinia2BAK.IM_NIVEL5 = ""
                    oLiniaIMLinia2BAK.IM_NIVEL_GENERAL = .IM_NIVEL1

                    split_IM_GENERAL(.IM_NIVEL1, oLiniaIMLinia2BAK.DESC_NIVEL_GENERAL, oLiniaIMLinia2BAK.CODI_NIVEL_GENERAL)

                Else
                    oLiniaIMLinia2BAK.PZA_MES = Val(oLiniaIMLinia2BAK.PZA_MES) + Val("0" + obj1.PZA_MES)
                End If

                ' Levels 2 to 5 repeat the same pattern, each with its own open row that keeps
                ' only its own level text.
                If sIMLIN2 <> .IM_NIVEL2 Then
                    ''poso un linia amb la suma de tot el nivell inmediatament superior
                    If oLiniaIMLinia3BAK Is Nothing Then
                        oLiniaIMLinia3BAK = New FilaCompleta
                    End If
                    If "" <> sIMLIN2 And sIMLIN2 <> "-999" Then
                        oLiniaIMLinia3BAK.Nivel = "2"
                        LlistaPreparada.Add(oLiniaIMLinia3BAK)
                    End If
                    oLiniaIMLinia3BAK = New FilaCompleta
                    copiaFila(obj1, oLiniaIMLinia3BAK)

                    oLiniaIMLinia3BAK.IM_NIVEL1 = ""
                    oLiniaIMLinia3BAK.IM_NIVEL3 = ""
                    oLiniaIMLinia3BAK.IM_NIVEL4 = ""
                    oLiniaIMLinia3BAK.IM_NIVEL5 = ""
                    oLiniaIMLinia3BAK.IM_NIVEL_GENERAL = .IM_NIVEL2

                    split_IM_GENERAL(.IM_NIVEL2, oLiniaIMLinia3BAK.DESC_NIVEL_GENERAL, oLiniaIMLinia3BAK.CODI_NIVEL_GENERAL)


                Else
                    oLiniaIMLinia3BAK.PZA_MES = Val(oLiniaIMLinia3BAK.PZA_MES) + Val("0" + obj1.PZA_MES)
                End If

                If sIMLIN3 <> .IM_NIVEL3 Then
                    If oLiniaIMLinia4BAK Is Nothing Then
                        oLiniaIMLinia4BAK = New FilaCompleta
                    End If
                    If "" <> sIMLIN3 And sIMLIN3 <> "-999" Then
                        oLiniaIMLinia4BAK.Nivel = "3"
                        LlistaPreparada.Add(oLiniaIMLinia4BAK)
                    End If
                    oLiniaIMLinia4BAK = New FilaCompleta
                    copiaFila(obj1, oLiniaIMLinia4BAK)

                    oLiniaIMLinia4BAK.IM_NIVEL1 = ""
                    oLiniaIMLinia4BAK.IM_NIVEL2 = ""
                    oLiniaIMLinia4BAK.IM_NIVEL4 = ""
                    oLiniaIMLinia4BAK.IM_NIVEL5 = ""
                    oLiniaIMLinia4BAK.IM_NIVEL_GENERAL = .IM_NIVEL3

                    split_IM_GENERAL(.IM_NIVEL3, oLiniaIMLinia4BAK.DESC_NIVEL_GENERAL, oLiniaIMLinia4BAK.CODI_NIVEL_GENERAL)
                Else
                    oLiniaIMLinia4BAK.PZA_MES = Val(oLiniaIMLinia4BAK.PZA_MES) + Val("0" + obj1.PZA_MES)
                End If

                If sIMLIN4 <> .IM_NIVEL4 Then
                    If oLiniaIMLinia5BAK Is Nothing Then
                        oLiniaIMLinia5BAK = New FilaCompleta
                    End If
                    If "" <> sIMLIN4 And sIMLIN4 <> "-999" Then
                        oLiniaIMLinia5BAK.Nivel = "4"
                        LlistaPreparada.Add(oLiniaIMLinia5BAK)
                    End If
                    oLiniaIMLinia5BAK = New FilaCompleta
                    copiaFila(obj1, oLiniaIMLinia5BAK)

                    oLiniaIMLinia5BAK.IM_NIVEL1 = ""
                    oLiniaIMLinia5BAK.IM_NIVEL2 = ""
                    oLiniaIMLinia5BAK.IM_NIVEL3 = ""
                    oLiniaIMLinia5BAK.IM_NIVEL5 = ""
                    oLiniaIMLinia5BAK.IM_NIVEL_GENERAL = .IM_NIVEL4

                    split_IM_GENERAL(.IM_NIVEL4, oLiniaIMLinia5BAK.DESC_NIVEL_GENERAL, oLiniaIMLinia5BAK.CODI_NIVEL_GENERAL)
                Else
                    oLiniaIMLinia5BAK.PZA_MES = Val(oLiniaIMLinia5BAK.PZA_MES) + Val("0" + obj1.PZA_MES)
                End If

                If sIMLIN5 <> .IM_NIVEL5 Then
                    If oLiniaIMLinia6BAK Is Nothing Then
                        oLiniaIMLinia6BAK = New FilaCompleta
                    End If
                    If "" <> sIMLIN5 And sIMLIN5 <> "-999" Then
                        oLiniaIMLinia6BAK.Nivel = "5"
                        LlistaPreparada.Add(oLiniaIMLinia6BAK)
                    End If
                    oLiniaIMLinia6BAK = New FilaCompleta
                    copiaFila(obj1, oLiniaIMLinia6BAK)

                    oLiniaIMLinia6BAK.IM_NIVEL1 = ""
                    oLiniaIMLinia6BAK.IM_NIVEL2 = ""
                    oLiniaIMLinia6BAK.IM_NIVEL3 = ""
                    oLiniaIMLinia6BAK.IM_NIVEL4 = ""
                    oLiniaIMLinia6BAK.IM_NIVEL_GENERAL = .IM_NIVEL5
                    split_IM_GENERAL(.IM_NIVEL5, oLiniaIMLinia6BAK.DESC_NIVEL_GENERAL, oLiniaIMLinia6BAK.CODI_NIVEL_GENERAL)
                Else
                    ' Creates the level-5 row on the spot when none exists yet, before adding this
                    ' row's pieces to it.
                    If oLiniaIMLinia6BAK Is Nothing Then
                        oLiniaIMLinia6BAK = New FilaCompleta
                        copiaFila(obj1, oLiniaIMLinia6BAK)
                    End If
                    oLiniaIMLinia6BAK.PZA_MES = Val(oLiniaIMLinia6BAK.PZA_MES) + Val("0" + obj1.PZA_MES)
                End If

                ' The remembered texts are updated only here, after all five comparisons. Updating
                ' them earlier would make the later comparisons see no change. The row for the
                ' previous complete combination is appended, and a new one is opened whose
                ' IM_NIVEL_GENERAL is the level-5 text plus "-fin".
                If sIMLIN1 <> .IM_NIVEL1 Or sIMLIN2 <> .IM_NIVEL2 Or
                            sIMLIN3 <> .IM_NIVEL3 Or sIMLIN4 <> .IM_NIVEL4 Or sIMLIN5 <> .IM_NIVEL5 Then

                    If "" <> sIMLIN1 And sIMLIN1 <> "-999" Then
                        oLiniaIMLinia2BAK.Nivel = "1"
                        LlistaPreparada.Add(oLiniaIMLinia1BAK)
                    End If

                    oLiniaIMLinia1BAK = New FilaCompleta
                    copiaFila(obj1, oLiniaIMLinia1BAK)

                    sIMLIN1 = .IM_NIVEL1
                    sIMLIN2 = .IM_NIVEL2
                    sIMLIN3 = .IM_NIVEL3
                    sIMLIN4 = .IM_NIVEL4
                    sIMLIN5 = .IM_NIVEL5
                    oLiniaIMLinia1BAK.IM_NIVEL_GENERAL = .IM_NIVEL5 + "-" + "fin"

                Else
                    oLiniaIMLinia1BAK.PZA_MES = Val(oLiniaIMLinia1BAK.PZA_MES) + Val("0" + obj1.PZA_MES)
                End If
            End With
            ' MES_CNS from "01" to "12" picks cons_m1 to cons_m12. A row with MES_CNS "03" and
            ' PZA_MES "5" adds 5 to cons_m3 of the combination row, of all five level rows and of
            ' the total. A month not written as two digits matches no case and fills no column.
            KEY_CODI_NIVEll = obj1.MES_CNS
            Select Case KEY_CODI_NIVEll
                Case "01"
                    oLiniaIMLinia1BAK.cons_m1 = Val(oLiniaIMLinia1BAK.cons_m1) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia2BAK.cons_m1 = Val(oLiniaIMLinia2BAK.cons_m1) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia3BAK.cons_m1 = Val(oLiniaIMLinia3BAK.cons_m1) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia4BAK.cons_m1 = Val(oLiniaIMLinia4BAK.cons_m1) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia5BAK.cons_m1 = Val(oLiniaIMLinia5BAK.cons_m1) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia6BAK.cons_m1 = Val(oLiniaIMLinia6BAK.cons_m1) + Val("0" + obj1.PZA_MES)
                    oLiniaTotals.cons_m1 = Val(oLiniaTotals.cons_m1) + Val("0" + obj1.PZA_MES)
                Case "02"
                    oLiniaIMLinia1BAK.cons_m2 = Val(oLiniaIMLinia1BAK.cons_m2) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia2BAK.cons_m2 = Val(oLiniaIMLinia2BAK.cons_m2) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia3BAK.cons_m2 = Val(oLiniaIMLinia3BAK.cons_m2) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia4BAK.cons_m2 = Val(oLiniaIMLinia4BAK.cons_m2) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia5BAK.cons_m2 = Val(oLiniaIMLinia5BAK.cons_m2) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia6BAK.cons_m2 = Val(oLiniaIMLinia6BAK.cons_m2) + Val("0" + obj1.PZA_MES)
                    oLiniaTotals.cons_m2 = Val(oLiniaTotals.cons_m2) + Val("0" + obj1.PZA_MES)
                Case "03"
                    oLiniaIMLinia1BAK.cons_m3 = Val(oLiniaIMLinia1BAK.cons_m3) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia2BAK.cons_m3 = Val(oLiniaIMLinia2BAK.cons_m3) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia3BAK.cons_m3 = Val(oLiniaIMLinia3BAK.cons_m3) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia4BAK.cons_m3 = Val(oLiniaIMLinia4BAK.cons_m3) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia5BAK.cons_m3 = Val(oLiniaIMLinia5BAK.cons_m3) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia6BAK.cons_m3 = Val(oLiniaIMLinia6BAK.cons_m3) + Val("0" + obj1.PZA_MES)
                    oLiniaTotals.cons_m3 = Val(oLiniaTotals.cons_m3) + Val("0" + obj1.PZA_MES)
                Case "04"
                    oLiniaIMLinia1BAK.cons_m4 = Val(oLiniaIMLinia1BAK.cons_m4) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia2BAK.cons_m4 = Val(oLiniaIMLinia2BAK.cons_m4) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia3BAK.cons_m4 = Val(oLiniaIMLinia3BAK.cons_m4) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia4BAK.cons_m4 = Val(oLiniaIMLinia4BAK.cons_m4) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia5BAK.cons_m4 = Val(oLiniaIMLinia5BAK.cons_m4) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia6BAK.cons_m4 = Val(oLiniaIMLinia6BAK.cons_m4) + Val("0" + obj1.PZA_MES)
                    oLiniaTotals.cons_m4 = Val(oLiniaTotals.cons_m4) + Val("0" + obj1.PZA_MES)
                Case "05"
                    oLiniaIMLinia1BAK.cons_m5 = Val(oLiniaIMLinia1BAK.cons_m5) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia2BAK.cons_m5 = Val(oLiniaIMLinia2BAK.cons_m5) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia3BAK.cons_m5 = Val(oLiniaIMLinia3BAK.cons_m5) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia4BAK.cons_m5 = Val(oLiniaIMLinia4BAK.cons_m5) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia5BAK.cons_m5 = Val(oLiniaIMLinia5BAK.cons_m5) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia6BAK.cons_m5 = Val(oLiniaIMLinia6BAK.cons_m5) + Val("0" + obj1.PZA_MES)
                    oLiniaTotals.cons_m5 = Val(oLiniaTotals.cons_m5) + Val("0" + obj1.PZA_MES)
                Case "06"
                    oLiniaIMLinia1BAK.cons_m6 = Val(oLiniaIMLinia1BAK.cons_m6) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia2BAK.cons_m6 = Val(oLiniaIMLinia2BAK.cons_m6) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia3BAK.cons_m6 = Val(oLiniaIMLinia3BAK.cons_m6) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia4BAK.cons_m6 = Val(oLiniaIMLinia4BAK.cons_m6) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia5BAK.cons_m6 = Val(oLiniaIMLinia5BAK.cons_m6) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia6BAK.cons_m6 = Val(oLiniaIMLinia6BAK.cons_m6) + Val("0" + obj1.PZA_MES)
                    oLiniaTotals.cons_m6 = Val(oLiniaTotals.cons_m6) + Val("0" + obj1.PZA_MES)
                Case "07"
                    oLiniaIMLinia1BAK.cons_m7 = Val(oLiniaIMLinia1BAK.cons_m7) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia2BAK.cons_m7 = Val(oLiniaIMLinia2BAK.cons_m7) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia3BAK.cons_m7 = Val(oLiniaIMLinia3BAK.cons_m7) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia4BAK.cons_m7 = Val(oLiniaIMLinia4BAK.cons_m7) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia5BAK.cons_m7 = Val(oLiniaIMLinia5BAK.cons_m7) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia6BAK.cons_m7 = Val(oLiniaIMLinia6BAK.cons_m7) + Val("0" + obj1.PZA_MES)
                    oLiniaTotals.cons_m7 = Val(oLiniaTotals.cons_m7) + Val("0" + obj1.PZA_MES)
                Case "08"
                    oLiniaIMLinia1BAK.cons_m8 = Val(oLiniaIMLinia1BAK.cons_m8) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia2BAK.cons_m8 = Val(oLiniaIMLinia2BAK.cons_m8) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia3BAK.cons_m8 = Val(oLiniaIMLinia3BAK.cons_m8) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia4BAK.cons_m8 = Val(oLiniaIMLinia4BAK.cons_m8) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia5BAK.cons_m8 = Val(oLiniaIMLinia5BAK.cons_m8) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia6BAK.cons_m8 = Val(oLiniaIMLinia6BAK.cons_m8) + Val("0" + obj1.PZA_MES)
                    oLiniaTotals.cons_m8 = Val(oLiniaTotals.cons_m8) + Val("0" + obj1.PZA_MES)
                Case "09"
                    oLiniaIMLinia1BAK.cons_m9 = Val(oLiniaIMLinia1BAK.cons_m9) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia2BAK.cons_m9 = Val(oLiniaIMLinia2BAK.cons_m9) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia3BAK.cons_m9 = Val(oLiniaIMLinia3BAK.cons_m9) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia4BAK.cons_m9 = Val(oLiniaIMLinia4BAK.cons_m9) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia5BAK.cons_m9 = Val(oLiniaIMLinia5BAK.cons_m9) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia6BAK.cons_m9 = Val(oLiniaIMLinia6BAK.cons_m9) + Val("0" + obj1.PZA_MES)
                    oLiniaTotals.cons_m9 = Val(oLiniaTotals.cons_m9) + Val("0" + obj1.PZA_MES)
                Case "10"
                    oLiniaIMLinia1BAK.cons_m10 = Val(oLiniaIMLinia1BAK.cons_m10) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia2BAK.cons_m10 = Val(oLiniaIMLinia2BAK.cons_m10) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia3BAK.cons_m10 = Val(oLiniaIMLinia3BAK.cons_m10) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia4BAK.cons_m10 = Val(oLiniaIMLinia4BAK.cons_m10) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia5BAK.cons_m10 = Val(oLiniaIMLinia5BAK.cons_m10) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia6BAK.cons_m10 = Val(oLiniaIMLinia6BAK.cons_m10) + Val("0" + obj1.PZA_MES)
                    oLiniaTotals.cons_m10 = Val(oLiniaTotals.cons_m10) + Val("0" + obj1.PZA_MES)
                Case "11"
                    oLiniaIMLinia1BAK.cons_m11 = Val(oLiniaIMLinia1BAK.cons_m11) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia2BAK.cons_m11 = Val(oLiniaIMLinia2BAK.cons_m11) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia3BAK.cons_m11 = Val(oLiniaIMLinia3BAK.cons_m11) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia4BAK.cons_m11 = Val(oLiniaIMLinia4BAK.cons_m11) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia5BAK.cons_m11 = Val(oLiniaIMLinia5BAK.cons_m11) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia6BAK.cons_m11 = Val(oLiniaIMLinia6BAK.cons_m11) + Val("0" + obj1.PZA_MES)
                    oLiniaTotals.cons_m11 = Val(oLiniaTotals.cons_m11) + Val("0" + obj1.PZA_MES)
                Case "12"
                    oLiniaIMLinia1BAK.cons_m12 = Val(oLiniaIMLinia1BAK.cons_m12) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia2BAK.cons_m12 = Val(oLiniaIMLinia2BAK.cons_m12) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia3BAK.cons_m12 = Val(oLiniaIMLinia3BAK.cons_m12) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia4BAK.cons_m12 = Val(oLiniaIMLinia4BAK.cons_m12) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia5BAK.cons_m12 = Val(oLiniaIMLinia5BAK.cons_m12) + Val("0" + obj1.PZA_MES)
                    oLiniaIMLinia6BAK.cons_m12 = Val(oLiniaIMLinia6BAK.cons_m12) + Val("0" + obj1.PZA_MES)
                    oLiniaTotals.cons_m12 = Val(oLiniaTotals.cons_m12) + Val("0" + obj1.PZA_MES)
            End Select
        Next
        ' Closes the rows still open after the loop: the combination row, then one row per level
        ' with its Nivel. With an empty input every open row is still Nothing, so only the total
        ' row is added.
        If "" <> sIMLIN1 And Not oLiniaIMLinia1BAK Is Nothing Then
            LlistaPreparada.Add(oLiniaIMLinia1BAK)
        End If

        If Not oLiniaIMLinia2BAK Is Nothing Then
            oLiniaIMLinia2BAK.Nivel = "1"
            LlistaPreparada.Add(oLiniaIMLinia2BAK)
        End If

        If Not oLiniaIMLinia3BAK Is Nothing Then
            oLiniaIMLinia3BAK.Nivel = "2"
            LlistaPreparada.Add(oLiniaIMLinia3BAK)
        End If
        If Not oLiniaIMLinia4BAK Is Nothing Then
            oLiniaIMLinia4BAK.Nivel = "3"
            LlistaPreparada.Add(oLiniaIMLinia4BAK)
        End If
        If Not oLiniaIMLinia5BAK Is Nothing Then
            oLiniaIMLinia5BAK.Nivel = "4"
            LlistaPreparada.Add(oLiniaIMLinia5BAK)
        End If
        If Not oLiniaIMLinia6BAK Is Nothing Then
            oLiniaIMLinia6BAK.Nivel = "5"
            LlistaPreparada.Add(oLiniaIMLinia6BAK)
        End If


        ' The total row gets Nivel "0" and code "0", so PresentaNivel keeps it at every level,
        ' because "0" is below any sNivel.
        If Not oLiniaTotals Is Nothing Then
            oLiniaTotals.Nivel = "0"
            oLiniaTotals.CODI_NIVEL_GENERAL = "0"
            oLiniaTotals.DESC_NIVEL_GENERAL = "TOTAL"
            LlistaPreparada.Add(oLiniaTotals)
        End If

        For Each obj1 In llistaOriginal
            If sIMLIN1 <> obj1.IM_NIVEL1 Then
                sIMLIN1 = obj1.IM_NIVEL1
                iPzaCSV += Val("0" + obj1.PZA_MES)
                oLiniaIMLinia1BAK = New FilaCompleta
                copiaFila(obj1, oLiniaIMLinia1BAK)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Each handler is bound by PintaLineas to the checkboxes of one chart, so a checkbox only
    ''' looks among its own chart's series.
    ''' </summary>
    Private Sub ClicaCBXProgres(sender As Object, e As System.Windows.RoutedEventArgs)


        Dim ocbx As CheckBox = CType(sender, CheckBox)
        atacaSeries(barChartProgresivos.Series, ocbx)

    End Sub
    Private Sub ClicaCBXMonos(sender As Object, e As System.Windows.RoutedEventArgs)
        Dim ocbx As CheckBox = CType(sender, CheckBox)
        atacaSeries(barChartMonofocales.Series, ocbx)
    End Sub
    Private Sub ClicaCBXSuplem(sender As Object, e As System.Windows.RoutedEventArgs)
        Dim ocbx As CheckBox = CType(sender, CheckBox)
        atacaSeries(barChartSuplementos.Series, ocbx)
    End Sub
    ''' <summary>
    ''' Compares each series title with the checkbox text and changes only the first match. Checked
    ''' shows the series, and unchecked collapses it, which removes it from the plot.
    ''' </summary>
    Private Sub atacaSeries(llistaSeries As Object, ocbx As CheckBox)
        For Each mySeries As LineSeries In llistaSeries
            If mySeries.Title = ocbx.Content Then
                mySeries.Visibility = IIf(ocbx.IsChecked, Visibility.Visible, Visibility.Collapsed)
                Exit For
            End If
        Next
    End Sub
    Private Sub ClicaCBX1()
    End Sub

#Region " estadistiques amb gràfiques "
    ''' <summary>
    ''' Collects one list of monthly points per level-2 group and per level-3 group, for rows whose
    ''' first three IM_NIVEL1 characters equal familia_1. Each list and its title, the text after
    ''' the parenthesis, go into oListaListas and oListaTitulos at the same index. A group is
    ''' detected only when the text differs from the previous matching row, and point values are
    ''' read from oRespuesta.LISTACONSUMOS.
    ''' </summary>
    Private Function fesResum(oListaCONSUMOS As Object, oRespuesta As Object, AnyMes As String, oKVP2 As Object, familia_1 As String, familia_2 As String, familia_3 As String, oLista As Object, ByRef oListaListas As Object, ByRef oListaTitulos As Object) As Boolean
        Dim fila1
        For Each fila1 In oListaCONSUMOS
            If Left(fila1.IM_NIVEL1, 3) <> familia_1 Then
                Continue For
            End If
            If fila1.IM_NIVEL2 <> familia_2 Then
                familia_2 = fila1.IM_NIVEL2
                'aqui canvio de línea segon nivel
                AnyMes = ""
                oKVP2 = Nothing
                oLista = New List(Of KeyValuePair(Of String, Short))
                ' The level-2 series counts only rows with this same level-1 text. oLista is
                ' passed ByRef and replaced inside the call, so the list added below is the one
                ' built there.
                buscaValoresLineaSuplementos(familia_2, oLista, oRespuesta.LISTACONSUMOS, 2, fila1.IM_NIVEL1)
                oListaListas.Add(oLista)
                oListaTitulos.Add(quitaParentesis(familia_2))
            End If

            If fila1.IM_NIVEL3 <> familia_3 Then
                familia_3 = fila1.IM_NIVEL3
                'aqui canvio de línea tercer nivel
                AnyMes = ""
                oKVP2 = Nothing
                oLista = New List(Of KeyValuePair(Of String, Short))
                ' The level-3 series counts only rows with this same level-2 text.
                buscaValoresLineaSuplementos(familia_3, oLista, oRespuesta.LISTACONSUMOS, 3, fila1.IM_NIVEL2)
                oListaListas.Add(oLista)
                oListaTitulos.Add(quitaParentesis(familia_3))
            End If
        Next

    End Function
    ''' <summary>
    ''' Returns the text after the first ")", trimmed; for example, "(12) LENTES" gives "LENTES".
    ''' Without ")", IndexOf returns -1, so the whole text comes back trimmed. IndexOf runs outside
    ''' the Try, which is why callers that may hold Nothing prefix it with "" &amp;.
    ''' </summary>
    Private Function quitaParentesis(cadena As String) As String
        Dim desc As String = cadena
        Dim p2 As Integer = cadena.IndexOf(")")
        Try
            desc = cadena.Substring(p2 + 1, cadena.Length - p2 - 1)
            desc = desc.Trim
        Catch ex As Exception
        End Try


        Return desc
    End Function
    Private Sub buscaValoresLinea(familia As String, ByRef olista As Object, Origen As Object)
        Dim iSumaLinea As Integer = 0
        Dim sAnyMes As String = ""
        Dim keyVP2 As New KeyValuePair(Of String, Short)
        olista = New List(Of KeyValuePair(Of String, Short))
        Dim sAny_mes As String = ""
        For Each fila2 In Origen
            If fila2.ANY_CNS & "-" & fila2.MES_CNS <> sAnyMes Then
                If sAnyMes <> "" Then
                    keyVP2 = New KeyValuePair(Of String, Short)(sAny_mes, iSumaLinea)
                    olista.Add(keyVP2)
                End If
                iSumaLinea = 0
                sAnyMes = fila2.ANY_CNS & "-" & fila2.MES_CNS
                sAny_mes = sAnyMes
            End If

            If Left(fila2.IM_NIVEL3, familia.Length) = familia Then
                iSumaLinea += Val(fila2.PZA_MES)
            End If
        Next

        If sAnyMes <> "" Then
            keyVP2 = New KeyValuePair(Of String, Short)(sAny_mes, iSumaLinea)
            olista.Add(keyVP2)
        End If
    End Sub
    ''' <summary>
    ''' Builds one point per run of equal year-month values in Origen, keyed as year text, "-" and
    ''' month text. Origen must be ordered so that each month forms a single run. A month present in
    ''' Origen with no matching rows still gets a point with value 0, so every series shares the
    ''' same months.
    ''' </summary>
    Private Sub buscaValoresLineaSuplementos(familia As String, ByRef olista As Object, Origen As Object, nivel As Short, familiaNivelAnterior As String)
        Dim iSumaLinea As Integer = 0
        Dim sAnyMes As String = ""
        Dim keyVP2 As New KeyValuePair(Of String, Short)
        olista = New List(Of KeyValuePair(Of String, Short))
        Dim sAny_mes As String = ""
        For Each fila2 In Origen
            If fila2.ANY_CNS & "-" & fila2.MES_CNS <> sAnyMes Then
                If sAnyMes <> "" Then
                    ' The point value is stored as a Short. A monthly sum above 32767 raises an
                    ' OverflowException, which reaches the Catch in buscarEstadisticas2.
                    keyVP2 = New KeyValuePair(Of String, Short)(sAny_mes, iSumaLinea)
                    olista.Add(keyVP2)
                End If
                iSumaLinea = 0
                sAnyMes = fila2.ANY_CNS & "-" & fila2.MES_CNS
                sAny_mes = sAnyMes
            End If
            ' nivel selects the level column to compare. The family is matched as a prefix of that
            ' column, and levels 2 and 3 also require the parent level's text to be equal. Val
            ' returns a Double that is rounded into the Integer sum.
            Select Case nivel
                Case 1
                    If Left(fila2.IM_NIVEL1, familia.Length) = familia Then
                        iSumaLinea += Val(fila2.PZA_MES)
                    End If
                Case 2
                    If Left(fila2.IM_NIVEL2, familia.Length) = familia And fila2.IM_NIVEL1 = familiaNivelAnterior Then
                        iSumaLinea += Val(fila2.PZA_MES)
                    End If
                Case 3
                    If Left(fila2.IM_NIVEL3, familia.Length) = familia And fila2.IM_NIVEL2 = familiaNivelAnterior Then
                        iSumaLinea += Val(fila2.PZA_MES)
                    End If
            End Select
        Next

        ' Emits the last run after the loop. An empty Origen gives an empty list.
        If sAnyMes <> "" Then
            keyVP2 = New KeyValuePair(Of String, Short)(sAny_mes, iSumaLinea)
            olista.Add(keyVP2)
        End If
    End Sub

    ''' <summary>
    ''' Indexes 0 to 12 map straight to thirteen brushes. Larger indexes wrap with Mod 12, so 13 and
    ''' 25 give Red like 1, and 24 gives Blue like 0. A negative index matches no case and keeps
    ''' Blue.
    ''' </summary>
    Private Function retornaColor(iColor As Integer) As System.Windows.Media.Brush
        Dim oColor As System.Windows.Media.Brush = Brushes.Blue
        If iColor > 12 Then
            iColor = iColor Mod 12
        End If
        Select Case iColor
            Case 0
                oColor = Brushes.Blue
            Case 1
                oColor = Brushes.Red
            Case 2
                oColor = Brushes.Green
            Case 3
                oColor = Brushes.Orange
            Case 4
                oColor = Brushes.Olive
            Case 5
                oColor = Brushes.Brown
            Case 6
                oColor = Brushes.Black
            Case 7
                oColor = Brushes.AliceBlue
            Case 8
                oColor = Brushes.BlueViolet
            Case 9
                oColor = Brushes.Pink
            Case 10
                oColor = Brushes.CadetBlue
            Case 11
                oColor = Brushes.Cyan
            Case 12
                oColor = Brushes.DarkGray
        End Select
        Return oColor
    End Function

    ''' <summary>
    ''' Builds the same point style as CreaToolTipLinea, but for pie slices: the same colour choice,
    ''' tooltip layout and ellipse template.
    ''' </summary>
    Private Function CreaToolTipPie(MyPieSeries As PieSeries, Optional iColor As Integer = 0) As Style
        Dim oColor As System.Windows.Media.Brush = Brushes.Blue
        oColor = retornaColor(iColor)

        Dim generatedStyle = New Style(GetType(PieDataPoint))

        Dim generatedControlTemplate = New ControlTemplate(GetType(PieDataPoint))

        Dim generatedBorder = New FrameworkElementFactory(GetType(Border))
        Dim generatedStack4ToolTips As New StackPanel
        Dim generatedStackTitle As New StackPanel
        generatedStackTitle.Orientation = Orientation.Horizontal
        Dim generatedControlTooltipTitle As New ContentControl
        With generatedControlTooltipTitle
            .Content = MyPieSeries.Title
            .Foreground = oColor
        End With
        generatedStackTitle.Children.Add(generatedControlTooltipTitle)
        Dim generatedControlTooltipSerieValue As New ContentControl
        generatedControlTooltipSerieValue.SetBinding(ContentControl.ContentProperty, New Windows.Data.Binding(MyPieSeries.DependentValuePath))
        generatedControlTooltipSerieValue.ContentStringFormat = ": {0}"
        generatedControlTooltipSerieValue.Foreground = Brushes.Black
        generatedStackTitle.Children.Add(generatedControlTooltipSerieValue)
        Dim generated = New ContentControl()
        generated.SetBinding(ContentControl.ContentProperty, New Windows.Data.Binding(MyPieSeries.IndependentValuePath))
        generated.ContentStringFormat = "{0}"
        generatedStack4ToolTips.Children.Add(generatedStackTitle)
        generatedStack4ToolTips.Children.Add(generated)

        generatedBorder.SetValue(System.Windows.Controls.ToolTipService.ToolTipProperty, generatedStack4ToolTips)
        Dim generatedEllipse = New FrameworkElementFactory(GetType(Windows.Shapes.Ellipse))
        generatedEllipse.SetValue(Shapes.Shape.StrokeThicknessProperty, New TemplateBindingExtension(Border.BorderThicknessProperty))
        generatedEllipse.SetValue(Shapes.Shape.StrokeProperty, New TemplateBindingExtension(Border.BorderBrushProperty))
        generatedEllipse.SetValue(Shapes.Shape.FillProperty, New TemplateBindingExtension(Panel.BackgroundProperty))
        generatedBorder.AppendChild(generatedEllipse)
        generatedControlTemplate.VisualTree = generatedBorder

        Dim generatedSetter = New Setter()
        generatedSetter.Property = Control.TemplateProperty
        generatedSetter.Value = generatedControlTemplate
        generatedStyle.Setters.Add(generatedSetter)

        generatedSetter = New Setter()
        generatedSetter.Property = Control.BackgroundProperty
        generatedSetter.Value = oColor
        generatedStyle.Setters.Add(generatedSetter)

        Return generatedStyle
    End Function

    ''' <summary>
    ''' Builds the style for one line series' data points. The template is a Border that carries a
    ''' tooltip and holds an ellipse, and the style's Background setter supplies the series colour.
    ''' </summary>
    Private Function CreaToolTipLinea(MyLineSeries As LineSeries, Optional iColor As Integer = 0) As Style
        Dim oColor As System.Windows.Media.Brush = Brushes.Blue
        oColor = retornaColor(iColor)

        Dim generatedStyle = New Style(GetType(LineDataPoint))

        Dim generatedControlTemplate = New ControlTemplate(GetType(LineDataPoint))

        Dim generatedBorder = New FrameworkElementFactory(GetType(Border))
        Dim generatedStack4ToolTips As New StackPanel
        Dim generatedStackTitle As New StackPanel
        generatedStackTitle.Orientation = Orientation.Horizontal
        Dim generatedControlTooltipTitle As New ContentControl
        With generatedControlTooltipTitle
            ' The title is copied into the tooltip when the style is built, not bound, so a later
            ' change to the series title does not reach it.
            .Content = MyLineSeries.Title
            .Foreground = oColor
        End With
        generatedStackTitle.Children.Add(generatedControlTooltipTitle)
        Dim generatedControlTooltipSerieValue As New ContentControl
        ' The first tooltip line is the title in the series colour followed by ": " and the
        ' point's value in black. The second line shows the point's key, the year-month. Both
        ' bindings use the series' value paths.
        generatedControlTooltipSerieValue.SetBinding(ContentControl.ContentProperty, New Windows.Data.Binding(MyLineSeries.DependentValuePath))
        generatedControlTooltipSerieValue.ContentStringFormat = ": {0}"

        generatedControlTooltipSerieValue.Foreground = Brushes.Black
        generatedStackTitle.Children.Add(generatedControlTooltipSerieValue)
        Dim generated = New ContentControl()
        generated.SetBinding(ContentControl.ContentProperty, New Windows.Data.Binding(MyLineSeries.IndependentValuePath))
        generated.ContentStringFormat = "{0}"
        generatedStack4ToolTips.Children.Add(generatedStackTitle)
        generatedStack4ToolTips.Children.Add(generated)

        ' One tooltip panel is created per style and set on the Border factory, which applies it
        ' to every point the template builds.
        generatedBorder.SetValue(System.Windows.Controls.ToolTipService.ToolTipProperty, generatedStack4ToolTips)
        Dim generatedEllipse = New FrameworkElementFactory(GetType(Windows.Shapes.Ellipse))
        ' The ellipse takes its stroke and fill from the data point through template bindings, so
        ' the Background setter below decides the fill colour.
        generatedEllipse.SetValue(Shapes.Shape.StrokeThicknessProperty, New TemplateBindingExtension(Border.BorderThicknessProperty))
        generatedEllipse.SetValue(Shapes.Shape.StrokeProperty, New TemplateBindingExtension(Border.BorderBrushProperty))
        generatedEllipse.SetValue(Shapes.Shape.FillProperty, New TemplateBindingExtension(Panel.BackgroundProperty))
        generatedBorder.AppendChild(generatedEllipse)
        generatedControlTemplate.VisualTree = generatedBorder

        Dim generatedSetter = New Setter()
        generatedSetter.Property = Control.TemplateProperty
        generatedSetter.Value = generatedControlTemplate
        generatedStyle.Setters.Add(generatedSetter)

        ' Uses the same colour index as the series' checkbox in PintaLineas, so each series'
        ' points and its checkbox text share a colour.
        generatedSetter = New Setter()
        generatedSetter.Property = Control.BackgroundProperty
        generatedSetter.Value = oColor
        generatedStyle.Setters.Add(generatedSetter)

        Return generatedStyle
    End Function
#End Region

#End Region

End Class
End Namespace
