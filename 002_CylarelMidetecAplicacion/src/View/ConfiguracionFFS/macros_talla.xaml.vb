' Lists the FFS size macros in a DataGrid, lets the user add or delete rows, and sends the edits
' back through service calls run behind a wait window. The shared oObjetoConsulta carries the
' table both ways. Loading fills its oDataTable and binds it to the grid, and insert and delete
' act on that same table. Saving swaps in a table holding only the changed rows, calls the save
' service, then reloads. The insert, delete and save buttons start disabled, and in this code only
' a load whose table reports "W" access turns them on.
Imports Microsoft.Windows.Controls
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.Resources

Namespace View.ConfiguracionFFS

Partial Public Class macros_talla


#Region "Declaraciones/Constructor/Métodos"

    ''' <summary>
    ''' Query object shared by every command: its oDataTable is the grid's source after a load and
    ''' the payload sent by the save call.
    ''' </summary>
    Private oObjetoConsulta As New Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsConsultaTablasFFS

    ''' <summary>
    ''' Receives DataTable.GetChanges, which holds only added, modified or deleted rows, or Nothing
    ''' when there are none.
    ''' </summary>
    Private oDatatableCambios As New DataTable

    Public Sub New()

        ' Llamada necesaria para diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

        cmdInsertarMacrosTalla.IsEnabled = False
        ' The buttons stay off until a load reports write access.
        cmdBorrarMacrosTalla.IsEnabled = False
        cmdGuardarMacrosTalla.IsEnabled = False

    End Sub

#End Region

#Region "Métodos privados"

#Region "Methods Busqueda"

