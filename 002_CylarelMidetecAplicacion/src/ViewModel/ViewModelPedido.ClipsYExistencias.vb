' Holds the bindable state for choosing a clip and two helpers used by the order screen. The lists
' and selected values below are plain backing fields exposed through properties that raise change
' notification. BuscaBloque turns a dotted text key into a control, or its Children collection,
' inside the visible MainView. BuscaExistencias starts a background thread that asks
' ServicioSegundaGafa about stock for one EAN, then moves to the UI thread. There it writes the
' stock into every matching clip of pedido.ListaClipsPedido and lowers quantities that exceed it.
Imports System.Windows
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports System.Threading
Imports Cylarel.Midetec.Aplicacion.Servicios

Namespace ViewModel
Partial Public Class ViewModelPedido
    Inherits ViewModelBase

#Region "Propiedades"

    ''' <summary>
    ''' Backing stores for the clip choice lists. Each one is read and replaced only through its
    ''' matching property below, so that bindings are notified.
    ''' </summary>
    Private _listaMarcasClips As List(Of String)
    Private _listaModelosClips As List(Of String)
    Private _ListaColoresClips As List(Of String)
    Private _ListaEAN11Clips As List(Of String)
    Private _listaCalibresClips As List(Of String)
    ''' <summary>
    ''' Unlike the other choice lists, this one holds ValuePair items rather than plain strings.
    ''' </summary>
    Private _listaMonturasClips As List(Of ValuePair)
    ''' <summary>
    ''' Currently selected clip values. Each has a notifying property of the same name further down.
    ''' </summary>
    Private _MARCA_CLIPS As String
    Private _MODELO_CLIPS As String
    Private _COLOR_TXT_CLIPS As String
    Private _CALIBRE_CLIPS As String
    Private _EAN11_CLIPS As String
    Private _cantidad_CLIPS As Integer
