' View model for an FFS configuration screen that downloads products, credits, product families,
' manufacturers and a normalised index through Utilidades.AbrirVentanaEspera and exposes the
' results as DataTables and ValuePair lists for binding. Each download shares one query object,
' oObjetoConsulta; its oDataSet and oDataTable are overwritten on every call, so a result must be
' read before the next query. The family and manufacturer download writes the tables it receives
' into the local SQLite store and binds what it reads back from that store. The product and credit
' queries do nothing unless Model.Mode is "ALROZAFFS".
Imports System.Data.SqlClient
Imports Microsoft.Reporting.WinForms
Imports System.ComponentModel
Imports Cylarel.Midetec.Aplicacion.Excepciones
Imports System.Configuration
Imports Cylarel.Midetec.Aplicacion.Commands
Imports System.Windows.Input
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports Cylarel.ServiceReference
Imports Cylarel.Midetec.Aplicacion.Resources

Namespace ViewModel
Public Class ViewModelConfiguracionFFS
    Inherits ViewModelBase
    Public oDatasetProducosYCredito As DataSet = New DataSet
    ''' <summary>
    ''' Shared by every query method: it carries the request parameters into the wait window and
    ''' holds the returned DataSet afterwards.
    ''' </summary>
    Public oObjetoConsulta As clsConsultaTablasFFS = New clsConsultaTablasFFS()

#Region "Campos privados"

    Private _ObrirConfiguracion_taller As RelayCommand
    ''' <summary>
    ''' All lists exist from construction, so their getters return an empty list rather than Nothing
    ''' until a setter replaces them.
    ''' </summary>
    Private _oListapDC As New List(Of String)
    Private _oListaFabricantes As New List(Of ValuePair)
    Private _oListaFamilias As New List(Of ValuePair)
    Private _oListaProductosProductos As New List(Of ValuePair)
    Private _oListaFamiliasProductos As New List(Of ValuePair)
    Private _oListaRawMateriales As New List(Of ValuePair)
#End Region


