' View model for the returns screens. It searches returns within a date window and turns the
' service's status and eye codes into display text. It keeps a basket of returns whose selected
' rows are sent one by one to the returns-creation service, with an optional pickup request per
' customer, and it prints reports. Two lists in Model carry the state every method shares:
' DevolucionesListaBusqueda.listDEVOLUCIONES for search results and listaDevolucionesCesta for the
' basket. The print, select-all and submit commands are enabled only while the relevant list has
' rows, and the print methods fill each row's order details just before opening the preview
' window.
Option Explicit On

Imports Cylarel.Midetec.Aplicacion.View
Imports Cylarel.Midetec.Aplicacion.View.Comun
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.DAO
Imports Cylarel.Midetec.ClassLibraryAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.Aplicacion.Servicios
Imports System.Windows.Input
Imports Cylarel.Midetec.Aplicacion.Commands
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports System.Text
Imports Cylarel.Midetec.Aplicacion.Reporting
Imports System.Windows
Imports System.Windows.Controls

Namespace ViewModel
''' <summary>
''' Model and OnPropertyChanged are not declared here and are reached through ViewModelBase; every
''' command below reads or replaces lists held in Model.
''' </summary>
Public Class ViewModelDevoluciones
    Inherits ViewModelBase

    ''' <summary>
    ''' Must be assigned before ChangeWorkFlow is called, because that method dereferences it
    ''' without a check.
    ''' </summary>
    Public view As Devoluciones.MainDevolucionesView

#Region " Declaraciones generales"
    ''' <summary>
    ''' Working list rebuilt by the searches and then assigned back into Model; it holds the same
    ''' row objects the service returned, so edits made through either reference are seen by both.
    ''' </summary>
    Private _listaCompleta As New List(Of clsZES_IT_LIST_DEVOL)
#End Region

#Region "Cambio de WorkFlow"
    ''' <summary>
    ''' The workflow number is used directly as the tab index, so the order of the tabs in MainTab
    ''' defines what each number means.
    ''' </summary>
    Public Sub ChangeWorkFlow(ByVal pWorkFlow As Integer)
        view.MainTab.SelectedIndex = pWorkFlow
    End Sub
#End Region

    ''' <summary>
    ''' Asks the DAO again on every read, so each binding refresh gets a fresh list; the prompt
    ''' entry is added only when at least one lens came back.
    ''' </summary>
    Public ReadOnly Property Lentes() As List(Of ValuePair)
        Get
            Dim lActLentes As New List(Of ValuePair)
            lActLentes = OfertaDAO.getLentes
            If lActLentes.Count > 0 Then
                Utilidades.SetValorPrompt(lActLentes, Resources.Strings.selecciona)
            End If
            Return lActLentes
        End Get
    End Property

    ''' <summary>
    ''' Returns a new list on each read, filled by the same mapping that the searches use to
    ''' translate ESTADO codes.
    ''' </summary>
    Public ReadOnly Property Estados() As List(Of ValuePair)
        Get
            Dim lActEstado As New List(Of ValuePair)
            InformarEstados(lActEstado)
            Return lActEstado
        End Get
    End Property

    ''' <summary>
    ''' Single table from service status code to display name, shared by the status combo and by the
    ''' search translation loops. It appends, so callers pass an empty list to avoid duplicates.
    ''' Every name gets four trailing spaces, and that padding is copied into each row's ESTADO when
    ''' it is translated.
    ''' </summary>
    Public Sub InformarEstados(ByRef lista As List(Of ValuePair))
        Dim NewEstado = New ValuePair("", Resources.Strings.todo & Space(4))
        lista.Add(NewEstado)
        NewEstado = New ValuePair("R", Resources.Strings.rechazada & Space(4))
        lista.Add(NewEstado)
        NewEstado = New ValuePair("P", Resources.Strings.devolucion_correcta & Space(4))
        lista.Add(NewEstado)
        NewEstado = New ValuePair("O", Resources.Strings.enviada & Space(4))
        lista.Add(NewEstado)
        NewEstado = New ValuePair("E", Resources.Strings.oferta_correcta & Space(4))
        lista.Add(NewEstado)
    End Sub

#Region "Imprimir Listado Devoluciones"
    ''' <summary>
    ''' Command is created on first read and cached, so every binding gets the same instance and the
    ''' same CanExecute predicate; the other command properties follow this pattern.
    ''' </summary>
    Private _imprimirListadoDevolucionesCommand As RelayCommand
    Public ReadOnly Property ImprimirListadoDevolucionesCommand() As ICommand
        Get
            If _imprimirListadoDevolucionesCommand Is Nothing Then
                _imprimirListadoDevolucionesCommand = New RelayCommand(AddressOf ImprimirListadoDevoluciones, AddressOf canPrintList)
            End If
            Return _imprimirListadoDevolucionesCommand
        End Get
    End Property
    ''' <summary>
    ''' True only when the search list exists and has at least one row; otherwise the function ends
    ''' without a Return and yields False, the Boolean default. MasiveSelectCommand also uses it.
    ''' </summary>
    Private Function canPrintList() As Boolean
        If Not Me.Model.DevolucionesListaBusqueda Is Nothing AndAlso Not Me.Model.DevolucionesListaBusqueda.listDEVOLUCIONES Is Nothing _
            AndAlso (From p In Me.Model.DevolucionesListaBusqueda.listDEVOLUCIONES Select p).Count > 0 Then


            Return True

        End If

    End Function

    ''' <summary>
    ''' The preview gets only the report type, so the rows it shows are not passed in here as
    ''' parameters.
    ''' </summary>
    Private Sub ImprimirListadoDevoluciones()

        Dim win As New PrevisualizacionDevoluciones(Enumeraciones.eTipoReport.eListaDevoluciones)
        win.ShowDialog()

    End Sub
#End Region