#End Region

    ''' <summary>
    ''' Returns Object because the result depends on the key: either a single control, or the
    ''' Children collection of a container. Callers must check or cast the type before using it. The
    ''' result is Nothing when no visible MainView exists or the key matches no case. OMA must not
    ''' be Nothing, since Trim is called on it straight away.
    ''' </summary>
    Private Function BuscaBloque(ByVal OMA As String) As Object
        Dim _objeto As Object
        Dim wnd As MainView = Nothing
        ' The loop does not stop at the first hit, so the last visible MainView in
        ' Application.Current.Windows wins. Other windows are skipped. If no MainView is visible,
        ' wnd stays Nothing and every path returns Nothing.
        For Each item In Application.Current.Windows
            If item.isvisible AndAlso TypeOf item Is MainView Then wnd = item
        Next
        ' Stopping here means none of the key cases are evaluated when no main window is shown.
        If wnd Is Nothing Then Return Nothing
        ' The key is trimmed and upper-cased, and so is every case label, so matching ignores case
        ' and surrounding spaces. For example, " frmdatosbasicos.gridc " selects the GridC case.
        Select Case OMA.Trim().ToString.ToUpper
            ' Case labels are expressions evaluated at run time rather than constants, so each
            ' label goes through the same Trim and ToUpper normalisation as the key. Keys that
            ' name a grid or stack panel return its Children collection, not the panel itself.
            Case "frmDatosBasicos.GridC".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmDatosBasicos.GridC.Children
            Case "frmDatosBasicos.GridD".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmDatosBasicos.GridD.Children
            Case "frmDatosBasicos.GridB".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmDatosBasicos.GridB.Children
            Case "frmDatosBasicos.DatosPedidoOD.stackIndice".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmDatosBasicos.DatosPedidoOD.stackIndice.Children
            Case "frmDatosBasicos.DatosPedidoOI.stackIndice".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmDatosBasicos.DatosPedidoOI.stackIndice.Children
            Case "frmDatosBasicos.DatosPedidoOD.GridDIAM".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmDatosBasicos.DatosPedidoOD.GridDIAM.Children
            Case "frmDatosBasicos.DatosPedidoOI.GridDIAM".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmDatosBasicos.DatosPedidoOI.GridDIAM.Children
            Case "frmDatosBasicos.DatosPedidoOD.GridLentes".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmDatosBasicos.DatosPedidoOD.GridLentes.Children
            Case "frmDatosBasicos.DatosPedidoOI.GridLentes".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmDatosBasicos.DatosPedidoOI.GridLentes.Children
            Case "frmDatosBasicos.DatosPedidoOD.stackTratamiento".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmDatosBasicos.DatosPedidoOD.stackTratamiento.Children
            Case "frmDatosBasicos.DatosPedidoOI.stackTratamiento".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmDatosBasicos.DatosPedidoOI.stackTratamiento.Children
            ' The four shape views viewBasica, viewMisBiselados, viewFormasRemotas and
            ' viewFormaScanner share the same member names, so the same suffix gives the matching
            ' control of whichever view the key names.
            Case "frmFormasyEspesores.viewBasica.Calibre".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewBasica.Calibre
            Case "frmFormasyEspesores.viewBasica.Puente".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewBasica.Puente
            Case "frmFormasyEspesores.viewBasica.AlturaBoxing".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewBasica.AlturaBoxing
            Case "frmFormasyEspesores.viewBasica.DIST_NP_OD".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewBasica.DIST_NP_OD
            Case "frmFormasyEspesores.viewBasica.DIST_NP_OI".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewBasica.DIST_NP_OI
            Case "frmFormasyEspesores.viewBasica.AlturaMontajeOD".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewBasica.AlturaMontajeOD
            Case "frmFormasyEspesores.viewBasica.AlturaMontajeOI".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewBasica.AlturaMontajeOI

            ' In viewMarcas the bridge value is reached through the key txtValorPuente, not Puente
            ' as in the sibling views.
            Case "frmFormasyEspesores.viewMarcas.Calibre".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewMarcas.Calibre
            Case "frmFormasyEspesores.viewMarcas.txtValorPuente".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewMarcas.txtValorPuente
            Case "frmFormasyEspesores.viewMarcas.AlturaBoxing".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewMarcas.AlturaBoxing
            Case "frmFormasyEspesores.viewMarcas.DIST_NP_OD".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewMarcas.DIST_NP_OD
            Case "frmFormasyEspesores.viewMarcas.DIST_NP_OI".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewMarcas.DIST_NP_OI
            Case "frmFormasyEspesores.viewMarcas.AlturaMontajeOD".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewMarcas.AlturaMontajeOD
            Case "frmFormasyEspesores.viewMarcas.AlturaMontajeOI".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewMarcas.AlturaMontajeOI
            Case "frmFormasyEspesores.viewMarcas.GridA".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewMarcas.GridA.Children

            Case "frmFormasyEspesores.viewMisBiselados.Calibre".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewMisBiselados.Calibre
            Case "frmFormasyEspesores.viewMisBiselados.Puente".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewMisBiselados.Puente
            Case "frmFormasyEspesores.viewMisBiselados.AlturaBoxing".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewMisBiselados.AlturaBoxing
            Case "frmFormasyEspesores.viewMisBiselados.DIST_NP_OD".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewMisBiselados.DIST_NP_OD
            Case "frmFormasyEspesores.viewMisBiselados.DIST_NP_OI".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewMisBiselados.DIST_NP_OI
            Case "frmFormasyEspesores.viewMisBiselados.AlturaMontajeOD".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewMisBiselados.AlturaMontajeOD
            Case "frmFormasyEspesores.viewMisBiselados.AlturaMontajeOI".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewMisBiselados.AlturaMontajeOI
            Case "frmFormasyEspesores.viewMisBiselados.GridA".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewMisBiselados.GridA.Children

            Case "frmFormasyEspesores.viewFormasRemotas.Calibre".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewFormasRemotas.Calibre
            Case "frmFormasyEspesores.viewFormasRemotas.Puente".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewFormasRemotas.Puente
            Case "frmFormasyEspesores.viewFormasRemotas.AlturaBoxing".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewFormasRemotas.AlturaBoxing
            Case "frmFormasyEspesores.viewFormasRemotas.DIST_NP_OD".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewFormasRemotas.DIST_NP_OD
            Case "frmFormasyEspesores.viewFormasRemotas.DIST_NP_OI".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewFormasRemotas.DIST_NP_OI
            Case "frmFormasyEspesores.viewFormasRemotas.AlturaMontajeOD".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewFormasRemotas.AlturaMontajeOD
            Case "frmFormasyEspesores.viewFormasRemotas.AlturaMontajeOI".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewFormasRemotas.AlturaMontajeOI
            Case "frmFormasyEspesores.viewFormasRemotas.GridA".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewFormasRemotas.GridA.Children

            ' viewSegundaGafa exposes a different set: nsPuente instead of Puente, no Calibre or
            ' AlturaBoxing keys, and both GridA and GridB children.
            Case "frmFormasyEspesores.viewSegundaGafa.nsPuente".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewSegundaGafa.nsPuente
            Case "frmFormasyEspesores.viewSegundaGafa.DIST_NP_OD".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewSegundaGafa.DIST_NP_OD
            Case "frmFormasyEspesores.viewSegundaGafa.DIST_NP_OI".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewSegundaGafa.DIST_NP_OI
            Case "frmFormasyEspesores.viewSegundaGafa.AlturaMontajeOD".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewSegundaGafa.AlturaMontajeOD
            Case "frmFormasyEspesores.viewSegundaGafa.AlturaMontajeOI".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewSegundaGafa.AlturaMontajeOI
            Case "frmFormasyEspesores.viewSegundaGafa.GridA".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewSegundaGafa.GridA.Children
            Case "frmFormasyEspesores.viewSegundaGafa.GridB".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewSegundaGafa.GridB.Children

            Case "frmFormasyEspesores.viewFormaScanner.Calibre".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewFormaScanner.Calibre
            Case "frmFormasyEspesores.viewFormaScanner.Puente".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewFormaScanner.Puente
            Case "frmFormasyEspesores.viewFormaScanner.AlturaBoxing".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewFormaScanner.AlturaBoxing
            Case "frmFormasyEspesores.viewFormaScanner.DIST_NP_OD".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewFormaScanner.DIST_NP_OD
            Case "frmFormasyEspesores.viewFormaScanner.DIST_NP_OI".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewFormaScanner.DIST_NP_OI
            Case "frmFormasyEspesores.viewFormaScanner.AlturaMontajeOD".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewFormaScanner.AlturaMontajeOD
            Case "frmFormasyEspesores.viewFormaScanner.AlturaMontajeOI".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewFormaScanner.AlturaMontajeOI
            Case "frmFormasyEspesores.viewFormaScanner.GridA".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.viewFormaScanner.GridA.Children

            ' Suplementos keys return the individual numeric controls for each eye, not a
            ' container.
            Case "frmDatosBasicos.Suplementos.nsDescentramientoOD".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmDatosBasicos.Suplementos.nsDescentramientoOD
            Case "frmDatosBasicos.Suplementos.nsDescentramientoOI".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmDatosBasicos.Suplementos.nsDescentramientoOI
            Case "frmDatosBasicos.Suplementos.nsPrisma1DioptriasOD".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmDatosBasicos.Suplementos.nsPrisma1DioptriasOD
            Case "frmDatosBasicos.Suplementos.nsPrisma1DioptriasOI".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmDatosBasicos.Suplementos.nsPrisma1DioptriasOI
            Case "frmDatosBasicos.Suplementos.nsPrisma1GradosOD".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmDatosBasicos.Suplementos.nsPrisma1GradosOD
            Case "frmDatosBasicos.Suplementos.nsPrisma1GradosOI".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmDatosBasicos.Suplementos.nsPrisma1GradosOI
            Case "frmDatosBasicos.DatosAdicionales.GridDA".Trim().ToString().ToUpper
                ' Unlike the other Grid keys, GridDA returns the grid element itself rather than
                ' its Children.
                _objeto = wnd.viewPedido.frmDatosBasicos.DatosAdicionales.GridDA

                'lentes especiales
            Case "frmFormasyEspesores.frmEspesoresView.viewEspeciales.nsEspEspecialOD".Trim().ToString().ToUpper
                ' These keys include the extra frmEspesoresView level, so the key text must spell
                ' out that full path to match.
                _objeto = wnd.viewPedido.frmFormasyEspesores.frmEspesoresView.viewEspeciales.nsEspEspecialOD
            Case "frmFormasyEspesores.frmEspesoresView.viewEspeciales.nsEspEspecialOI".Trim().ToString().ToUpper
                _objeto = wnd.viewPedido.frmFormasyEspesores.frmEspesoresView.viewEspeciales.nsEspEspecialOI
            ' An unknown key is not an error; it simply yields Nothing.
            Case Else
                _objeto = Nothing
        End Select
        Return _objeto
    End Function
   
    ''' <summary>
    ''' Every property here follows one pattern: store the value, then raise OnPropertyChanged with
    ''' the property's own name. There is no equality check, so assigning the same value notifies
    ''' again. Adding to or removing from a list in place raises nothing, because only replacing the
    ''' list goes through the setter.
    ''' </summary>
    Public Property ListaMarcasClips() As List(Of String)
        Get
            Return _listaMarcasClips
        End Get
        Set(ByVal value As List(Of String))
            _listaMarcasClips = value
            OnPropertyChanged("ListaMarcasClips")
        End Set
    End Property
    Public Property ListaModelosClips() As List(Of String)
        Get
            Return _listaModelosClips
        End Get
        Set(ByVal value As List(Of String))
            _listaModelosClips = value
            OnPropertyChanged("ListaModelosClips")
        End Set
    End Property
    Public Property ListaColoresClips() As List(Of String)
        Get
            Return _ListaColoresClips
        End Get
        Set(ByVal value As List(Of String))
            _ListaColoresClips = value
            OnPropertyChanged("ListaColoresClips")
        End Set
    End Property
    Public Property ListaEAN11Clips() As List(Of String)
        Get
            Return _ListaEAN11Clips
        End Get
        Set(ByVal value As List(Of String))
            _ListaEAN11Clips = value
            OnPropertyChanged("ListaEAN11Clips")
        End Set
    End Property
    Public Property ListaCalibresClips() As List(Of String)
        Get
            Return _listaCalibresClips
        End Get
        Set(ByVal value As List(Of String))
            _listaCalibresClips = value
            OnPropertyChanged("ListaCalibresClips")
        End Set
    End Property
    Public Property ListaMonturasClips() As List(Of ValuePair)
        Get
            Return _listaMonturasClips
        End Get
        Set(ByVal value As List(Of ValuePair))
            _listaMonturasClips = value
            OnPropertyChanged("ListaMonturasClips")
        End Set
    End Property
    ''' <summary>
    ''' Selected brand text. Nothing in this part of the class keeps it consistent with
    ''' ListaMarcasClips.
    ''' </summary>
    Public Property MARCA_CLIPS() As String
        Get
            Return _MARCA_CLIPS
        End Get
        Set(ByVal value As String)
            _MARCA_CLIPS = value
            OnPropertyChanged("MARCA_CLIPS")
        End Set
    End Property
    Public Property MODELO_CLIPS() As String
        Get
            Return _MODELO_CLIPS
        End Get
        Set(ByVal value As String)
            _MODELO_CLIPS = value
            OnPropertyChanged("MODELO_CLIPS")
        End Set
    End Property
    Public Property COLOR_TXT_CLIPS() As String
        Get
            Return _COLOR_TXT_CLIPS
        End Get
        Set(ByVal value As String)
            _COLOR_TXT_CLIPS = value
            OnPropertyChanged("COLOR_TXT_CLIPS")
        End Set
    End Property
    Public Property CALIBRE_CLIPS() As String
        Get
            Return _CALIBRE_CLIPS
        End Get
        Set(ByVal value As String)
            _CALIBRE_CLIPS = value
            OnPropertyChanged("CALIBRE_CLIPS")
        End Set
    End Property
    Public Property EAN11_CLIPS() As String
        Get
            Return _EAN11_CLIPS
        End Get
        Set(ByVal value As String)
            _EAN11_CLIPS = value
            OnPropertyChanged("EAN11_CLIPS")
        End Set
    End Property
    ''' <summary>
    ''' No range check is applied, so any integer, including zero or a negative number, is stored
    ''' and notified.
    ''' </summary>
    Public Property cantidad_CLIPS() As Integer
        Get
            Return _cantidad_CLIPS
        End Get
        Set(ByVal value As Integer)
            _cantidad_CLIPS = value
            OnPropertyChanged("cantidad_CLIPS")
        End Set
    End Property

    'COMPROBAR SI HAY GRAFENO
