' Dialog for adding, editing and deleting product families per manufacturer, working on the
' families DataTable and family list held by its late-bound DataContext. The caller sets
' oFabricante and oFamilia before showing it. On load, the manufacturer selection rebuilds the
' family list, and the family selection then fills the text boxes from the matching row. Alta,
' Modificar and Borrar only change the in-memory table, so their edits stay pending. Aceptar sends
' those pending changes to a service, mirrors them into the local database and reloads, while
' cancelar rolls every pending change back.
Imports System.Data
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.Aplicacion.OpalComm
Imports Cylarel.Midetec.Aplicacion.Resources


Namespace View.ConfiguracionFFS
Partial Public Class ModFamilias


    ''' <summary>
    ''' Preselected manufacturer and family; both must be set before the window loads, since the
    ''' Loaded handler reads them and dereferences oFamilia.id.
    ''' </summary>
    Public oFabricante As ValuePair
    Public oFamilia As ValuePair

    ''' <summary>
    ''' DragMove only works while the left button is down, which this event guarantees, so the
    ''' window follows the mouse while the bar is held.
    ''' </summary>
    Private Sub appBar_MouseLeftButtonDown(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
        DragMove()
    End Sub
    ''' <summary>
    ''' RejectChanges discards every pending add, edit and delete in the shared table, not only the
    ''' current family's, so the DataContext data returns to its last accepted state.
    ''' </summary>
    Private Sub cancelar()
        'rechazamos cambios
        Me.DataContext.dtFamilias.RejectChanges()
        Me.DialogResult = False
        Me.Close()
    End Sub
    Private Sub Modificar()
        Try
            ' Renaming the selected ValuePair in place keeps the combo text equal to the row's
            ' description, which cmbFamilia_SelectionChanged relies on when it looks rows up by
            ' description.
            Dim oFamilia As ValuePair = CType(Me.cmbFamilia.SelectedItem, ValuePair)
            oFamilia.name = Me.txtDescripcion.Text
            Dim dr() As Data.DataRow
            Dim index As Integer
            ' The row is found by customer, manufacturer and family id; if none matches, dr(0)
            ' throws and the Catch below reports it.
            dr = Me.DataContext.dtFamilias.Select("id_cliente=" & Model.ModelLocator.GetInstance().DatosConfig.CUSTOMERNO & " AND id_fabricante='" & Me.cmbFabricante.SelectedItem.id & "'" & " AND id_familia='" & Me.cmbFamilia.SelectedItem.id & "'")
            Dim coma As String = "."

            index = Me.DataContext.dtFamilias.Rows.IndexOf(dr(0))

            Me.DataContext.dtFamilias.Rows(index)("descripcion") = Me.txtDescripcion.Text
            ' Both ',' and '.' are mapped to '.', the only decimal separator Val reads, so "1.5"
            ' and "1,5" both give 1.5 in any culture.
            Me.DataContext.dtFamilias.Rows(index)("densidad") = Val(Me.txtDensidad.Text.Replace(",", coma).Replace(".", coma))
            Me.DataContext.dtFamilias.Rows(index)("lind") = Val(Me.txtLind.Text.Replace(",", coma).Replace(".", coma))
            Me.DataContext.dtFamilias.Rows(index)("foco") = Me.txtFoco.Text
            Me.DataContext.dtFamilias.Rows(index)("id_fabricante") = Me.cmbFabricante.SelectedValue


            ' Setting Nothing first makes the final assignment a change of value rather than a
            ' repeat of the same reference, so the bound combo can redraw the renamed entry.
            Dim listaFamilia As List(Of ValuePair) = Me.DataContext.oListaFamilias
            Me.DataContext.oListaFamilias = Nothing
            Me.DataContext.oListaFamilias = listaFamilia

            Me.cmbFamilia.SelectedValue = Me.txtID.Text

        Catch ex As Exception
            MsgBox("Error in new manufacturer")
            Cylarel.Midetec.Aplicacion.Modulos.LogAlroza.EscribirEventLog("Error in new manufacturer: " & ex.Message, "ModFabricantesYFamlias.Alta")
        End Try
    End Sub
    Private Sub Aceptar()

        ' -10 is a non-zero start value, so if the wait window never sets iRes the save counts as
        ' failed.
        Dim iRes As Integer = -10
        Dim sError As String = ""

        Dim sCodigoCliente As String = Model.ModelLocator.GetInstance().Cliente.CODIGO_CLIENTE_FFS
        ' GetChanges holds only the added, modified and deleted rows, or Nothing when there are
        ' none; the same table goes to the service and to the local update.
        Dim dtModificacjions As DataTable = Me.DataContext.dtFamilias.GetChanges()

        Dim oRequest As New clsConsultaTablasFFS

        oRequest.oDataTable = dtModificacjions

        Try

            'Llamar a metodo en otro hilo
            Modulos.Utilidades.AbrirVentanaEspera(Modulos.Enumeraciones.eServicios.eGuardaDatosSTFamilia, Aplicacion.Resources.Strings.ventana_espera_guardar_datos, iRes, sError, , , , , , , , , , , , , , , , , , , , , , , , , oRequest)

            If (iRes = 0) Then
                ' The families deleted here leave the local database too.
                Modulos.Utilidades.BBDD.Actualizar_ST_FAMILIAS(dtModificacjions)
                Me.DataContext.BuscaFamiliasIFabricantes()
                Me.DialogResult = True
                Me.Close()
            Else
                MsgBox("Error guardando Familias:" & iRes & "->" & sError)
            End If
        Catch ex As Exception
            MsgBox("Error guardando Familias:" & ex.Message)
        Finally


        End Try
    End Sub
    Private Sub CarregaFamiliesIFabricants()
        Me.DataContext.BuscaFamiliasIFabricantes()
    End Sub
    Private Sub Alta()

        Try
            ' Sorting by id descending puts the highest id first, and the new id is that plus one,
            ' e.g. highest 7 gives 8; with no rows at zero or above it starts at 1.
            Dim dr() As DataRow = Me.DataContext.dtFamilias.Select("id_familia>=0", "id_familia DESC")
            Dim oValuePair As New ValuePair
            oValuePair.id = "1"
            If dr.Length > 0 Then
                oValuePair.id = dr(0)("id_familia") + 1
            End If
            oValuePair.name = Me.txtDescripcion.Text
            Me.DataContext.oListaFamilias.add(oValuePair)
            Dim listaFamilia As List(Of ValuePair) = Me.DataContext.oListaFamilias
            Me.DataContext.oListaFamilias = Nothing
            Me.DataContext.oListaFamilias = listaFamilia
            Dim coma As String = "."

            Dim drAdd As DataRow = Me.DataContext.dtFamilias.NewRow()
            drAdd("id_cliente") = Model.ModelLocator.GetInstance().DatosConfig.CUSTOMERNO
            drAdd("id_familia") = oValuePair.id
            drAdd("descripcion") = oValuePair.name
            drAdd("id_fabricante") = Val(Me.cmbFabricante.SelectedValue)
            drAdd("lind") = Val(Me.txtLind.Text.Replace(",", coma).Replace(".", coma))
            drAdd("densidad") = Val(Me.txtDensidad.Text.Replace(",", coma).Replace(".", coma))
            drAdd("foco") = IIf(String.IsNullOrEmpty(Me.txtFoco.Text), "", Me.txtFoco.Text)
            drAdd("id_registro") = 1
            ' Rows.Add leaves the row in the Added state, so Aceptar sends it and cancelar removes
            ' it.
            Me.DataContext.dtFamilias.Rows.Add(drAdd)
            Me.cmbFamilia.SelectedItem = oValuePair
            ' Alta stays disabled until Limpiar re-enables it, while the new family can be edited
            ' or deleted at once.
            Me.btnAlta.IsEnabled = False
            Me.btnBorrar.IsEnabled = True
            Me.btnModifica.IsEnabled = True
        Catch ex As Exception
            MsgBox("Error in new Family")
            Cylarel.Midetec.Aplicacion.Modulos.LogAlroza.EscribirEventLog("Error in new family: " & ex.Message, "ModFamilias.Alta")
        End Try
    End Sub
    Private Sub Borrar()
        Dim oFamilia As ValuePair = CType(Me.cmbFamilia.SelectedItem, ValuePair)
        Dim index As Integer = Val(oFamilia.id)
        Dim Familia As String = oFamilia.name
        Dim dr() As Data.DataRow
        ' Single quotes in the name are doubled as DataTable filter syntax requires, so a name
        ' containing an apostrophe does not break the expression.
        dr = Me.DataContext.dtFamilias.Select("id_familia='" & index & "' AND descripcion='" & Replace(Familia, "'", "''") & "'")
        If dr.Count > 0 Then

            ' Delete marks a loaded row as Deleted (an Added row is removed outright), so the
            ' deletion travels to Aceptar through GetChanges.
            dr(0).Delete()
            Me.DataContext.oListaFamilias.remove(oFamilia)
            Me.cmbFamilia.Items.Refresh()
            Me.txtID.Text = ""
            Me.txtDescripcion.Text = ""
            Me.txtLind.Text = ""
            Me.txtDensidad.Text = ""
            Me.txtFoco.Text = ""
            Dim listaFamilia As List(Of ValuePair) = Me.DataContext.oListaFamilias
            Me.DataContext.oListaFamilias = Nothing
            Me.DataContext.oListaFamilias = listaFamilia

            ' With the family gone, the action buttons and text boxes stay disabled until another
            ' family is chosen or Limpiar starts a new one.
            Me.cmbFamilia.SelectedValue = ""
            btnBorrar.IsEnabled = False
            btnModifica.IsEnabled = False
            btnAlta.IsEnabled = False
            PermiteText(False)

        End If
    End Sub
    ''' <summary>
    ''' txtID is not included, so the id is not made editable here.
    ''' </summary>
    Private Sub PermiteText(valor As Boolean)
        Me.txtDescripcion.IsEnabled = valor
        Me.txtLind.IsEnabled = valor
        Me.txtDensidad.IsEnabled = valor
        Me.txtFoco.IsEnabled = valor
    End Sub
    ''' <summary>
    ''' Puts the window in new-family mode: it clears the fields, selects a placeholder with an
    ''' empty id that cmbFamilia_SelectionChanged ignores, and leaves only Alta enabled.
    ''' </summary>
    Private Sub Limpiar()

        Me.txtID.Text = ""
        Me.txtDescripcion.Text = ""
        Me.txtLind.Text = ""
        Me.txtDensidad.Text = ""
        Me.txtFoco.Text = ""
        Dim vp As New ValuePair("", "Select")
        Me.cmbFamilia.SelectedItem = vp

        Me.btnAlta.IsEnabled = True
        Me.btnModifica.IsEnabled = False
        Me.btnBorrar.IsEnabled = False
        PermiteText(True)
    End Sub

    Public Sub New()

        ' Llamada necesaria para inicializar el diseñador.
        InitializeComponent()
        Me.btnModifica.IsEnabled = False
        Me.btnBorrar.IsEnabled = False
        Me.btnAlta.IsEnabled = False


        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub

    Private Sub cmbFabricante_SelectionChanged(sender As Object, e As SelectionChangedEventArgs) Handles cmbFabricante.SelectionChanged
        If Me.cmbFabricante.SelectedItem Is Nothing Then
            Return
        End If
        Dim ListaFamilia As List(Of ValuePair) = New List(Of ValuePair)
        Me.DataContext.oListaFamilias.clear()
        ' Val turns a non-numeric id into 0, and 0 disables the filter below so every family is
        ' listed; id 3 keeps only rows whose id_fabricante is 3.
        Dim idFabrica As Integer = Val(Me.cmbFabricante.SelectedItem.Id)
        Dim vp As New ValuePair
        vp.id = ""
        vp.name = Strings.selecciona
        ListaFamilia.Add(vp)
        ' Select() with no filter returns current rows only, so families deleted with Borrar are
        ' left out.
        For Each dr As DataRow In Me.DataContext.dtFamilias.Select()
            If (dr("id_fabricante") <> idFabrica And idFabrica <> 0) Then
                Continue For
            End If

            vp = New ValuePair
            vp.id = dr("id_familia")
            vp.name = dr("descripcion")
            ListaFamilia.Add(vp)
        Next

        ' The first entry is always the placeholder, so the Count > 1 test enables the family
        ' combo only when a real family matches.
        Me.DataContext.oListaFamilias = ListaFamilia
        'filtramos las familias
        If Me.DataContext.oListaFamilias.Count > 1 Then
            Me.cmbFamilia.IsEnabled = True
        Else
            Me.cmbFamilia.IsEnabled = False


        End If
        Me.txtID.Text = ""
        Me.txtDescripcion.Text = ""
        Me.txtLind.Text = ""
        Me.txtDensidad.Text = ""
        Me.txtFoco.Text = ""
        vp = New ValuePair("", "Select")
        Me.cmbFamilia.SelectedItem = vp
    End Sub

    Private Sub ModFamilias_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        ' The manufacturer goes first because its handler rebuilds the family list and resets the
        ' family; selecting the family afterwards finds it in the new list and fills the fields.
        Me.cmbFabricante.SelectedItem = Me.oFabricante
        Me.cmbFamilia.SelectedValue = Me.oFamilia.id


    End Sub

    Private Sub cmbFamilia_SelectionChanged(sender As Object, e As SelectionChangedEventArgs) Handles cmbFamilia.SelectionChanged
        If Me.cmbFamilia.SelectedItem Is Nothing Then
            Return
        End If
        ' The placeholder entry has an empty id and maps to no row, so it leaves the fields as
        ' they are.
        If Me.cmbFamilia.SelectedItem.id = "" Then
            Return
        End If

        Dim ListaFamilia As List(Of ValuePair) = New List(Of ValuePair)
        Me.txtID.Text = Me.cmbFamilia.SelectedItem.Id
        Me.txtDescripcion.Text = Me.cmbFamilia.SelectedItem.Name
        Dim dr() As Data.DataRow

        ' Rows are matched on customer, id and description together; a match fills the numeric
        ' fields and switches to edit mode, disabling Alta.
        dr = Me.DataContext.dtFamilias.Select("id_cliente=" & Model.ModelLocator.GetInstance().DatosConfig.CUSTOMERNO & " AND id_familia='" & Me.txtID.Text & "' AND descripcion='" & Me.txtDescripcion.Text.Replace("'", "''") & "'")

        If dr.Count > 0 Then
            Me.txtLind.Text = dr(0)("lind")
            Me.txtDensidad.Text = dr(0)("densidad")
            Me.txtFoco.Text = dr(0)("foco")
            Me.btnBorrar.IsEnabled = True
            Me.btnModifica.IsEnabled = True
            Me.btnAlta.IsEnabled = False
        End If
        PermiteText(True)
    End Sub
End Class
End Namespace
