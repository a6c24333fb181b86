' Builds and shows a ReportViewer preview window for product returns, filling a
' dsListaDevoluciones table and a fixed set of 25 report parameters before rendering a local RDLC
' report. The report type passed to the constructor decides the rest. It picks where rows come
' from (the ModelLocator search results, the ModelLocator listaDevolucionesCesta collection, or
' the single object passed in), which embedded layout is loaded, and which notice texts are sent.
' On Loaded, PrepararReport fills the data first and then the parameters. That order matters
' because row filling sets bTieneComprobacion, which the parameter step reads to fill
' ContieneComprobacion.
Imports System.Windows.Threading
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports Cylarel.Midetec.ClassLibraryAlroza.Entidades
Imports Cylarel.Midetec.Aplicacion.Print
Imports Microsoft.Reporting.WinForms
Imports System.Drawing.Printing
Imports System.Windows
Imports System.Windows.Interop
Imports System.Runtime.InteropServices
Imports System.Drawing

Namespace Reporting
Public Class PrevisualizacionDevoluciones
    ''' <summary>
    ''' Report type chosen by the caller; every data, layout and parameter decision below branches
    ''' on this value.
    ''' </summary>
    Private TIPO_REPORT As Integer
    ''' <summary>
    ''' Only set by the two-argument constructor, and read only when the type is eDevolucionUnica,
    ''' so that type needs the second constructor or the With block in PrepararDatosDevolucionUnica
    ''' gets Nothing.
    ''' </summary>
    Private DevolucionUnica As clsZES_IT_LIST_DEVOL
    ''' <summary>
    ''' Set to True by PrepararDatos when any included row has a checking return reason code;
    ''' nothing in this class resets it.
    ''' </summary>
    Dim bTieneComprobacion As Boolean = False
    Public Sub New(ByVal TipoReport As Integer)
        InitializeComponent()

        TIPO_REPORT = TipoReport

    End Sub
    Public Sub New(ByVal TipoReport As Integer, ByVal oDevolucion As clsZES_IT_LIST_DEVOL)
        InitializeComponent()

        TIPO_REPORT = TipoReport
        DevolucionUnica = oDevolucion
    End Sub
    ''' <summary>
    ''' Hooked to the window's Loaded event, so the report is built once the viewer control exists.
    ''' </summary>
    Private Sub Previsualizacion_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        PrepararReport()
    End Sub
    ''' <summary>
    ''' Order is fixed: data first (which may set bTieneComprobacion), then parameters (which read
    ''' it), then layout, data source and render.
    ''' </summary>
    Private Sub PrepararReport()
        Dim params As ReportParameter() = Nothing
        Dim ds As dsListaDevoluciones = Nothing

        ' eDevolucionUnica builds one row from DevolucionUnica; every other type goes through
        ' PrepararDatos, whose Select handles the list and cart types.
        If TIPO_REPORT = Modulos.Enumeraciones.eTipoReport.eDevolucionUnica Then
            PrepararDatosDevolucionUnica(ds)
        Else
            PrepararDatos(ds)
        End If

        PrepararParametros(params)

        If params Is Nothing Then
            Return
        End If

        If ds Is Nothing Then
            Exit Sub
        End If

        viewerInstance.ProcessingMode = ProcessingMode.Local
        With viewerInstance.LocalReport

            ' Types 4, 5 and 7 use the single-return layout, and types 3 and 6 use the list
            ' layout. SOLNELOR mode swaps in its own variant of the same layout.
            If TIPO_REPORT = Modulos.Enumeraciones.eTipoReport.eDevoluciones Or TIPO_REPORT = Modulos.Enumeraciones.eTipoReport.eDevolucionUnica Or TIPO_REPORT = Modulos.Enumeraciones.eTipoReport.eDevolucionesCesta Then
                .ReportEmbeddedResource = "Cylarel.Midetec.Aplicacion.ImpresionDevoluciones.rdlc"
                If ModelLocator.GetInstance.Mode = "SOLNELOR" Then
                    .ReportEmbeddedResource = "Cylarel.Midetec.Aplicacion.ImpresionDevoluciones_SOLNELOR.rdlc"
                End If

            ElseIf TIPO_REPORT = Modulos.Enumeraciones.eTipoReport.eListaDevoluciones Or TIPO_REPORT = Modulos.Enumeraciones.eTipoReport.eListaCestaDevoluciones Then
                .ReportEmbeddedResource = "Cylarel.Midetec.Aplicacion.ImpresionListaDevoluciones.rdlc"
                If ModelLocator.GetInstance.Mode = "SOLNELOR" Then
                    .ReportEmbeddedResource = "Cylarel.Midetec.Aplicacion.ImpresionListaDevoluciones_SOLNELOR.rdlc"
                End If
            End If

            ' Clearing first means a repeated call leaves exactly one data source instead of
            ' adding a duplicate.
            .DataSources.Clear()

            ' The name given here must match the data source name the RDLC definition refers to,
            ' or the report finds no data; only the first table of the dataset is bound.
            Dim reportSource As New ReportDataSource("dsListaDevoluciones_DataTable1", ds.Tables(0))
            .DataSources.Add(reportSource)

            ' All 25 slots are assigned on every path through PrepararParametros, so no element
            ' passed here is Nothing.
            .SetParameters(params)
        End With

        ' Print layout shows the report page by page as it will print, and RefreshReport then
        ' processes and renders it.
        viewerInstance.SetDisplayMode(DisplayMode.PrintLayout)
        viewerInstance.RefreshReport()
    End Sub

    Private Sub PrepararParametros(ByRef params() As ReportParameter)
        ' ReDim with upper bound 24 gives 25 slots (indexes 0 to 24), replacing whatever array the
        ' caller passed by reference.
        ReDim params(24)
        params(0) = New ReportParameter("Devolucion", Aplicacion.Resources.Strings.devolucion, False)
        params(1) = New ReportParameter("FechaDevolucion", Aplicacion.Resources.Strings.fecha_devolucion, False)
        params(2) = New ReportParameter("Pedido", Aplicacion.Resources.Strings.pedido, False)
        params(3) = New ReportParameter("FechaPedido", Aplicacion.Resources.Strings.fecha_pedido, False)
        params(4) = New ReportParameter("Ojo", Aplicacion.Resources.Strings.ojo, False)
        params(5) = New ReportParameter("MotivoDevolucion", Aplicacion.Resources.Strings.motivo_devolucion, False)
        params(6) = New ReportParameter("Estado", Aplicacion.Resources.Strings.estado, False)
        ' The integer report type is passed to the report as text, so the layout can branch on it.
        params(7) = New ReportParameter("tipoReport", TIPO_REPORT, False)
        params(8) = New ReportParameter("ABGRU", Aplicacion.Resources.Strings.motivo_rechazo, False)
        params(9) = New ReportParameter("BEZEI", Aplicacion.Resources.Strings.denominacion, False)
        params(10) = New ReportParameter("OBSERV", Aplicacion.Resources.Strings.observaciones, False)
        params(11) = New ReportParameter("RECOGIDA", Aplicacion.Resources.Strings.recogida, False)


        Dim strTitoloReport As String = ""
        Dim FechaDevoluciones_Low As String = ""
        Dim FechaDevoluciones_High As String = ""

        strTitoloReport = Aplicacion.Resources.Strings.devoluciones

        With ModelLocator.GetInstance()
            Select Case TIPO_REPORT
                Case Modulos.Enumeraciones.eTipoReport.eListaDevoluciones, Modulos.Enumeraciones.eTipoReport.eDevoluciones
                    ' Uses the FECHA_REC2 range when its low bound is filled and falls back to
                    ' FECHA_REC1 otherwise; the high bound is chosen the same way from
                    ' FECHA_REC2_HI. IIf evaluates both branches, so both properties are read
                    ' either way.
                    FechaDevoluciones_Low = IIf(String.IsNullOrEmpty(ModelLocator.GetInstance.DevolucionesListaBusqueda.FECHA_REC2_LOW), ModelLocator.GetInstance.DevolucionesListaBusqueda.FECHA_REC1_LOW, ModelLocator.GetInstance.DevolucionesListaBusqueda.FECHA_REC2_LOW)
                    FechaDevoluciones_High = IIf(String.IsNullOrEmpty(ModelLocator.GetInstance.DevolucionesListaBusqueda.FECHA_REC2_HI), ModelLocator.GetInstance.DevolucionesListaBusqueda.FECHA_REC1_HI, ModelLocator.GetInstance.DevolucionesListaBusqueda.FECHA_REC2_HI)

            End Select
        End With


        ' Only eListaDevoluciones gets the date range in its title, e.g. a resource text T with
        ' bounds L and H becomes "T" upper-cased, three spaces, then "(L - H)". eDevoluciones
        ' reads the dates but keeps the plain title.
        If TIPO_REPORT = Modulos.Enumeraciones.eTipoReport.eListaDevoluciones Then
            strTitoloReport = strTitoloReport.ToUpper() & Space(3) & "(" & FechaDevoluciones_Low & " - " & FechaDevoluciones_High & ")"
        End If

        params(12) = New ReportParameter("TitoloReport", strTitoloReport, False)
        params(13) = New ReportParameter("PiePaginaReport", Cylarel.Midetec.Aplicacion.Modulos.Utilidades.Report_Pie_de_Pagina, False)
        params(14) = New ReportParameter("TituloCliente", Aplicacion.Resources.Strings.cliente, False)
        params(15) = New ReportParameter("CLIENTE", ModelLocator.GetInstance().Cliente.CLIENTE, False)
        ' Builds "FIRSTNAME LASTNAME - CITY" from the configured contact address.
        params(16) = New ReportParameter("CLIENTE_NOMBRE", ModelLocator.GetInstance().DatosConfig.DIRECCIONCONTACTO.FIRSTNAME & " " _
                                        + ModelLocator.GetInstance().DatosConfig.DIRECCIONCONTACTO.LASTNAME & " - " & ModelLocator.GetInstance().DatosConfig.DIRECCIONCONTACTO.CITY, False)
        params(17) = New ReportParameter("REF_CLIENTE", Aplicacion.Resources.Strings.ref_cliente, False)
        params(18) = New ReportParameter("PRODUCTO_OD", Aplicacion.Resources.Strings.OD, False)
        params(19) = New ReportParameter("PRODUCTO_OI", Aplicacion.Resources.Strings.OI, False)

        ' The shipping address text depends on the sales organisation: "5503" gets the
        ' direccion_Maroc resource and every other value gets direccion_cylarel_devoluciones.
        Select Case Cylarel.Midetec.Aplicacion.Model.ModelLocator.GetInstance().AreaVenta.ORG_VENTA
            Case "5503"
                params(20) = New ReportParameter("DireccionEnvio", Aplicacion.Resources.Strings.enviar_a + ":" + Aplicacion.Resources.Strings.direccion_Maroc, False)
            Case Else
                params(20) = New ReportParameter("DireccionEnvio", Aplicacion.Resources.Strings.enviar_a + ":" + Aplicacion.Resources.Strings.direccion_cylarel_devoluciones, False)
        End Select

        ' The list types get notice text 2 and the per-return and cart types get notice text 1.
        ' Any other type, including eDevolucionUnica, falls to Case Else and receives empty
        ' strings, so slots 21, 23 and 24 are filled in every case.
        Select Case TIPO_REPORT
            Case Modulos.Enumeraciones.eTipoReport.eListaDevoluciones, Modulos.Enumeraciones.eTipoReport.eListaCestaDevoluciones
                params(21) = New ReportParameter("Aviso", Aplicacion.Resources.Strings.aviso_documento_devoluciones_2, False)
                params(23) = New ReportParameter("importante", Aplicacion.Resources.Strings.importante.ToUpper(), False)
                params(24) = New ReportParameter("MensajeImportanteDevolucion", Aplicacion.Resources.Strings.texto_importante_devoluciones, False)
            Case Modulos.Enumeraciones.eTipoReport.eDevoluciones, Modulos.Enumeraciones.eTipoReport.eDevolucionesCesta
                params(21) = New ReportParameter("Aviso", Aplicacion.Resources.Strings.aviso_documento_devoluciones_1, False)
                params(23) = New ReportParameter("importante", Aplicacion.Resources.Strings.importante.ToUpper(), False)
                params(24) = New ReportParameter("MensajeImportanteDevolucion", Aplicacion.Resources.Strings.texto_importante_devoluciones, False)
            Case Else
                params(21) = New ReportParameter("Aviso", "", False)
                params(23) = New ReportParameter("importante", "", False)
                params(24) = New ReportParameter("MensajeImportanteDevolucion", "", False)
        End Select

        ' Depends on PrepararDatos having run first in PrepararReport; on the eDevolucionUnica
        ' path the flag is never set here, so this text is empty.
        Dim ContieneComprobacion As String = IIf(bTieneComprobacion = True, "CONTIENE COMPROBACIÓN", "")
        params(22) = New ReportParameter("ContieneComprobacion", ContieneComprobacion, False)
    End Sub
    ''' <summary>
    ''' Fills a new dsListaDevoluciones through the ByRef argument, one row per included return,
    ''' from the search results or from the cart list depending on the type.
    ''' </summary>
    Private Sub PrepararDatos(ByRef listaBusqueda As DataSet)

        listaBusqueda = New dsListaDevoluciones()
        Dim viewRow As DataRow

        Select Case TIPO_REPORT
            Case Modulos.Enumeraciones.eTipoReport.eListaDevoluciones, Modulos.Enumeraciones.eTipoReport.eDevoluciones
                ' Selection rule: if no return is marked SELECCION, every return is printed. If at
                ' least one is marked, only the marked ones are printed. For example, with three
                ' returns and none marked, all three appear; with one marked, only that one
                ' appears.
                Dim CheckAll As Boolean = True
                For Each oDevolucion As clsZES_IT_LIST_DEVOL In ModelLocator.GetInstance().DevolucionesListaBusqueda.listDEVOLUCIONES
                    If oDevolucion.SELECCION Then
                        CheckAll = False
                    End If
                Next



                For Each oDevolucion As clsZES_IT_LIST_DEVOL In ModelLocator.GetInstance().DevolucionesListaBusqueda.listDEVOLUCIONES
                    If oDevolucion.SELECCION Or CheckAll Then

                        viewRow = listaBusqueda.Tables(0).NewRow()
                        With oDevolucion
                            ' Returns with an empty OFEDEV are skipped in this branch only; the
                            ' row created just above is discarded without being added. The cart
                            ' branch below has no such check.
                            If String.IsNullOrEmpty(.OFEDEV) Then Continue For

                            viewRow("ABGRU") = .ABGRU
                            viewRow("BEZEI") = .BEZEI
                            viewRow("ESTADO") = .ESTADO
                            viewRow("FECOFE") = .FECOFE
                            viewRow("FECPED") = .FECPED
                            viewRow("MOTDEV") = .MOTDEV
                            viewRow("OBSERV") = .OBSERV
                            viewRow("OFEDEV") = .OFEDEV
                            viewRow("OJO") = .OJO
                            viewRow("RECOG") = .RECOG
                            viewRow("VBELN") = .VBELN
                            viewRow("REF_CLIENTE") = .REF_CLIENTE
                            viewRow("PRODUCTO_OD") = .PRODUCTO_OD
                            viewRow("PRODUCTO_OI") = .PRODUCTO_OI
                            viewRow("DESCRIPCION_MOTIVO") = .DESCRIPCION_MOTIVO

                            ' Defaults to empty so the column is never left null; it is
                            ' overwritten only for the four checking reason codes below.
                            viewRow("ES_COMPROBACION") = ""

                            If .MOTDEV = "DGA" Or .MOTDEV = "DGT" Or .MOTDEV = "DGV" Or .MOTDEV = "DGG" Then
                                viewRow("ES_COMPROBACION") = "COMPROBACIÓN"
                                ' Any single matching row makes the whole report show the
                                ' ContieneComprobacion text.
                                bTieneComprobacion = True
                            End If

                        End With

                        listaBusqueda.Tables(0).Rows.Add(viewRow)
                    End If
                Next

            ' Same selection rule and row mapping as the search branch, but the source is
            ' listaDevolucionesCesta and rows with an empty OFEDEV are still included.
            Case Modulos.Enumeraciones.eTipoReport.eListaCestaDevoluciones, Modulos.Enumeraciones.eTipoReport.eDevolucionesCesta
                Dim CheckAll As Boolean = True
                For Each oDevolucion As clsZES_IT_LIST_DEVOL In ModelLocator.GetInstance().listaDevolucionesCesta
                    If oDevolucion.SELECCION Then
                        CheckAll = False
                    End If
                Next

                For Each oDevolucion As clsZES_IT_LIST_DEVOL In ModelLocator.GetInstance().listaDevolucionesCesta
                    If oDevolucion.SELECCION Or CheckAll Then

                        viewRow = listaBusqueda.Tables(0).NewRow()
                        With oDevolucion
                            viewRow("ABGRU") = .ABGRU
                            viewRow("BEZEI") = .BEZEI
                            viewRow("ESTADO") = .ESTADO
                            viewRow("FECOFE") = .FECOFE
                            viewRow("FECPED") = .FECPED
                            viewRow("MOTDEV") = .MOTDEV
                            viewRow("OBSERV") = .OBSERV
                            viewRow("OFEDEV") = .OFEDEV
                            viewRow("OJO") = .OJO
                            viewRow("RECOG") = .RECOG
                            viewRow("VBELN") = .VBELN
                            viewRow("REF_CLIENTE") = .REF_CLIENTE
                            viewRow("PRODUCTO_OD") = .PRODUCTO_OD
                            viewRow("PRODUCTO_OI") = .PRODUCTO_OI
                            viewRow("DESCRIPCION_MOTIVO") = .DESCRIPCION_MOTIVO

                            viewRow("ES_COMPROBACION") = ""

                            If .MOTDEV = "DGA" Or .MOTDEV = "DGT" Or .MOTDEV = "DGV" Or .MOTDEV = "DGG" Then
                                viewRow("ES_COMPROBACION") = "COMPROBACIÓN"
                                bTieneComprobacion = True
                            End If

                        End With

                        listaBusqueda.Tables(0).Rows.Add(viewRow)
                    End If

                Next

        End Select
    End Sub

    ''' <summary>
    ''' Produces a one-row dataset from DevolucionUnica. Unlike PrepararDatos, it sets no
    ''' ES_COMPROBACION value and does not touch bTieneComprobacion.
    ''' </summary>
    Private Sub PrepararDatosDevolucionUnica(ByRef listaBusqueda As DataSet)

        listaBusqueda = New dsListaDevoluciones()
        Dim viewRow As DataRow

        Select Case TIPO_REPORT
            Case Modulos.Enumeraciones.eTipoReport.eDevolucionUnica
                Dim CheckAll As Boolean = True


                viewRow = listaBusqueda.Tables(0).NewRow()
                With DevolucionUnica
                    viewRow("ABGRU") = .ABGRU
                    viewRow("BEZEI") = .BEZEI
                    viewRow("ESTADO") = .ESTADO
                    viewRow("FECOFE") = .FECOFE
                    viewRow("FECPED") = .FECPED
                    viewRow("MOTDEV") = .MOTDEV
                    viewRow("OBSERV") = .OBSERV
                    viewRow("OFEDEV") = .OFEDEV
                    viewRow("OJO") = .OJO
                    viewRow("RECOG") = .RECOG
                    viewRow("VBELN") = .VBELN
                    viewRow("REF_CLIENTE") = .REF_CLIENTE
                    viewRow("PRODUCTO_OD") = .PRODUCTO_OD
                    viewRow("PRODUCTO_OI") = .PRODUCTO_OI
                    viewRow("DESCRIPCION_MOTIVO") = .DESCRIPCION_MOTIVO

                End With

                listaBusqueda.Tables(0).Rows.Add(viewRow)

        End Select
    End Sub
#Region "Botones de cerrar sin seguridad alguna"
    ''' <summary>
    ''' Handlers for the window's own title-bar buttons: close, maximize/restore toggle and
    ''' minimize.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        Me.Close()

    End Sub
    Private Sub btnMaximize_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        ' Any state other than Normal, including Minimized, switches back to Normal.
        If (Me.WindowState = System.Windows.WindowState.Normal) Then
            Me.WindowState = System.Windows.WindowState.Maximized
        Else
            Me.WindowState = System.Windows.WindowState.Normal
        End If
    End Sub
    Private Sub btnMinimize_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        Me.WindowState = System.Windows.WindowState.Minimized

    End Sub
    ''' <summary>
    ''' Dragging the custom app bar moves the window only in Normal state, so a maximized window
    ''' stays in place.
    ''' </summary>
    Private Sub appBar_MouseLeftButtonDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        If (Me.WindowState = System.Windows.WindowState.Normal) Then
            Me.DragMove()
        End If
    End Sub
#End Region
End Class
End Namespace