#Region "Existencias"

    ''' <summary>
    ''' Runs on the worker thread started by BuscaExistencias. Parametros is read by late-bound
    ''' indexing and must be the two-element array built there: index 0 holds the EAN and index 1
    ''' the stock text.
    ''' </summary>
    Private Sub BuscaExistenciasThread(ByVal Parametros As Object)

        Dim sEAN = CStr(Parametros(0))
        Dim sExistenciasTotales = CStr(Parametros(1))
        Dim iExistenciasTotalesAuxi As Integer
        ' Only the sign of the result is used. A negative value ends the thread and leaves the
        ' clip list untouched. Model.Cliente is read from this worker thread.
        iExistenciasTotalesAuxi = ServicioSegundaGafa.ComprobarDispSegundaGafa(sExistenciasTotales, sEAN, Model.Cliente)
        If iExistenciasTotalesAuxi < 0 Then Exit Sub
        ' pedido.ListaClipsPedido is changed on the UI thread, through the application dispatcher.
        Application.Current.Dispatcher.Invoke(New Action(Sub()
        ' The loop does not stop at the first hit. Every clip whose codigoEAN equals sEAN is
        ' updated, so duplicate lines for the same EAN all receive the same stock.
        For Each objClips As clsClip In pedido.ListaClipsPedido
            'Si es segunda gafa miramos las existencias centrales
            If objClips.codigoEAN = sEAN Then
                ' Val reads the leading numeric part of the text, so "12 uds" gives 12. The stock
                ' applied is whatever sExistenciasTotales holds after the service call.
                objClips.existencias = Val(sExistenciasTotales)
                ' Quantity is only ever lowered, never raised. For example, with cantidad 5 and
                ' stock "3", existencias becomes 3 and cantidad becomes 3; with cantidad 2 it
                ' stays 2.
                If objClips.existencias < objClips.cantidad Then
                    objClips.cantidad = objClips.existencias
                End If

            End If
        Next
                                                         End Sub))
    End Sub
    ''' <summary>
    ''' Returns as soon as the thread is started, so stock and quantity changes appear later, once
    ''' the dispatcher runs the update. Nothing waits for that to happen here.
    ''' </summary>
    Public Sub BuscaExistencias(ByVal sEAN As String, ByRef iExistencias As Integer)

        'Buscamos en Grafeno
        Dim sExistenciasTotales As String = ""
        ' parametros(1) declares indices 0 and 1, which is the two-slot layout
        ' BuscaExistenciasThread expects. The string is placed in the array by value, so later
        ' writes to the local sExistenciasTotales are not seen by the thread.
        Dim parametros(1) As Object
        parametros(0) = sEAN
        parametros(1) = sExistenciasTotales
        ' AddressOf on a Sub that takes one Object binds to ParameterizedThreadStart, which lets
        ' Start pass the array through.
        Dim ThreadBusca As New Thread(AddressOf Me.BuscaExistenciasThread)
        With ThreadBusca
            ' Highest priority only favours this worker over other threads of the process. The UI
            ' update still waits its turn on the dispatcher.
            .Priority = ThreadPriority.Highest
            ' The apartment state must be set before Start; .NET throws if it is changed after the
            ' thread has begun.
            .SetApartmentState(ApartmentState.STA)
            ' As a background thread it does not keep the process alive. A lookup still running
            ' when the application closes is abandoned without updating any clip.
            .IsBackground = True
        End With
        ' Each call starts a new thread. Overlapping calls for the same EAN run independently, and
        ' each one applies its own result when it reaches the dispatcher, so the last to arrive
        ' wins.
        ThreadBusca.Start(parametros)

    End Sub
#End Region

End Class
End Namespace