#Region "Imprimir Pedidos"
    ''' <summary>
    ''' Enabled through canPrintOrders, which needs at least one selected row rather than just a
    ''' non-empty list.
    ''' </summary>
    Private _ImprimirPedidosCommand As RelayCommand
    Public ReadOnly Property ImprimirPedidosCommand() As ICommand
        Get
            If _ImprimirPedidosCommand Is Nothing Then
                _ImprimirPedidosCommand = New RelayCommand(AddressOf ImprimirPedidos, AddressOf canPrintOrders)
            End If
            Return _ImprimirPedidosCommand
        End Get
    End Property
    ''' <summary>
    ''' Same null checks as canPrintList, plus at least one row with SELECCION True; with none
    ''' selected it falls through to False.
    ''' </summary>
    Private Function canPrintOrders() As Boolean
        If Not Me.Model.DevolucionesListaBusqueda Is Nothing AndAlso Not Me.Model.DevolucionesListaBusqueda.listDEVOLUCIONES Is Nothing _
            AndAlso (From p In Me.Model.DevolucionesListaBusqueda.listDEVOLUCIONES Where p.SELECCION = True).Count > 0 Then
            Return True
        End If
    End Function

    ''' <summary>
    ''' Walks every search row. Unselected rows have their detail fields blanked. For each selected
    ''' row, the order is loaded through Utilidades.CargarPedido and the per-eye text is copied in,
    ''' with "X" for the eye the return does not cover. Example: OJO equal to the OI text gives
    ''' PRODUCTO_OD "X" and PRODUCTO_OI the left eye's TXT_LENT. This means one order load per
    ''' selected row before the preview opens.
    ''' </summary>
    Private Sub ImprimirPedidos()

        Dim lPedido As clsPedido
        Dim OD As String = Resources.Strings.OD
        Dim OI As String = Resources.Strings.OI
        ' Built exactly as the search translation builds the two-eye value, so the comparisons
        ' below match rows translated from "P"; a change to one format must be made in the other
        ' as well.
        Dim ODyOI As String = Resources.Strings.OD & "," & Resources.Strings.OI

        Dim lDevol = New List(Of clsZES_IT_LIST_DEVOL)
        For Each o As clsZES_IT_LIST_DEVOL In Me.Model.DevolucionesListaBusqueda.listDEVOLUCIONES
            ' Blanking clears details left by an earlier print, so rows not selected now do not
            ' show stale order data.
            If o.SELECCION = False Then
                o.REF_CLIENTE = ""
                o.PRODUCTO_OD = ""
                o.PRODUCTO_OI = ""
                o.TRATAMIENTO_OD = ""
                o.TRATAMIENTO_OI = ""
                o.SUPLEMENTO_OD = ""
                o.SUPLEMENTO_OI = ""
                lDevol.Add(o)
            Else
                lPedido = New clsPedido
                lPedido.VBELN = o.VBELN
                Utilidades.CargarPedido(lPedido)
                o.REF_CLIENTE = lPedido.CABIN.REF_CLIENT
                ' IIf evaluates both branches, so the right-eye object is read even when the
                ' result is "X".
                o.PRODUCTO_OD = IIf(o.OJO = OD Or o.OJO = ODyOI, lPedido.ojoOutDerecho.TXT_LENT, "X")
                o.PRODUCTO_OI = IIf(o.OJO = OI Or o.OJO = ODyOI, lPedido.ojoOutIzquierdo.TXT_LENT, "X")
                o.TRATAMIENTO_OD = IIf(o.OJO = OD Or o.OJO = ODyOI, lPedido.ojoOutDerecho.TXT_TRAT, "X")
                o.TRATAMIENTO_OI = IIf(o.OJO = OI Or o.OJO = ODyOI, lPedido.ojoOutIzquierdo.TXT_TRAT, "X")
                o.SUPLEMENTO_OD = IIf(o.OJO = OD Or o.OJO = ODyOI, lPedido.ojoOutDerecho.TXT_SUPL, "X")
                o.SUPLEMENTO_OI = IIf(o.OJO = OI Or o.OJO = ODyOI, lPedido.ojoOutIzquierdo.TXT_SUPL, "X")
                lDevol.Add(o)
            End If
        Next
        ' The new list holds the same objects in the same order; assigning it replaces the list
        ' instance that Model exposes.
        Me.Model.DevolucionesListaBusqueda.listDEVOLUCIONES = lDevol

        Dim win As New PrevisualizacionDevoluciones(Enumeraciones.eTipoReport.eDevoluciones)
        win.ShowDialog()
    End Sub
#End Region

#Region "Imprimir Listado Cesta Devoluciones"
    ''' <summary>
    ''' Enabled whenever the basket has rows, through canPrintDevolucionesList.
    ''' </summary>
    Private _imprimirListadoCestaDevolucionesCommand As RelayCommand
    Public ReadOnly Property ImprimirListadoCestaDevolucionesCommand() As ICommand
        Get
            If _imprimirListadoCestaDevolucionesCommand Is Nothing Then
                _imprimirListadoCestaDevolucionesCommand = New RelayCommand(AddressOf ImprimirListadoCestaDevoluciones, AddressOf canPrintDevolucionesList)
            End If
            Return _imprimirListadoCestaDevolucionesCommand
        End Get
    End Property
    ''' <summary>
    ''' Also called after a submission, when the basket still holds the rows just processed.
    ''' </summary>
    Private Sub ImprimirListadoCestaDevoluciones()
        Dim win As New PrevisualizacionDevoluciones(Enumeraciones.eTipoReport.eListaCestaDevoluciones)
        win.ShowDialog()
    End Sub

#End Region

#Region "Imprimir Pedidos Cesta Devoluciones"
    ''' <summary>
    ''' Shares canPrintDevolucionesList, so it needs a non-empty basket, not a selected row.
    ''' </summary>
    Private _ImprimirDevolucionesCestaCommand As RelayCommand
    Public ReadOnly Property ImprimirDevolucionesCestaCommand() As ICommand
        Get
            If _ImprimirDevolucionesCestaCommand Is Nothing Then
                _ImprimirDevolucionesCestaCommand = New RelayCommand(AddressOf ImprimirDevolucionesCesta, AddressOf canPrintDevolucionesList)
            End If
            Return _ImprimirDevolucionesCestaCommand
        End Get
    End Property
    ''' <summary>
    ''' Same filling as ImprimirPedidos but over the basket. When TramitarDevolucionesPendientes
    ''' calls it, SELECCION is still True only for rows the service accepted, because failed rows
    ''' are unselected there, so only accepted rows get order details.
    ''' </summary>
    Private Sub ImprimirDevolucionesCesta()

        Dim lPedido As clsPedido
        Dim OD As String = Resources.Strings.OD
        Dim OI As String = Resources.Strings.OI
        Dim ODyOI As String = Resources.Strings.OD & "," & Resources.Strings.OI

        Dim lDevol = New List(Of clsZES_IT_LIST_DEVOL)
        For Each o As clsZES_IT_LIST_DEVOL In Me.Model.listaDevolucionesCesta
            If o.SELECCION = False Then
                o.REF_CLIENTE = ""
                o.PRODUCTO_OD = ""
                o.PRODUCTO_OI = ""
                o.TRATAMIENTO_OD = ""
                o.TRATAMIENTO_OI = ""
                o.SUPLEMENTO_OD = ""
                o.SUPLEMENTO_OI = ""
                lDevol.Add(o)
            Else
                lPedido = New clsPedido
                lPedido.VBELN = o.VBELN
                Utilidades.CargarPedido(lPedido)
                o.REF_CLIENTE = lPedido.CABIN.REF_CLIENT
                o.PRODUCTO_OD = IIf(o.OJO = OD Or o.OJO = ODyOI, lPedido.ojoOutDerecho.TXT_LENT, "X")
                o.PRODUCTO_OI = IIf(o.OJO = OI Or o.OJO = ODyOI, lPedido.ojoOutIzquierdo.TXT_LENT, "X")
                o.TRATAMIENTO_OD = IIf(o.OJO = OD Or o.OJO = ODyOI, lPedido.ojoOutDerecho.TXT_TRAT, "X")
                o.TRATAMIENTO_OI = IIf(o.OJO = OI Or o.OJO = ODyOI, lPedido.ojoOutIzquierdo.TXT_TRAT, "X")
                o.SUPLEMENTO_OD = IIf(o.OJO = OD Or o.OJO = ODyOI, lPedido.ojoOutDerecho.TXT_SUPL, "X")
                o.SUPLEMENTO_OI = IIf(o.OJO = OI Or o.OJO = ODyOI, lPedido.ojoOutIzquierdo.TXT_SUPL, "X")
                lDevol.Add(o)
            End If
        Next
        ' Replaces the basket list with one holding the same objects; the basket is cleaned up
        ' afterwards by the submission method, not here.
        Me.Model.listaDevolucionesCesta = lDevol

        Dim win As New PrevisualizacionDevoluciones(Enumeraciones.eTipoReport.eDevolucionesCesta)
        win.ShowDialog()

    End Sub

#End Region

#Region "Orden Documento"

    Private _ListaDevolucionesCommand As RelayCommand
    Public ReadOnly Property ListaDevolucionesCommand() As ICommand
        Get
            If _ListaDevolucionesCommand Is Nothing Then
                ' Always executable; the date checks happen inside BuscarDevoluciones instead of
                ' in CanExecute.
                _ListaDevolucionesCommand = New RelayCommand(AddressOf BuscarDevoluciones, Function(param) True)
            End If
            Return _ListaDevolucionesCommand
        End Get
    End Property

    Public Sub BuscarDevolucionesDesdeCrearDevoluciones()
        ' Before any returns view has loaded the search has no dates: it starts as theirs does.
        Utilidades.IniciamosDevolucionesListaBusqueda(Me.Model.DevolucionesListaBusqueda.listDEVOLUCIONES.Count = 0)
        ' Runs the search directly rather than through ListaDevolucionesCommand, so its CanExecute
        ' is not consulted.
        BuscarDevoluciones()
    End Sub

    ''' <summary>
    ''' Buscar lista de pedidos pendientes de devolver y cambiar a castellano
    ''' los códigos a devolver del servicio web
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub BuscarDevoluciones()
        ' Two date modes exist. When FECHA_REC1_HI is set, the window is the seven days ending on
        ' that date; otherwise the FECHA_REC2 pair is validated. Both bounds are then raised to a
        ' fixed earliest date if needed, rewritten as dd/MM/yyyy, and limited to a 365-day span
        ' before the service runs. Any exception, including the one thrown for a service error, is
        ' caught at the end and logged, which skips the final assignment to Model.
        Try
            Dim lOK As Boolean = False
            Dim lError As Integer
            ' FECHA_REC1_HI takes priority, so the FECHA_REC2 fields are ignored whenever it has a
            ' value.
            If Me.Model.DevolucionesListaBusqueda.FECHA_REC1_HI Is Nothing Then
                If Me.Model.DevolucionesListaBusqueda.FECHA_REC2_LOW Is Nothing Then
                    MsgBox(Resources.Strings.fecha_low_nula, MsgBoxStyle.Exclamation)
                ElseIf Me.Model.DevolucionesListaBusqueda.FECHA_REC2_HI Is Nothing Then
                    MsgBox(Resources.Strings.fecha_hi_nula, MsgBoxStyle.Exclamation)
                ElseIf Date.Parse(Me.Model.DevolucionesListaBusqueda.FECHA_REC2_HI) < Date.Parse(Me.Model.DevolucionesListaBusqueda.FECHA_REC2_LOW) Then
                    MsgBox(Resources.Strings.fecha_hi_menor_low, MsgBoxStyle.Exclamation)
                Else
                    lOK = True
                    Me.Model.DevolucionesListaBusqueda.FECHA_REC_HI = Me.Model.DevolucionesListaBusqueda.FECHA_REC2_HI
                    Me.Model.DevolucionesListaBusqueda.FECHA_REC_LOW = Me.Model.DevolucionesListaBusqueda.FECHA_REC2_LOW
                End If
            Else
                lOK = True
                Me.Model.DevolucionesListaBusqueda.FECHA_REC_HI = Me.Model.DevolucionesListaBusqueda.FECHA_REC1_HI
                ' For an end day D the start becomes D minus 7 days, in the culture's short date
                ' form.
                Me.Model.DevolucionesListaBusqueda.FECHA_REC_LOW = FormatDateTime(Date.Parse(Me.Model.DevolucionesListaBusqueda.FECHA_REC_HI).AddDays(-7), DateFormat.ShortDate)
            End If

            ' The clamp runs whichever branch set the bounds, and it sets lOK, so the search goes
            ' ahead with the raised bound.
            If Date.Parse(Me.Model.DevolucionesListaBusqueda.FECHA_REC_HI) < Date.Parse("2017-11-08") Then
                MsgBox("Fecha HASTA no puede ser anterior a 08-Nov-2017")
                ' Only the input fields that were in use are rewritten, so the screen shows the
                ' adjusted bound in the mode the user chose.
                If Not Me.Model.DevolucionesListaBusqueda.FECHA_REC1_HI Is Nothing Then
                    Me.Model.DevolucionesListaBusqueda.FECHA_REC1_HI = "2017-11-08"
                End If
                If Not Me.Model.DevolucionesListaBusqueda.FECHA_REC2_HI Is Nothing Then
                    Me.Model.DevolucionesListaBusqueda.FECHA_REC2_HI = "2017-11-08"
                End If
                Me.Model.DevolucionesListaBusqueda.FECHA_REC_HI = "2017-11-08"
                lOK = True
            End If

            ' Same clamp for the start bound, checked after the end bound has possibly been
            ' raised.
            If Date.Parse(Me.Model.DevolucionesListaBusqueda.FECHA_REC_LOW) < Date.Parse("2017-11-08") Then
                MsgBox("Fecha DESDE no puede ser anterior a 08-Nov-2017")
                If Not Me.Model.DevolucionesListaBusqueda.FECHA_REC1_LOW Is Nothing Then
                    Me.Model.DevolucionesListaBusqueda.FECHA_REC1_LOW = "2017-11-08"
                End If
                If Not Me.Model.DevolucionesListaBusqueda.FECHA_REC2_LOW Is Nothing Then
                    Me.Model.DevolucionesListaBusqueda.FECHA_REC2_LOW = "2017-11-08"
                End If
                Me.Model.DevolucionesListaBusqueda.FECHA_REC_LOW = "2017-11-08"
                lOK = True
            End If

            If lOK Then

                ' CDate then Format turns both bounds into day/month/year text whatever the
                ' culture, and the span check below uses these parsed values.
                Dim lDtPickerHi As Date = CDate(Me.Model.DevolucionesListaBusqueda.FECHA_REC_HI)
                Me.Model.DevolucionesListaBusqueda.FECHA_REC_HI = Format(lDtPickerHi, "dd/MM/yyyy")
                Dim lDtPickerLow As Date = CDate(Me.Model.DevolucionesListaBusqueda.FECHA_REC_LOW)
                Me.Model.DevolucionesListaBusqueda.FECHA_REC_LOW = Format(lDtPickerLow, "dd/MM/yyyy")

                ' DateDiff counts whole days: a span of 365 days passes and 366 is rejected. On
                ' rejection both bounds move to two days from now and the list is replaced by an
                ' empty one, with lError set to 0, so the code after this branch sees an empty,
                ' successful result.
                If DateDiff(DateInterval.Day, lDtPickerLow, lDtPickerHi) > 365 Then
                    MsgBox(Resources.Strings.aviso_mas_30_dias)
                    Me.Model.DevolucionesListaBusqueda.FECHA_REC_HI = FormatDateTime(Now.AddDays(2), DateFormat.ShortDate)
                    Me.Model.DevolucionesListaBusqueda.FECHA_REC_LOW = FormatDateTime(Now.AddDays(2), DateFormat.ShortDate)
                    Me.Model.DevolucionesListaBusqueda.listDEVOLUCIONES.Clear()
                    Dim lPedido As New List(Of clsZES_IT_LIST_DEVOL)
                    Me.Model.DevolucionesListaBusqueda.listDEVOLUCIONES = lPedido
                    _listaCompleta = Me.Model.DevolucionesListaBusqueda.listDEVOLUCIONES
                    lError = 0
                Else
                    ' The wait window runs the search service and reports the outcome through
                    ' lError, where 0 means success.
                    Utilidades.AbrirVentanaEspera(eServicios.eDevolucionesBuscar, Resources.Strings.ventana_espera_esperar, lError)
                End If


                If lError = 0 Then
                    ' A search that finds nothing shows an empty grid, not the previous results.
                    _listaCompleta = New List(Of clsZES_IT_LIST_DEVOL)
                    If Me.Model.DevolucionesListaBusqueda.listDEVOLUCIONES.Count <> 0 Then
                        Dim lActEstado As New List(Of ValuePair)
                        InformarEstados(lActEstado)

                        For Each o As clsZES_IT_LIST_DEVOL In Me.Model.DevolucionesListaBusqueda.listDEVOLUCIONES
                            For Each es As ValuePair In lActEstado
                                If es.id = o.ESTADO Then
                                    o.ESTADO = es.name
                                    Exit For
                                End If
                            Next
                            If o.OJO = "D" Then o.OJO = Resources.Strings.OD
                            If o.OJO = "I" Then o.OJO = Resources.Strings.OI
                            If o.OJO = "P" Then o.OJO = Resources.Strings.OD & "," & Resources.Strings.OI
                            If o.ES_COMPROBACION = "S" Then
                                o.ES_COMPROBACION = "S"
                            End If
                            _listaCompleta.Add(o)
                        Next
                    End If
                Else
                    ' The exception is caught by this method's own Catch and logged, so Model
                    ' keeps its previous list and no property change is raised.
                    MsgBox(Resources.Strings.error_busqueda_pedidos, MsgBoxStyle.Exclamation)
                    Throw New Excepciones.ExcepcionListaPedidos()
                End If
            End If
            ' Reached only on success; the list instance is now _listaCompleta, so later edits to
            ' either reference affect the same rows.
            Me.Model.DevolucionesListaBusqueda.listDEVOLUCIONES = _listaCompleta
            ' The service hands back a new list object: the grids bound through Model read it again.
            OnPropertyChanged("Model")
        Catch ex As Exception
            LogAlroza.EscribirEventLog(ex.ToString(), "ViewModelPedidos.BuscarDevoluciones")
        End Try
    End Sub