#Region "Command: Open Work Configuration  "
    ''' <summary>
    ''' The RelayCommand is created on first read and then cached, so every binding receives the
    ''' same instance.
    ''' </summary>
    Public ReadOnly Property ObrirConfiguracion_taller() As ICommand
        Get
            If _ObrirConfiguracion_taller Is Nothing Then
                _ObrirConfiguracion_taller = New RelayCommand(AddressOf fObrirConfiguracion_taller, AddressOf canObrirConfiguracion_taller)
            End If
            Return Me._ObrirConfiguracion_taller
        End Get
    End Property

    Public Function fObrirConfiguracion_taller() As Boolean
        fObrirConfiguracion_taller = True

    End Function

    ''' <summary>
    ''' Always returns True, so the command is never disabled.
    ''' </summary>
    Private Function canObrirConfiguracion_taller() As Boolean
        canObrirConfiguracion_taller = True
        Return canObrirConfiguracion_taller
    End Function
#End Region
#Region "Public Properties"

    Public Property oListapDC() As List(Of String)
        Get
            Return _oListapDC
        End Get
        Set(ByVal value As List(Of String))
            _oListapDC = value
            OnPropertyChanged("oListapDC")
        End Set
    End Property

    Public Property oListaFabricantes() As List(Of ValuePair)
        Get
            Return _oListaFabricantes
        End Get
        Set(ByVal value As List(Of ValuePair))
            _oListaFabricantes = value
            OnPropertyChanged("oListaFabricantes")
        End Set
    End Property

    Public Property oListaFamilias() As List(Of ValuePair)
        Get
            Return _oListaFamilias
        End Get
        Set(ByVal value As List(Of ValuePair))
            _oListaFamilias = value
            OnPropertyChanged("oListaFamilias")
        End Set
    End Property

    Public Property oListaProductosProductos() As List(Of ValuePair)
        Get
            Return _oListaProductosProductos
        End Get
        Set(ByVal value As List(Of ValuePair))
            _oListaProductosProductos = value
            OnPropertyChanged("oListaProductosProductos")
        End Set
    End Property

    Public Property oListaFamiliasProductos() As List(Of ValuePair)
        Get
            Return _oListaFamiliasProductos
        End Get
        Set(ByVal value As List(Of ValuePair))
            _oListaFamiliasProductos = value
            OnPropertyChanged("oListaFamiliasProductos")
        End Set
    End Property

    Public Property oListaRawMateriales() As List(Of ValuePair)
        Get
            Return _oListaRawMateriales
        End Get
        Set(ByVal value As List(Of ValuePair))
            _oListaRawMateriales = value
            OnPropertyChanged("oListaRawMateriales")
        End Set
    End Property

    ''' <summary>
    ''' Fills oListapDC with five fixed codes in the order 702, 700, 522, 513, 510; a bound list
    ''' shows them in that order.
    ''' </summary>
    Sub New()
        MyBase.New()
        _oListapDC.Clear()
        _oListapDC.Add("702")
        _oListapDC.Add("700")
        _oListapDC.Add("522")
        _oListapDC.Add("513")
        _oListapDC.Add("510")

    End Sub

#End Region

#Region "Tablas Memoria"


    Private _dtFamilias As DataTable
    Public Property dtFamilias() As DataTable
        Get
            Return _dtFamilias
        End Get
        Set(ByVal value As DataTable)
            _dtFamilias = value
            OnPropertyChanged("dtFamilias")
        End Set
    End Property

    Private _dtFabricantes As DataTable
    Public Property dtFabricantes() As DataTable
        Get
            Return _dtFabricantes
        End Get
        Set(ByVal value As DataTable)
            _dtFabricantes = value
            OnPropertyChanged("dtFabricantes")
        End Set
    End Property

    Private _dtIndiceNormalizado As DataTable
    Public Property dtIndiceNormalizado() As DataTable
        Get
            Return _dtIndiceNormalizado
        End Get
        Set(ByVal value As DataTable)
            _dtIndiceNormalizado = value
            OnPropertyChanged("dtIndiceNormalizado")
        End Set
    End Property

    Private _dtSemiterminados As DataTable
    Public Property dtSemiterminados() As DataTable
        Get
            Return _dtSemiterminados
        End Get
        Set(ByVal value As DataTable)
            _dtSemiterminados = value
            OnPropertyChanged("dtSemiterminados")
        End Set
    End Property

    Private _dtProductos As DataTable
    Public Property dtProductos() As DataTable
        Get
            Return _dtProductos
        End Get
        Set(ByVal value As DataTable)
            _dtProductos = value
            OnPropertyChanged("dtProductos")
        End Set
    End Property
    ''' <summary>
    ''' Reads dtProductos.DefaultView, so dtProductos must already be assigned, and any sort or
    ''' filter set on the view applies wherever the table's default view is bound.
    ''' </summary>
    Private _dgvProductos As DataView
    Public ReadOnly Property dgvProductos() As DataView
        Get
            If _dgvProductos IsNot Nothing Then
                _dgvProductos.Table = _dtProductos
            End If
            Return _dtProductos.DefaultView
        End Get
    End Property

#End Region

#Region "Metodos"

    Public Sub BuscaProductosFFSCommand()

        ' Products are queried only in ALROZAFFS mode; in any other mode dtProductos is left
        ' unchanged.
        If Me.Model.Mode <> "ALROZAFFS" Then
            Exit Sub
        End If

        Dim bResultado As Boolean
        Dim sMensaje As String = ""
        Dim sCodigoCliente = Me.Model.Cliente.CLIENTE
        Dim sPedido As String = ""
        ' Starts at -10 so the query counts as failed unless the wait window sets it to 0.
        Dim iRetorno As Integer = -10

        Dim sCodigoPostal As String = ""

        ' Clear empties the rows of every table already in the shared dataset, so rows from an
        ' earlier query are not shown if this query leaves that dataset in place.
        If oObjetoConsulta.oDataSet IsNot Nothing Then
            oObjetoConsulta.oDataSet.Clear()
        End If


        Utilidades.AbrirVentanaEspera(eServicios.eDescargaTablaProductos, Strings.ventana_espera_recuperar_datos, iRetorno, sMensaje, , , , , , , , , , , , , , , , , , , , , , , , , oObjetoConsulta)
        ' dtProductos is taken from the first table whatever iRetorno is; the return code only
        ' decides whether the message is shown afterwards.
        Try
            ' If the query returned no table, the exception is swallowed and the rows of the
            ' previous dtProductos are cleared.
            dtProductos = oObjetoConsulta.oDataSet.Tables.Item(0)
        Catch ex As Exception
            If dtProductos IsNot Nothing Then dtProductos.Clear()
        End Try
        ' Any nonzero code, including the initial -10, shows the no-data message, even if a table
        ' was assigned above.
        If iRetorno <> 0 Then
            MsgBox("No hay datos para esta consulta")
        End If
    End Sub

    Public Sub BuscaFamiliasIFabricantes()

        Dim sMensaje As String = ""

        Dim iRetorno As Integer = -10

        ' Two last-modification dates of the local store are placed on the query object before the
        ' download, so the request carries them: manufacturers in FechaModificacion and families
        ' in FECHA_DESDE.
        oObjetoConsulta.FechaModificacion = DAO.OfertaDAO.FechaUltimaModificacionST_FABRICANTES()

        oObjetoConsulta.FECHA_DESDE = DAO.OfertaDAO.FechaUltimaModificacionST_FAMILIAS()

        Utilidades.AbrirVentanaEspera(eServicios.eDescargaTablaSTFamilia, Strings.ventana_espera_recuperar_familias, iRetorno, sMensaje, , , , , , , , , , , , , , , , , , , , , , , , , oObjetoConsulta)
        ' On any nonzero return code nothing is written locally and none of the bound tables or
        ' lists change.
        If iRetorno = 0 Then
            ' Unlike tables 1 and 2, table 0 is read without a Count check, so a result without
            ' tables makes Item(0) throw.
            If oObjetoConsulta.oDataSet.Tables.Item(0) IsNot Nothing Then
                Dim sBaseDatosLocal As String
                sBaseDatosLocal = ConfigurationManager.AppSettings("BaseDatosLocal")
                ' "SQLite" is the only accepted local database; any other setting, including a
                ' missing one, is logged and raises ExcepcionBaseDatos before anything is stored.
                Select Case sBaseDatosLocal
                    Case "SQLite"
                        BBDD = New Cylarel.Midetec.Aplicacion.Model.clsSQLite(Me.Model.Cliente.CLIENTE)
                    Case Else
                        Call LogAlroza.EscribirEventLog(Strings.error_tipo_de_base_de_datos_desconocida, "ViewModelConfiguracionFFS.BuscaFamiliasIFabricantes")
                        Throw New ExcepcionBaseDatos()
                End Select

                ' Guardar La Familias 
                BBDD.Conectar()
                ' The downloaded families are written to the local store, and the table then read
                ' back from that store, not the downloaded one, becomes dtFamilias.
                BBDD.Actualizar_ST_FAMILIAS(oObjetoConsulta.oDataSet.Tables.Item(0))

                oObjetoConsulta.oDataTable = BBDD.ObtieneTablaST_FAMILIAS
                oObjetoConsulta.oDataTable.TableName = "Table"
                dtFamilias = oObjetoConsulta.oDataTable
                ' AcceptChanges marks every row as Unchanged, so later row-state checks do not
                ' report these rows as added.
                dtFamilias.AcceptChanges()
                oListaFamilias.Clear()

                ' The list always starts with a placeholder whose id is "" and whose text is
                ' Strings.selecciona, so it holds one more entry than the table has rows; for
                ' example, three families give four entries.
                Dim dvp As ValuePair = New ValuePair
                dvp.id = ""
                dvp.name = Strings.selecciona
                oListaFamilias.Add(dvp)

                Dim row As DataRow
                For Each row In dtFamilias.Rows
                    dvp = New ValuePair
                    dvp.id = row("id_familia")
                    dvp.name = row("descripcion")  'valor de la descripcion 
                    oListaFamilias.Add(dvp)
                Next

            End If

            ' The Count check is needed because Tables.Item with an index past the end throws. The
            ' manufacturer and index blocks reuse the BBDD connection object created in the family
            ' block.
            If oObjetoConsulta.oDataSet.Tables.Count >= 2 Then
                If oObjetoConsulta.oDataSet.Tables.Item(1) IsNot Nothing Then
                    BBDD.Conectar()
                    ' Same order as for families: write the downloaded manufacturers locally, read
                    ' the local table back and bind that table to dtFabricantes.
                    BBDD.Actualizar_ST_FABRICANTES(oObjetoConsulta.oDataSet.Tables.Item(1))
                    oObjetoConsulta.oDataTable = BBDD.ObtieneTablaST_FABRICANTES
                    oObjetoConsulta.oDataTable.TableName = "ST_FABRICANTES"
                    dtFabricantes = oObjetoConsulta.oDataTable
                    dtFabricantes.AcceptChanges()
                    oListaFabricantes.Clear()

                    Dim dvp As ValuePair = New ValuePair
                    dvp.id = ""
                    dvp.name = Strings.selecciona
                    oListaFabricantes.Add(dvp)

                    Dim row As DataRow
                    For Each row In dtFabricantes.Rows
                        dvp = New ValuePair
                        dvp.id = row("id_fabricante")
                        ' The id comes from id_fabricante and the text from desc_fabricante; the
                        ' first entry of the list is again the empty-id placeholder.
                        dvp.name = row("desc_fabricante")
                        oListaFabricantes.Add(dvp)
                    Next
                End If
            End If
            If oObjetoConsulta.oDataSet.Tables.Count >= 3 Then
                If oObjetoConsulta.oDataSet.Tables.Item(2) IsNot Nothing Then
                    ' Here dtIndiceNormalizado keeps the downloaded table itself. The table read
                    ' back from the store stays only in oObjetoConsulta.oDataTable, renamed to
                    ' "IndiceNormalizado".
                    dtIndiceNormalizado = oObjetoConsulta.oDataSet.Tables(2)
                    dtIndiceNormalizado.AcceptChanges()
                    BBDD.Conectar()
                    BBDD.Actualizar_IndiceNormalizado(oObjetoConsulta.oDataSet.Tables.Item(2))
                    oObjetoConsulta.oDataTable = BBDD.ObtieneTablaIndiceNormalizado
                    oObjetoConsulta.oDataTable.TableName = "IndiceNormalizado"
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Variant of BuscaFamiliasIFabricantes that binds each downloaded table and builds its list
    ''' before writing that table to the local store, and sets only FechaModificacion on the query
    ''' object.
    ''' </summary>
    Public Sub BuscaFamiliasIFabricantes_OLD()

        Dim sMensaje As String = ""

        Dim iRetorno As Integer = -10

        oObjetoConsulta.FechaModificacion = DAO.OfertaDAO.FechaUltimaModificacionST_FABRICANTES()

        Utilidades.AbrirVentanaEspera(eServicios.eDescargaTablaSTFamilia, Strings.ventana_espera_recuperar_familias, iRetorno, sMensaje, , , , , , , , , , , , , , , , , , , , , , , , , oObjetoConsulta)
        If iRetorno = 0 Then
            If oObjetoConsulta.oDataSet.Tables.Item(0) IsNot Nothing Then

                ' The bound dtFamilias here is the downloaded table itself, not a copy read back
                ' from the store.
                dtFamilias = oObjetoConsulta.oDataSet.Tables.Item(0)
                dtFamilias.AcceptChanges()
                oListaFamilias.Clear()

                Dim dvp As ValuePair = New ValuePair
                dvp.id = ""
                dvp.name = Strings.selecciona
                oListaFamilias.Add(dvp)

                Dim row As DataRow
                For Each row In oObjetoConsulta.oDataSet.Tables.Item(0).Rows
                    dvp = New ValuePair
                    dvp.id = row("id_familia")
                    dvp.name = row("descripcion")  'valor de la descripcion 
                    oListaFamilias.Add(dvp)
                Next
                ' Guardar La Familias 
                Dim sBaseDatosLocal As String
                sBaseDatosLocal = ConfigurationManager.AppSettings("BaseDatosLocal")
                ' The database type is checked only after the family list has been rebuilt, so an
                ' unknown type throws with the new list already in place but nothing saved.
                Select Case sBaseDatosLocal
                    Case "SQLite"
                        BBDD = New Cylarel.Midetec.Aplicacion.Model.clsSQLite(Me.Model.Cliente.CLIENTE)
                    Case Else
                        Call LogAlroza.EscribirEventLog(Strings.error_tipo_de_base_de_datos_desconocida, "ViewModelConfiguracionFFS.BuscaFamiliasIFabricantes")
                        Throw New ExcepcionBaseDatos()
                End Select
                BBDD.Conectar()
                BBDD.Actualizar_ST_FAMILIAS(oObjetoConsulta.oDataSet.Tables.Item(0))
                oObjetoConsulta.oDataTable = BBDD.ObtieneTablaST_FAMILIAS
                oObjetoConsulta.oDataTable.TableName = "Table"
            End If

            ' AndAlso stops evaluation at the Count test, so Item(1) is read only when a second
            ' table exists.
            If oObjetoConsulta.oDataSet.Tables.Count >= 2 AndAlso oObjetoConsulta.oDataSet.Tables.Item(1) IsNot Nothing Then
                dtFabricantes = oObjetoConsulta.oDataSet.Tables.Item(1)
                dtFabricantes.AcceptChanges()
                oListaFabricantes.Clear()

                Dim dvp As ValuePair = New ValuePair
                dvp.id = ""
                dvp.name = Strings.selecciona
                oListaFabricantes.Add(dvp)

                Dim row As DataRow
                For Each row In oObjetoConsulta.oDataSet.Tables.Item(1).Rows
                    dvp = New ValuePair
                    dvp.id = row("id_fabricante")
                    dvp.name = row("desc_fabricante")
                    oListaFabricantes.Add(dvp)
                Next

                BBDD.Conectar()
                BBDD.Actualizar_ST_FABRICANTES(oObjetoConsulta.oDataSet.Tables.Item(1))
                oObjetoConsulta.oDataTable = BBDD.ObtieneTablaST_FABRICANTES
                oObjetoConsulta.oDataTable.TableName = "ST_FABRICANTES"
            End If
            ' Binds the downloaded index table and then stores it locally, as in the method above.
            If oObjetoConsulta.oDataSet.Tables.Count >= 3 AndAlso oObjetoConsulta.oDataSet.Tables.Item(2) IsNot Nothing Then
                dtIndiceNormalizado = oObjetoConsulta.oDataSet.Tables.Item(2)
                dtIndiceNormalizado.AcceptChanges()
                BBDD.Conectar()
                BBDD.Actualizar_IndiceNormalizado(oObjetoConsulta.oDataSet.Tables.Item(2))
                oObjetoConsulta.oDataTable = BBDD.ObtieneTablaIndiceNormalizado
                oObjetoConsulta.oDataTable.TableName = "IndiceNormalizado"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True without running the query, and leaves oDataTable untouched, when the mode is
    ''' not ALROZAFFS.
    ''' </summary>
    Public Function BuscaBonosFFSCommand(ByRef oDataTable As DataTable, ByRef iRetorno As Integer, ByRef sMensaje As String) As Boolean

        Dim bResultado As Boolean = True
        ' Vamos a buscar los bonos de los productos de FFS
        If Me.Model.Mode <> "ALROZAFFS" Then
            Return bResultado
        End If

        ' iRetorno and sMensaje are passed by reference straight to the wait window, so the caller
        ' receives its return code and message.
        Try
            ' Buscas los creditos
            Utilidades.AbrirVentanaEspera(eServicios.eConsultaCredito, Strings.ventana_espera_recuperar_credito, iRetorno, sMensaje, , , , , , , , , , , , , , , , , , , , , , , , , oObjetoConsulta)

            ' On success the first result table is returned through the ByRef parameter; on a
            ' nonzero code oDataTable keeps the value the caller passed in.
            If iRetorno = 0 Then
                oDataTable = oObjetoConsulta.oDataSet.Tables(0)
                bResultado = True
            Else
                bResultado = False
            End If
        Catch ex As Exception
            bResultado = False
        End Try


        Return bResultado
    End Function

#End Region

End Class
End Namespace
