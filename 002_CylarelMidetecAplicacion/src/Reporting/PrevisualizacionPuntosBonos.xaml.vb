' Builds the report of bonus points for a client and bono and shows it in an embedded report
' viewer once the window has loaded. The three-argument constructor also takes the client and bono
' texts for the report's header lines, and the single-argument one leaves them empty. On load,
' PrepararReport fills eleven parameters, copies every item of the DataContext list into a
' dsListaDetallePuntosBonos, and binds both to the local report before refreshing it. The
' remaining handlers drive the custom title bar.
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.clsStructPrametriReport
Imports Microsoft.Reporting.WinForms

Namespace Reporting
Public Class PrevisualizacionPuntosBonos
    Private TIPO_REPORT As Integer
    ''' <summary>
    ''' Both fields start empty so the single-argument constructor still passes strings to
    ''' parameters 9 and 10.
    ''' </summary>
    Private sCliente As String = ""
    Private sBono As String = ""
    Public Sub New(ByVal TipoReport As Integer)
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        TIPO_REPORT = TipoReport
    End Sub
    Public Sub New(ByVal TipoReport As Integer,
                   ByVal sCliente As String,
                   ByVal sBono As String)
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        TIPO_REPORT = TipoReport
        Me.sCliente = sCliente
        Me.sBono = sBono
    End Sub
    Private Sub Previsualizacion_Loaded(sender As Object, e As Windows.RoutedEventArgs)
        Call PrepararReport()
    End Sub

    ''' <summary>
    ''' Parameters come first, then data, then the RDLC choice, data source binding and refresh. The
    ''' data source name must match the dataset declared in whichever RDLC is chosen, the COTSA
    ''' variant included.
    ''' </summary>
    Private Sub PrepararReport()
        Dim params() As ReportParameter = Nothing
        Dim dtsAddReport As dsListaDetallePuntosBonos = Nothing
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
                .ReportEmbeddedResource = "Cylarel.Midetec.Aplicacion.ImpresionListaPuntosBonos.rdlc"
                If ModelLocator.GetInstance().Mode = "COTSA" Then
                    .ReportEmbeddedResource = "Cylarel.Midetec.Aplicacion.ImpresionListaPuntosBonos_COTSA.rdlc"
                End If
                .DataSources.Clear()
                Dim reportDataSource1 As New Microsoft.Reporting.WinForms.ReportDataSource("dsListaDetallePuntosBonos_DataTable1", dtsAddReport.Tables(0))
                .DataSources.Add(reportDataSource1)
                .SetParameters(params)
            End With
            .SetDisplayMode(DisplayMode.PrintLayout)
            .RefreshReport()
        End With
    End Sub

    ''' <summary>
    ''' ReDim params(10) gives eleven slots, 0 to 10, and all are filled: 0 to 5 column captions, 6
    ''' the type number, 7 the title, 8 the footer, and 9 and 10 the client and bono texts.
    ''' </summary>
    Private Sub PrepararParametros(ByRef params() As ReportParameter)
        '
        ReDim params(10)
        '
        params(0) = New ReportParameter("Cliente", Cylarel.Midetec.Aplicacion.Resources.Strings.cliente)
        params(1) = New ReportParameter("Bono", Cylarel.Midetec.Aplicacion.Resources.Strings.bono)
        params(2) = New ReportParameter("Producto", Cylarel.Midetec.Aplicacion.Resources.Strings.producto)
        params(3) = New ReportParameter("Descripcion", Cylarel.Midetec.Aplicacion.Resources.Strings.descripcion)
        params(4) = New ReportParameter("Puntos", Cylarel.Midetec.Aplicacion.Resources.Strings.puntos)
        params(5) = New ReportParameter("Importe", Cylarel.Midetec.Aplicacion.Resources.Strings.importe)
        params(6) = New ReportParameter("tipoReport", CStr(TIPO_REPORT))


        Dim titolo As String = ""
        Dim vFecha1 As String = ""
        Dim vFecha2 As String = ""

        With ModelLocator.GetInstance()
            Select Case TIPO_REPORT
                Case Enumeraciones.eTipoReport.eListaDetallePuntosBonos
                    titolo = Cylarel.Midetec.Aplicacion.Resources.Strings.equivalencia_puntos_bonos.ToUpper()
            End Select
        End With
        ' The title uses today's date instead of a range: two-digit day, two-digit month and
        ' four-digit year joined by dashes. For an unmatched type only three spaces and the
        ' bracketed date remain.
        titolo = titolo.ToUpper() + Space(3) + "(" + Format(Now, "dd-MM-yyyy") + ")"

        params(7) = New ReportParameter("TitoloReport", titolo)
        params(8) = New ReportParameter("PiePaginaReport", Utilidades.Report_Pie_de_Pagina)
        params(9) = New ReportParameter("EnunciadoInformeCliente", sCliente)
        params(10) = New ReportParameter("EnunciadoInformeBono", sBono)
    End Sub

    Private Sub PrepararDatos(ByRef listaBusqueda As DataSet)
        listaBusqueda = New dsListaDetallePuntosBonos
        Dim dtRigaListaBusqueda As DataRow
        '
        Select Case TIPO_REPORT
            Case Enumeraciones.eTipoReport.eListaDetallePuntosBonos
                ' vAllSLECT is never cleared, so every item becomes a row; this list has no
                ' selection filter.
                Dim vAllSLECT As Boolean = True
                ' DataContext is late-bound, so a context without ListaPuntosBonosParaImprimir
                ' raises a run-time error, while an empty list gives a report with no rows.
                For Each o As clsDetallePuntosBonoIM In Me.DataContext.ListaPuntosBonosParaImprimir
                    If vAllSLECT Then
                        dtRigaListaBusqueda = listaBusqueda.Tables(0).NewRow()
                        With o
                            dtRigaListaBusqueda("CLIENTE") = .CLIENTE
                            dtRigaListaBusqueda("BONO") = .BONO
                            dtRigaListaBusqueda("JERGA_EDI") = .JERGA_EDI
                            dtRigaListaBusqueda("DESC_EDI") = .DESC_EDI
                            dtRigaListaBusqueda("PUNTOS") = .PUNTOS
                            dtRigaListaBusqueda("IMPORTE") = .IMPORTE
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
        ' Any state other than Normal, Maximized included, goes back to Normal.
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
        ' Dragging only in Normal keeps a maximized window in place.
        If Me.WindowState = Windows.WindowState.Normal Then
            Me.DragMove()
        End If
    End Sub

End Class
End Namespace
