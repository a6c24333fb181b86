' A WPF user control that lists blanks (semiterminados) for a client, lets the user filter, edit,
' add and delete them, and saves the changes. Loaded runs only in ALROZAFFS mode. It fetches
' manufacturers, families and raw materials, then BuscaSemiterminadosFFSCommand downloads the
' blanks through AbrirVentanaEspera, merges them into the local SQLite database and binds the
' local table to the grid through a filtered DataView. Modificar, Añadir and Borrar only change
' DataContext.dtSemiterminados, and the changes stay pending there until Guardar sends GetChanges
' to the service, applies the same rows locally and reloads. The FRNT and FRNTmm boxes are kept in
' step with the formula (TIND - 1) / value * 1000, where TIND is taken as 1.523 when it is zero.
Option Explicit On
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.Aplicacion.Componentes
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.DAO
Imports Cylarel.Midetec.Aplicacion.Excepciones
Imports System.ComponentModel
Imports System.Configuration
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Threading

Namespace View.ConfiguracionFFS
Public Class semiterminados
    Inherits System.Windows.Controls.UserControl


    Public oDataset As New DataSet
    Public oDataTable As New DataTable

    ''' <summary>
    ''' Holds the last GetChanges result, the rows a save sends. It is Nothing when the table had no
    ''' pending changes.
    ''' </summary>
    Public oDatatableCambios As New DataTable
    ''' <summary>
    ''' Every AbrirVentanaEspera call receives this query object. Its oDataTable carries the
    ''' downloaded blanks in and the changed rows out. Loaded also gives it to the view model, so
    ''' both sides read and replace the same table reference.
    ''' </summary>
    Private oObjetoConsulta As New clsConsultaTablasFFS

    ''' <summary>
    ''' Receives the rows that cmbFamilia_SelectionChanged imports for the chosen manufacturer and
    ''' family.
    ''' </summary>
    Private oDataTableFamilia As DataTable

    ''' <summary>
    ''' The grid row picked by a double-click, which btnModificar_Click overwrites from the edit
    ''' boxes. btnNuevo_Click and a finished modification set it back to Nothing, and
    ''' btnModificar_Click refuses to run while it is Nothing.
    ''' </summary>
    Private oRegistroEnModificacion As DataRow

    ''' <summary>
    ''' TextChanged on txtFRNT and txtFRNTmm raises these flags, and the LostFocus handlers clear
    ''' them. A box that loses focus without new typing therefore does not recompute the other box.
    ''' </summary>
    Private bFRNTHaCambiado As Boolean = False
    Private bFRNTmmHaCambiado As Boolean = False

    ''' <summary>
    ''' Holds the last FRNTmm value as text. It is often assigned a Double, which converts to text
    ''' in the current culture and may contain ",". For that reason txtTIND_LostFocus replaces ","
    ''' before calling Val.
    ''' </summary>
    Private _sFRNTmm As String

    ''' <summary>
    ''' A read returns the backing text passed through Format with "#0.00". The handlers below write
    ''' _sFRNTmm and _sFRNT directly and do not go through this setter.
    ''' </summary>
    Property sFRNTmm As String
        Get
            Return Format(_sFRNTmm, "#0.00")
        End Get
        Set(ByVal value As String)
            _sFRNTmm = value
        End Set
    End Property

    Private _sFRNT As String
    Property sFRNT As String
        Get
            Return Format(_sFRNT, "#0.00")
        End Get
        Set(ByVal value As String)
            _sFRNT = value
        End Set
    End Property

    Private Sub BuscaFabyFamiliasCommand()

    End Sub

    ''' <summary>
    ''' Reloads the grid. The service download is merged into the local database, and the grid then
    ''' shows the full local table read back from it. GuardaSemiterminadosFFSCommand,
    ''' btnGuardar_Click, btnBuscar_Click and Loaded all end here.
    ''' </summary>
    Private Sub BuscaSemiterminadosFFSCommand()

        ' iRet starts at -10, which none of the branches below treats as success or as "no data".
        ' If the call leaves it unchanged, the error branch runs.
        Dim iRet As Integer = -10
        Dim sRet As String = ""

        '----- tratamos el cliente
        Dim sCLIENTE As String = Cylarel.Midetec.Aplicacion.Model.ModelLocator.GetInstance.Cliente.CLIENTE

        ' The previous rows are removed before the call. On a failed download the grid therefore
        ' shows an empty list instead of stale blanks.
        If Not oObjetoConsulta.oDataTable Is Nothing Then
            oObjetoConsulta.oDataTable.Clear()
        End If


        AbrirVentanaEspera(eServicios.eDescargaTablaSemiterminados, Cylarel.Midetec.Aplicacion.Resources.Strings.ventana_espera_recuperar_semiterminados, iRet, sRet, , , , , , , , , , , , , , , , , , , , , , , , , oObjetoConsulta)

        ' iRet 0 means success and -1 means the service found no rows. Any other value is shown
        ' together with the message returned in sRet.
        If iRet = 0 Then


            If Not oObjetoConsulta.oDataTable Is Nothing Then

                '---Buscamos el codigo del cliente
                If oObjetoConsulta.oDataTable.Rows.Count > 0 Then
                    ' Only the first row is read. The client id stored here is the one
                    ' btnAñadir_Click stamps on new blanks.
                    Cylarel.Midetec.Aplicacion.Model.ModelLocator.GetInstance.Cliente.CODIGO_CLIENTE_FFS = oObjetoConsulta.oDataTable.Rows(0)("alroza_semiterminados-id_cliente")
                End If

                '----- HAy que devolver los datos a local
                Select Case ConfigurationManager.AppSettings("BaseDatosLocal")
                    Case "SQLite"
                        BBDD = New clsSQLite(Cylarel.Midetec.Aplicacion.Model.ModelLocator.GetInstance.Cliente.CLIENTE)
                    Case Else
                        EscribirEventLog(Cylarel.Midetec.Aplicacion.Resources.Strings.error_tipo_de_base_de_datos_desconocida, "Utilidades.IniciamosAplicacion")
                        Throw New ExcepcionBaseDatos
                End Select


                ' The order matters: the downloaded rows are written first, and then the whole
                ' local table is read back and replaces the download in the query object.
                BBDD.Conectar()
                BBDD.Actualizar_SEMITERMINADOS(oObjetoConsulta.oDataTable)
                oObjetoConsulta.oDataTable = BBDD.ObtieneTablaSemiterminados()

                ' AsignaDV binds nothing while the table has no name, so the read-back table is
                ' given one here.
                oObjetoConsulta.oDataTable.TableName = "Table"
                ' SELECCION is the delete mark. New rows take the default "X", and btnBorrar_Click
                ' deletes only rows whose mark has been made blank.
                If Not oObjetoConsulta.oDataTable.Columns.Contains("SELECCION") Then
                    Dim oDC As New DataColumn
                    oDC.ColumnName = "SELECCION"
                    oDC.DefaultValue = "X"
                    oObjetoConsulta.oDataTable.Columns.Add(oDC)
                End If

            End If

        ElseIf iRet = -1 Then

            MsgBox("No hay datos")
            ' The no-data and error paths still need a table object for the binding below. A table
            ' created here has no name, so AsignaDV leaves the grid unbound.
            If oObjetoConsulta.oDataTable Is Nothing Then
                oObjetoConsulta.oDataTable = New DataTable()

            End If
        Else
            MsgBox("Error " & iRet & ":" & sRet)

            If oObjetoConsulta.oDataTable Is Nothing Then
                oObjetoConsulta.oDataTable = New DataTable()

            End If
            '----- hay error
        End If


        ' AcceptChanges runs after binding, so the freshly loaded rows count as unchanged. A later
        ' GetChanges then returns only what the user added, modified or deleted.
        Me.DataContext.dtSemiterminados = oObjetoConsulta.oDataTable
        AsignaDV()
        Me.DataContext.dtSemiterminados.AcceptChanges()

    End Sub

    ''' <summary>
    ''' Wraps the grid table in a new DataView, filtered only by the description box, and makes it
    ''' the grid source. CreaTodoFiltro builds the complete filter from all the boxes.
    ''' </summary>
    Private Sub AsignaDV()
        Dim dv As New DataView()

        If String.IsNullOrEmpty(oObjetoConsulta.oDataTable.TableName) Then Exit Sub

        dv.Table = Me.DataContext.dtSemiterminados
        ' The filter starts from the always-true "1=1" so conditions can be appended with " and ".
        ' For example, typing "Po" gives "1=1 and [alroza_st_familias-descripcion] like 'Po%'", a
        ' prefix match. Single quotes in the text are doubled so the filter string stays valid.
        Dim sFiltroTotal As String = "1=1"
        If Not String.IsNullOrEmpty(txtFiltroDescripcion.Text.Trim) Then
            sFiltroTotal &= " and [alroza_st_familias-descripcion] like '" & txtFiltroDescripcion.Text.Trim.Replace("'", "''") & "%'"
        End If
        dv.RowFilter = sFiltroTotal

        dtgSemiterminadosFFS.ItemsSource = dv

    End Sub


    Private Sub BuscaSemiterminadosFFSCommand_old()


    End Sub


    ''' <summary>
    ''' Passes the grid table to sInsertaRowEnTable. Any exception is shown in a message box instead
    ''' of propagating.
    ''' </summary>
    Private Sub InsertaSemiterminadosFFSCommand()

        Try
            sInsertaRowEnTable(Me.DataContext.dtSemiterminados, "InsertaSemiterminadosFFSCommand")
        Catch eX As Exception
            MsgBox(eX.Message)
        End Try

    End Sub

    Private Sub BorraSemiterminadosFFSCommand()


    End Sub

    Public Sub New()

        ' Llamada necesaria para diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub

    ''' <summary>
    ''' Sends the pending changes of the query object's table to the service. The Finally block then
    ''' reloads from the service whatever the outcome.
    ''' </summary>
    Public Sub GuardaSemiterminadosFFSCommand()
        '---resultados
        Dim iRet As Integer = -10
        Dim sRet As String = ""

        '----- tratamos el cliente
        Dim sCLIENTE As String = Cylarel.Midetec.Aplicacion.Model.ModelLocator.GetInstance.Cliente.CLIENTE

        ' GetChanges returns only added, modified and deleted rows, or Nothing when there are
        ' none. The query object is pointed at that subset before the call.
        oDatatableCambios = oObjetoConsulta.oDataTable.GetChanges


        oObjetoConsulta.oDataTable = oDatatableCambios


        Try
            ' The result code and message are read from iRet and sRet after the call.
            AbrirVentanaEspera(eServicios.eGuardaDatosSemiterminados, Cylarel.Midetec.Aplicacion.Resources.Strings.ventana_espera_guardar_datos, iRet, sRet, , , , , , , , , , , , , , , , , , , , , , , , , oObjetoConsulta)

            If iRet <> 0 Then
                MsgBox("Error guardando Semiterminados:" & iRet & "->" & sRet)
            End If
        Catch ex As Exception
        Finally
            ' Running the reload in Finally means the grid is refreshed even when the save call
            ' throws.
            BuscaSemiterminadosFFSCommand()

        End Try

    End Sub


    ''' <summary>
    ''' Passes the first table of the query object's dataset to sInsertaRowEnTable and reports any
    ''' error in a message box.
    ''' </summary>
    Private Sub InsertaFabyFamiliasCommand()
        Try
            Dim oDtFAmiliasFFS As DataTable = oObjetoConsulta.oDataSet.Tables(0)
            sInsertaRowEnTable(oDtFAmiliasFFS, "InsertaFabyFamiliasCommand")

        Catch eX As Exception
            MsgBox(eX.Message)
        End Try

    End Sub

    Private Sub BorraFabyFamiliasCommand()


    End Sub

    ''' <summary>
    ''' Same sequence as the blanks save, but for the changes in the dataset's first table and the
    ''' eGuardaDatosSTFamilia service. BuscaFabyFamiliasCommand follows in Finally.
    ''' </summary>
    Private Sub GuardaFabyFamiliasCommand()
        '---resultados
        Dim iRet As Integer = -10
        Dim sRet As String = ""

        '----- tratamos el cliente
        Dim sCLIENTE As String = Cylarel.Midetec.Aplicacion.Model.ModelLocator.GetInstance.Cliente.CLIENTE

        oDatatableCambios = oObjetoConsulta.oDataSet.Tables(0).GetChanges

        oObjetoConsulta.oDataTable = oDatatableCambios


        Try
            AbrirVentanaEspera(eServicios.eGuardaDatosSTFamilia, Cylarel.Midetec.Aplicacion.Resources.Strings.ventana_espera_guardar_datos, iRet, sRet, , , , , , , , , , , , , , , , , , , , , , , , , oObjetoConsulta)

            If iRet <> 0 Then
                MsgBox("Error guardando FabyFamilias:" & iRet & "->" & sRet)
            End If
        Catch ex As Exception
        Finally
            BuscaFabyFamiliasCommand()


        End Try


    End Sub

    ''' <summary>
    ''' Copies into oDataTableFamilia the dataset rows whose manufacturer and family both match the
    ''' two combos' selected values, and then clears the query object's table.
    ''' </summary>
    Private Sub cmbFamilia_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)

        oDataTableFamilia.Clear()

        For Each oRow As DataRow In oObjetoConsulta.oDataSet.Tables(0).Rows

            ' Val turns each selected value into a number. A missing or non-numeric selection
            ' becomes 0, so only rows with id 0 would match.
            If oRow("id_fabricante") = Val(cmbFabricante.SelectedValue) And oRow("id_familia") = Val(cmbFamilia.SelectedValue) Then
                oDataTableFamilia.ImportRow(oRow)
            End If


        Next

        oObjetoConsulta.oDataTable.Clear()

    End Sub

    Private Sub cmbFabricante_DropDownOpened(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Loaded passes OfertaDAO.FechaUltimaModificacionST as the query date, but this button passes
    ''' a date fifty years back before reloading.
    ''' </summary>
    Private Sub btnBuscar_Click(sender As Object, e As RoutedEventArgs) Handles btnBuscar.Click

        oObjetoConsulta.FechaModificacion = Now.AddYears(-50)
        BuscaSemiterminadosFFSCommand()

    End Sub

    ''' <summary>
    ''' Copies the double-clicked row into the edit boxes and combos, computes FRNTmm and remembers
    ''' the row for btnModificar_Click. It switches the buttons so Modificar is shown and Añadir
    ''' hidden.
    ''' </summary>
    Private Sub dtgSemiterminadosFFS_MouseDoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs) Handles dtgSemiterminadosFFS.MouseDoubleClick
        Dim oRespuestadB As Object
        oRespuestadB = dtgSemiterminadosFFS.SelectedItem

        ' A double-click outside any row leaves SelectedItem as Nothing, and nothing is changed.
        If oRespuestadB Is Nothing Then Exit Sub

        Dim nRet As Double
        Dim nTind As Double
        Dim iRowIndex As Integer
        ' Null columns appear as empty boxes. The row is read late-bound through Item, since
        ' SelectedItem is typed Object.
        txtFRNT.Text = IIf(oRespuestadB.Item("alroza_semiterminados-frnt") Is DBNull.Value, "", oRespuestadB.Item("alroza_semiterminados-frnt"))
        txtDIAM.Text = IIf(oRespuestadB.Item("alroza_semiterminados-dia") Is DBNull.Value, "", oRespuestadB.Item("alroza_semiterminados-dia"))
        txtBCTHK.Text = IIf(oRespuestadB.Item("alroza_semiterminados-bcthk") Is DBNull.Value, "", oRespuestadB.Item("alroza_semiterminados-bcthk"))
        txtBACK.Text = IIf(oRespuestadB.Item("alroza_semiterminados-back") Is DBNull.Value, "", oRespuestadB.Item("alroza_semiterminados-back"))
        txtBASE.Text = IIf(oRespuestadB.Item("alroza_semiterminados-BaseNominal") Is DBNull.Value, "", oRespuestadB.Item("alroza_semiterminados-BaseNominal"))
        txtTIND.Text = IIf(oRespuestadB.Item("alroza_semiterminados-TIND") Is DBNull.Value, "", oRespuestadB.Item("alroza_semiterminados-TIND"))
        txtQty.Text = IIf(oRespuestadB.Item("alroza_semiterminados-Cantidad") Is DBNull.Value, "", oRespuestadB.Item("alroza_semiterminados-Cantidad"))
        txtNomIndex.Text = IIf(oRespuestadB.Item("Calculado-Indice_Nominal") Is DBNull.Value, "", oRespuestadB.Item("Calculado-Indice_Nominal"))
        txtOPC.Text = IIf(oRespuestadB.Item("alroza_semiterminados-opc") Is DBNull.Value, "", oRespuestadB.Item("alroza_semiterminados-opc"))

        ' The combos receive new ValuePair objects built from the row's id and description
        ' columns. When the raw material is null, both fields are set to "".
        Dim oValuePair As New ValuePair
        If Not oRespuestadB.Item("alroza_cliente_rawmaterial-descripcion") Is DBNull.Value Then
            txtRAWMAT.Text = oRespuestadB.Item("alroza_cliente_rawmaterial-descripcion")


            oValuePair.name = oRespuestadB.Item("alroza_cliente_rawmaterial-descripcion")
            oValuePair.id = oRespuestadB.Item("alroza_semiterminados-rawmaterial_id")


        Else
            oValuePair.id = ""
            oValuePair.name = ""

            txtRAWMAT.Text = ""

        End If

        cmbRawMaterial.SelectedItem = oValuePair

        '---calculamos mm
        nRet = Val(oRespuestadB.Item("alroza_semiterminados-frnt"))
        nTind = Val(oRespuestadB.Item("alroza_semiterminados-TIND"))
        _sFRNTmm = nRet
        If nTind = 0 Then
            nTind = 1.523
        End If

        nRet = (nTind - 1) / nRet * 1000
        txtFRNTmm.Text = Format(nRet, "#0.00")
        _sFRNTmm = nRet

        oValuePair = New ValuePair
        If Not oRespuestadB.Item("alroza_st_fabricante-id_Fabricante") Is DBNull.Value Then
            oValuePair.id = oRespuestadB.Item("alroza_st_fabricante-id_Fabricante")
        End If
        If Not oRespuestadB.Item("alroza_st_fabricante-desc_Fabricante") Is DBNull.Value Then
            oValuePair.name = oRespuestadB.Item("alroza_st_fabricante-desc_Fabricante")
        End If
        cmbFabricante.SelectedItem = oValuePair

        oValuePair = New ValuePair
        If Not oRespuestadB.Item("alroza_semiterminados-id_familia") Is DBNull.Value Then
            oValuePair.id = oRespuestadB.Item("alroza_semiterminados-id_familia")
        End If
        If Not oRespuestadB.Item("alroza_st_familias-descripcion") Is DBNull.Value Then
            oValuePair.name = oRespuestadB.Item("alroza_st_familias-descripcion")
        End If
        cmbFamilia.SelectedItem = oValuePair

        ' The index is looked up in the grid table and used to take the same DataRow back out of
        ' it. btnModificar_Click therefore edits the table row itself, not a copy.
        iRowIndex = Me.DataContext.dtSemiterminados.Rows.IndexOf(dtgSemiterminadosFFS.SelectedItem.row)
        Me.oRegistroEnModificacion = Me.DataContext.dtSemiterminados.Rows.Item(iRowIndex)

        btnModificar.Visibility = Visibility.Visible
        btnAñadir.Visibility = Visibility.Hidden
    End Sub

    ''' <summary>
    ''' Loaded may fire each time the control is shown. The early returns keep a control that
    ''' already has manufacturers and families from loading everything again.
    ''' </summary>
    Private Sub semiterminados_Loaded(sender As Object, e As RoutedEventArgs) Handles MyBase.Loaded

        ' This screen loads data only in ALROZAFFS mode. In other modes it stays empty.
        If ModelLocator.GetInstance.Mode <> "ALROZAFFS" Then

            Return

        End If


        Dim iRet As Integer = -10
        Dim sRet As String = ""
        '----- tratamos el cliente
        Dim sCLIENTE As String = Cylarel.Midetec.Aplicacion.Model.ModelLocator.GetInstance.Cliente.CLIENTE

        ' Both lists must hold entries to skip the load. If either one is empty, the whole
        ' sequence runs again.
        If Me.DataContext.oListaFabricantes.count > 0 And Me.DataContext.oListaFamilias.Count > 0 Then
            Return
        End If

        If Not oObjetoConsulta.oDataTable Is Nothing Then
            oObjetoConsulta.oDataTable.Clear()
        End If


        ' -999 is passed as the manufacturer or family id when the combo has no selection.
        If Not cmbFabricante.SelectedValue Is Nothing Then
            oObjetoConsulta.iIDFabricante = Val(cmbFabricante.SelectedValue)

        Else
            oObjetoConsulta.iIDFabricante = -999

        End If

        If Not cmbFamilia.SelectedValue Is Nothing Then
            oObjetoConsulta.iIDFamilia = Val(cmbFamilia.SelectedValue)

        Else
            oObjetoConsulta.iIDFamilia = -999

        End If
        ' From here on the view model holds the same query object as this control.
        Me.DataContext.oObjetoConsulta = oObjetoConsulta

        '----Buscamos los parametros:
        Dim dFechaUltimdaModificación As DateTime

        dFechaUltimdaModificación = OfertaDAO.FechaUltimaModificacionST
        dFechaUltimdaModificación = Now.AddYears(-50)

        ' Families and manufacturers are searched with this date fifty years back. The blanks
        ' search further down uses OfertaDAO.FechaUltimaModificacionST.
        Me.DataContext.oObjetoConsulta.FechaModificacion = dFechaUltimdaModificación

        ' Exceptions here are swallowed, so a failure to fetch families, manufacturers or raw
        ' materials does not stop the blanks from loading.
        Try
            Me.DataContext.BuscaFamiliasIFabricantes()
            Dim lRawMateriales As List(Of ValuePair) = OfertaDAO.getRawMaterialesList()
            Me.DataContext.oListaRawMateriales = lRawMateriales
            ' The blanks' list joins RAW_MATERIAL for each material's description.
            Dim dtRawMateriales As New DataTable
            dtRawMateriales.Columns.Add("RAWMATERIAL_ID") : dtRawMateriales.Columns.Add("DESCRIPCION")
            ' Each ValuePair becomes one row: the id goes into RAWMATERIAL_ID and the name into
            ' DESCRIPCION.
            lRawMateriales.ForEach(Sub(m) dtRawMateriales.Rows.Add(m.id, m.name))
            BBDD.Actualizar_RAW_MATERIAL(dtRawMateriales)
        Catch ex As Exception
        End Try



        ' A combo is enabled only when its list holds more than one entry. In the family list
        ' built by cmbFabricante_SelectionChanged, the first entry is always the "select"
        ' placeholder.
        If Me.DataContext.oListaFamilias.Count > 1 Then
            cmbFamilia.IsEnabled = True
        Else
            cmbFamilia.IsEnabled = False

        End If

        If Me.DataContext.oListaFabricantes.Count > 1 Then
            cmbFabricante.IsEnabled = True
            cmbFiltroFabricante.IsEnabled = True
        Else
            cmbFabricante.IsEnabled = False
            cmbFiltroFabricante.IsEnabled = False

        End If

        ' The blanks search date is set last, after the family and manufacturer search, because
        ' both searches share this query object.
        dFechaUltimdaModificación = OfertaDAO.FechaUltimaModificacionST
        Me.DataContext.oObjetoConsulta.FechaModificacion = dFechaUltimdaModificación


        BuscaSemiterminadosFFSCommand()
        btnModificar.Visibility = Visibility.Hidden
        btnAñadir.Visibility = Visibility.Hidden

    End Sub

    ''' <summary>
    ''' Rebuilds the family list for the chosen manufacturer. The list starts with a placeholder
    ''' whose id is "" and whose name is the localized "selecciona" text.
    ''' </summary>
    Private Sub cmbFabricante_SelectionChanged(sender As Object, e As SelectionChangedEventArgs) Handles cmbFabricante.SelectionChanged
        If cmbFabricante.SelectedItem Is Nothing Then Exit Sub
        Dim oListaFAmilias As New List(Of ValuePair)
        Dim oValuePair As ValuePair
        Dim Idfabricante As Integer

        ' Val of the placeholder's "" gives 0. With 0 the condition below never excludes a row, so
        ' every family is listed.
        Idfabricante = Val(cmbFabricante.SelectedItem.Id)

        oValuePair = New ValuePair
        oValuePair.id = ""
        oValuePair.name = Cylarel.Midetec.Aplicacion.Resources.Strings.selecciona
        oListaFAmilias.Add(oValuePair)
        For Each oRow As DataRow In Me.DataContext.dtFamilias.Rows
            ' A family is skipped only when its manufacturer differs and a real manufacturer is
            ' chosen. For example, with manufacturer 3 chosen, a family of manufacturer 5 is
            ' skipped and one of manufacturer 3 is kept.
            If oRow("id_fabricante") <> Idfabricante _
           And Not Idfabricante = 0 Then

            Else
                oValuePair = New ValuePair
                oValuePair.id = oRow("id_familia")
                oValuePair.name = oRow("descripcion")
                oListaFAmilias.Add(oValuePair)
            End If

        Next

        Me.DataContext.oListaFamilias = oListaFAmilias
        If Me.DataContext.oListaFamilias.Count > 1 Then
            cmbFamilia.IsEnabled = True
        Else
            cmbFamilia.IsEnabled = False

        End If

    End Sub

    Private Sub cmbFiltroFabricante_SelectionChanged(sender As Object, e As SelectionChangedEventArgs) Handles cmbFiltroFabricante.SelectionChanged

        CreaTodoFiltro()

    End Sub

    ''' <summary>
    ''' Builds one RowFilter from every filter control and binds a new DataView to the grid. Each
    ''' text box, the quantity check box and the manufacturer combo call this method, so any change
    ''' re-applies all conditions.
    ''' </summary>
    Private Sub CreaTodoFiltro()

        Dim dv As New DataView()

        dv.Table = Me.DataContext.dtSemiterminados

        Dim oValuePairFab As ValuePair = cmbFiltroFabricante.SelectedItem
        ' "True" is the neutral starting filter. A chosen manufacturer replaces it rather than
        ' appending to it, and the remaining conditions are appended with " and ".
        Dim sFiltroTotal As String = "True"
        Dim sFiltroAux As String = ""

        '---filtro de fabricante
        If Not oValuePairFab Is Nothing Then
            If oValuePairFab.id <> "" Then
                ' The id goes through Val and is compared as text. For example, id "07" gives
                ' [alroza_st_fabricante-id_Fabricante]='7'. The placeholder, whose id is "", adds
                ' no manufacturer condition.
                sFiltroTotal = "[alroza_st_fabricante-id_Fabricante]='" & Val(oValuePairFab.id) & "'"
            End If
        End If

        '--filtro solo registros con cantidad>0
        If chkMostrarCantidad.IsChecked Then
            ' With the box checked, only blanks whose quantity is greater than zero are shown.
            sFiltroTotal &= " and [alroza_semiterminados-Cantidad]>0"
        End If

        '---Filtro de index
        sFiltroAux = txtFiltroIndex.Text
        sCreaFiltroLike(sFiltroAux)
        ' Whether a condition is added depends on the box text, not on sFiltroAux after
        ' sCreaFiltroLike. The index and the base are numbers: Like needs them as text.
        If Not String.IsNullOrEmpty(txtFiltroIndex.Text.Trim) Then
            sFiltroTotal &= " and Convert([Calculado-Indice_Nominal], 'System.String') like '" & sFiltroAux & "'"
        End If
        '---Filtro de base
        sFiltroAux = txtFiltroBase.Text
        sCreaFiltroLike(sFiltroAux)
        If Not String.IsNullOrEmpty(txtFiltroBase.Text.Trim) Then
            sFiltroTotal &= " and Convert([alroza_semiterminados-BaseNominal], 'System.String') like '" & sFiltroAux & "'"
        End If


        '----filtro de descripcion
        sFiltroAux = txtFiltroDescripcion.Text
        sCreaFiltroLike(sFiltroAux)
        If Not String.IsNullOrEmpty(txtFiltroDescripcion.Text.Trim) Then
            sFiltroTotal &= " and [alroza_st_familias-descripcion] like '" & sFiltroAux & "'"
        End If


        dv.RowFilter = sFiltroTotal
        dtgSemiterminadosFFS.ItemsSource = dv

    End Sub

    Private Sub txtFiltroDescripcion_TextChanged(sender As Object, e As TextChangedEventArgs) Handles txtFiltroDescripcion.TextChanged
        CreaTodoFiltro()


    End Sub

    Private Sub txtFiltroBase_TextChanged(sender As Object, e As TextChangedEventArgs) Handles txtFiltroBase.TextChanged
        CreaTodoFiltro()

    End Sub

    Private Sub txtFiltroIndex_TextChanged(sender As Object, e As TextChangedEventArgs) Handles txtFiltroIndex.TextChanged
        CreaTodoFiltro()
    End Sub

    ''' <summary>
    ''' Prepares the form for a new blank: clears the boxes, forgets any row picked for modification
    ''' and shows only Añadir.
    ''' </summary>
    Private Sub btnNuevo_Click(sender As Object, e As RoutedEventArgs) Handles btnNuevo.Click
        limpiarControles()

        oRegistroEnModificacion = Nothing
        btnModificar.Visibility = Visibility.Hidden
        btnAñadir.Visibility = Visibility.Visible

    End Sub

    ''' <summary>
    ''' Resets every edit box and combo. It runs before a new entry and after Añadir or Modificar
    ''' has used the values.
    ''' </summary>
    Private Sub limpiarControles()
        ' Setting SelectedValue to "" selects the entry whose value is "", such as the family
        ' placeholder. If no entry matches, the combo has no selection.
        cmbFabricante.SelectedValue = ""
        cmbFamilia.SelectedValue = ""
        txtFRNT.Text = ""


        txtDIAM.Text = ""
        txtBCTHK.Text = ""


        txtBACK.Text = ""

        txtIndex.Text = ""
        txtBASE.Text = ""
        txtIndex.Text = ""
        txtTIND.Text = ""
        txtQty.Text = ""
        txtOPC.Text = ""
        txtNomIndex.Text = ""

        txtFRNTmm.Text = ""

        cmbRawMaterial.SelectedValue = ""
    End Sub

    Private Sub btnAfegeixFabricant_Click(sender As Object, e As RoutedEventArgs) Handles btnAfegeixFabricant.Click
    End Sub

    Private Sub btnAfegeixFamilia_Click(sender As Object, e As RoutedEventArgs) Handles btnAfegeixFamilia.Click
    End Sub

    Private Sub btnExportar_Click(sender As Object, e As RoutedEventArgs) Handles btnExportar.Click
        Dim oImportadorExportador As New Aplicacion.View.ConfiguracionFFS.ImportadorExportador_dtgSemiterminadosFFS

        ' The export writes the table the grid shows. The query object is shared with the view
        ' model, whose family and manufacturer search leaves another table in it.
        oImportadorExportador.source = Me.DataContext.dtSemiterminados
        oImportadorExportador.writeToFile()

    End Sub

    ''' <summary>
    ''' Saves the pending changes of the grid table. When the service reports success, the same
    ''' changed rows are applied to the local database, the query date is updated and the list is
    ''' reloaded.
    ''' </summary>
    Private Sub btnGuardar_Click(sender As Object, e As RoutedEventArgs) Handles btnGuardar.Click
        '---resultados
        Dim iRet As Integer = -10
        Dim sRet As String = ""

        ' GetChanges returns Nothing when nothing was added, modified or deleted since the last
        ' AcceptChanges. In that case no call is made.
        oDatatableCambios = Me.DataContext.dtSemiterminados.GetChanges

        oObjetoConsulta.oDataTable = oDatatableCambios


        If Not oDatatableCambios Is Nothing Then

            Try
                AbrirVentanaEspera(eServicios.eGuardaDatosSemiterminados, Cylarel.Midetec.Aplicacion.Resources.Strings.ventana_espera_guardar_datos, iRet, sRet, , , , , , , , , , , , , , , , , , , , , , , , , oObjetoConsulta)


                If iRet <> 0 Then
                    MsgBox("Error guardando Blanks:" & iRet & "->" & sRet)
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                ' On failure the grid table is left as it is, with its changes still pending, so
                ' pressing Guardar again sends them again.
                If iRet = 0 Then
                    ' The blanks deleted here leave the local database too.
                    BBDD.Actualizar_SEMITERMINADOS(oDatatableCambios)
                    oObjetoConsulta.FechaModificacion = OfertaDAO.FechaUltimaModificacionST

                    BuscaSemiterminadosFFSCommand()

                End If

            End Try


        End If


    End Sub

    Private Sub btnImportar_Click(sender As Object, e As RoutedEventArgs) Handles btnImportar.Click
        Dim oImportadorExportador As New Aplicacion.View.ConfiguracionFFS.ImportadorExportador_dtgSemiterminadosFFS

        oImportadorExportador.source = Me.DataContext.dtSemiterminados

        ' The file is read into the table given as source, the one the grid shows.
        oImportadorExportador.readFromFile()

        oObjetoConsulta.oDataTable = oImportadorExportador.source

    End Sub

    Private Sub chkMostrarCantidad_Checked(sender As Object, e As RoutedEventArgs) Handles chkMostrarCantidad.Checked
        CreaTodoFiltro()

    End Sub

    Private Sub chkMostrarCantidad_Unchecked(sender As Object, e As RoutedEventArgs) Handles chkMostrarCantidad.Unchecked
        CreaTodoFiltro()

    End Sub


    ''' <summary>
    ''' Writes the edit boxes into the row picked by a double-click. The edit happens in place, so
    ''' the row becomes Modified and the next Guardar picks it up.
    ''' </summary>
    Private Sub btnModificar_Click(sender As Object, e As RoutedEventArgs) Handles btnModificar.Click
        If oRegistroEnModificacion Is Nothing Then
            MsgBox("No hay ningun registro para modificar")
            Exit Sub
        End If

        Dim nRet As Double
        Dim nTind As Double
        Dim oRowVista As DataRow = oRegistroEnModificacion
        Dim sFormatoNumero As String
        Dim sFiltro As String


        ' Writing to a read-only DataColumn throws. Every column this method writes is therefore
        ' unlocked first, and the locks are set again near the end.
        Me.DataContext.dtSemiterminados.Columns.Item("alroza_semiterminados-frnt").ReadOnly = False
        Me.DataContext.dtSemiterminados.Columns.Item("alroza_semiterminados-dia").ReadOnly = False
        Me.DataContext.dtSemiterminados.Columns.Item("alroza_semiterminados-bcthk").ReadOnly = False
        Me.DataContext.dtSemiterminados.Columns.Item("alroza_semiterminados-back").ReadOnly = False
        Me.DataContext.dtSemiterminados.Columns.Item("alroza_st_familias-Lind").ReadOnly = False
        Me.DataContext.dtSemiterminados.Columns.Item("alroza_semiterminados-BaseNominal").ReadOnly = False
        Me.DataContext.dtSemiterminados.Columns.Item("alroza_semiterminados-TIND").ReadOnly = False
        Me.DataContext.dtSemiterminados.Columns.Item("alroza_semiterminados-Cantidad").ReadOnly = False
        Me.DataContext.dtSemiterminados.Columns.Item("Calculado-Indice_Nominal").ReadOnly = False
        Me.DataContext.dtSemiterminados.Columns.Item("alroza_semiterminados-opc").ReadOnly = False
        Me.DataContext.dtSemiterminados.Columns.Item("alroza_semiterminados-id_Fabricante").ReadOnly = False
        Me.DataContext.dtSemiterminados.Columns.Item("alroza_st_fabricante-id_Fabricante").ReadOnly = False
        Me.DataContext.dtSemiterminados.Columns.Item("alroza_st_fabricante-desc_Fabricante").ReadOnly = False
        Me.DataContext.dtSemiterminados.Columns.Item("alroza_semiterminados-fabricante").ReadOnly = False
        Me.DataContext.dtSemiterminados.Columns.Item("alroza_semiterminados-id_familia").ReadOnly = False
        Me.DataContext.dtSemiterminados.Columns.Item("alroza_st_familias-descripcion").ReadOnly = False
        Me.DataContext.dtSemiterminados.Columns.Item("alroza_semiterminados-descripcion").ReadOnly = False

        Me.DataContext.dtSemiterminados.Columns.Item("alroza_semiterminados-rawmaterial_id").ReadOnly = False
        Me.DataContext.dtSemiterminados.Columns.Item("alroza_cliente_rawmaterial-descripcion").ReadOnly = False

        '------Tratamos FRNT
        sFormatoNumero = "."

        ' An empty box leaves the column's current value unchanged. The opc text is the exception
        ' and is always written, even when empty.
        sFiltro = ""
        If Not String.IsNullOrEmpty(txtFRNT.Text) Then
            ' Both "," and "." become ".", the only decimal separator Val reads, in any culture.
            sFiltro = txtFRNT.Text.Replace(",", sFormatoNumero)
            sFiltro = sFiltro.Replace(".", sFormatoNumero)
            ' For example, "1,6" becomes "1.6" and Val reads it as 1.6. Without the replace, Val
            ' would stop at the comma and give 1.
            oRowVista.Item("alroza_semiterminados-frnt") = Val(sFiltro)
        End If

        If Not String.IsNullOrEmpty(txtDIAM.Text) Then
            sFiltro = txtDIAM.Text.Replace(",", sFormatoNumero)
            sFiltro = sFiltro.Replace(".", sFormatoNumero)
            oRowVista.Item("alroza_semiterminados-dia") = Val(sFiltro)

        End If

        If Not String.IsNullOrEmpty(txtBCTHK.Text) Then
            sFiltro = txtBCTHK.Text.Replace(",", sFormatoNumero)
            sFiltro = sFiltro.Replace(".", sFormatoNumero)
            oRowVista.Item("alroza_semiterminados-bcthk") = Val(sFiltro)

        End If

        If Not String.IsNullOrEmpty(txtBACK.Text) Then
            sFiltro = txtBACK.Text.Replace(",", sFormatoNumero)
            sFiltro = sFiltro.Replace(".", sFormatoNumero)
            oRowVista.Item("alroza_semiterminados-back") = Val(sFiltro)

        End If

        If Not String.IsNullOrEmpty(txtIndex.Text) Then
            sFiltro = txtIndex.Text.Replace(",", sFormatoNumero)
            sFiltro = sFiltro.Replace(".", sFormatoNumero)
            ' The family index box is stored in the family's Lind column of the row.
            oRowVista.Item("alroza_st_familias-Lind") = Val(sFiltro)

        End If

        If Not String.IsNullOrEmpty(txtBASE.Text) Then
            sFiltro = txtBASE.Text.Replace(",", sFormatoNumero)
            sFiltro = sFiltro.Replace(".", sFormatoNumero)
            oRowVista.Item("alroza_semiterminados-BaseNominal") = Val(sFiltro)

        End If

        If Not String.IsNullOrEmpty(txtTIND.Text) Then
            sFiltro = txtTIND.Text.Replace(",", sFormatoNumero)
            sFiltro = sFiltro.Replace(".", sFormatoNumero)
            oRowVista.Item("alroza_semiterminados-TIND") = Val(sFiltro)

        End If

        If Not String.IsNullOrEmpty(txtQty.Text) Then
            sFiltro = txtQty.Text.Replace(",", sFormatoNumero)
            sFiltro = sFiltro.Replace(".", sFormatoNumero)
            oRowVista.Item("alroza_semiterminados-Cantidad") = Val(sFiltro)

        End If
        If Not String.IsNullOrEmpty(txtNomIndex.Text) Then
            sFiltro = txtNomIndex.Text.Replace(",", sFormatoNumero)
            sFiltro = sFiltro.Replace(".", sFormatoNumero)
            oRowVista.Item("Calculado-Indice_Nominal") = Val(sFiltro)

        End If

        oRowVista.Item("alroza_semiterminados-opc") = txtOPC.Text

        '----calculamos mm
        nRet = Val(oRowVista.Item("alroza_semiterminados-frnt"))
        nTind = Val(oRowVista.Item("alroza_semiterminados-TIND"))
        If nTind = 0 Then
            nTind = 1.523
        End If

        nRet = (nTind - 1) / nRet * 1000
        txtFRNTmm.Text = Format(nRet, "#0.00")

        If Not cmbFabricante.SelectedItem Is Nothing Then

            ' The manufacturer id and name are each written to two columns, the blank's own and
            ' the joined manufacturer table's, so the grid shows the new choice.
            oRowVista.Item("alroza_semiterminados-id_Fabricante") = cmbFabricante.SelectedItem.id
            oRowVista.Item("alroza_st_fabricante-id_Fabricante") = cmbFabricante.SelectedItem.id

        End If

        If Not cmbFabricante.SelectedItem Is Nothing Then

            oRowVista.Item("alroza_st_fabricante-desc_Fabricante") = "" & cmbFabricante.SelectedItem.name
            oRowVista.Item("alroza_semiterminados-fabricante") = "" & cmbFabricante.SelectedItem.name

        End If

        ' The family id and name are written only when the selected entry has them.
        If Not cmbFamilia.SelectedItem Is Nothing Then
            If Not cmbFamilia.SelectedItem.id Is Nothing Then
                oRowVista.Item("alroza_semiterminados-id_familia") = cmbFamilia.SelectedItem.id
            End If
        End If

        If Not cmbFamilia.SelectedItem Is Nothing Then

            If Not cmbFamilia.SelectedItem.name Is Nothing Then
                oRowVista.Item("alroza_st_familias-descripcion") = cmbFamilia.SelectedItem.name
            End If

            If Not cmbFamilia.SelectedItem.name Is Nothing Then
                oRowVista.Item("alroza_semiterminados-descripcion") = cmbFamilia.SelectedItem.name
            End If

        End If
        '------tratamos el material
        If Not cmbRawMaterial.SelectedItem Is Nothing Then
            If Not cmbRawMaterial.SelectedItem.id Is Nothing Then

                oRowVista.Item("alroza_semiterminados-rawmaterial_id") = cmbRawMaterial.SelectedItem.id
            End If

        End If

        If Not cmbRawMaterial.SelectedItem Is Nothing Then
            If Not cmbRawMaterial.SelectedItem.name Is Nothing Then
                oRowVista.Item("alroza_cliente_rawmaterial-descripcion") = cmbRawMaterial.SelectedItem.name

            End If
        End If

        Me.DataContext.dtSemiterminados.Columns.Item("alroza_semiterminados-frnt").ReadOnly = True
        Me.DataContext.dtSemiterminados.Columns.Item("alroza_semiterminados-dia").ReadOnly = True
        Me.DataContext.dtSemiterminados.Columns.Item("alroza_semiterminados-bcthk").ReadOnly = True
        Me.DataContext.dtSemiterminados.Columns.Item("alroza_semiterminados-back").ReadOnly = True
        Me.DataContext.dtSemiterminados.Columns.Item("alroza_st_familias-Lind").ReadOnly = True
        Me.DataContext.dtSemiterminados.Columns.Item("alroza_semiterminados-BaseNominal").ReadOnly = True
        Me.DataContext.dtSemiterminados.Columns.Item("alroza_semiterminados-TIND").ReadOnly = True
        Me.DataContext.dtSemiterminados.Columns.Item("alroza_semiterminados-Cantidad").ReadOnly = True
        Me.DataContext.dtSemiterminados.Columns.Item("Calculado-Indice_Nominal").ReadOnly = True
        Me.DataContext.dtSemiterminados.Columns.Item("alroza_semiterminados-opc").ReadOnly = True

        Me.DataContext.dtSemiterminados.Columns.Item("alroza_st_fabricante-id_Fabricante").ReadOnly = True
        Me.DataContext.dtSemiterminados.Columns.Item("alroza_st_fabricante-desc_Fabricante").ReadOnly = True

        Me.DataContext.dtSemiterminados.Columns.Item("alroza_semiterminados-fabricante").ReadOnly = True

        Me.DataContext.dtSemiterminados.Columns.Item("alroza_semiterminados-id_familia").ReadOnly = True
        Me.DataContext.dtSemiterminados.Columns.Item("alroza_st_familias-descripcion").ReadOnly = True

        Me.DataContext.dtSemiterminados.Columns.Item("alroza_semiterminados-descripcion").ReadOnly = True
        Me.DataContext.dtSemiterminados.Columns.Item("alroza_cliente_rawmaterial-descripcion").ReadOnly = True
        Me.DataContext.dtSemiterminados.Columns.Item("alroza_semiterminados-rawmaterial_id").ReadOnly = True

        ' Clearing the boxes and forgetting the row ends the edit. A new double-click is needed
        ' before Modificar can run again.
        limpiarControles()

        btnModificar.Visibility = Visibility.Hidden
        oRegistroEnModificacion = Nothing
    End Sub


    ''' <summary>
    ''' Recomputes FRNTmm from a typed FRNT and the current TIND. For example, FRNT 6.5 with TIND
    ''' blank uses 1.523, giving (1.523 - 1) / 6.5 * 1000 = 80.46.
    ''' </summary>
    Private Sub txtFRNT_LostFocus(sender As Object, e As RoutedEventArgs) Handles txtFRNT.LostFocus
        If bFRNTHaCambiado = False Then Exit Sub

        Dim nRet As Double
        Dim nTind As Double
        _sFRNT = txtFRNT.Text
        ' Val reads only "."; Format writes the culture's "," and a user may type one.
        nRet = Val(Replace(txtFRNT.Text, ",", "."))
        ' TextBox.Text is not Nothing, so a blank TIND becomes Val("") = 0 and is replaced by
        ' 1.523 on the next line.
        nTind = IIf(Not txtTIND.Text Is Nothing, Val(Replace(txtTIND.Text, ",", ".")), 1.523)
        If nTind = 0 Then
            nTind = 1.523
        End If
        nRet = (nTind - 1) / nRet * 1000
        _sFRNTmm = nRet
        txtFRNTmm.Text = Format(nRet, "#0.00")

        bFRNTHaCambiado = False

    End Sub

    Private Sub txtFRNT_TextChanged(sender As Object, e As TextChangedEventArgs) Handles txtFRNT.TextChanged
        bFRNTHaCambiado = True
    End Sub

    Private Sub txtFRNTmm_TextChanged(sender As Object, e As TextChangedEventArgs) Handles txtFRNTmm.TextChanged
        bFRNTmmHaCambiado = True
    End Sub

    ''' <summary>
    ''' Recomputes FRNT from the stored mm value when TIND changes. For example, _sFRNTmm 100 with
    ''' TIND 1.6 gives (1.6 - 1) / 100 * 1000 = 6, shown as "6.00".
    ''' </summary>
    Private Sub txtTIND_LostFocus(sender As Object, e As RoutedEventArgs) Handles txtTIND.LostFocus

        Dim nRet As Double
        Dim nTind As Double

        nRet = Val(Replace(_sFRNTmm, ",", "."))
        nTind = IIf(Not txtTIND.Text Is Nothing, Val(Replace(txtTIND.Text, ",", ".")), 1.523)
        If nTind = 0 Then
            nTind = 1.523
        End If


        nRet = (nTind - 1) / nRet * 1000

        ' Setting txtFRNT.Text fires txtFRNT_TextChanged, which raises the FRNT flag. Clearing it
        ' below stops the next FRNT focus loss from recomputing mm from this computed value.
        _sFRNT = nRet
        txtFRNT.Text = Format(nRet, "#0.00")

        bFRNTHaCambiado = False

    End Sub


    ''' <summary>
    ''' Recomputes FRNT from a typed FRNTmm. The formula is its own inverse: FRNTmm 100 with TIND
    ''' 1.5 gives (1.5 - 1) / 100 * 1000 = 5.
    ''' </summary>
    Private Sub txtFRNTmm_LostFocus(sender As Object, e As RoutedEventArgs) Handles txtFRNTmm.LostFocus
        If bFRNTmmHaCambiado = False Then Exit Sub

        Dim nRet As Double
        Dim nTind As Double

        _sFRNTmm = txtFRNTmm.Text
        ' The sender is txtFRNTmm, read late-bound.
        nRet = Val(Replace(sender.text, ",", "."))
        nTind = IIf(Not txtTIND.Text Is Nothing, Val(Replace(txtTIND.Text, ",", ".")), 1.523)
        If nTind = 0 Then
            nTind = 1.523
        End If

        nRet = (nTind - 1) / nRet * 1000
        _sFRNT = nRet
        txtFRNT.Text = Format(nRet, "#0.00")

        bFRNTmmHaCambiado = False

    End Sub

    ''' <summary>
    ''' Builds a new row from the edit boxes and adds it to the grid table as Added, so the next
    ''' Guardar sends it. Unlike Modificar, an empty TIND is stored as 1.523 instead of being left
    ''' unset.
    ''' </summary>
    Private Sub btnAñadir_Click(sender As Object, e As RoutedEventArgs) Handles btnAñadir.Click

        ' NewRow gives the row the table's columns and defaults, including "X" for SELECCION, but
        ' the row joins the table only at Rows.Add.
        Dim oRow As DataRow = Me.DataContext.dtSemiterminados.NewRow
        Dim sFormatoNumero As String
        Dim sFiltro As String
        Dim nRet As Double
        Dim nTind As Double


        '------Tratamos FRNT
        sFormatoNumero = "."

        sFiltro = ""
        If Not String.IsNullOrEmpty(txtFRNT.Text) Then
            sFiltro = txtFRNT.Text.Replace(",", sFormatoNumero)
            sFiltro = sFiltro.Replace(".", sFormatoNumero)
            oRow.Item("alroza_semiterminados-frnt") = Val(sFiltro)
        End If

        If Not String.IsNullOrEmpty(txtDIAM.Text) Then
            sFiltro = txtDIAM.Text.Replace(",", sFormatoNumero)
            sFiltro = sFiltro.Replace(".", sFormatoNumero)
            oRow.Item("alroza_semiterminados-dia") = Val(sFiltro)

        End If

        If Not String.IsNullOrEmpty(txtBCTHK.Text) Then
            sFiltro = txtBCTHK.Text.Replace(",", sFormatoNumero)
            sFiltro = sFiltro.Replace(".", sFormatoNumero)
            oRow.Item("alroza_semiterminados-bcthk") = Val(sFiltro)

        End If

        If Not String.IsNullOrEmpty(txtBACK.Text) Then
            sFiltro = txtBACK.Text.Replace(",", sFormatoNumero)
            sFiltro = sFiltro.Replace(".", sFormatoNumero)
            oRow.Item("alroza_semiterminados-back") = Val(sFiltro)

        End If

        If Not String.IsNullOrEmpty(txtBASE.Text) Then
            sFiltro = txtBASE.Text.Replace(",", sFormatoNumero)
            sFiltro = sFiltro.Replace(".", sFormatoNumero)
            oRow.Item("alroza_semiterminados-BaseNominal") = Val(sFiltro)

        End If

        If Not String.IsNullOrEmpty(txtTIND.Text) Then
            sFiltro = txtTIND.Text.Replace(",", sFormatoNumero)
            sFiltro = sFiltro.Replace(".", sFormatoNumero)
        Else
            sFiltro = "1.523"
        End If
        oRow.Item("alroza_semiterminados-TIND") = Val(sFiltro)

        If Not String.IsNullOrEmpty(txtQty.Text) Then
            sFiltro = txtQty.Text.Replace(",", sFormatoNumero)
            sFiltro = sFiltro.Replace(".", sFormatoNumero)
            oRow.Item("alroza_semiterminados-Cantidad") = Val(sFiltro)

        End If
        If Not String.IsNullOrEmpty(txtNomIndex.Text) Then
            sFiltro = txtNomIndex.Text.Replace(",", sFormatoNumero)
            sFiltro = sFiltro.Replace(".", sFormatoNumero)
            oRow.Item("Calculado-Indice_Nominal") = Val(sFiltro)

        End If

        oRow.Item("alroza_semiterminados-opc") = txtOPC.Text

        '----calculamos mm
        nRet = Val(oRow.Item("alroza_semiterminados-frnt"))
        nTind = Val(oRow.Item("alroza_semiterminados-TIND"))
        If nTind = 0 Then
            nTind = 1.523
        End If

        nRet = (nTind - 1) / nRet * 1000
        _sFRNTmm = nRet
        txtFRNTmm.Text = Format(nRet, "#0.00")

        If Not cmbFabricante.SelectedItem Is Nothing Then

            ' The manufacturer and family values are copied whenever an entry is selected. The
            ' placeholder therefore stores an id of "".
            oRow.Item("alroza_semiterminados-id_Fabricante") = cmbFabricante.SelectedItem.id
            oRow.Item("alroza_semiterminados-fabricante") = cmbFabricante.SelectedItem.name
            oRow.Item("alroza_st_fabricante-desc_Fabricante") = cmbFabricante.SelectedItem.name
            oRow.Item("alroza_st_fabricante-id_Fabricante") = cmbFabricante.SelectedItem.id

        End If

        If Not cmbFamilia.SelectedItem Is Nothing Then

            oRow.Item("alroza_semiterminados-id_familia") = cmbFamilia.SelectedItem.id
            oRow.Item("alroza_st_familias-descripcion") = cmbFamilia.SelectedItem.name
            oRow.Item("alroza_semiterminados-descripcion") = cmbFamilia.SelectedItem.name


        End If
        '------tratamos el material
        If Not cmbRawMaterial.SelectedItem Is Nothing Then
            If Not cmbRawMaterial.SelectedItem.id Is Nothing Then

                oRow.Item("alroza_semiterminados-rawmaterial_id") = cmbRawMaterial.SelectedItem.id
            End If

        End If

        If Not cmbRawMaterial.SelectedItem Is Nothing Then
            If Not cmbRawMaterial.SelectedItem.name Is Nothing Then
                oRow.Item("alroza_cliente_rawmaterial-descripcion") = cmbRawMaterial.SelectedItem.name

            End If
        End If

        ' The new row belongs to the client code read at load time, or, when the lab gave no
        ' blank to read it from, to the signed-in client, as new families and manufacturers do.
        oRow.Item("alroza_semiterminados-id_cliente") = If(ModelLocator.GetInstance.Cliente.CODIGO_CLIENTE_FFS, ModelLocator.GetInstance.DatosConfig.CUSTOMERNO)

        Me.DataContext.dtSemiterminados.Rows.Add(oRow)

        limpiarControles()

        ' The filter is rebuilt so the new row appears under the current filters.
        CreaTodoFiltro()
        btnAñadir.Visibility = Visibility.Hidden

    End Sub

    ''' <summary>
    ''' Opens the manufacturer dialog on the shared view model. If the dialog returns False, the
    ''' manufacturer list and table are restored from copies taken before it opened.
    ''' </summary>
    Private Sub EditaFabricantes()

        Dim oValuePair As New ValuePair
        oValuePair = cmbFabricante.SelectedItem


        Dim oListaFAbricantes As New List(Of ValuePair)
        ' Deep copies are taken because the dialog works directly on the view model's lists and
        ' table.
        clonarLista(Me.DataContext.oListaFabricantes, oListaFAbricantes)

        Dim odtFabicantes As New DataTable()
        odtFabicantes = Me.DataContext.dtFabricantes.Copy()



        Dim oModFab As New ModFabricantes
        oModFab.oFabricante = New ValuePair
        If Not cmbFabricante.SelectedItem Is Nothing Then

            oModFab.oFabricante.id = cmbFabricante.SelectedItem.id
            oModFab.oFabricante.name = cmbFabricante.SelectedItem.name

        End If

        oModFab.DataContext = Me.DataContext
        oModFab.ShowDialog()
        If oModFab.DialogResult = False Then
            Me.DataContext.oListaFabricantes = oListaFAbricantes
            Me.DataContext.dtFabricantes = odtFabicantes.Copy
        End If

        ' The clone is taken before Clear, because Clear empties the list object the view model
        ' currently holds.
        oListaFAbricantes = New List(Of ValuePair)
        clonarLista(Me.DataContext.oListaFabricantes, oListaFAbricantes)
        Me.DataContext.olistafabricantes.clear()
        Me.DataContext.oListaFabricantes = oListaFAbricantes

        If Not oValuePair Is Nothing Then
            ' Setting the value to Nothing first makes the re-selection raise SelectionChanged
            ' even for the same id. This rebuilds the family list from the updated data.
            cmbFabricante.SelectedValue = Nothing

            cmbFabricante.SelectedValue = oValuePair.id
        End If

    End Sub

    ''' <summary>
    ''' Fills the target list with new ValuePair objects copied from the original. Later changes to
    ''' the original's pairs therefore do not reach the copy. The target is cleared first, and the
    ''' function always returns True.
    ''' </summary>
    Private Function clonarLista(oListaOriginal As List(Of ValuePair), ByRef oListaClonada As List(Of ValuePair))

        Dim oValuePair As ValuePair

        oListaClonada.Clear()
        For Each oValuePairOrig As ValuePair In oListaOriginal

            oValuePair = New ValuePair(oValuePairOrig.id, oValuePairOrig.name)
            oListaClonada.Add(oValuePair)

        Next

        Return True

    End Function


    ''' <summary>
    ''' Opens the family dialog with snapshots of both the manufacturer and family lists and tables.
    ''' A False result restores all four snapshots. Both selections are then set again.
    ''' </summary>
    Private Sub EditaFamilias()


        ' The message only warns. The dialog still opens without a manufacturer chosen.
        If cmbFabricante.SelectedValue = "" Then
            MsgBox("Debe elegir un fabricante")
        End If

        '---Clonamos las listas de fabricantes y familias
        Dim oListaFAbricantes As New List(Of ValuePair)
        Dim oListaFamilias As New List(Of ValuePair)

        clonarLista(Me.DataContext.oListaFabricantes, oListaFAbricantes)
        clonarLista(Me.DataContext.oListaFamilias, oListaFamilias)

        '---Clonamos las dt de familias y fabricantes

        Dim oDTfabricantes As DataTable = Me.DataContext.dtFabricantes.Copy()
        Dim oDTFamilias As DataTable = Me.DataContext.dtFamilias.Copy()

        Dim oValuePairFAmilia As ValuePair
        Dim oValuePairFabricante As ValuePair

        oValuePairFAmilia = cmbFamilia.SelectedItem
        oValuePairFabricante = cmbFabricante.SelectedItem


        Dim oModFam As New ModFamilias

        oModFam.oFabricante = New ValuePair
        If Not cmbFabricante.SelectedItem Is Nothing Then

            oModFam.oFabricante.id = cmbFabricante.SelectedItem.id
            oModFam.oFabricante.name = cmbFabricante.SelectedItem.name

        End If

        ' Without a selected family, the dialog receives an entry with id "" named "Select".
        oModFam.oFamilia = New ValuePair("", "Select")
        If Not cmbFamilia.SelectedItem Is Nothing Then

            oModFam.oFamilia = oValuePairFAmilia


        End If

        oModFam.DataContext = Me.DataContext
        oModFam.ShowDialog()

        If oModFam.DialogResult = False Then
            Me.DataContext.oListaFabricantes = oListaFAbricantes
            Me.DataContext.dtFabricantes = oDTfabricantes.Copy
            Me.DataContext.oListaFamilias = oListaFamilias
            Me.DataContext.dtFamilias = oDTFamilias.Copy

        End If

        oModFam = Nothing

        ' The manufacturer is selected again before the family, because the manufacturer handler
        ' replaces the family list. Selecting the family first would be undone.
        If Not oValuePairFabricante Is Nothing Then
            Me.cmbFabricante.SelectedValue = Nothing
            Me.cmbFabricante.SelectedValue = oValuePairFabricante.id
        End If

        If Not oValuePairFAmilia Is Nothing Then
            ' Clearing first makes SelectionChanged fire, which refills the index boxes from the
            ' possibly edited family.
            Me.cmbFamilia.SelectedValue = Nothing
            Me.cmbFamilia.SelectedValue = oValuePairFAmilia.id
        End If

    End Sub

    ''' <summary>
    ''' Fills the family index and the nominal index for the chosen family. Nothing selected, the
    ''' placeholder id "", or an empty value all clear both boxes.
    ''' </summary>
    Private Sub cmbFamilia_SelectionChanged1(sender As Object, e As SelectionChangedEventArgs) Handles cmbFamilia.SelectionChanged
        If cmbFamilia.SelectedItem Is Nothing Then
            txtIndex.Text = ""
            txtNomIndex.Text = ""
            Exit Sub
        End If

        If cmbFamilia.SelectedItem.id = "" Then
            txtIndex.Text = ""
            txtNomIndex.Text = ""
            Exit Sub
        End If


        If cmbFamilia.SelectedValue = "" Then
            txtIndex.Text = ""
            txtNomIndex.Text = ""
            Exit Sub
        End If

        Dim odtFamilias As DataTable = Me.DataContext.dtFamilias
        Dim orows() As DataRow
        Dim ncant As Double
        ' The value is placed into the filter unquoted, so it is compared as a number. For
        ' example, family "12" gives "id_familia=12". Only the first match is used.
        orows = odtFamilias.Select("id_familia=" & cmbFamilia.SelectedValue)
        If orows.Length > 0 Then
            txtIndex.Text = IIf(orows(0).Item("lind") Is DBNull.Value, "", orows(0).Item("lind"))
            ncant = IIf(String.IsNullOrEmpty(txtIndex.Text), 0, Val(txtIndex.Text))
            ' The nominal index comes from OfertaDAO.getIndiceNormalizado, called with the Lind
            ' text after "," is replaced by "." so Val reads the decimals.
            txtNomIndex.Text = OfertaDAO.getIndiceNormalizado(Val(Replace(txtIndex.Text, ",", ".")))

        End If


    End Sub

    ''' <summary>
    ''' Deletes every visible blank whose SELECCION mark is blank. Rows still marked "X", which is
    ''' the default, are kept.
    ''' </summary>
    Private Sub btnBorrar_Click(sender As Object, e As RoutedEventArgs) Handles btnBorrar.Click
        Dim orowsSeleccionadas As New Microsoft.VisualBasic.Collection
        Dim iIndexDTG As Integer

        ' Only rows visible under the current filter are examined. The rows are collected
        ' first, and deleted afterwards.
        For Each orowSeleccionada As DataRowView In dtgSemiterminadosFFS.Items
            Try
                If orowSeleccionada.Item("SELECCION") = "" Then
                    Dim orow As DataRow = orowSeleccionada.Row
                    iIndexDTG = Me.DataContext.dtSemiterminados.Rows.IndexOf(orowSeleccionada.Row)
                    ' The rows themselves are stored: deleting a row added since the load removes
                    ' it from the table and moves the indexes of the rows after it.
                    orowsSeleccionadas.Add(orow)

                End If
            Catch ex As Exception
                ' An error on one row is reported, and the loop continues with the remaining rows.
                MsgBox("Error: " & ex.Message)
            End Try
        Next

        Try
            For Each index As Object In orowsSeleccionadas
                ' Delete marks the loaded rows. They are removed on the server when Guardar is
                ' pressed; a row added since the load goes at once.
                DirectCast(index, DataRow).Delete()
            Next
        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
        End Try

    End Sub

End Class
End Namespace
