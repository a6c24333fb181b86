' Builds a printable lens-order report in a ReportViewer from a list of orders. Assigning the
' pedidos property adds one lens-drawing child per order to visorContainer. When the window loads,
' PrepareReport renders each child to an image buffer and builds one display row per eye from
' order fields and OfertaDAO lookups. It then sets the report's translated label parameters and
' binds the order list as the "ListaPedidos" data source. Children and orders are matched only by
' position, so the order list must be assigned before Loaded and must not change in between.
' Closing drops every order's image buffer.
Imports System.Windows
Imports System.Windows.Controls
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports LensWidget
Imports Microsoft.Reporting.WinForms
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.DAO

Namespace Reporting
Partial Public Class PedidoReport

    ''' <summary>
    ''' Starts as a new instance, so the Closing and Loaded handlers have an object to read even
    ''' when the property is never assigned.
    ''' </summary>
    Private _pedidos As New clsPedidosListaReporte

    ''' <summary>
    ''' The setter has side effects: each assignment appends children to visorContainer and never
    ''' removes earlier ones. PrepareReport reads those children by the order's index.
    ''' </summary>
    Public Property pedidos() As clsPedidosListaReporte
        Get
            Return _pedidos
        End Get
        Set(ByVal value As clsPedidosListaReporte)
            _pedidos = value
            ' preparaVisor adds exactly one child per call, either a painter or a placeholder, so
            ' child i stays paired with order i.
            For Each ped As clsPedido In _pedidos.pedidos
                preparaVisor(ped)
            Next

        End Set
    End Property


    ''' <summary>
    ''' Clears each order's rendered lens image so the orders no longer hold the buffers once the
    ''' window closes.
    ''' </summary>
    Private Sub PedidoReport_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        For i = 0 To pedidos.pedidos.Count - 1

            pedidos.pedidos(i).imageBuffer = Nothing

        Next
    End Sub

    ''' <summary>
    ''' The report data is built before the display mode and zoom are set. It relies on the lens
    ''' children already existing, because PrepareReport renders them.
    ''' </summary>
    Private Sub PedidoReport_Loaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        PrepareReport()
        viewerInstance.SetDisplayMode(DisplayMode.PrintLayout)
        viewerInstance.ZoomMode = ZoomMode.PageWidth

    End Sub

    ''' <summary>
    ''' For each order, renders the lens child to an image. It strips leading zeros from the client
    ''' and order number and writes them back to the order. It builds one clsDatosDeRetorno per eye
    ''' output entry and stores the list on the order. Finally it passes the labels and the order
    ''' list to the local report.
    ''' </summary>
    Private Sub PrepareReport()

        viewerInstance.ProcessingMode = Microsoft.Reporting.WinForms.ProcessingMode.Local
        ' The default embedded report definition; its resource name must match a resource compiled
        ' into the assembly.
        viewerInstance.LocalReport.ReportEmbeddedResource = "Cylarel.Midetec.Aplicacion.PedidoNew.rdlc"

        ' The model's Mode switches to a separate report layout; any other mode keeps the default
        ' layout.
        If (Model.ModelLocator.GetInstance().Mode = "COTSA") Then
            viewerInstance.LocalReport.ReportEmbeddedResource = "Cylarel.Midetec.Aplicacion.PedidoNewCOTSA.rdlc"
        End If

        Dim datosRetorno As List(Of clsDatosDeRetorno)
        ' VB array bounds are inclusive, so 42 gives 43 slots, 0 through 42, and every slot is
        ' filled below. Each name must match a parameter declared in the .rdlc.
        Dim parameter(42) As ReportParameter

        ' The third argument is the visible flag; False keeps these label parameters out of the
        ' viewer's parameter prompt area.
        parameter(0) = New ReportParameter("lblNumPedidos", Aplicacion.Resources.Strings.numero_pedido, False)
        parameter(1) = New ReportParameter("lblCliente", Aplicacion.Resources.Strings.cliente, False)
        parameter(2) = New ReportParameter("lblFecha", Aplicacion.Resources.Strings.fecha, False)
        parameter(3) = New ReportParameter("lblDatosBasicos", Aplicacion.Resources.Strings.datos_basicos, False)
        parameter(4) = New ReportParameter("lblReferencia", Aplicacion.Resources.Strings.referencia, False)
        parameter(5) = New ReportParameter("lblEsfera", Aplicacion.Resources.Strings.esfera, False)
        parameter(6) = New ReportParameter("lblCilindro", Aplicacion.Resources.Strings.cilindro, False)
        parameter(7) = New ReportParameter("lblEje", Aplicacion.Resources.Strings.eje, False)
        parameter(8) = New ReportParameter("lblAdicion", Aplicacion.Resources.Strings.adicion, False)
        parameter(9) = New ReportParameter("lblOD", Aplicacion.Resources.Strings.OD, False)
        parameter(10) = New ReportParameter("lblOI", Aplicacion.Resources.Strings.OI, False)
        parameter(11) = New ReportParameter("lblOjo_derecho", Aplicacion.Resources.Strings.ojo_derecho, False)
        parameter(12) = New ReportParameter("lblOjo_izquierdo", Aplicacion.Resources.Strings.ojo_izquierdo, False)
        parameter(13) = New ReportParameter("lblLente", Aplicacion.Resources.Strings.lente, False)
        parameter(14) = New ReportParameter("lblDiametro", Aplicacion.Resources.Strings.diametro, False)
        parameter(15) = New ReportParameter("lblTrataColo", Aplicacion.Resources.Strings.tratamiento_coloracion, False)
        parameter(16) = New ReportParameter("lblSuplementos", Aplicacion.Resources.Strings.suplementos, False)
        ' The only label taken from Utilidades rather than the translated resource strings.
        parameter(17) = New ReportParameter("lblPie", Utilidades.Report_Pie_de_Pagina, False)
        parameter(18) = New ReportParameter("lblEspesorMin", Aplicacion.Resources.Strings.espesor_min, False)
        parameter(19) = New ReportParameter("lblEspesorMax", Aplicacion.Resources.Strings.espesor_max, False)
        parameter(20) = New ReportParameter("lblEspesorCentro", Aplicacion.Resources.Strings.espesor_centro, False)
        parameter(21) = New ReportParameter("lblBase", Aplicacion.Resources.Strings.base, False)
        parameter(22) = New ReportParameter("lblBaseInterior", Aplicacion.Resources.Strings.base_interior, False)
        parameter(23) = New ReportParameter("lblAbertura", Aplicacion.Resources.Strings.abertura, False)
        parameter(24) = New ReportParameter("lblGraduacionResultante", Aplicacion.Resources.Strings.graduacion_resultante, False)
        parameter(25) = New ReportParameter("lblTratamiento", Aplicacion.Resources.Strings.tratamientos, False)
        parameter(26) = New ReportParameter("lblBaseEspecial", Aplicacion.Resources.Strings.base_especial, False)
        parameter(27) = New ReportParameter("lblDescentramiento", Aplicacion.Resources.Strings.descentramiento, False)
        parameter(28) = New ReportParameter("lblPrisma", Aplicacion.Resources.Strings.prisma, False)
        parameter(29) = New ReportParameter("lblTipoDeLente", Aplicacion.Resources.Strings.tipo_lente, False)
        parameter(30) = New ReportParameter("lblBiseladoRemoto", Aplicacion.Resources.Strings.biselado_remoto, False)
        parameter(31) = New ReportParameter("lblPrecalibrado", Aplicacion.Resources.Strings.precalibrado, False)
        parameter(32) = New ReportParameter("lblEspesorEspecial", Aplicacion.Resources.Strings.espesor_especial, False)
        parameter(33) = New ReportParameter("lblDatosTecnicos", Aplicacion.Resources.Strings.datos_tecnicos, False)
        parameter(34) = New ReportParameter("lblForma", Aplicacion.Resources.Strings.forma, False)
        parameter(35) = New ReportParameter("lblCalibre", Aplicacion.Resources.Strings.calibre, False)
        parameter(36) = New ReportParameter("lblPuente", Aplicacion.Resources.Strings.puente, False)
        parameter(37) = New ReportParameter("lblAlturaBoxing", Aplicacion.Resources.Strings.altura_boxing, False)
        parameter(38) = New ReportParameter("lblDNP", Aplicacion.Resources.Strings.dnp, False)
        parameter(39) = New ReportParameter("lblAlturaMontaje", Aplicacion.Resources.Strings.altura_montaje, False)
        parameter(40) = New ReportParameter("lblColoracion", Aplicacion.Resources.Strings.coloracion, False)
        parameter(41) = New ReportParameter("lblFotocromatico", Aplicacion.Resources.Strings.fotocromatico, False)
        parameter(42) = New ReportParameter("lblMontaje", Aplicacion.Resources.Strings.montaje, False)

        'Tratamiento datos técnicos para mostrar en el Reporte
        Dim i As Integer
        ' Loops by index rather than For Each, because the same index also selects the order's
        ' child in visorContainer.
        For i = 0 To pedidos.pedidos.Count - 1
            datosRetorno = New List(Of clsDatosDeRetorno)
            datosRetorno.Clear()
            'convertimos el visor a imagen y guardamos el buffer
            Try

                ' If child i is a placeholder Border or is missing, DirectCast or the indexer
                ' throws. The Catch below logs it and leaves that order's imageBuffer as it was,
                ' and the text rows are still built.
                pedidos.pedidos(i).imageBuffer = DirectCast(visorContainer.Children(i), LensWidget.LensWidget.LensPainter).print

            Catch ex As Exception
                ' The order reference goes into the event-log message so the order whose image
                ' failed can be found.
                LogAlroza.EscribirEventLog("Error al imprimir la lente del pedido ->" + pedidos.pedidos(i).REF_PEDIDO, "")
            End Try

            ' The converter and culture are created per order and used only for the lens-type text
            ' of each eye.
            Dim converter As New Converters.TipoLenteConverter
            Dim language As String = ""
            Dim culture As Globalization.CultureInfo = Globalization.CultureInfo.CurrentCulture
            Dim auxCliente As String
            Dim auxVbeln As String
            Dim auxJer As String
            ' One row per output eye entry. A ZOJO of "D" takes the right-eye branch; every other
            ' value takes the left-eye branch.
            For Each ojoOut As ClassLibraryAlroza.Estructuras.clsZES_OJO_OUTPUT In pedidos.pedidos(i).listOJOOUT
                'un bucle por cada ojo
                'Rellenamos los datos
                Dim datoRetorno As New clsDatosDeRetorno(ojoOut.ZOJO)
                'Quitar los ceros del cliente
                auxCliente = pedidos.pedidos(i).CLIENTE

                ' Trims one character per pass. For example "0000123" becomes "123", and "000"
                ' becomes an empty string because the loop stops when Left returns "".
                While Strings.Left(auxCliente, 1) = "0"
                    auxCliente = Right(auxCliente, auxCliente.Length - 1)
                End While

                pedidos.pedidos(i).CLIENTE = auxCliente
                'Quitar los ceros del numero de pedido
                auxVbeln = pedidos.pedidos(i).CABOUT.VBELN

                ' Same stripping for the order number, so the report shows "4500" rather than
                ' "0000004500".
                While Strings.Left(auxVbeln, 1) = "0"
                    auxVbeln = Right(auxVbeln, auxVbeln.Length - 1)
                End While

                pedidos.pedidos(i).CABOUT.VBELN = auxVbeln

                ' Uses the hierarchy code from the output entry when present, and otherwise falls
                ' back to the input record of the same side.
                auxJer = ojoOut.JER_EDI_INET

                If String.IsNullOrEmpty(ojoOut.JER_EDI_INET) Then

                    If (ojoOut.ZOJO = "D") Then
                        auxJer = pedidos.pedidos(i).ojoInDerecho.JER_EDI_INET
                    Else
                        auxJer = pedidos.pedidos(i).ojoInIzquierdo.JER_EDI_INET
                    End If

                End If

                ' The display name of the lens comes from that hierarchy code.
                datoRetorno.lente = OfertaDAO.getLenteNameByJer(auxJer)
                ' Builds the bevel or mounting text in two steps. With both BISEL and MONTAJE set
                ' it reads "A / B", where A and B are the two resource texts.
                datoRetorno.biseladoRemotoOMontaje = IIf(String.IsNullOrEmpty(pedidos.pedidos(i).CABIN.BISEL), "", Aplicacion.Resources.Strings.biselado_remoto + " / ")
                datoRetorno.biseladoRemotoOMontaje = datoRetorno.biseladoRemotoOMontaje & IIf(String.IsNullOrEmpty(pedidos.pedidos(i).CABIN.MONTAJE), "", Aplicacion.Resources.Strings.montaje)
                ' With only BISEL set, "A / " ends in "/" after Trim, so every "/" is removed,
                ' leaving "A  ". With neither set, the empty string is kept as is.
                datoRetorno.biseladoRemotoOMontaje = IIf(Right(datoRetorno.biseladoRemotoOMontaje.Trim(), 1) = "/", datoRetorno.biseladoRemotoOMontaje.Replace("/", ""), datoRetorno.biseladoRemotoOMontaje)

                ' Maps the data-source code of the frame shape to a translated text. "M" and "G"
                ' share one text, and any unlisted code leaves forma as the constructor set it.
                Select Case pedidos.pedidos(i).CABFRM.ORIGEN_DATOS
                    Case "B"
                        datoRetorno.forma = Aplicacion.Resources.Strings.biselador_remoto
                    Case "F"
                        datoRetorno.forma = Aplicacion.Resources.Strings.desde_scanner
                    Case "M", "G"
                        datoRetorno.forma = Aplicacion.Resources.Strings.base_de_datos_de_marcas
                    Case "S"
                        datoRetorno.forma = Aplicacion.Resources.Strings.basicas
                    Case "C"
                        datoRetorno.forma = Aplicacion.Resources.Strings.mis_biselados
                End Select

                ' Right-eye row: every value below is read from ojoInDerecho or ojoOutDerecho.
                If ojoOut.ZOJO = "D" Then
                    ' Treatment text is the main treatment description followed by the "TR" lookup
                    ' of the second treatment, with "/" passed as the separator argument.
                    datoRetorno.tratamiento = OfertaDAO.getDescripcionTratamiento(pedidos.pedidos(i).ojoInDerecho.TRATAM1)
                    datoRetorno.tratamiento = datoRetorno.tratamiento & OfertaDAO.getDescripcionTrat(pedidos.pedidos(i).ojoInDerecho.TRATAM2, "TR", "/")

                    ' Colour text concatenates three lookups, "CO", "CL" and "TN", with only the
                    ' first given an empty separator.
                    datoRetorno.coloracion = OfertaDAO.getDescripcionTrat(pedidos.pedidos(i).ojoInDerecho.COLORACION, "CO", "")
                    datoRetorno.coloracion = datoRetorno.coloracion & OfertaDAO.getDescripcionTrat(pedidos.pedidos(i).ojoInDerecho.COLOR, "CL", "/")
                    datoRetorno.coloracion = datoRetorno.coloracion & OfertaDAO.getDescripcionTrat(pedidos.pedidos(i).ojoInDerecho.TONO, "TN", "/")

                    datoRetorno.fotocromatico = OfertaDAO.getDescripcionTrat(pedidos.pedidos(i).ojoInDerecho.FOTOCROMICO, "FT", "")
                    ' Reuses the TipoLenteConverter from the bindings, applied directly to the
                    ' right output eye's SERVICIO value.
                    datoRetorno.tipoDeLente = converter.Convert(pedidos.pedidos(i).ojoOutDerecho.SERVICIO, Type.GetType(""), "", culture)

                    ' Prism text example: DIOP_PR1 "2", GRAD_PR1 "90", BASE_PR1 empty, DIOP_PR2
                    ' "1" and the rest empty gives "2 (90)  1". The two-space gap is always
                    ' appended, even when the second prism is empty.
                    datoRetorno.prisma = pedidos.pedidos(i).ojoInDerecho.DIOP_PR1
                    datoRetorno.prisma = datoRetorno.prisma & IIf(String.IsNullOrEmpty(pedidos.pedidos(i).ojoInDerecho.GRAD_PR1), "", " (" & pedidos.pedidos(i).ojoInDerecho.GRAD_PR1 & ")")
                    datoRetorno.prisma = datoRetorno.prisma & IIf(String.IsNullOrEmpty(pedidos.pedidos(i).ojoInDerecho.BASE_PR1), "", " (" & OfertaDAO.getDescripcionBasePrisma(pedidos.pedidos(i).ojoInDerecho.BASE_PR1, "") & ")")
                    datoRetorno.prisma = datoRetorno.prisma & "  " & pedidos.pedidos(i).ojoInDerecho.DIOP_PR2
                    datoRetorno.prisma = datoRetorno.prisma & IIf(String.IsNullOrEmpty(pedidos.pedidos(i).ojoInDerecho.GRAD_PR2), "", " (" & pedidos.pedidos(i).ojoInDerecho.GRAD_PR2 & ")")
                    datoRetorno.prisma = datoRetorno.prisma & IIf(String.IsNullOrEmpty(pedidos.pedidos(i).ojoInDerecho.BASE_PR2), "", " (" & OfertaDAO.getDescripcionBasePrisma(pedidos.pedidos(i).ojoInDerecho.BASE_PR2, "") & ")")

                    ' Precalibrated is shown unless the field is empty or equals "B". VB's Or
                    ' evaluates both tests, which is harmless here.
                    datoRetorno.precalibradoOEspesorEspecial = IIf(String.IsNullOrEmpty(pedidos.pedidos(i).ojoInDerecho.PRECALIBRADO) Or pedidos.pedidos(i).ojoInDerecho.PRECALIBRADO = "B", "", Aplicacion.Resources.Strings.precalibrado)
                    ' The special-thickness text is added only when precalibrated is not shown,
                    ' and only if ESP_BORDE or ESP_CENTRO is non-empty. The field therefore holds
                    ' at most one of the two labels, with precalibrated taking priority.
                    If (String.IsNullOrEmpty(datoRetorno.precalibradoOEspesorEspecial)) Then
                        datoRetorno.precalibradoOEspesorEspecial = datoRetorno.precalibradoOEspesorEspecial & IIf(String.IsNullOrEmpty(pedidos.pedidos(i).ojoInDerecho.ESP_BORDE) And String.IsNullOrEmpty(pedidos.pedidos(i).ojoInDerecho.ESP_CENTRO), "", Aplicacion.Resources.Strings.espesor_especial)
                    End If
                    ' The resulting graduation is filled only for lenses where tienePosicionDeUso
                    ' is true. formateaGraduacionResultante is called on the whole order before
                    ' the control values are read.
                    If OfertaDAO.tienePosicionDeUso(pedidos.pedidos(i).ojoInDerecho.JER_EDI_INET) Then
                        Utilidades.formateaGraduacionResultante(pedidos.pedidos(i))

                        With pedidos.pedidos(i).ojoOutDerecho
                            ' Fixed-width columns of 6, 7, 6 and 5 characters. For example,
                            ' "+1.25" becomes " +1.25". Longer values are not cut, and "" & turns
                            ' Nothing into "" before padding.
                            datoRetorno.esf_ctrl = ("" & .ESF_CTRL).PadLeft(6, " ")
                            datoRetorno.cil_ctrl = ("" & .CIL_CTRL).PadLeft(7, " ")
                            datoRetorno.eje_ctrl = ("" & .EJE_CTRL).PadLeft(6, " ")
                            datoRetorno.adi_ctrl = ("" & .ADI_CTRL).PadLeft(5, " ")

                            ' The four padded columns are joined into one string, 24 characters
                            ' wide when every value fits its width.
                            datoRetorno.graduacion_resultante = datoRetorno.esf_ctrl & datoRetorno.cil_ctrl & datoRetorno.eje_ctrl & datoRetorno.adi_ctrl
                        End With

                    End If
                    ' Each eye entry adds exactly one row in either branch.
                    datosRetorno.Add(datoRetorno)

                Else
                    'tratamiento ojoizquierdo
                    datoRetorno.tratamiento = OfertaDAO.getDescripcionTratamiento(pedidos.pedidos(i).ojoInIzquierdo.TRATAM1)
                    ' The left-eye branch repeats the right-eye construction using ojoInIzquierdo
                    ' and ojoOutIzquierdo. A change in one branch needs the same change in the
                    ' other.
                    datoRetorno.tratamiento = datoRetorno.tratamiento & OfertaDAO.getDescripcionTrat(pedidos.pedidos(i).ojoInIzquierdo.TRATAM2, "TR", "/")

                    datoRetorno.coloracion = OfertaDAO.getDescripcionTrat(pedidos.pedidos(i).ojoInIzquierdo.COLORACION, "CO", "")
                    datoRetorno.coloracion = datoRetorno.coloracion & OfertaDAO.getDescripcionTrat(pedidos.pedidos(i).ojoInIzquierdo.COLOR, "CL", "/")
                    datoRetorno.coloracion = datoRetorno.coloracion & OfertaDAO.getDescripcionTrat(pedidos.pedidos(i).ojoInIzquierdo.TONO, "TN", "/")

                    datoRetorno.fotocromatico = OfertaDAO.getDescripcionTrat(pedidos.pedidos(i).ojoInIzquierdo.FOTOCROMICO, "FT", "")
                    datoRetorno.tipoDeLente = converter.Convert(pedidos.pedidos(i).ojoOutIzquierdo.SERVICIO, Type.GetType(""), "", culture)


                    datoRetorno.prisma = pedidos.pedidos(i).ojoInIzquierdo.DIOP_PR1
                    datoRetorno.prisma = datoRetorno.prisma & IIf(String.IsNullOrEmpty(pedidos.pedidos(i).ojoInIzquierdo.GRAD_PR1), "", " (" & pedidos.pedidos(i).ojoInIzquierdo.GRAD_PR1 & ")")
                    datoRetorno.prisma = datoRetorno.prisma & IIf(String.IsNullOrEmpty(pedidos.pedidos(i).ojoInIzquierdo.BASE_PR1), "", " (" & OfertaDAO.getDescripcionBasePrisma(pedidos.pedidos(i).ojoInIzquierdo.BASE_PR1, "") & ")")
                    datoRetorno.prisma = datoRetorno.prisma & "  " & pedidos.pedidos(i).ojoInIzquierdo.DIOP_PR2
                    datoRetorno.prisma = datoRetorno.prisma & IIf(String.IsNullOrEmpty(pedidos.pedidos(i).ojoInIzquierdo.GRAD_PR2), "", " (" & pedidos.pedidos(i).ojoInIzquierdo.GRAD_PR2 & ")")
                    datoRetorno.prisma = datoRetorno.prisma & IIf(String.IsNullOrEmpty(pedidos.pedidos(i).ojoInIzquierdo.BASE_PR2), "", " (" & OfertaDAO.getDescripcionBasePrisma(pedidos.pedidos(i).ojoInIzquierdo.BASE_PR2, "") & ")")

                    datoRetorno.precalibradoOEspesorEspecial = IIf(String.IsNullOrEmpty(pedidos.pedidos(i).ojoInIzquierdo.PRECALIBRADO) Or pedidos.pedidos(i).ojoInIzquierdo.PRECALIBRADO = "B", "", Aplicacion.Resources.Strings.precalibrado)
                    If (String.IsNullOrEmpty(datoRetorno.precalibradoOEspesorEspecial)) Then
                        datoRetorno.precalibradoOEspesorEspecial = datoRetorno.precalibradoOEspesorEspecial & IIf(String.IsNullOrEmpty(pedidos.pedidos(i).ojoInIzquierdo.ESP_BORDE) And String.IsNullOrEmpty(pedidos.pedidos(i).ojoInIzquierdo.ESP_CENTRO), "", Aplicacion.Resources.Strings.espesor_especial)
                    End If
                    ' When both eyes qualify, formateaGraduacionResultante runs on the whole order
                    ' once per eye.
                    If OfertaDAO.tienePosicionDeUso(pedidos.pedidos(i).ojoInIzquierdo.JER_EDI_INET) Then

                        Utilidades.formateaGraduacionResultante(pedidos.pedidos(i))

                        With pedidos.pedidos(i).ojoOutIzquierdo
                            datoRetorno.esf_ctrl = ("" & .ESF_CTRL).PadLeft(6, " ")
                            datoRetorno.cil_ctrl = ("" & .CIL_CTRL).PadLeft(7, " ")
                            datoRetorno.eje_ctrl = ("" & .EJE_CTRL).PadLeft(6, " ")
                            datoRetorno.adi_ctrl = ("" & .ADI_CTRL).PadLeft(5, " ")
                            datoRetorno.graduacion_resultante = datoRetorno.esf_ctrl & datoRetorno.cil_ctrl & datoRetorno.eje_ctrl & datoRetorno.adi_ctrl
                        End With

                    End If

                    datosRetorno.Add(datoRetorno)
                End If

            Next
            'Parseamos a reporte
            pedidos.pedidos(i).listDATOSRETORNO = datosRetorno

        Next

        ' The label values do not depend on the orders, so they are set once after every order's
        ' rows are built.
        viewerInstance.LocalReport.SetParameters(parameter)
        ' The dataset name must match the one in the .rdlc. The bound list is the same order
        ' objects that now carry listDATOSRETORNO and imageBuffer.
        Dim source As New ReportDataSource("ListaPedidos", _pedidos.pedidos)
        ' Clearing first ensures the report has only this one source if PrepareReport runs again
        ' on the same viewer.
        viewerInstance.LocalReport.DataSources.Clear()
        viewerInstance.LocalReport.DataSources.Add(source)


    End Sub

    ''' <summary>
    ''' Builds a LensPainter for one order and adds it to visorContainer. Any exception is
    ''' swallowed, and then an empty placeholder takes that order's slot instead of a painter.
    ''' </summary>
    Private Sub preparaVisor(ByVal pedido As clsPedido)

        Try

            ' A fresh painter per order. preparaFormas is called on the order before any of its
            ' shape values are copied to the painter.
            Dim painter As New LensWidget.LensWidget.LensPainter()
            'Necesario para calcular tal secuencia, tal puntos etc
            pedido.preparaFormas()


            ' Scale 3 also multiplies the donut offsets: 17 × 3 = 51. The right-eye donuts land at
            ' 130 + 51 = 181 and 130 − 51 = 79, and the left-eye donuts at 446 and 344.
            Dim relacionImagenReport As Decimal = 3
            painter.Scale = relacionImagenReport
            painter.Precision = 100
            painter.NumeroPuntos = "600"
            ' A fixed 700 × 350 drawing, with the right eye's elements at left 130 and the left
            ' eye's at left 395, both at top 140.
            painter.Height = 350
            painter.Width = 700

            '-----Datos Ojo Derecho--------
            'Coordenadas Donnuts x=17
            Dim currentLeft As Double = 130
            Dim currentTop As Double = 140

            ' FindName returns Nothing for an unknown element name. The late-bound SetValue then
            ' throws, and the outer Catch replaces the whole painter with a placeholder.
            painter.FindName("itemSemiterminadoOD").SetValue(Canvas.LeftProperty, currentLeft)
            painter.FindName("itemFormaOD").SetValue(Canvas.LeftProperty, currentLeft)
            painter.FindName("taladrosOD").SetValue(Canvas.LeftProperty, currentLeft)
            painter.FindName("CruzODCanvas").SetValue(Canvas.LeftProperty, currentLeft)
            painter.FindName("adicionOD").SetValue(Canvas.LeftProperty, currentLeft)
            painter.FindName("DonutODD").SetValue(Canvas.LeftProperty, currentLeft + (17 * relacionImagenReport))
            painter.FindName("DonutODI").SetValue(Canvas.LeftProperty, currentLeft - (17 * relacionImagenReport))
            painter.FindName("LineaHoritzontalReferenciaOD").SetValue(Canvas.LeftProperty, currentLeft)

            painter.FindName("maxEspesorOD").SetValue(Canvas.LeftProperty, currentLeft)
            painter.FindName("minEspesorOD").SetValue(Canvas.LeftProperty, currentLeft)

            '-----Datos Comunes------
            painter.FindName("itemSemiterminadoOD").SetValue(Canvas.TopProperty, currentTop)
            painter.FindName("itemFormaOD").SetValue(Canvas.TopProperty, currentTop)
            painter.FindName("taladrosOD").SetValue(Canvas.TopProperty, currentTop)
            painter.FindName("CruzODCanvas").SetValue(Canvas.TopProperty, currentTop)
            painter.FindName("adicionOD").SetValue(Canvas.TopProperty, currentTop)
            painter.FindName("DonutODD").SetValue(Canvas.TopProperty, currentTop)
            painter.FindName("DonutODI").SetValue(Canvas.TopProperty, currentTop)
            painter.FindName("LineaHoritzontalReferenciaOD").SetValue(Canvas.TopProperty, currentTop)

            painter.FindName("maxEspesorOD").SetValue(Canvas.TopProperty, currentTop)
            painter.FindName("minEspesorOD").SetValue(Canvas.TopProperty, currentTop)

            '----Ojo Izquierdo----
            'Coordenada izquierda
            currentLeft = 395

            painter.FindName("itemSemiterminadoOI").SetValue(Canvas.LeftProperty, currentLeft)
            painter.FindName("itemFormaOI").SetValue(Canvas.LeftProperty, currentLeft)
            painter.FindName("taladrosOI").SetValue(Canvas.LeftProperty, currentLeft)
            painter.FindName("CruzOICanvas").SetValue(Canvas.LeftProperty, currentLeft)
            painter.FindName("adicionOI").SetValue(Canvas.LeftProperty, currentLeft)
            painter.FindName("DonutOID").SetValue(Canvas.LeftProperty, currentLeft + (17 * relacionImagenReport))
            painter.FindName("DonutOII").SetValue(Canvas.LeftProperty, currentLeft - (17 * relacionImagenReport))
            painter.FindName("LineaHoritzontalReferenciaOI").SetValue(Canvas.LeftProperty, currentLeft)

            painter.FindName("maxEspesorOI").SetValue(Canvas.LeftProperty, currentLeft)
            painter.FindName("minEspesorOI").SetValue(Canvas.LeftProperty, currentLeft)

            painter.FindName("itemSemiterminadoOI").SetValue(Canvas.TopProperty, currentTop)
            painter.FindName("itemFormaOI").SetValue(Canvas.TopProperty, currentTop)
            painter.FindName("taladrosOI").SetValue(Canvas.TopProperty, currentTop)
            painter.FindName("CruzOICanvas").SetValue(Canvas.TopProperty, currentTop)
            painter.FindName("adicionOI").SetValue(Canvas.TopProperty, currentTop)
            painter.FindName("DonutOID").SetValue(Canvas.TopProperty, currentTop)
            painter.FindName("DonutOII").SetValue(Canvas.TopProperty, currentTop)
            painter.FindName("LineaHoritzontalReferenciaOI").SetValue(Canvas.TopProperty, currentTop)

            painter.FindName("maxEspesorOI").SetValue(Canvas.TopProperty, currentTop)
            painter.FindName("minEspesorOI").SetValue(Canvas.TopProperty, currentTop)

            '----Textos-----
            Dim fontSize As Double = 9

            painter.FindName("lblOD").SetValue(TextBlock.FontSizeProperty, fontSize)
            painter.FindName("lblOI").SetValue(TextBlock.FontSizeProperty, fontSize)
            painter.FindName("descOD").SetValue(TextBlock.FontSizeProperty, fontSize)
            painter.FindName("descOI").SetValue(TextBlock.FontSizeProperty, fontSize)
            ' The BaseGafa labels have their own empty Catch, so a missing element here does not
            ' cost the order its painter.
            Try

                painter.FindName("BaseGafaOD").setValue(TextBlock.FontSizeProperty, fontSize)
                painter.FindName("BaseGafaOI").setValue(TextBlock.FontSizeProperty, fontSize)

            Catch ex As Exception

            End Try

            Dim Cruzofertaod As New System.Windows.Point
            Dim lentillaOf As New lentilla

            ' The lens type decides the mounting cross and the contact-lens marker for the right
            ' eye. For "B", the cross is the origin, and the marker position is the cross from
            ' getCruzMontaje only when the fetched marker has a Tipo. For "P", the cross comes
            ' from getCruzMontaje and the marker sits at ADIC_POSX and the absolute value of
            ' ADIC_POSY. Any other type uses the origin and an empty marker.
            Dim tipo As String = OfertaDAO.getTipoLente(pedido.ojoInDerecho.JER_EDI_INET)

            Dim lentilla As lentilla

            If tipo = "B" Then
                Cruzofertaod = New Point(0, 0)
                lentillaOf = OfertaDAO.getLentilla(pedido.ojoInDerecho.JER_EDI_INET)
                If (String.IsNullOrEmpty(lentillaOf.Tipo)) Then
                    lentillaOf.Posicion = New Point(0, 0)
                Else

                    lentillaOf.Posicion = OfertaDAO.getCruzMontaje(pedido.ojoInDerecho.JER_EDI_INET)

                End If
                lentilla = lentillaOf

            ElseIf tipo = "P" Then

                Cruzofertaod = OfertaDAO.getCruzMontaje(pedido.ojoInDerecho.JER_EDI_INET)
                lentillaOf = OfertaDAO.getLentilla(pedido.ojoInDerecho.JER_EDI_INET)
                lentillaOf.Posicion = New Point(StringExtensions.ToDouble(pedido.ojoOutDerecho.ADIC_POSX), Math.Abs(StringExtensions.ToDouble(pedido.ojoOutDerecho.ADIC_POSY)))

            Else
                Cruzofertaod = New Point(0, 0)
                lentillaOf = New lentilla

            End If

            lentilla = lentillaOf

            ' The "0" prefix makes an empty value parse as 0. Both "." and "," become the current
            ' culture's decimal separator, so "12.5" in a comma culture becomes "012,5", and CDec
            ' gives 12.5.
            Dim val As String = ("0" & ("" & pedido.F1OD).Trim.ToString.Trim)

            val = val.Replace(".", System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)
            val = val.Replace(",", System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)
            painter.F1OD = CDec(val)
            ' Unlike F1OD, F2OD is read with ToString directly instead of through "" &.
            val = ("0" & pedido.F2OD.ToString.Trim).Replace(".", System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)
            val = val.Replace(",", System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)
            painter.F2OD = CDec(val)
            painter.FormaROD = pedido.FormaROD
            painter.FormaSOD = pedido.FormaSOD

            painter.TalSecuenciaOD = pedido.ojoOutDerecho.TAL_SECUENCIA
            painter.TalPuntosOD = pedido.ojoOutDerecho.TAL_PUNTOS
            painter.DescripcionOD = pedido.ojoOutDerecho.TXT_LENT
            painter.CruzMontajeOD = Cruzofertaod
            painter.LentillaOD = lentilla

            Dim CruzofertaoI As New System.Windows.Point
            Dim lentillaOf2 As lentilla
            ' The left eye repeats the right eye's cross and marker rules using its own input and
            ' output records.
            tipo = OfertaDAO.getTipoLente(pedido.ojoInIzquierdo.JER_EDI_INET)
            If tipo = "B" Then
                CruzofertaoI = New Point(0, 0)
                lentillaOf2 = OfertaDAO.getLentilla(pedido.ojoInIzquierdo.JER_EDI_INET)
                If (String.IsNullOrEmpty(lentillaOf2.Tipo)) Then
                    lentillaOf2.Posicion = New Point(0, 0)
                Else

                    lentillaOf2.Posicion = OfertaDAO.getCruzMontaje(pedido.ojoInIzquierdo.JER_EDI_INET)

                End If


                lentilla = lentillaOf2
            ElseIf tipo = "P" Then

                CruzofertaoI = OfertaDAO.getCruzMontaje(pedido.ojoInIzquierdo.JER_EDI_INET)
                lentillaOf2 = OfertaDAO.getLentilla(pedido.ojoInIzquierdo.JER_EDI_INET)
                lentillaOf2.Posicion = New Point(StringExtensions.ToDouble(pedido.ojoOutIzquierdo.ADIC_POSX), Math.Abs(StringExtensions.ToDouble(pedido.ojoOutIzquierdo.ADIC_POSY)))

            Else
                CruzofertaoI = New Point(0, 0)
                lentillaOf2 = New lentilla

            End If
            lentilla = lentillaOf2
            ' Same decimal normalisation as the right eye: a zero prefix, then both separators
            ' mapped to the culture's one.
            val = ("0" & ("" & pedido.F1OI).Trim).Replace(".", System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator).Trim
            val = val.Replace(",", System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)
            painter.F1OI = CDec(val)
            val = ("0" & ("" & pedido.F2OI).Trim).Replace(".", System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator).Trim
            val = val.Replace(",", System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)
            painter.F2OI = CDec(val)
            painter.FormaROI = pedido.FormaROI
            painter.FormaSOI = pedido.FormaSOI

            painter.TalSecuenciaOI = pedido.ojoOutIzquierdo.TAL_SECUENCIA
            painter.TalPuntosOI = pedido.ojoOutIzquierdo.TAL_PUNTOS
            painter.DescripcionOI = pedido.ojoOutIzquierdo.TXT_LENT
            painter.CruzMontajeOI = CruzofertaoI
            painter.LentillaOI = lentilla

            ' Called with False before the painter is placed, so it applies to the drawing that
            ' print later renders.
            painter.MuestraCabecera(False)

            ' Every painter gets row 0 and column 0, so in a Grid they all share one cell. Each is
            ' rendered on its own by print.
            painter.SetValue(Grid.ColumnProperty, 0)
            painter.SetValue(Grid.RowProperty, 0)


            ' The painter is added only after every step above succeeds; any failure adds the
            ' Border below instead, keeping exactly one child per order.
            visorContainer.Children.Add(painter)

        Catch ex As Exception
            visorContainer.Children.Add(New Border())

        End Try

    End Sub

    ''' <summary>
    ''' Subscribed to ZoomChange with an empty body, so zoom changes leave the report data and
    ''' layout settings untouched.
    ''' </summary>
    Private Sub viewerInstance_ZoomChange(sender As Object, e As ZoomChangeEventArgs) Handles viewerInstance.ZoomChange

    End Sub
End Class

End Namespace
