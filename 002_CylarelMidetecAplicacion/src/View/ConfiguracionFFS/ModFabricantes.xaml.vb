' Lets the user add, rename and delete manufacturers in a dialog, then saves the changes. Each
' edit updates both DataContext.dtFabricantes and DataContext.oListaFabricantes, so the table and
' the combo box list stay in step. Choosing an entry in cmbFabricante fills the ID and description
' boxes and turns the buttons on or off, and the description box's enabled state tells that
' handler whether to react. Aceptar sends only the changed rows to the service, and only a zero
' result updates the local database, reloads the data and closes with DialogResult True.
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Model
Imports System.Windows

Namespace View.ConfiguracionFFS

Public Class ModFabricantes
    ''' <summary>
    ''' The caller sets this manufacturer before the window loads, and the Loaded handler selects it
    ''' in the combo box.
    ''' </summary>
    Public oFabricante As ValuePair

 
    ''' <summary>
    ''' Lets the user drag the window by its bar, because WPF DragMove works only while the left
    ''' mouse button is down.
    ''' </summary>
    Private Sub appBar_MouseLeftButtonDown(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        Me.DragMove()
    End Sub

#Region "Logica de Botones"
    Private Sub cancelar()
        DialogResult = False
        ' Se cierra la ventana
        Me.Close()
    End Sub

    Private Sub Modificar()
        Try
            ' ¿Qué fila de la tabla tengo que modificar?
            txtDescripcion.IsEnabled = False

            ' The description box was disabled just above, so the SelectionChanged handler exits
            ' early while the selection is set again here and does not overwrite the typed text.
            Dim fab = New ValuePair
            fab = cmbFabricante.SelectedItem
            fab.name = txtDescripcion.Text
            cmbFabricante.SelectedItem = fab
            cmbFabricante.SelectedValue = fab.id

            ' The row is found by the selected id, and if none matches, row(0) throws and the
            ' catch below shows the error.
            Dim row As System.Data.DataRow() = DataContext.dtFabricantes.Select("id_fabricante='" & cmbFabricante.SelectedItem.id & "'")
            Dim elem As Integer = DataContext.dtFabricantes.Rows.IndexOf(row(0))
            ' Actualizar en datatable
            DataContext.dtFabricantes.Rows(elem).Item("desc_fabricante") = txtDescripcion.Text

            ' Actualizar en la lista
            For Each articFabr As ValuePair In DataContext.oListaFabricantes
                If articFabr.id = cmbFabricante.SelectedItem.id Then
                    articFabr.name = txtDescripcion.Text
                    Exit For
                End If
            Next

            ' MVVM Hack
            Dim fabricantes As List(Of ValuePair) = DataContext.oListaFabricantes
            DataContext.oListaFabricantes = Nothing
            DataContext.oListaFabricantes = fabricantes
            cmbFabricante.SelectedItem = fab
            txtDescripcion.IsEnabled = True
        Catch ex As Exception
            MsgBox("Error in new manufacturer")
            LogAlroza.EscribirEventLog("Error in new manufacturer: " & ex.Message, "ModFabricantesYFamlias.Alta")
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Success means only resultado = 0, and any other value, including the starting -10 if it
    ''' comes back unchanged, shows the code and message instead.
    ''' </summary>
    Private Sub Aceptar()
        Dim resultado As Int32 = -10
        Dim mensaje As String = ""
        Dim DV As DataView
        Dim dtModified As DataTable
        Dim cCliente = ModelLocator.GetInstance().Cliente.CODIGO_CLIENTE_FFS

        ' GetChanges holds only rows added, modified or deleted since the table was last accepted, so only
        ' those are sent to the service.
        dtModified = DataContext.dtFabricantes.GetChanges()

        Dim consultaTablasFFS As New clsConsultaTablasFFS
        consultaTablasFFS.oDataTable = dtModified

        Try
            Utilidades.AbrirVentanaEspera(eServicios.eGuardaDatosSTFabricante, Global.Cylarel.Midetec.Aplicacion.Resources.Strings.ventana_espera_guardar_datos, resultado, mensaje, , , , , , , , , , , , Nothing, , , , , , , , , , , , , consultaTablasFFS, Nothing)

            If resultado = 0 Then
                ' The manufacturers deleted here leave the local database too.
                Utilidades.BBDD.Actualizar_ST_FABRICANTES(dtModified)
                ' The table and list are reloaded only after both the service and local database
                ' have been updated, so the combo box shows the saved data.
                DataContext.BuscaFamiliasIFabricantes()
                DialogResult = True
                ' Se cierra la ventana
                Me.Close()
            Else
                MsgBox("Error guardando Fabricantes:" & resultado & "->" & mensaje)
            End If
        Catch ex As Exception
            MsgBox("Error guardando Fabricantes:" & ex.Message)
        Finally

        End Try

    End Sub

    Private Sub Alta()
        Try
            Dim artFabr As System.Data.DataRow()
            Dim dr As System.Data.DataRow
            Dim fabricante As ValuePair
            Dim listArtFabr As List(Of ValuePair)

            ' The new id is the highest id plus one, or "1" for an empty table, so ids 3 and 7
            ' give "8".
            artFabr = DataContext.dtFabricantes.Select("id_fabricante>=0", "id_fabricante DESC")
            fabricante = New ValuePair
            fabricante.id = "1"
            If artFabr.Length > 0 Then
                fabricante.id = CStr(artFabr(0)("id_fabricante") + 1)
            End If
            fabricante.name = txtDescripcion.Text
            ' The list is passed through Nothing and then set back, so the property is given a
            ' different value before the same list returns.
            DataContext.oListaFabricantes.add(fabricante)

            listArtFabr = DataContext.oListaFabricantes
            DataContext.oListaFabricantes = Nothing
            DataContext.oListaFabricantes = listArtFabr

            dr = DataContext.dtFabricantes.NewRow()
            dr.Item("id_fabricante") = fabricante.id
            dr.Item("desc_fabricante") = fabricante.name
            dr.Item("id_cliente") = ModelLocator.GetInstance().DatosConfig.CUSTOMERNO
            DataContext.dtFabricantes.Rows.Add(dr)

            ' After a manufacturer is added, only delete and modify stay on, so the same
            ' description cannot be added twice without clearing first.
            cmbFabricante.SelectedItem = fabricante
            btnAlta.IsEnabled = False
            btnBorrar.IsEnabled = True
            btnModifica.IsEnabled = True

        Catch ex As Exception
            MsgBox("Error in new manufacturer")
            LogAlroza.EscribirEventLog("Error in new manufacturer: " + ex.Message, "ModFabricantesYFamlias.Alta")
        End Try
    End Sub

    Private Sub Borrar()
        Dim fila() As System.Data.DataRow
        Dim id As Integer
        Dim desc As String
        Dim fabricante As ValuePair = cmbFabricante.SelectedItem

        id = Val(fabricante.id)
        desc = fabricante.name
        ' Both id and description must match, and single quotes in the description are doubled so
        ' the filter stays valid.
        fila = DataContext.dtFabricantes.Select("id_fabricante='" & id & "' AND desc_fabricante='" & Replace(desc, "'", "''") & "'")

        If (fila.Count > 0) Then
            ' Deleting a row added in this session removes it outright, while an existing row is
            ' only marked Deleted, so GetChanges still sends it to the service.
            fila(0).Delete()
            DataContext.oListaFabricantes.remove(fabricante)
            cmbFabricante.Items.Refresh()
            txtID.Text = ""
            txtDescripcion.Text = ""
            Dim listaFabr As List(Of ValuePair) = DataContext.oListaFabricantes
            DataContext.oListaFabricantes = Nothing
            DataContext.oListaFabricantes = listaFabr
            ' With nothing selected after a delete, all three buttons are turned off until Limpiar
            ' or a new selection turns them on again.
            cmbFabricante.SelectedValue = ""
            btnBorrar.IsEnabled = False
            btnModifica.IsEnabled = False
            btnAlta.IsEnabled = False
        End If
    End Sub

    ''' <summary>
    ''' Clears the form for a new entry, so only the add button is enabled.
    ''' </summary>
    Private Sub Limpiar()
        txtID.Text = ""
        txtDescripcion.Text = ""
        cmbFabricante.SelectedValue = ""
        btnAlta.IsEnabled = True
        btnModifica.IsEnabled = False
        btnBorrar.IsEnabled = False
    End Sub

#End Region

    Public Sub New()
        ' Llamada necesaria para el Diseñador
        InitializeComponent()

        ' Se inicializa el botón para no dar de alta hasta que se introduzca una descripción
        btnModifica.IsEnabled = False
        ' Nothing is selected yet, so none of the three buttons can act until a selection or
        ' Limpiar enables them.
        btnBorrar.IsEnabled = False
        btnAlta.IsEnabled = False

    End Sub

    Private Sub cmbFabricante_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs) Handles cmbFabricante.SelectionChanged
        ' A cleared selection such as after Borrar sends no item, so the handler returns before
        ' reading its Id and Name.
        If cmbFabricante.SelectedItem Is Nothing Then Exit Sub
        ' Si está deshabilitado, el evento no debe de entrar a modificar su valor, sino que debe de seleccionar el item seleccionado
        If txtDescripcion.IsEnabled = False Then Exit Sub
        Dim i As Integer = 0
        Dim lista As New List(Of ValuePair)

        txtID.Text = cmbFabricante.SelectedItem.Id
        txtDescripcion.Text = cmbFabricante.SelectedItem.Name

        ' Choosing an existing manufacturer turns on modify and delete and turns off add.
        btnBorrar.IsEnabled = True
        btnModifica.IsEnabled = True
        btnAlta.IsEnabled = False
    End Sub

    Private Sub ModFabricantes_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        cmbFabricante.SelectedItem = oFabricante
    End Sub
End Class

End Namespace