#End Region

#Region "Orden Documento Pendientes"

    ''' <summary>
    ''' Always executable, like the plain search command.
    ''' </summary>
    Private _ListaDevolucionesPendientesCommand As RelayCommand
    Public ReadOnly Property ListaDevolucionesPendientesCommand() As ICommand
        Get
            If _ListaDevolucionesPendientesCommand Is Nothing Then
                _ListaDevolucionesPendientesCommand = New RelayCommand(AddressOf BuscarDevolucionesPendientes, Function(param) True)
            End If
            Return _ListaDevolucionesPendientesCommand
        End Get
    End Property

    ''' <summary>
    ''' Cambiar a castellano los códigos de la lista de pedidos pendientes de devolver
    ''' recibidos del servicio web
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub BuscarDevolucionesPendientes()
        ' No service is called here: only the rows already in the search list are translated. When
        ' that list is empty, _listaCompleta is not reset, so it is the list left by the last
        ' search or translation that gets written back. A second pass leaves rows unchanged,
        ' because translated values, padded names and eye texts, no longer match the raw codes.
        Dim lError As Integer
        Try

            If lError = 0 Then

                If Me.Model.DevolucionesListaBusqueda.listDEVOLUCIONES.Count <> 0 Then
                    _listaCompleta = New List(Of clsZES_IT_LIST_DEVOL)
                    Dim lActEstado As New List(Of ValuePair)
                    InformarEstados(lActEstado)

                    For Each o As clsZES_IT_LIST_DEVOL In Me.Model.DevolucionesListaBusqueda.listDEVOLUCIONES
                        For Each es As ValuePair In lActEstado
                            If es.id = o.ESTADO Then
                                o.ESTADO = es.name
                                Exit For
                            End If
                        Next
                        If o.OJO = "D" Then o.OJO = Resources.Strings.OD
                        If o.OJO = "I" Then o.OJO = Resources.Strings.OI
                        If o.OJO = "P" Then o.OJO = Resources.Strings.OD & "," & Resources.Strings.OI
                        _listaCompleta.Add(o)
                    Next
                End If

            Else
                MsgBox(Resources.Strings.error_busqueda_pedidos, MsgBoxStyle.Exclamation)
                Throw New Excepciones.ExcepcionListaPedidos()
            End If

            Me.Model.DevolucionesListaBusqueda.listDEVOLUCIONES = _listaCompleta
        Catch ex As Exception
            LogAlroza.EscribirEventLog(ex.ToString(), "ViewModelDevoluciones.BuscarDevolucionesPendientes")
        End Try
    End Sub
