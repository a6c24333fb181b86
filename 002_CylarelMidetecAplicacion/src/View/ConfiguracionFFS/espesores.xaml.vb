' Shows two editable thickness grids, a main one and an edge one, each loaded from and saved to
' the server through Utilidades.AbrirVentanaEspera with its own service code and query object.
' Each load rebuilds the grid's columns from the returned DataTable and binds its DefaultView. The
' table's "Allows" extended property then sets whether the grid is read-only and whether its
' insert, delete and save buttons are enabled. Edits stay in the bound DataTable until a save
' sends only the changed rows, then reloads that grid.
Imports System.Data.SqlClient
Imports System.Windows.Data
Imports Cylarel.Midetec.ClassLibraryAlroza
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Microsoft.Windows.Controls

Namespace View.ConfiguracionFFS
Partial Public Class espesores
    Private oDataTable As New DataTable
    ''' <summary>
    ''' Receives the changed-rows copy made by whichever save method ran last; both grids use this
    ''' one field.
    ''' </summary>
    Private oDatatableCambios As New DataTable
    ''' <summary>
    ''' Empty table handed to the second query object before each edge load.
    ''' </summary>
    Private oDataTableBorde As New DataTable

    ''' <summary>
    ''' Carries the main grid's table to and from the service calls; oObjetoConsulta2 does the same
    ''' for the edge grid.
    ''' </summary>
    Private oObjetoConsulta As New Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsConsultaTablasFFS
    Private oObjetoConsulta2 As New Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsConsultaTablasFFS

    Public Sub New()

        InitializeComponent()

        ' All six buttons start disabled and are enabled only when a load reports "W" in "Allows".
        cmdInsertarEspesores.IsEnabled = False
        cmdBorrarEspesores.IsEnabled = False
        cmdGuardarEspesores.IsEnabled = False

        cmdInsertarEspesoresBorde.IsEnabled = False
        cmdBorrarEspesoresBorde.IsEnabled = False
        cmdGuardarEspesoresBorde.IsEnabled = False

    End Sub

    ''' <summary>
    ''' Loads the main grid first, then the edge grid; each load shows its own messages
    ''' independently.
    ''' </summary>
    Private Sub BuscaEspesoresFFSCommand()

        BuscaEspesoresFFS1Command()
        BuscaEspesoresFFS2Command()

    End Sub

    Private Sub BuscaEspesoresFFS1Command()
        Dim pError As Integer
        Dim pErrorDesc As String
        Dim pCabecera As String = ""
        Dim pCliente As String = ModelLocator.GetInstance.Cliente.CLIENTE
        Dim pMensaje As String = ""

        oDataTable = Nothing

        ' Any value other than 0 after the call, including this -10 if the call leaves it
        ' unchanged, is taken as failure and shows the no-data message.
        pError = (-10)
        pErrorDesc = ""

        ' The main query object's table is set to Nothing here, so the grid binds to whatever
        ' table oObjetoConsulta.oDataTable holds after the call.
        oObjetoConsulta.oDataTable = oDataTable


        Aplicacion.Modulos.Utilidades.AbrirVentanaEspera(eServicios.eDescargaTablaEspesores, Aplicacion.Resources.Strings.ventana_espera_recuperar_datos, pError, pErrorDesc, Nothing, Nothing, Nothing, Nothing, pCabecera, Nothing, Nothing, Nothing, "", "", "", Nothing, "", "", "", Nothing, Nothing, False, Nothing, "", pMensaje, "", "", "", oObjetoConsulta, Nothing, Nothing, Nothing)

        If pError = 0 Then
            Try
                ' Columns are cleared and rebuilt on every load, so the grid follows the columns
                ' of whatever table came back.
                dtgEspesoresFFS.Columns.Clear()
                For Each dataCol As DataColumn In oObjetoConsulta.oDataTable.Columns ' Add header
                    Dim dataGridCol As New DataGridTextColumn
                    ' Each DataColumn's ReadOnly flag is copied, so locked columns stay uneditable
                    ' even when the grid allows editing.
                    dataGridCol.IsReadOnly = dataCol.ReadOnly
                    dataGridCol.Header = dataCol.Caption
                    dataGridCol.Binding = New Binding(dataCol.ColumnName)
                    dtgEspesoresFFS.Columns.Add(dataGridCol)
                Next dataCol
                dtgEspesoresFFS.ItemsSource = oObjetoConsulta.oDataTable.DefaultView

                ' Only "R" or "W" changes the buttons; a missing or other value leaves them as the
                ' previous load set them, e.g. enabled after an earlier "W".
                If oObjetoConsulta.oDataTable.ExtendedProperties.Contains("Allows") Then
                    If oObjetoConsulta.oDataTable.ExtendedProperties.Item("Allows") IsNot Nothing Then
                        If oObjetoConsulta.oDataTable.ExtendedProperties.Item("Allows") = "R" Then
                            dtgEspesoresFFS.IsReadOnly = True
                            cmdInsertarEspesores.IsEnabled = False
                            cmdBorrarEspesores.IsEnabled = False
                            cmdGuardarEspesores.IsEnabled = False
                        ElseIf oObjetoConsulta.oDataTable.ExtendedProperties.Item("Allows") = "W" Then
                            dtgEspesoresFFS.IsReadOnly = False
                            cmdInsertarEspesores.IsEnabled = True
                            cmdBorrarEspesores.IsEnabled = True
                            cmdGuardarEspesores.IsEnabled = True
                        End If

                    End If
                End If
            Catch ex As Exception
                MsgBox("Error: " & ex.Message)
            End Try
            ' Marks every loaded row unchanged, so the later GetChanges in
            ' GuardaEspesoresFFSCommand returns only rows the user edited.
            oObjetoConsulta.oDataTable.AcceptChanges()

        Else
            MsgBox("No hay datos para esta consulta")
        End If


    End Sub
    Private Sub BuscaEspesoresFFS2Command()
        Dim pError As Integer
        Dim pErrorDesc As String
        Dim pCabecera As String = ""
        Dim pCliente As String = ModelLocator.GetInstance.Cliente.CLIENTE
        Dim pMensaje As String = ""

        oDataTable = Nothing

        pError = (-10)
        pErrorDesc = ""

        pError = (-10)

        ' Unlike the main load, the edge query object gets an existing empty table here rather
        ' than Nothing.
        oObjetoConsulta2.oDataTable = oDataTableBorde

        Aplicacion.Modulos.Utilidades.AbrirVentanaEspera(eServicios.eDescargaTablaEspesoresBorde, Aplicacion.Resources.Strings.ventana_espera_recuperar_datos, pError, pErrorDesc, Nothing, Nothing, Nothing, Nothing, pCabecera, Nothing, Nothing, Nothing, "", "", "", Nothing, "", "", "", Nothing, Nothing, False, Nothing, "", pMensaje, "", "", "", oObjetoConsulta2, Nothing, Nothing, Nothing)

        If pError = 0 Then
            Try
                dtgEspesoresFFSBorde.Columns.Clear()
                For Each dataCol As DataColumn In oObjetoConsulta2.oDataTable.Columns ' Add header
                    Dim dataGridCol As New DataGridTextColumn
                    dataGridCol.IsReadOnly = dataCol.ReadOnly
                    dataGridCol.Header = dataCol.Caption
                    dataGridCol.Binding = New Binding(dataCol.ColumnName)
                    dtgEspesoresFFSBorde.Columns.Add(dataGridCol)
                Next dataCol
                dtgEspesoresFFSBorde.ItemsSource = oObjetoConsulta2.oDataTable.DefaultView
                If oObjetoConsulta2.oDataTable.ExtendedProperties.Contains("Allows") Then
                    If oObjetoConsulta2.oDataTable.ExtendedProperties.Item("Allows") IsNot Nothing Then
                        If oObjetoConsulta2.oDataTable.ExtendedProperties.Item("Allows") = "R" Then
                            dtgEspesoresFFSBorde.IsReadOnly = True
                            cmdInsertarEspesoresBorde.IsEnabled = False
                            cmdBorrarEspesoresBorde.IsEnabled = False
                            cmdGuardarEspesoresBorde.IsEnabled = False
                        ElseIf oObjetoConsulta2.oDataTable.ExtendedProperties.Item("Allows") = "W" Then
                            dtgEspesoresFFSBorde.IsReadOnly = False
                            cmdInsertarEspesoresBorde.IsEnabled = True
                            cmdBorrarEspesoresBorde.IsEnabled = True
                            cmdGuardarEspesoresBorde.IsEnabled = True
                        End If

                    End If
                End If

                ' Same baseline as in the main load, so GuardaEspesoresBordeFFSCommand sends only
                ' later edits.
                oObjetoConsulta2.oDataTable.AcceptChanges()
            Catch ex As Exception
                MsgBox("Error: " & ex.Message)
            End Try

        Else
            MsgBox("No hay datos para esta consulta")
        End If

    End Sub
    Private Sub InsertaEspesoresFFSCommand()
        Try
            ' New rows go into the main query object's table; they stay in the Added state until a
            ' save sends them.
            Utilidades.sInsertaRow(oObjetoConsulta, "InsertaEspesoresFFSCommand")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub BorraEspesoresFFSCommand()
        Dim intError As Integer = (-10)
        Dim strErrorDesc As String = ""
        Dim strCliente As String = ModelLocator.GetInstance().Cliente.CLIENTE

        Try
            ' SelectedItem is bound late and read through its row member to locate the DataRow.
            ' With nothing selected this throws and the empty Catch makes the click do nothing.
            Dim indice As Integer = oObjetoConsulta.oDataTable.Rows.IndexOf(dtgEspesoresFFS.SelectedItem.row)
            ' Delete on a row loaded from the server marks it Deleted so GetChanges includes it.
            ' On a row added since the last load it removes the row outright, so nothing is sent
            ' for it.
            oObjetoConsulta.oDataTable.Rows(indice).Delete()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub GuardaEspesoresFFSCommand()
        Dim intError As Integer = (-10)
        Dim strErrorDesc As String = ""
        Dim strCliente As String = ModelLocator.GetInstance().Cliente.CLIENTE

        ' GetChanges returns only Added, Modified and Deleted rows, or Nothing when there are
        ' none. That result replaces the query object's table for the save call.
        oDatatableCambios = oObjetoConsulta.oDataTable.GetChanges
        oObjetoConsulta.oDataTable = oDatatableCambios
        Try
            Aplicacion.Modulos.Utilidades.AbrirVentanaEspera(eServicios.eGuardaDatosEspesores, Aplicacion.Resources.Strings.ventana_espera_guardar_datos, intError, strErrorDesc, Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, Nothing, "", "", "", Nothing, "", "", "", Nothing, Nothing, False, Nothing, "", "", "", "", "", oObjetoConsulta, Nothing, Nothing, Nothing)
            If intError <> 0 Then
                MsgBox("Error guardando macros:" & intError & "->" & strErrorDesc)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' The reload runs whether the save succeeded, reported an error or threw, and rebinds
            ' the grid to fresh server data. This also replaces the reduced changes-only table set
            ' above.
            BuscaEspesoresFFS1Command()
        End Try
    End Sub

    Private Sub InsertaEspesoresBordeFFSCommand()
        Try
            Utilidades.sInsertaRow(oObjetoConsulta2, "InsertaEspesoresBordeFFSCommand")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub BorraEspesoresBordeFFSCommand()
        Dim intError As Integer = (-10)
        Dim strErrorDesc As String = ""
        Dim strCliente As String = ModelLocator.GetInstance().Cliente.CLIENTE

        Try
            ' Same late-bound lookup as in the main delete; failures here are also silently
            ' ignored.
            Dim indice As Integer = oObjetoConsulta2.oDataTable.Rows.IndexOf(dtgEspesoresFFSBorde.SelectedItem.row)
            oObjetoConsulta2.oDataTable.Rows(indice).Delete()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub GuardaEspesoresBordeFFSCommand()
        Dim intError As Integer = (-10)
        Dim strErrorDesc As String = ""
        Dim strCliente As String = ModelLocator.GetInstance().Cliente.CLIENTE

        ' Same changes-only table as in the main save, built from the edge table and held in the
        ' same shared field.
        oDatatableCambios = oObjetoConsulta2.oDataTable.GetChanges
        oObjetoConsulta2.oDataTable = oDatatableCambios
        Try
            Aplicacion.Modulos.Utilidades.AbrirVentanaEspera(eServicios.eGuardaDatosEspesoresBorde, Aplicacion.Resources.Strings.ventana_espera_guardar_datos, intError, strErrorDesc, Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, Nothing, "", "", "", Nothing, "", "", "", Nothing, Nothing, False, Nothing, "", "", "", "", "", oObjetoConsulta2, Nothing, Nothing, Nothing)
            If intError <> 0 Then
                MsgBox("Error guardando Espesores borde:" & intError & "->" & strErrorDesc)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Reloads only the edge grid, so unsaved edits in the main grid are kept.
            BuscaEspesoresFFS2Command()
        End Try
    End Sub

End Class
End Namespace
