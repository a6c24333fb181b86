' Loads a table from a service into a WPF data grid, lets the user add and delete rows, and saves
' the pending changes. The search step builds one grid column per column of the returned
' DataTable, then turns editing on or off from the table's "Allows" extended property. Saving
' sends only the changed rows and then always runs the search again. Every command works through
' the shared oObjetoConsulta, whose oDataTable is both the grid's source and the data passed to
' the wait-window service calls.
Imports System.Windows.Controls
Imports System.Windows.Data

Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Utilidades

Namespace View.ConfiguracionFFS

Public Class anillas
    Inherits UserControl

    Public oDataset As New DataSet
    Dim oDatatableCambios As New DataTable
    ''' <summary>
    ''' Carries the prism flag into the service calls and receives the result table. Saving briefly
    ''' replaces its table with only the changes until the reload.
    ''' </summary>
    Dim oObjetoConsulta As New clsConsultaTablasFFS


#Region "Comandos"

    Private Sub BuscaAnillasFFSCommand()
        Dim miRetorno As Integer = 0
        Dim sTextoRetorno As String = ""
        Dim sIdCliente As String = Model.ModelLocator.GetInstance.Cliente.CLIENTE

        ' Empties and commits the previous result so no old row carries a pending state into the
        ' new query.
        If Not oObjetoConsulta.oDataTable Is Nothing Then
            oObjetoConsulta.oDataTable.Clear()
            oObjetoConsulta.oDataTable.AcceptChanges()
        End If

        ' An unchecked or indeterminate radio button yields "SIN". The global value is mirrored as
        ' a boolean on the query object before the service reads it.
        Model.ModelLocator.GetInstance.sConPrisma = If(rdbConPrisma.IsChecked, "CON", "SIN")
        If Model.ModelLocator.GetInstance.sConPrisma = "CON" Then
            oObjetoConsulta.bConPrisma = True
        Else
            oObjetoConsulta.bConPrisma = False
        End If

        Aplicacion.Modulos.Utilidades.AbrirVentanaEspera(
            Aplicacion.Modulos.Enumeraciones.eServicios.eDescargaTablaAnillas, Aplicacion.Resources.Strings.ventana_espera_recuperar_datos, miRetorno, sTextoRetorno,,,,,,,,,,,,,,,,,,,,,,,,, oObjetoConsulta)

        ' The outcome is read from miRetorno: 0 is success, -1 means no data, and any other value
        ' is an error described by sTextoRetorno.
        If miRetorno = 0 Then ' Todo Ha Ido  Bien
            Try
                dtgAnillasFFS.Columns.Clear()

                ' Columns are rebuilt on every load, so the grid always matches the shape of the
                ' returned table. Each column is bound by column name, and read-only columns also
                ' keep their default value.
                For Each column As DataColumn In oObjetoConsulta.oDataTable.Columns
                    Dim Column1 As New DataGridTextColumnNova
                    Column1.IsReadOnly = column.ReadOnly
                    Column1.Header = column.Caption
                    Column1.Binding = New Binding(column.ColumnName)
                    If column.ReadOnly Then
                        Column1.sDefaultValue = column.DefaultValue
                    End If
                    dtgAnillasFFS.Columns.Add(Column1)
                Next

                dtgAnillasFFS.ItemsSource = oObjetoConsulta.oDataTable.DefaultView

                ' "R" locks the grid and disables the three edit buttons, while "W" unlocks them.
                ' A missing or different value leaves the current state unchanged, which before
                ' the first "W" is the constructor's disabled state.
                If oObjetoConsulta.oDataTable.ExtendedProperties.Contains("Allows") AndAlso Not oObjetoConsulta.oDataTable.ExtendedProperties("Allows") Is Nothing Then
                    If oObjetoConsulta.oDataTable.ExtendedProperties("Allows") = "R" Then
                        dtgAnillasFFS.IsReadOnly = True
                        cmdInsertarAnillas.IsEnabled = False
                        cmdBorrarAnillas.IsEnabled = False
                        cmdGuardarAnillas.IsEnabled = False
                    ElseIf oObjetoConsulta.oDataTable.ExtendedProperties("Allows") = "W" Then
                        dtgAnillasFFS.IsReadOnly = False
                        cmdInsertarAnillas.IsEnabled = True
                        cmdBorrarAnillas.IsEnabled = True
                        cmdGuardarAnillas.IsEnabled = True
                    End If
                End If

                ' Marks the loaded rows as unchanged so that a later GetChanges returns only the
                ' user's edits.
                oObjetoConsulta.oDataTable.AcceptChanges()
            Catch ex As Exception
                MsgBox("Error: " & ex.Message)

            End Try
        ElseIf miRetorno = -1 Then
            MsgBox("No hay datos")
            ' Makes sure a table exists so the later commands can still reference it.
            If oObjetoConsulta.oDataTable Is Nothing Then
                oObjetoConsulta.oDataTable = New DataTable()
            End If
        Else
            MsgBox("Error " & miRetorno & ":" & sTextoRetorno)
            If oObjetoConsulta.oDataTable Is Nothing Then
                oObjetoConsulta.oDataTable = New DataTable()
            End If
        End If
    End Sub

    Public Sub New()
        ' Llamada necesaria al diseñador.
        InitializeComponent()

        ' Editing stays off until a search grants "W".
        cmdInsertarAnillas.IsEnabled = False
        cmdBorrarAnillas.IsEnabled = False
        cmdGuardarAnillas.IsEnabled = False

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub

    Private Sub InsertaAnillasFFSCommand()
        Try
            Modulos.Utilidades.sInsertaRow(oObjetoConsulta, "InsertaAnillasFFSCommand")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub BorraAnillasFFSCommand()
        Dim miRetorno As Integer = -10
        Dim sTextoRetorno As String = ""
        Dim sIdCliente As String = Model.ModelLocator.GetInstance.Cliente.CLIENTE

        Try
            ' The selected item is accessed late-bound through its row. With no selection this
            ' throws, and the error is shown. Delete marks the row so that saving includes it.
            Dim i As Integer = oObjetoConsulta.oDataTable.Rows.IndexOf(dtgAnillasFFS.SelectedItem.row)
            oObjetoConsulta.oDataTable.Rows(i).Delete()
        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
        End Try
    End Sub

    Private Sub GuardaAnillasFFSCommand()
        Dim miRetorno As Integer = -10
        Dim sTextoRetorno As String = ""
        Dim sIdCliente As String = Model.ModelLocator.GetInstance.Cliente.CLIENTE

        'Aqui Guardamos
        oDatatableCambios = oObjetoConsulta.oDataTable.GetChanges
        ' Only the changed rows are sent to the service. With no pending changes, GetChanges
        ' returns Nothing.
        oObjetoConsulta.oDataTable = oDatatableCambios

        Try
            Try
                Aplicacion.Modulos.Utilidades.AbrirVentanaEspera(
                       Aplicacion.Modulos.Enumeraciones.eServicios.eGuardaDatosAnillas, Aplicacion.Resources.Strings.ventana_espera_guardar_datos, miRetorno, sTextoRetorno,,,,,,,,,,,,,,,,,,,,,,,,, oObjetoConsulta)

                If miRetorno <> 0 Then
                    MsgBox("Error guardando Anillas:" & miRetorno & "->" & sTextoRetorno)
                    Return
                End If
            Catch ex As Exception
                MsgBox("Error guardando Anillas: " & ex.Message)

            End Try
        Finally
            ' Runs on success, on error and on the early Return, restoring the full table and the
            ' grid.
            BuscaAnillasFFSCommand()
        End Try

    End Sub

#End Region

End Class

''' <summary>
''' A text grid column extended with a default-value string, which the search step sets for
''' read-only columns.
''' </summary>
Public Class DataGridTextColumnNova
    Inherits Microsoft.Windows.Controls.DataGridTextColumn

    Private _sDefaultValue As String = Nothing
    Public Property sDefaultValue() As String
        Get
            Return _sDefaultValue
        End Get
        Set(ByVal value As String)
            _sDefaultValue = value
        End Set
    End Property

End Class
End Namespace