#End Region

#Region "Tramitar Devoluciones pendientes (de esta búsqueda) que esten en la cesta"


    ''' <summary>
    ''' Enabled whenever the basket has rows, even when none is selected; in that case no return is
    ''' sent, the summary reports zero, and the basket is kept as it is.
    ''' </summary>
    Private _TramitarDevolucionesPendientesCommand As RelayCommand
    Public ReadOnly Property TramitarDevolucionesPendientesCommand() As ICommand
        Get
            If _TramitarDevolucionesPendientesCommand Is Nothing Then
                _TramitarDevolucionesPendientesCommand = New RelayCommand(AddressOf TramitarDevolucionesPendientes, AddressOf canPrintDevolucionesList)
            End If
            Return _TramitarDevolucionesPendientesCommand
        End Get
    End Property

    ''' <summary>
    ''' Submits the selected basket rows. It first collects the distinct recipients, the distinct
    ''' customers and a pickup-type flag from the selected rows. If configuration allows pickups, it
    ''' asks whether to request one and at which party. Each row then goes to the returns-creation
    ''' service, with results marked on the row and counted for a summary. Pickups and prints happen
    ''' only when at least one row succeeded. Finally the rows still selected, which are exactly the
    ''' accepted ones, leave the basket, and the basket is persisted.
    ''' </summary>
    Private Sub TramitarDevolucionesPendientes()

        Dim lPedirRecogida As Boolean = False
        Dim lPedRec As String = ""

        Dim lListaClientesDest As New List(Of String)
        Dim lListaClientesSoli As New List(Of String)

        Dim lMotivoDevoEnlista As Boolean = False
        For Each o As clsZES_IT_LIST_DEVOL In Me.Model.listaDevolucionesCesta
            If o.SELECCION = True Then

                ' Prefixing "" turns Nothing into an empty string, so Nothing and empty are both
                ' skipped and each value is kept once; recipients "0001", "0001", "0002" give two
                ' entries.
                If Not lListaClientesDest.Contains("" & o.DESTMERC) And Not "" & o.DESTMERC = "" Then
                    lListaClientesDest.Add("" & o.DESTMERC)
                End If
                If Not lListaClientesSoli.Contains("" & o.CLIENTE) And Not "" & o.CLIENTE = "" Then
                    lListaClientesSoli.Add("" & o.CLIENTE)
                End If

                ' One selected row with any of these four motive codes is enough to switch the
                ' pickup type from "G" to "C".
                If o.MOTDEV = "DGA" Or o.MOTDEV = "DGT" Or o.MOTDEV = "DGV" Or o.MOTDEV = "DGG" Then
                    lMotivoDevoEnlista = True
                End If
            End If
        Next


        ' The pickup question appears only when the configuration flag is exactly "X"; otherwise
        ' lPedirRecogida stays False and no pickup is requested.
        If Me.Model.DatosConfig.DETALLES.FLAG_RECOGIDA = "X" Then

