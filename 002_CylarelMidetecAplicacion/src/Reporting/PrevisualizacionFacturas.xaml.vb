' Builds the invoice list and shows it in an embedded report viewer once the window has loaded.
' The constructor stores the report type. The Loaded handler then calls PrepararReport, which
' fills the parameter array through PrepararParametros and a dsListaFacturas through
' PrepararDatos, and only then binds both to the local report and refreshes it. Titles, dates and
' rows are read from the late-bound DataContext. The remaining handlers drive the custom title
' bar: close, maximize toggle, minimize and dragging.
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.clsStructPrametriReport
Imports Microsoft.Reporting.WinForms

Namespace Reporting
''' <summary>
''' Preview window for the invoice list report. TipoReport picks the title, the date range and the
''' rows, and only eListaFacturas fills any of them.
''' </summary>
Public Class PrevisualizacionFacturas
    ''' <summary>
    ''' Set once in the constructor and read by both PrepararParametros and PrepararDatos, so the
    ''' parameters and the rows follow the same report type.
    ''' </summary>
    Private TIPO_REPORT As Integer
    Public Sub New(ByVal TipoReport As Integer)
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        TIPO_REPORT = TipoReport
    End Sub

        ''' <summary>
        ''' The report is built on Loaded, so it uses whatever DataContext holds at that moment
        ''' rather than at construction.
        ''' </summary>
        Private Sub Previsualizacion_Loaded(sender As Object, e As Windows.RoutedEventArgs)
            Call PrepararReport()
        End Sub

        Private Sub PrepararReport()
            Dim params() As ReportParameter = Nothing
            Dim dtsAddReport As dsListaFacturas = Nothing
            '
            ' Preparamos los parameters del Report
            '
            Call PrepararParametros(params)
            If params Is Nothing Then Exit Sub
            '
            Call PrepararDatos(dtsAddReport)
            If dtsAddReport Is Nothing Then Exit Sub
            '
            With viewerInstance
                .ProcessingMode = Microsoft.Reporting.WinForms.ProcessingMode.Local
                With .LocalReport
                    .ReportEmbeddedResource = "Cylarel.Midetec.Aplicacion.ImpresionListaFacturas.rdlc"
                    ' The COTSA variant is bound below with the same data source name and
                    ' parameters, so that RDLC must declare them as well.
                    If ModelLocator.GetInstance().Mode = "COTSA" Then
                        .ReportEmbeddedResource = "Cylarel.Midetec.Aplicacion.ImpresionListaFacturas_COTSA.rdlc"
                    End If
                    ' Clearing first keeps a repeated build from attaching a second copy of the
                    ' table.
                    .DataSources.Clear()
                    ' This name must match the dataset name declared inside the RDLC, or the
                    ' report's table gets no data.
                    Dim reportDataSource1 As New Microsoft.Reporting.WinForms.ReportDataSource("dsListaFacturas_DataTable1", dtsAddReport.Tables(0))
                    .DataSources.Add(reportDataSource1)
                    .SetParameters(params)
                End With
                .SetDisplayMode(DisplayMode.PrintLayout)
                .RefreshReport()
            End With
        End Sub

        ''' <summary>
        ''' ReDim params(9) gives ten slots, indices 0 to 9, and all ten are filled, so a new
        ''' parameter needs a higher bound. Slots 0 to 6 hold localized column captions, 7 the type
        ''' number as text, 8 the title and 9 the footer.
        ''' </summary>
        Private Sub PrepararParametros(ByRef params() As ReportParameter)
            '
            ReDim params(9)
            '
            params(0) = New ReportParameter("Factura", Cylarel.Midetec.Aplicacion.Resources.Strings.no_factura)
            params(1) = New ReportParameter("Fecha", Cylarel.Midetec.Aplicacion.Resources.Strings.fecha)
            params(2) = New ReportParameter("Bruto", Cylarel.Midetec.Aplicacion.Resources.Strings.importe_bruto)
            params(3) = New ReportParameter("Neto", Cylarel.Midetec.Aplicacion.Resources.Strings.importe_neto)
            params(4) = New ReportParameter("IVA", Cylarel.Midetec.Aplicacion.Resources.Strings.iva)
            params(5) = New ReportParameter("Importe", Cylarel.Midetec.Aplicacion.Resources.Strings.importe)
            params(6) = New ReportParameter("TipoFactura", Cylarel.Midetec.Aplicacion.Resources.Strings.tipologia)
            params(7) = New ReportParameter("tipoReport", CStr(TIPO_REPORT))

            Dim titolo As String = ""
            Dim vFecha1 As String = ""
            Dim vFecha2 As String = ""

            With ModelLocator.GetInstance()
                Select Case TIPO_REPORT
                    Case Enumeraciones.eTipoReport.eListaFacturas
                        titolo = Cylarel.Midetec.Aplicacion.Resources.Strings.facturacion
                        ' DataContext is typed Object, so these properties are resolved at run
                        ' time, and a context without them raises an error here rather than at
                        ' compile time.
                        vFecha1 = Me.DataContext.FECHA_REC2_LOW
                        vFecha2 = Me.DataContext.FECHA_REC2_HI
                End Select
            End With
            ' With low value L and high value H, the title is the upper-cased facturacion text,
            ' three spaces, then "(L - H)". For any other type it is just three spaces and "( -
            ' )".
            titolo = titolo.ToUpper() + Space(3) + "(" + vFecha1 + " - " + vFecha2 + ")"

            params(8) = New ReportParameter("TitoloReport", titolo)
            params(9) = New ReportParameter("PiePaginaReport", Utilidades.Report_Pie_de_Pagina)
        End Sub

        Private Sub PrepararDatos(ByRef listaBusqueda As DataSet)
            listaBusqueda = New dsListaFacturas
            Dim dtRigaListaBusqueda As DataRow
            '
            Select Case TIPO_REPORT
                Case Enumeraciones.eTipoReport.eListaFacturas
                    ' vAllSLECT stays True only while no invoice is selected. Example: with five
                    ' invoices and two selected, two rows are added; with none selected, all five
                    ' are added.
                    Dim vAllSLECT As Boolean = True
                    For Each o As clsFacturaIM In Me.DataContext.olistaFacturasim
                        If o.SELECCION Then vAllSLECT = False
                    Next
                    For Each o As clsFacturaIM In Me.DataContext.olistaFacturasim
                        If o.SELECCION Or vAllSLECT Then
                            dtRigaListaBusqueda = listaBusqueda.Tables(0).NewRow()
                            With o
                                dtRigaListaBusqueda("FACTURA") = .FACTURA
                                dtRigaListaBusqueda("FECHA_FACTURA") = .FECHA_FACTURA
                                dtRigaListaBusqueda("BRUTO") = .BRUTO
                                dtRigaListaBusqueda("NETO") = .NETO
                                dtRigaListaBusqueda("IVA") = .IVA
                                dtRigaListaBusqueda("IMPORTE") = .IMPORTE
                                dtRigaListaBusqueda("TIPO_FACTURA") = .TIPO_FACTURA
                            End With
                            listaBusqueda.Tables(0).Rows.Add(dtRigaListaBusqueda)
                        End If
                    Next
            End Select

        End Sub

        Private Sub btnClose_Click(sender As Object, e As Windows.RoutedEventArgs)
            Me.Close()
        End Sub

        Private Sub btnMaximize_Click(sender As Object, e As Windows.RoutedEventArgs)
            If Me.WindowState = Windows.WindowState.Normal Then
                Me.WindowState = Windows.WindowState.Maximized
            Else
                Me.WindowState = Windows.WindowState.Normal
            End If
        End Sub

        Private Sub btnMinimize_Click(sender As Object, e As Windows.RoutedEventArgs)
            Me.WindowState = Windows.WindowState.Minimized
        End Sub

        Private Sub appBar_MouseLeftButtonDown(sender As Object, e As Windows.Input.MouseButtonEventArgs)
            ' Dragging is allowed only in Normal, so a maximized window is not pulled out of
            ' place.
            If Me.WindowState = Windows.WindowState.Normal Then
                Me.DragMove()
            End If
        End Sub

End Class
End Namespace
