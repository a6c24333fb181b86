Imports System
Imports System.Data

Imports Microsoft.Reporting.WinForms

Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports Cylarel.Midetec.Aplicacion.Model


Namespace Reporting
Partial Public Class Previsualizacion

#Region "Variables"

    ''' <summary>
    ''' Any value other than 0 or 1 leaves params(6) unset, the title text empty and the table with
    ''' no rows.
    ''' </summary>
    Dim TIPO_REPORT As Integer 'Puede ser 0 = Pedidos, 1 = Recetas


#End Region

#Region "Constructor"


    Public Sub New(ByVal TipoReport As Integer)

        Me.InitializeComponent()

        ' Stored only; nothing is read until the Loaded event, so the value must be set here, at
        ' construction.
        TIPO_REPORT = TipoReport

    End Sub

#End Region

#Region "WinForms Events"

    ''' <summary>
    ''' Cuando se carga la ventana se prepara la previsualizacion del report
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Previsualizacion_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        ' This runs on every Loaded event and rebuilds parameters and rows from the current
        ' ModelLocator state each time.
        PrepararReport()

    End Sub

#End Region

#Region "Métodos Privados"

    ''' <summary>
    ''' Prepara un Report a visualizar
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PrepararReport()

        Dim params As ReportParameter() = Nothing
        Dim listaBusqueda As dsListaBusqueda = Nothing

        'Cargar Parámetros que se pasan a la previsualización
        PrepararParametros(params) : If params Is Nothing Then Exit Sub

        'Cargar Datos que va a rellenar el Report
        PrepararDatos(listaBusqueda) : If listaBusqueda Is Nothing Then Exit Sub

        'Viewer Process Mode = Local
        viewerInstance.ProcessingMode = Microsoft.Reporting.WinForms.ProcessingMode.Local

        ' "dsListaBusqueda_ListaBusqueda" must match the dataset name declared in both .rdlc
        ' layouts. Clearing first stops a repeated load from adding a second source.
        With viewerInstance.LocalReport

            'Definir orígen de datos del report - Embedded Resource
            .ReportEmbeddedResource = "Cylarel.Midetec.Aplicacion.ImpresionLista.rdlc"
            ' The alternative layout gets the same data source and the same 17 parameters, so it
            ' must declare every one of them.
            If ModelLocator.GetInstance.Mode = "SOLNELOR" Then
                .ReportEmbeddedResource = "Cylarel.Midetec.Aplicacion.ImpresionLista_SOLNELOR.rdlc"
            End If

            'Setear Datasource
            .DataSources.Clear()

            'Agrega un datasource para cada Tabla que le pasaremos
            .DataSources.Add(New ReportDataSource("dsListaBusqueda_ListaBusqueda", listaBusqueda.Tables(0)))

            'Setear parámetros
            .SetParameters(params)

        End With

        'Setear modo del report - PrintLayout - Paginado
        viewerInstance.SetDisplayMode(Microsoft.Reporting.WinForms.DisplayMode.PrintLayout)

        'Refrescar el Reporte
        viewerInstance.RefreshReport()

    End Sub

    ''' <summary>
    ''' Carga los parámetros necesarios para rellenar el report
    ''' </summary>
    ''' <param name="params"></param>
    ''' <remarks></remarks>
    Private Sub PrepararParametros(ByRef params As ReportParameter())

        'Obtener Array con tamaño de número de parámetros
        params = New ReportParameter(16) {}

        'Traducciones
        params(0) = New ReportParameter("NumPedido", Aplicacion.Resources.Strings.n_pedido, False)       'Número de pedido
        params(1) = New ReportParameter("Referencia", Aplicacion.Resources.Strings.referencia, False)    'Referencia
        params(2) = New ReportParameter("Fecha", Aplicacion.Resources.Strings.fecha, False)              'Fecha
        params(3) = New ReportParameter("Hora", Aplicacion.Resources.Strings.hora, False)                'Hora
        params(4) = New ReportParameter("Prevision", Aplicacion.Resources.Strings.prevision, False)      'Previsión
        params(5) = New ReportParameter("NuevaPrevision", Aplicacion.Resources.Strings.nueva_prev, False)    'Nueva previsión
        ' Recipe rows carry a single product in Lente_OD, so the heading becomes the lens/product
        ' label instead of the lens label.
        Select Case (TIPO_REPORT)
            Case Modulos.Enumeraciones.eTipoReport.eListaPedidos 'Pedidos
                params(6) = New ReportParameter("Lente", Aplicacion.Resources.Strings.lente, False)      'Lente
            Case Modulos.Enumeraciones.eTipoReport.eListaRecetas 'Recetas
                params(6) = New ReportParameter("Lente", Aplicacion.Resources.Strings.producto_lente, False)      'Lente/Producto
        End Select
        params(7) = New ReportParameter("RX", Aplicacion.Resources.Strings.rx, False)
        params(8) = New ReportParameter("Esfera", Aplicacion.Resources.Strings.esfera, False)
        params(9) = New ReportParameter("Cilindro", Aplicacion.Resources.Strings.cilindro, False)
        params(10) = New ReportParameter("Eje", Aplicacion.Resources.Strings.eje, False)
        params(11) = New ReportParameter("Adicion", Aplicacion.Resources.Strings.adicion, False)
        params(12) = New ReportParameter("Estado", Aplicacion.Resources.Strings.estado, False)   'Estado
        ' Index 16 is the last slot, because New ReportParameter(16) {} declares bounds 0 to 16,
        ' giving 17 parameters. A new parameter needs that bound raised.
        params(16) = New ReportParameter("Cliente", Aplicacion.Resources.Strings.cliente, False)   'Cliente

        'Tipo de Report a través del texto de la tabla correspondiente
        params(13) = New ReportParameter("tipoReport", CStr(TIPO_REPORT), False)

        'Títolo del Reporte que depende de la tabla que vamos a cargar y del rango de fechas de las recetas/pedidos
        Dim txtTitulo As String = "", fechaFrom As String = "", fechaTo As String = ""
        With ModelLocator.GetInstance
            Select Case TIPO_REPORT
                Case Modulos.Enumeraciones.eTipoReport.eListaPedidos
                    txtTitulo = Aplicacion.Resources.Strings.pedidos_realizados
                    fechaFrom = .PedidosListaBusqueda.FECHA_REC_LOW
                    fechaTo = .PedidosListaBusqueda.FECHA_REC_HI
                Case Modulos.Enumeraciones.eTipoReport.eListaRecetas
                    txtTitulo = Aplicacion.Resources.Strings.recetas_guardadas
                    fechaFrom = .RecetasListaBusqueda.FECHA_REC_LOW
                    fechaTo = .RecetasListaBusqueda.FECHA_REC_HI
            End Select
        End With

        ' A stored title "x" with range bounds "a" and "b" becomes "X   (a - b)". The bounds are
        ' shown as held in the search criteria, unlike the row dates, which pass through
        ' GetFechaDDMMAAAA.
        txtTitulo = txtTitulo.ToUpper & Space(3) & "(" & fechaFrom & " - " & fechaTo & ")"
        ' "TitoloReport" is the parameter name as the layout declares it, so it must be kept
        ' spelled this way.
        params(14) = New ReportParameter("TitoloReport", txtTitulo, False)

        'PIE DE PÁGINA
        params(15) = New ReportParameter("PiePaginaReport", Modulos.Utilidades.Report_Pie_de_Pagina, False)

    End Sub

    ''' <summary>
    ''' Carga el DataTable que va a formar parte de las fila a mostrar en el report
    ''' </summary>
    ''' <param name="listaBusqueda"></param>
    ''' <remarks></remarks>
    Private Sub PrepararDatos(ByRef listaBusqueda As DataSet)

        Dim nuevaFila As DataRow

        'Crear el DataTable del report
        listaBusqueda = New dsListaBusqueda

        'Cargar la lista con los elementos que se van a mostrar en la lista según Pedidos(0) o Recetas(1)
        '--------------------------------------------------------------------------------------------------
        Select Case TIPO_REPORT
            Case Modulos.Enumeraciones.eTipoReport.eListaPedidos 'Pedidos

                Dim filaPedidos As clsZLISTPEDIDOS
                ' Rows keep the list order. An empty list still shows the report, with headings
                ' and no rows.
                For Each filaPedidos In ModelLocator.GetInstance.PedidosListaBusqueda.listLISTAPEDIDOS

                    'crear la nueva fila
                    nuevaFila = listaBusqueda.Tables(0).NewRow

                    With filaPedidos

                        'Número Pedido
                        nuevaFila("NumPedido") = .PEDIDO

                        'Referencia
                        nuevaFila("Referencia") = .REF_CLIENTE

                        'Fecha
                        nuevaFila("Fecha") = Modulos.Utilidades.GetFechaDDMMAAAA(Modulos.Utilidades.Fecha_a_String(.FECHA_REC))

                        'Previsión
                        nuevaFila("Prevision") = Modulos.Utilidades.GetFechaDDMMAAAA(Modulos.Utilidades.Fecha_a_String(.FP_LLEGADA_CTE))
                        'Nueva Prevision
                        If Modulos.Utilidades.Fecha_a_String(.FR_LLEGADA_CTE) > "19991130" Then
                            ' This is a string comparison against the literal. It orders correctly
                            ' only when Fecha_a_String returns fixed-width digits in the same
                            ' field order. FR_LLEGADA_CTE is used only when it compares greater;
                            ' otherwise the other field is shown.
                            nuevaFila("NuevaPrevision") = Modulos.Utilidades.GetFechaDDMMAAAA(Modulos.Utilidades.Fecha_a_String(.FR_LLEGADA_CTE))
                        Else
                            nuevaFila("NuevaPrevision") = Modulos.Utilidades.GetFechaDDMMAAAA(Modulos.Utilidades.Fecha_a_String(.FP_LLEGADA_CTER))
                        End If

                        'Lente OD
                        nuevaFila("Lente_OD") = .PROD_OD

                        'Lente OI
                        nuevaFila("Lente_OI") = .PROD_OI

                        'OD
                        nuevaFila("RX_OD") = Aplicacion.Resources.Strings.OD
                        'OI
                        nuevaFila("RX_OI") = Aplicacion.Resources.Strings.OI

                        'Esfera OD
                        nuevaFila("Esfera_OD") = .Z_SIGNO_ES_OD & .Z_ESFERA_OD
                        'Esfera OI
                        nuevaFila("Esfera_OI") = .Z_SIGNO_ES_OI & .Z_ESFERA_OI

                        'Cilindro OD
                        nuevaFila("Cilindro_OD") = .Z_SIGNO_CL_OD & .Z_CILINDRO_OD
                        'Cilindro OI
                        nuevaFila("Cilindro_OI") = .Z_SIGNO_CL_OI & .Z_CILINDRO_OI

                        'Eje OD
                        nuevaFila("Eje_OD") = .ZEJE_OD
                        'Eje OI
                        nuevaFila("Eje_OI") = .ZEJE_OI

                        'Adicion OD
                        nuevaFila("Adicion_OD") = .ZADICION_OD
                        'Adicion OI
                        nuevaFila("Adicion_OI") = .ZADICION_OI

                        'Estado
                        nuevaFila("Estado") = .ESTADO

                    End With

                    'Añadir fila al listado
                    listaBusqueda.Tables(0).Rows.Add(nuevaFila)
                Next

            Case Modulos.Enumeraciones.eTipoReport.eListaRecetas 'Recetas

                Dim filaRecetas As clsZSS_RCTA_HD
                For Each filaRecetas In ModelLocator.GetInstance.RecetasListaBusqueda.listRECETAS

                    'crear la nueva fila
                    nuevaFila = listaBusqueda.Tables(0).NewRow

                    With filaRecetas

                        'Referencia
                        nuevaFila("Referencia") = .REF_CLIENT

                        'Fecha
                        nuevaFila("Fecha") = Modulos.Utilidades.GetFechaDDMMAAAA(Modulos.Utilidades.Fecha_a_String(.ZFECHA_GRA))

                        'Hora
                        nuevaFila("Hora") = .ZHORA_GRA

                        'Lente/Producto 
                        nuevaFila("Lente_OD") = .PROD
                        ' Recipe rows fill only Referencia, Fecha, Hora, Lente_OD, Lente_OI and
                        ' Cliente. Order and prescription columns stay DBNull.
                        nuevaFila("Lente_OI") = ""

                        'Cliente
                        nuevaFila("Cliente") = .KUNNR

                    End With

                    'Añadir fila al listado
                    listaBusqueda.Tables(0).Rows.Add(nuevaFila)

                Next

        End Select

    End Sub

#End Region

#Region "Chrome"

    Private Sub btnClose_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        ' With WindowStyle None there is no system title bar, so these buttons are the only close,
        ' maximise and minimise controls.
        Me.Close()
    End Sub

    Private Sub btnMaximize_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        ' Any state other than Normal restores to Normal.
        If Me.WindowState = System.Windows.WindowState.Normal Then
            Me.WindowState = System.Windows.WindowState.Maximized
        Else
            Me.WindowState = System.Windows.WindowState.Normal
        End If
    End Sub

    Private Sub btnMinimize_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        Me.WindowState = System.Windows.WindowState.Minimized
    End Sub

    Private Sub appBar_MouseLeftButtonDown(sender As System.Object, e As System.Windows.Input.MouseButtonEventArgs)
        If Me.WindowState = System.Windows.WindowState.Normal Then
            ' DragMove needs the left button held, which this handler guarantees. It is skipped
            ' when maximised, so the bar does not drag a maximised window.
            Me.DragMove()
        End If
    End Sub

#End Region

End Class
End Namespace