' Target of the GoTo below: pressing yes without choosing where to collect builds and shows a new
' dialog, and this repeats until a place is chosen or the user answers no.
NuevaComprobacionDeRecogidas:
            Try
                'Pedir recogida en destinatario o en solicitante
                'Al no pagar el coste en la tramitación de pedidos (se hace después en la lista de recogidas), se sacará esta ventana de selección
                'independientemente de que sea la misma persona la que solicite y reciba la devolución
                Dim win As New PopUpMsgBoxGeneral
                win.Height = 300
                win.btnCentral.Visibility = Windows.Visibility.Collapsed
                win.btnIzqdo.Content = Resources.Strings.si
                win.btnDcho.Content = Resources.Strings.no

                win.txtTextoMsgBox.Text = Resources.Strings.desea_pedir_recogida
                win.stkSelecDestRecogida.HorizontalAlignment = HorizontalAlignment.Left
                ' With a single recipient who is also the single customer, the recipient is
                ' preselected and the choice panel is not made visible here.
                If lListaClientesDest.Count = 1 AndAlso lListaClientesSoli.Count = 1 AndAlso lListaClientesDest(0) = lListaClientesSoli(0) Then
                    win.rdbDestinatario.IsChecked = True
                Else
                    win.stkSelecDestRecogida.Visibility = Windows.Visibility.Visible
                    Dim sListaDestinatarios As String = ""
                    Dim sCadena As String = ""
                    Try
                        For Each sCadena In lListaClientesDest
                            ' Leading zeros are stripped only for display, so "000123" appears as
                            ' "123". A value made only of zeros shrinks to empty, Substring then
                            ' throws, and the empty Catch leaves the label without the list.
                            Do While sCadena.Substring(0, 1) = "0"
                                sCadena = sCadena.Substring(1)
                            Loop
                            sListaDestinatarios = sListaDestinatarios & IIf(sListaDestinatarios = "", sCadena, ", " & sCadena)
                        Next
                        win.rdbTextDestinatario.Content = win.rdbTextDestinatario.Content & " (" & sListaDestinatarios & ")"
                    Catch ex As Exception

                    End Try
                    Dim sListaSolicitantes As String = ""
                    Try
                        For Each sCadena In lListaClientesSoli
                            Do While sCadena.Substring(0, 1) = "0"
                                sCadena = sCadena.Substring(1)
                            Loop
                            sListaSolicitantes = sListaSolicitantes & IIf(sListaSolicitantes = "", sCadena, ", " & sCadena)
                        Next
                        win.rdbTextSolicitante.Content = win.rdbTextSolicitante.Content & " (" & sListaSolicitantes & ")"
                    Catch ex As Exception

                    End Try
                End If

                ' The dialog is owned by the first visible window in the application's window
                ' list; errors reading any window are ignored and the search moves to the next
                ' one.
                For Each w In Application.Current.Windows()
                    Try
                        If w.isvisible Then

                            win.Owner = w
                            Exit For
                        End If
                    Catch ex As Exception

                    End Try
                Next
                win.ShowDialog()

                ' "I" is the left button, labelled yes above; any other result, including closing
                ' the dialog, means no pickup.
                lPedirRecogida = (win.sBotonSeleccionado = "I")
                If win.sBotonSeleccionado = "I" Then
                    If win.rdbDestinatario.IsChecked = False And win.rdbSolicitante.IsChecked = False Then
                        MsgBox(Resources.Strings.debes_escoger_donde_quieres_recogida)
                        GoTo NuevaComprobacionDeRecogidas
                    ElseIf win.rdbDestinatario.IsChecked = True Then
                        lPedRec = "DEST"
                    Else
                        lPedRec = "SOLI"
                    End If
                End If
                ' The dialog has already returned from ShowDialog, so Close only releases it
                ' before the next pass or the submission.
                win.Close()
                win = Nothing
            Catch ex As Exception
                LogAlroza.EscribirEventLog(ex.ToString(), "ViewModelDevoluciones.TramitarDevolucionesPendientes")
            End Try
        End If
        Try
            Dim sDev As String = ""

            ' The summary gets no per-row text; only the two counts and an optional closing line
            ' are added after the loop.
            Dim lListaucesta As New Text.StringBuilder()
            lListaucesta.AppendLine()
            Dim i As Integer = 0
            Dim j As Integer = 0
            For Each o As clsZES_IT_LIST_DEVOL In Me.Model.listaDevolucionesCesta
                If o.SELECCION = True Then
                    ' i counts selected rows attempted and j counts rows the service accepted;
                    ' both feed the summary and j decides whether pickups and printing happen.
                    i = i + 1
                    Dim error1 As Integer = -1
                    Dim lDev As New clsDevolucion
                    With lDev
                        .CLIENTE = o.CLIENTE
                        Select Case o.OJO
                            Case Resources.Strings.OD
                                .LENTES = "D"
                            Case Resources.Strings.OI
                                .LENTES = "I"
                            Case Resources.Strings.OD & "," & Resources.Strings.OI
                                .LENTES = "P"
                        End Select
                        .MENSAJEERROR = ""
                        .MOTIVO = o.MOTDEV
                        .NUMPEDIDO = o.VBELN
                        .OBSERVACIONES = o.OBSERV
                        .OFERTADEVOLUCION = ""
                        ' Always False here: pickups are requested afterwards, once per customer,
                        ' not once per return.
                        .PEDIRRECOGIDA = False
                        .FECHACLIENTE = o.FECCLI
                    End With

                    ' The return object goes in the last argument; the service's offer number and
                    ' error text are read back from it below. error1 starts at -1, so a call that
                    ' does not report success counts as a failure.
                    Utilidades.AbrirVentanaEspera(eServicios.eDevolucionesCrear, Resources.Strings.ventana_espera_esperar, error1, sDev, _
                                           , , , , , , , , , , _
                                           , , , , , , , , , , _
                                           , , , , , , lDev)


                    If error1 = 0 Then
                        o.OFEDEV = lDev.OFERTADEVOLUCION
                        j = j + 1
                        o.ICONO_ESTADO = ""
                        o.DESCRIPCION_ESTADO = ""
                    Else
                        ' Unselecting a failed row keeps it out of the order print and keeps it in
                        ' the basket after the cleanup, with a warning icon and the service
                        ' message.
                        o.SELECCION = False
                        o.ICONO_ESTADO = "W"
                        o.DESCRIPCION_ESTADO = "" & lDev.MENSAJEERROR
                    End If
                    ' One-second pause after each submission, so ten selected rows take at least
                    ' ten seconds plus service time.
                    System.Threading.Thread.Sleep(1000)
                End If
            Next
            lListaucesta.AppendLine()
            sDev = Resources.Strings.resultado_tramitacion_devoluciones_1
            ' Placeholders are replaced by plain text substitution: with 5 attempted and 3
            ' accepted, "{0}" becomes "5" and "{1}" becomes "3".
            sDev = sDev.Replace("{0}", i.ToString).Replace("{1}", j.ToString)
            lListaucesta.Append(sDev)
            lListaucesta.AppendLine()
            lListaucesta.AppendLine()
            If j > 0 Then
                lListaucesta.Append(Resources.Strings.resultado_tramitacion_devoluciones_2)
                lListaucesta.AppendLine()
            End If

            Dim winPop As New PopUpMsgBoxGeneral3
            winPop.Height = 400
            winPop.MaxHeight = 600
            winPop.txtTextoMsgBox.Text = lListaucesta.ToString
            winPop.btnDcho.Visibility = Windows.Visibility.Collapsed
            winPop.btnIzqdo.Visibility = Windows.Visibility.Collapsed
            winPop.link.Visibility = Windows.Visibility.Collapsed
            winPop.btnCentral.Visibility = Windows.Visibility.Visible
            winPop.btnCentral.Content = Resources.Strings.aceptar
            winPop.scViewer.Visibility = Windows.Visibility.Collapsed

            For Each w In Application.Current.Windows()
                Try
                    If w.isvisible Then


                        winPop.Owner = w
                        Exit For
                    End If
                Catch ex As Exception

                End Try
            Next


            winPop.ShowDialog()
            winPop = Nothing

            ' Nothing here runs when every submission failed; the cleanup below then removes no
            ' rows, since all the selected ones were unselected.
            If j > 0 Then
                ' Solicitud recogida
                If lPedirRecogida Then

                    Try

                        Dim listaClientesRecibenDevolucion As New List(Of String)
                        ' lPedRec is "DEST" or "SOLI" only after a yes answer, which is also the
                        ' only way lPedirRecogida is True.
                        If lPedRec = "DEST" Then
                            listaClientesRecibenDevolucion = lListaClientesDest
                        End If
                        If lPedRec = "SOLI" Then
                            listaClientesRecibenDevolucion = lListaClientesSoli
                        End If

                        Dim lNumRecogidas As String = ""
                        ' For each customer, the count of pickups is fetched with up to three
                        ' attempts, each exception ignored; an errors on one customer is logged
                        ' and the loop goes on to the next.
                        For Each sCliente As String In listaClientesRecibenDevolucion
                          Try

                            Dim k As Integer = 0
                            Dim lError As Enumeraciones.eErrores = Enumeraciones.eErrores.enumERROR
                            Dim lRecogidasGratis As String = ""
                            Dim lRecogidasTotal As String = ""
                            Do While k < 3
                                Try
                                    Dim sDummy As String = ""
                                    lError = ServicioPedidos.BuscarNumRecogidas(lRecogidasGratis, lRecogidasTotal, sDummy, sCliente)
                                    If lError = Enumeraciones.eErrores.enumOK Then
                                        Exit Do
                                    End If
                                Catch ex As Exception

                                End Try
                                k = k + 1
                            Loop

                            ' After three failed attempts the pickup is still requested. On
                            ' success, total minus free at or below zero, for example Val("5") -
                            ' Val("5") = 0, asks the user; text that Val cannot read counts as 0.
                            ' Answering no leaves the loop, so this customer and all remaining
                            ' ones get no pickup.
                            If k >= 3 And lError <> Enumeraciones.eErrores.enumOK Then
                                'Al hacer la comprobación previa
                                '#1 Si hay error de llamada al ws lo dejo continuar. No interrumpo el resto de pedidos a gestionar
                            ElseIf lError = Enumeraciones.eErrores.enumOK And Val(lRecogidasTotal) - Val(lRecogidasGratis) <= 0 Then
                                'Si no quedan recogidas gratis pregunto si quiero seguir incluyendo pedidos con recogida gratis que luego
                                'será cuando se verá (incluidos los que se van creando) si se puede pedir una recogida a pagar
                                '#1A Si las recogidas gratis ya llegan a 0 pregunto si quiere seguir añadiendo más pedidos a recoger en la cesta
                                '    En caso de que diga que no no añado más pedidos y salgo del bucle
                                Dim sRespuesta As MsgBoxResult = MsgBox(Resources.Strings.aviso_recogidas_gratis_agotadas, MsgBoxStyle.YesNo)
                                If sRespuesta = MsgBoxResult.No Or sRespuesta = MsgBoxResult.Cancel Or sRespuesta = MsgBoxResult.Abort Then
                                    Exit For
                                End If
                            End If

                            Dim error1 As Integer = -1
                            sDev = ""
                            lNumRecogidas = sCliente
                            ' "G" is the default pickup type; "C" is used when any selected row
                            ' had one of the four motive codes.
                            Dim Tipo As String = "G"
                            If lMotivoDevoEnlista Then
                                Tipo = "C"
                            End If

                            ' Solicitud recogida
                            Utilidades.AbrirVentanaEspera(eServicios.ePedidosSolicitarRecogida, Resources.Strings.ventana_espera_esperar, error1, sDev, _
                                   , , , , , , , , , , _
                                   , , , , , , , , , , _
                                   , , Tipo, , , , "I", lNumRecogidas)
                            ' One-second pause after each pickup request; a failure shows a
                            ' message with the service text and the loop continues.
                            System.Threading.Thread.Sleep(1000)
                            If error1 <> 0 Then
                                MsgBox("Error al solicitar la recogida para " & lNumRecogidas & ". " & sDev)
                            End If
                          Catch ex As Exception
                            LogAlroza.EscribirEventLog(ex.ToString(), "ViewModelDevoluciones.TramitarDevolucionesPendientes")
                          End Try
                        Next
                    Catch ex As Exception
                        LogAlroza.EscribirEventLog(ex.ToString(), "ViewModelDevoluciones.TramitarDevolucionesPendientes")
                    End Try
                End If


                ' Both prints read the basket while SELECCION still marks the accepted rows, so
                ' they must run before the cleanup below.
                ImprimirDevolucionesCesta()
                ImprimirListadoCestaDevoluciones()
            End If
            ' Keeps only unselected rows, that is the rows never selected and those the service
            ' rejected; the new list, its persistence and the property change all follow.
            Dim lNuevaListaucesta As New List(Of clsZES_IT_LIST_DEVOL)
            For Each o As clsZES_IT_LIST_DEVOL In Me.Model.listaDevolucionesCesta
                If o.SELECCION = True Then
                Else
                    lNuevaListaucesta.Add(o)
                End If
            Next
            Me.Model.listaDevolucionesCesta = lNuevaListaucesta
            Utilidades.PersistenciaCestaDevoluciones()
            OnPropertyChanged("Model")
        Catch ex As Exception
            LogAlroza.EscribirEventLog(ex.ToString(), "ViewModelDevoluciones.TramitarDevolucionesPendientes")
        End Try

    End Sub