#Region "Busqueda macros de talla FFS"

    ''' <summary>
    ''' Reloads the table and rebuilds the grid. Most of these locals only fill the positional
    ''' argument list of AbrirVentanaEspera; this method reads back just iReturn and
    ''' oObjetoConsulta.
    ''' </summary>
    Private Sub BuscaMacrosTallaFFSCommand()
        Dim sErrores As String = ""
        Dim iReturn As Integer
        Dim sDescripError As String = ""
        Dim sTituloProgreso As String = Strings.ventana_espera_recuperar_datos
        Dim sCliente As String = ModelLocator.GetInstance().Cliente.CLIENTE
        Dim sAviso As String = ""
        Dim MiColumn As System.Data.DataColumn
        Dim DataGridTextColumn As Microsoft.Windows.Controls.DataGridTextColumn

        Dim oOfertaZBANALA As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsOferta = Nothing
        Dim oMontura As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsMonturasLista = Nothing
        Dim oAgente As INFO_AGENTESTRAZADOR = Nothing
        Dim olecturasTrazador As List(Of Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador) = Nothing
        Dim sNumeroLista As String = ""
        Dim oRecetaBusq As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsReceta = Nothing
        Dim oRecetasLista As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsRecetasLista = Nothing
        Dim oPedido As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsPedido = Nothing
        Dim sNumeroWEB As String = ""
        Dim sStatusWEB As String = ""
        Dim sFechaWEB As String = ""
        Dim sNumeroSolicitante As String = ""
        Dim sNumeroServicio As String = ""
        Dim sIdPedidoWeb As String = ""
        Dim oPedidoWeb As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsPedido = Nothing
        Dim oEstructuraInput As Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZES_OJO_INPUT = Nothing
        Dim bConsultaLocal As Boolean = False
        Dim oAccesorios As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsListaZGAFAS = Nothing

        'Albaranes
        Dim sIndexBD As String = ""
        Dim sselCabAlbaran As String = ""
        Dim sselLinAlbaran As String = ""
        Dim sselCodAlbaran As String = ""
        Dim sselNumAlbaran As String = ""

        ' Empties the previous table and accepts the change so its old rows and pending edits do
        ' not mix with the new download.
        If oObjetoConsulta.oDataTable IsNot Nothing Then
            oObjetoConsulta.oDataTable.Clear()
            oObjetoConsulta.oDataTable.AcceptChanges()
        End If

        'Pintamos la pantalla de espera
        Call Utilidades.AbrirVentanaEspera(eServicios.eDescargaTablaMacrosTalla, sTituloProgreso, iReturn, sDescripError,
                           oOfertaZBANALA, oMontura, oAgente, olecturasTrazador, sNumeroLista, oRecetaBusq, oRecetasLista, oPedido,
                           sNumeroWEB, sStatusWEB, sFechaWEB, Nothing, sNumeroSolicitante, sNumeroServicio, sIdPedidoWeb, oPedidoWeb,
                           oEstructuraInput, bConsultaLocal, oAccesorios, sIndexBD, sselCabAlbaran, sselLinAlbaran, sselCodAlbaran, sselNumAlbaran,
                           oObjetoConsulta, Nothing, Nothing, Nothing)

        ' Zero is treated as success. Any other code shows the generic no-data message and leaves
        ' the grid as it was.
        If iReturn = 0 Then

            Try

                'comprobamos si hay datos en el datagrid
                If oObjetoConsulta.oDataTable.Rows.Count > 0 Then

                    ' Columns are rebuilt from the table on each load: the header comes from
                    ' Caption, the binding path from ColumnName, and read-only from the column. An
                    ' empty table skips this, so the previous columns and source remain.
                    dtgMacrosTallaFFS.Columns.Clear()

                    For Each MiColumn In oObjetoConsulta.oDataTable.Columns

                        DataGridTextColumn = New Microsoft.Windows.Controls.DataGridTextColumn
                        DataGridTextColumn.IsReadOnly = MiColumn.ReadOnly
                        DataGridTextColumn.Header = MiColumn.Caption
                        DataGridTextColumn.Binding = New System.Windows.Data.Binding(MiColumn.ColumnName)
                        dtgMacrosTallaFFS.Columns.Add(DataGridTextColumn)

                    Next

                    dtgMacrosTallaFFS.ItemsSource = oObjetoConsulta.oDataTable.DefaultView
                End If

                ' The "Allows" extended property sets the access mode: "R" locks the grid and
                ' buttons, and "W" unlocks them. A missing or other value keeps the current state.
                If oObjetoConsulta.oDataTable.ExtendedProperties.Contains("Allows") AndAlso oObjetoConsulta.oDataTable.ExtendedProperties.Item("Allows") IsNot Nothing Then
                    If oObjetoConsulta.oDataTable.ExtendedProperties.Item("Allows") = "R" Then
                        dtgMacrosTallaFFS.IsReadOnly = True
                        cmdInsertarMacrosTalla.IsEnabled = False
                        cmdBorrarMacrosTalla.IsEnabled = False
                        cmdGuardarMacrosTalla.IsEnabled = False
                    ElseIf oObjetoConsulta.oDataTable.ExtendedProperties.Item("Allows") = "W" Then
                        dtgMacrosTallaFFS.IsReadOnly = False
                        cmdInsertarMacrosTalla.IsEnabled = True
                        cmdBorrarMacrosTalla.IsEnabled = True
                        cmdGuardarMacrosTalla.IsEnabled = True
                    End If
                End If


            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            ' Marks all loaded rows Unchanged, so a later GetChanges returns only what the user
            ' edits after this point.
            oObjetoConsulta.oDataTable.AcceptChanges()

        Else
            MsgBox("No hay datos para esta consulta")
        End If

    End Sub

#End Region

#Region "Inserta tamaño FFS"

    Private Sub InsertaMacrosTallaFFSCommand()

        Try

            ' Adding the row is left to Utilidades.sInsertaRow, given the shared query object and
            ' this command's name. Any exception is shown in a message box.
            Utilidades.sInsertaRow(oObjetoConsulta, "InsertaMacrosTallaFFSCommand")

        Catch ex As Exception

            MsgBox(ex.Message)
        End Try

    End Sub

#End Region

#Region "Borra tamaño FFS"

    Private Sub BorraMacrosTallaFFSCommand()

        Dim iReturn As Integer = -10
        Dim sDescripError As String = ""
        Dim sCliente As String = ModelLocator.GetInstance().Cliente.CLIENTE
        Dim index As Integer

        Try

            ' SelectedItem is the row's view wrapper, and its row is looked up in the table.
            ' Delete marks an accepted row as Deleted, so it still reaches GetChanges; a row added
            ' since the last accept is removed outright. Any exception, such as when nothing is
            ' selected, is ignored.
            index = oObjetoConsulta.oDataTable.Rows.IndexOf(dtgMacrosTallaFFS.SelectedItem.row)
            oObjetoConsulta.oDataTable.Rows(index).Delete()

        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Guarda macros de talla FFS"

    Private Sub GuardaMacrosTallaFFSCommand()

        Dim iReturn As Integer = -10
        Dim sDescripError As String = ""
        Dim sCliente As String = ModelLocator.GetInstance().Cliente.CLIENTE

        ' Example: after loading 10 rows, editing one and deleting another, GetChanges holds 2
        ' rows, one Modified and one Deleted.
        oDatatableCambios = oObjetoConsulta.oDataTable.GetChanges

        ' The save service receives this reduced table instead of the full one.
        oObjetoConsulta.oDataTable = oDatatableCambios

        Try

            'En el caso de que queramos guardar
            Call Utilidades.AbrirVentanaEspera(eServicios.eGuardaDatosMacros, Strings.ventana_espera_guardar_datos, iReturn, sDescripError,
                           Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, Nothing,
                           "", "", "", Nothing, "", "", "", Nothing,
                           Nothing, False, Nothing, "", "", "", "", "",
                           oObjetoConsulta, Nothing, Nothing, Nothing)

            ' A nonzero code is shown together with the service's description.
            If iReturn <> 0 Then
                MsgBox("Error guardando macros:" & iReturn & "->" & sDescripError)
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Runs whether the save succeeded or failed, so the grid and buttons are rebuilt from
            ' a fresh download of the table.
            Call BuscaMacrosTallaFFSCommand()
        End Try

    End Sub

#End Region

#End Region

#End Region


End Class
End Namespace