#End Region

#Region "Recogidas de garantías"


    Private _SolicitudRecogidaGarantiaCommand As RelayCommand
    Public ReadOnly Property SolicitudRecogidaGarantiaCommand() As ICommand
        Get
            If _SolicitudRecogidaGarantiaCommand Is Nothing Then
                ' Always executable; the pickup is requested for the current order in Model
                ' whatever its state.
                _SolicitudRecogidaGarantiaCommand = New RelayCommand(AddressOf btnRecogidaGarantia, Function(param) True)
            End If
            Return _SolicitudRecogidaGarantiaCommand
        End Get
    End Property


    ''' <summary>
    ''' Fills any empty customer or sales-area field of the current order from Model, lets the user
    ''' pick a recipient when more than two exist, checks how many pickups remain with up to three
    ''' attempts, and requests a pickup of type "G". The Model order object itself is modified.
    ''' </summary>
    Private Sub btnRecogidaGarantia()
        Dim lError As Enumeraciones.eErrores
        Dim lErrorBusqueda As Enumeraciones.eErrores

        Dim lPedido As clsPedido
        lPedido = Me.Model.pedido
        If String.IsNullOrEmpty(lPedido.CLIENTE) Then
            lPedido.CLIENTE = Me.Model.Cliente.CLIENTESAP
        End If
        If String.IsNullOrEmpty(lPedido.VKORG) Then
            lPedido.VKORG = Me.Model.AreaVenta.ORG_VENTA
        End If
        If String.IsNullOrEmpty(lPedido.VTWEG) Then
            lPedido.VTWEG = Me.Model.AreaVenta.CANAL_DIST
        End If
        If String.IsNullOrEmpty(lPedido.SPART) Then
            lPedido.SPART = Me.Model.AreaVenta.SECTOR
        End If

        ' With one or two recipients no choice is offered and the order's customer is used.
        If Me.Model.AreaVenta.listDESTINATARIOS.Count > 2 Then
            Dim win As New PopupElegirCliente_Destinatario
            win.cmbCliente.ItemsSource = Me.Model.AreaVenta.listDESTINATARIOS
            win.ShowDialog()
            ' Checking the requester box, or leaving the combo empty, keeps the customer already
            ' on the order.
            If win.cbxSolicitante.IsChecked Then

            Else
                If Not String.IsNullOrEmpty(win.cmbCliente.SelectedValue) Then
                    lPedido.CLIENTE = win.cmbCliente.SelectedValue
                End If

            End If
            win = Nothing
        End If

        Dim sPedidos As String = ""
        Dim sAlbaranes As String = ""
        Dim sMsgVal As String = ""
        Dim i As Integer = 0
        lErrorBusqueda = Enumeraciones.eErrores.enumERROR
        Do While i < 3
            Try
                Dim sDummy As String = ""
                lErrorBusqueda = ServicioPedidos.BuscarNumRecogidas(sPedidos, sAlbaranes, sMsgVal, lPedido.CLIENTE)
                If lErrorBusqueda = Enumeraciones.eErrores.enumOK Then
                    Exit Do
                End If
            Catch ex As Exception

            End Try
            i = i + 1
        Loop

        ' The same check as in the submit method: the second output minus the first, here
        ' Val(sAlbaranes) - Val(sPedidos), at or below zero asks the user, and no exits without a
        ' request. Three failed attempts go ahead without asking.
        If i >= 3 And lErrorBusqueda <> Enumeraciones.eErrores.enumOK Then
            'Al hacer la comprobación previa
            '#1 Si hay error de llamada al ws lo dejo continuar. No interrumpo el resto de pedidos a gestionar
        ElseIf lErrorBusqueda = Enumeraciones.eErrores.enumOK AndAlso Val(sAlbaranes) - Val(sPedidos) <= 0 Then
            'Si no quedan recogidas gratis pregunto si quiero seguir incluyendo pedidos con recogida gratis que luego
            'será cuando se verá (incluidos los que se van creando) si se puede pedir una recogida a pagar
            '#1A Si las recogidas gratis ya llegan a 0 pregunto si quiere seguir añadiendo más pedidos a recoger en la cesta
            '    En caso de que diga que no no añado más pedidos y salgo del bucle
            Dim sRespuesta As MsgBoxResult = MsgBox(Resources.Strings.aviso_recogidas_gratis_agotadas, MsgBoxStyle.YesNo)
            If sRespuesta = MsgBoxResult.No Or sRespuesta = MsgBoxResult.Cancel Or sRespuesta = MsgBoxResult.Abort Then
                Exit Sub
            End If
        End If
        ' Cleared so that the message shown afterwards contains only what the request service
        ' writes.
        sMsgVal = ""
        ' Solicitud recogida
        Utilidades.AbrirVentanaEspera(eServicios.ePedidosSolicitarRecogida, Resources.Strings.ventana_espera_esperar, lError, sMsgVal, _
         , , , , , , , , , , _
         , , , , , , , , , , _
         , , "G", , , , "I", lPedido.CLIENTE)

        ' The service message is shown as is; lError is not checked, so success and failure both
        ' end with the service's text.
        MsgBox(sMsgVal)
    End Sub

    ''' <summary>
    ''' Tries the lookup up to three times, ignoring exceptions. The result depends only on whether
    ''' lRecogida came back non-empty, so three failed attempts give False.
    ''' </summary>
    Private Function BuscaSiYaTieneRecogida(sCliente As String) As Boolean
        Dim lTieneRecogida As Boolean = False
        Dim i As Integer = 0
        Dim lError As Enumeraciones.eErrores
        Dim lRecogida As String = ""
        lError = Enumeraciones.eErrores.enumERROR
        Do While i < 3
            Try
                Dim sDummy As String = ""
                lError = ServicioPedidos.BuscarRecogida(lRecogida, sDummy, sCliente)
                If lError = Enumeraciones.eErrores.enumOK Then
                    Exit Do
                End If
            Catch ex As Exception

            End Try
            i = i + 1
        Loop

        If Not String.IsNullOrEmpty(lRecogida) Then
            lTieneRecogida = True
        End If

        Return lTieneRecogida
    End Function

#End Region

    ''' <summary>
    ''' Marks the order read-only before broadcasting it under "GetPedido"; the flags are set on the
    ''' caller's object, so it stays non-editable afterwards.
    ''' </summary>
    Public Sub MostrarPedido(ByVal pedido As clsPedido)

        pedido.EDITABLE = False
        pedido.FORMAS_EDITABLE = False
        Mediator.NotifyColleagues("GetPedido", pedido)

    End Sub

#Region "Marcar todas las filas (pedidos o cestas)"

#Region "Masive Select"
    ''' <summary>
    ''' Enabled through canPrintList, so it needs a non-empty search list.
    ''' </summary>
    Private _masiveSelectCommand As RelayCommand
    Public ReadOnly Property MasiveSelectCommand As ICommand
        Get
            If _masiveSelectCommand Is Nothing Then
                _masiveSelectCommand = New RelayCommand(AddressOf MasiveSelect, AddressOf canPrintList)
            End If
            Return _masiveSelectCommand
        End Get
    End Property
    ''' <summary>
    ''' The command parameter is written to every row's SELECCION, selecting or clearing all rows at
    ''' once.
    ''' </summary>
    Private Sub MasiveSelect(ByVal o As Boolean)
        If Not Me.Model.DevolucionesListaBusqueda Is Nothing AndAlso Not Me.Model.DevolucionesListaBusqueda.listDEVOLUCIONES Is Nothing Then
            For Each ped As clsZES_IT_LIST_DEVOL In Me.Model.DevolucionesListaBusqueda.listDEVOLUCIONES
                ped.SELECCION = o
            Next
        End If
    End Sub

#End Region

#Region "Masive Select de devoluciones"
    Private _masiveSelectDevolucionesCommand As RelayCommand
    Public ReadOnly Property MasiveSelectDevolucionesCommand As ICommand
        Get
            If _masiveSelectDevolucionesCommand Is Nothing Then
                ' Shares canPrintDevolucionesList, so it needs a non-empty basket.
                _masiveSelectDevolucionesCommand = New RelayCommand(AddressOf MasiveSelectDevoluciones, AddressOf canPrintDevolucionesList)
            End If
            Return _masiveSelectDevolucionesCommand
        End Get
    End Property
    ''' <summary>
    ''' Same as MasiveSelect but over the basket.
    ''' </summary>
    Private Sub MasiveSelectDevoluciones(ByVal o As Boolean)
        If Not Me.Model.listaDevolucionesCesta Is Nothing Then
            For Each ped As clsZES_IT_LIST_DEVOL In Me.Model.listaDevolucionesCesta
                ped.SELECCION = o
            Next
        End If
    End Sub

    ''' <summary>
    ''' True only for a non-null, non-empty basket; otherwise it falls through to False. Four
    ''' commands depend on it: the two basket prints, the submission and the basket select-all.
    ''' </summary>
    Private Function canPrintDevolucionesList() As Boolean
        If Not Me.Model.listaDevolucionesCesta Is Nothing AndAlso _
                    (From p In Me.Model.listaDevolucionesCesta Select p).Count > 0 Then
            Return True
        End If
    End Function
#End Region

#End Region
End Class
End Namespace
