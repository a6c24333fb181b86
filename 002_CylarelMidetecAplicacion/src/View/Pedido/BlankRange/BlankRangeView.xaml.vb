' Code-behind for a WPF user control where the user picks a semi-finished blank for each eye from
' two parallel sets of controls, one with the OD suffix and one with the OI suffix. Opening a base
' combo asks the data context for that side's table and base limits. Choosing a base, typing a
' description filter or toggling the optimal-base checkbox rebuilds a DataView row filter over
' that table. Double-clicking a grid row copies its values into the text fields, and every change
' to those fields re-evaluates the shared order's update-button flag. While IgualSuplementos is
' true, values entered on the OD side are copied to the OI side.
Imports System
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media.Animation
Imports System.Windows.Input
Imports Cylarel.Midetec.Aplicacion.View
Imports Cylarel.Midetec.Aplicacion.View.Pedido.FormasEspesores
Imports Cylarel.Midetec.Aplicacion.ViewModel
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.Componentes
Imports Cylarel.Midetec.ClassLibraryAlroza
Imports Microsoft.Windows.Controls
Namespace View.Pedido.BlankRange
''' <summary>
''' DataContext is typed Object, so every member used on Me.DataContext is bound late and resolved
''' at run time. Renaming obtenerBasesFFS, IgualSuplementos, dtST_FFS_OD and the like in the data
''' context will only fail when the handler that uses them runs.
''' </summary>
Public Class BlankRangeView
    Inherits System.Windows.Controls.UserControl
    Dim borrame As FormasEspesoresView = New FormasEspesoresView
#Region "Combobox"
    ''' <summary>
    ''' Asks the data context to load base values each time this drop-down opens.
    ''' </summary>
    Private Sub CustomComboBox_DropDownOpened(ByVal sender As Object, ByVal e As EventArgs)
        If Me.DataContext.obtenerBases() Then
        End If
    End Sub
#End Region

#Region "Control de los botones de actualizar en Studio y semiterminados"
    ''' <summary>
    ''' True only when all four blank fields on the OD side hold text. The text is not trimmed, so a
    ''' field holding only spaces still counts as filled.
    ''' </summary>
    Private Function bTieneDatosEnFFSOD() As Boolean
        If ((Not String.IsNullOrEmpty(txtFRNTOD.Text)) And (Not String.IsNullOrEmpty(txtBACKOD.Text)) And (Not String.IsNullOrEmpty(txtBCTHKOD.Text)) And (Not String.IsNullOrEmpty(txtDIAOD.Text))) Then
            Return True
        Else
            Return False
        End If
    End Function
    Private Function bTieneDatosEnFFSOI() As Boolean
        If ((Not String.IsNullOrEmpty(txtFRNTOI.Text)) And (Not String.IsNullOrEmpty(txtBACKOI.Text)) And (Not String.IsNullOrEmpty(txtBCTHKOI.Text)) And (Not String.IsNullOrEmpty(txtDIAOI.Text))) Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Sets ModelLocator's pedido.bVerBotonActualizar from both eyes. An eye with no prescription
    ''' data counts as satisfied, and an eye with prescription data needs all four of its blank
    ''' fields filled. Every TextChanged handler on those fields calls this, so the flag follows
    ''' each keystroke.
    ''' </summary>
    Private Function bPuedemostrarBotonActualizar() As Boolean
        Dim bResultadoOD As New Boolean
        Dim bResultadoOI As New Boolean
        bResultadoOD = False
        bResultadoOI = False
        If bHayOjoDerecho() Then
            If bTieneDatosEnFFSOD() Then
                bResultadoOD = True
            Else
                bResultadoOD = False
            End If
        Else
            bResultadoOD = True
        End If
        If bHayOjoIzquierdo() Then
            If bTieneDatosEnFFSOI() Then
                bResultadoOI = True
            Else
                bResultadoOI = False
            End If
        Else
            bResultadoOI = True
        End If
        ' Example: the right eye has ESFERA "-1.25" and the left eye is all blank. Then
        ' bResultadoOI is True by default, and the button shows only once FRNT, BACK, BCTHK and
        ' DIA on the OD side are all non-empty.
        If bResultadoOD And bResultadoOI Then
            ModelLocator.GetInstance().pedido.bVerBotonActualizar = True

        Else
            ModelLocator.GetInstance().pedido.bVerBotonActualizar = False
        End If
    End Function
#End Region
#Region " Comprobacion para agregar suplemento 04/02/2009"
    ''' <summary>
    ''' The copy happens on LostFocus rather than on every keystroke, so the OI field takes the
    ''' final OD value once the user leaves the field. Setting txtFRNTOI.Text also fires its
    ''' TextChanged handler and re-evaluates the button.
    ''' </summary>
    Private Sub txtFRNTOD_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles txtFRNTOD.LostFocus
        If Me.DataContext.IgualSuplementos Then
            txtFRNTOI.Text = txtFRNTOD.Text
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Each of the eight blank text fields uses this same pattern: any edit, typed or set from
    ''' code, recomputes the update-button flag.
    ''' </summary>
    Private Sub txtFRNTOD_TextChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.TextChangedEventArgs) Handles txtFRNTOD.TextChanged
        bPuedemostrarBotonActualizar()
    End Sub
    Private Sub txtFRNTOI_TextChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.TextChangedEventArgs) Handles txtFRNTOI.TextChanged
        bPuedemostrarBotonActualizar()
    End Sub
    Private Sub txtDIAOD_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles txtDIAOD.LostFocus
        If Me.DataContext.IgualSuplementos Then
            txtDIAOI.Text = txtDIAOD.Text
        End If
    End Sub
    Private Sub txtDIAOD_TextChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.TextChangedEventArgs) Handles txtDIAOD.TextChanged
        bPuedemostrarBotonActualizar()
        If Me.DataContext.IgualSuplementos Then
        End If
    End Sub
    Private Sub txtDIAOI_TextChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.TextChangedEventArgs) Handles txtDIAOI.TextChanged
        bPuedemostrarBotonActualizar()
    End Sub
    Private Sub txtBACKOD_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles txtBACKOD.LostFocus
        If Me.DataContext.IgualSuplementos Then
            txtBACKOI.Text = txtBACKOD.Text
        End If
    End Sub
    Private Sub txtBACKOD_TextChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.TextChangedEventArgs) Handles txtBACKOD.TextChanged
        bPuedemostrarBotonActualizar()
    End Sub
    Private Sub txtBACKOI_TextChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.TextChangedEventArgs) Handles txtBACKOI.TextChanged
        bPuedemostrarBotonActualizar()
    End Sub
    Private Sub txtBCTHKOD_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles txtBCTHKOD.LostFocus
        If Me.DataContext.IgualSuplementos Then
            txtBCTHKOI.Text = txtBCTHKOD.Text
        End If
    End Sub
    Private Sub txtBCTHKOD_TextChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.TextChangedEventArgs) Handles txtBCTHKOD.TextChanged
        bPuedemostrarBotonActualizar()
    End Sub
    Private Sub txtBCTHKOI_TextChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.TextChangedEventArgs) Handles txtBCTHKOI.TextChanged
        bPuedemostrarBotonActualizar()
    End Sub
    ''' <summary>
    ''' An eye counts as present when at least one of ESFERA, CILINDRO, EJE or ADICION is non-blank
    ''' after trimming. The eye counts as absent only when all four are empty or whitespace.
    ''' </summary>
    Private Function bHayOjoDerecho() As Boolean
        'Aqui comprobamos que si se ha quedado con datos OJO Derecho antes de cargar la nueva foto
        If String.IsNullOrEmpty(ModelLocator.GetInstance().pedido.ojoInDerecho.ESFERA.Trim) And String.IsNullOrEmpty(ModelLocator.GetInstance().pedido.ojoInDerecho.CILINDRO.Trim) And String.IsNullOrEmpty(ModelLocator.GetInstance().pedido.ojoInDerecho.EJE.Trim) And String.IsNullOrEmpty(ModelLocator.GetInstance().pedido.ojoInDerecho.ADICION.Trim) Then
            Return False
        End If
        Return True
    End Function
    Private Function bHayOjoIzquierdo() As Boolean

        'Aqui comprobamos que si se ha quedado con datos OJO Izquierdo antes de cargar la nueva foto
        If String.IsNullOrEmpty(ModelLocator.GetInstance().pedido.ojoInIzquierdo.ESFERA.Trim) And String.IsNullOrEmpty(ModelLocator.GetInstance().pedido.ojoInIzquierdo.CILINDRO.Trim) And String.IsNullOrEmpty(ModelLocator.GetInstance().pedido.ojoInIzquierdo.EJE.Trim) And String.IsNullOrEmpty(ModelLocator.GetInstance().pedido.ojoInIzquierdo.ADICION.Trim) Then
            Return False
        End If
        Return True

    End Function
    ''' <summary>
    ''' Loads the base data for the right eye ("D") and fills the base range fields. The drop-down
    ''' is then kept open or closed depending on the call's result.
    ''' </summary>
    Private Sub cmbBaseNominalOD_DropDownOpened(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBaseNominalOD.DropDownOpened
        Dim bObtenerBases, bListaBases As New Boolean
        Dim clsBases As New ClassLibraryAlroza.EntidadesAlroza.clsConsultaTablasFFS
        bListaBases = False
        bObtenerBases = False
        ' bListaBases and clsBases are passed in so the data context can set the flag and fill the
        ' range values. The fields below are read only when the flag comes back True.
        bObtenerBases = Me.DataContext.obtenerBasesFFS("D", bListaBases, clsBases)
        ' The fields and grid are refreshed only when the grid already has an ItemsSource. Before
        ' the grid is first bound, an open that returns bases leaves the fields untouched.
        If bListaBases And (Not dtgSTOD.ItemsSource Is Nothing) Then
            txtBaseOptimaOD.Text = clsBases.sBaseOptimaOD
            txtMinFRNTOD.Text = clsBases.sMinFRNTOD
            txtMaxFRNTOD.Text = clsBases.sMaxFRNTOD
            txtMinDIAMOD.Text = clsBases.sMinDIAMOD
            dtgSTOD.ItemsSource = Me.DataContext.dtST_FFS_OD.DefaultView
            ' With equal supplements, the OI side is given the right eye's table and the right
            ' eye's optimal base and limits, so both grids list the same rows.
            If Me.DataContext.IgualSuplementos Then
                Me.DataContext.dtST_FFS_OI = Me.DataContext.dtST_FFS_OD
                dtgSTOI.ItemsSource = Me.DataContext.dtST_FFS_OI.DefaultView
                txtBaseOptimaOI.Text = clsBases.sBaseOptimaOD
                txtMinFRNTOI.Text = clsBases.sMinFRNTOD
                txtMaxFRNTOI.Text = clsBases.sMaxFRNTOD
                txtMinDIAMOI.Text = clsBases.sMinDIAMOD
            End If
        End If
        ' Opening is undone when obtenerBasesFFS returns False, so the user sees no list when no
        ' bases were obtained.
        cmbBaseNominalOD.IsDropDownOpen = bObtenerBases
    End Sub
    ''' <summary>
    ''' Left-eye counterpart that uses "I". Unlike the right eye, it does not require the grid to be
    ''' bound first and never copies anything to the other side.
    ''' </summary>
    Private Sub cmbBaseNominalOI_DropDownOpened(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBaseNominalOI.DropDownOpened
        Dim bListaBases As New Boolean
        Dim clsBases As New ClassLibraryAlroza.EntidadesAlroza.clsConsultaTablasFFS
        bListaBases = False
        Dim bObtenerBases As Boolean = Me.DataContext.obtenerBasesFFS("I", bListaBases, clsBases)
        If bListaBases Then
            dtgSTOI.ItemsSource = Me.DataContext.dtST_FFS_OI.DefaultView
            txtBaseOptimaOI.Text = clsBases.sBaseOptimaOI
            txtMinFRNTOI.Text = clsBases.sMinFRNTOI
            txtMaxFRNTOI.Text = clsBases.sMaxFRNTOI
            txtMinDIAMOI.Text = clsBases.sMinDIAMOI
        End If
        ' As for the right eye, the left drop-down stays open only when obtenerBasesFFS returned True.
        cmbBaseNominalOI.IsDropDownOpen = bObtenerBases
    End Sub

    ''' <summary>
    ''' The grid's ItemsSource is a DataView, so SelectedItem is a row view indexed by column name.
    ''' The seven values, including Cantidad, go into the OD fields. Nothing happens when no row is
    ''' selected.
    ''' </summary>
    Private Sub dtgSTOD_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles dtgSTOD.MouseDoubleClick
        Dim sourceRow As Object = dtgSTOD.SelectedItem
        If sourceRow Is Nothing Then Exit Sub

        txtFRNTOD.Text = sourceRow("alroza_semiterminados-frnt")
        txtDIAOD.Text = sourceRow("alroza_semiterminados-dia")
        txtBCTHKOD.Text = sourceRow("alroza_semiterminados-bcthk")
        txtBACKOD.Text = sourceRow("alroza_semiterminados-back")
        txtFabricanteOD.Text = sourceRow("alroza_st_fabricante-desc_Fabricante")
        txtDescripcionOD.Text = sourceRow("alroza_st_familias-descripcion")
        txtCantidadOD.Text = sourceRow("alroza_semiterminados-Cantidad")
        'Aqui comprobamos si esta marcado el Check2 para hacer los mismos baseslanking llenos para los 2 ojos
        If Me.DataContext.IgualSuplementos Then
            ' Setting these OI fields fires their TextChanged handlers, so the update-button flag
            ' is recomputed for the mirrored values too.
            txtFRNTOI.Text = sourceRow("alroza_semiterminados-frnt")
            txtDIAOI.Text = sourceRow("alroza_semiterminados-dia")
            txtBCTHKOI.Text = sourceRow("alroza_semiterminados-bcthk")
            txtBACKOI.Text = sourceRow("alroza_semiterminados-back")
            txtFabricanteOI.Text = sourceRow("alroza_st_fabricante-desc_Fabricante")
            txtDescripcionOI.Text = sourceRow("alroza_st_familias-descripcion")
            txtCantidadOI.Text = sourceRow("alroza_semiterminados-Cantidad")
        End If
    End Sub
    ''' <summary>
    ''' Copies only into the OI fields. A left-eye pick is never mirrored back to the right eye,
    ''' even with equal supplements.
    ''' </summary>
    Private Sub dtgSTOi_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles dtgSTOI.MouseDoubleClick
        Dim sourceRow As Object = dtgSTOI.SelectedItem
        If sourceRow Is Nothing Then Exit Sub

        txtFRNTOI.Text = sourceRow("alroza_semiterminados-frnt")
        txtDIAOI.Text = sourceRow("alroza_semiterminados-dia")
        txtBCTHKOI.Text = sourceRow("alroza_semiterminados-bcthk")
        txtBACKOI.Text = sourceRow("alroza_semiterminados-back")
        txtFabricanteOI.Text = sourceRow("alroza_st_fabricante-desc_Fabricante")
        txtDescripcionOI.Text = sourceRow("alroza_st_familias-descripcion")
        txtCantidadOI.Text = sourceRow("alroza_semiterminados-Cantidad")
    End Sub
    ''' <summary>
    ''' Clears the four blank fields plus maker and description, but leaves Cantidad as it was. Each
    ''' cleared field fires TextChanged, so after a clear the button flag is typically off for an
    ''' eye that has prescription data.
    ''' </summary>
    Private Sub LimpiaControlesOD()
        txtFRNTOD.Text = ""
        txtDIAOD.Text = ""
        txtBCTHKOD.Text = ""
        txtBACKOD.Text = ""
        txtFabricanteOD.Text = ""
        txtDescripcionOD.Text = ""
    End Sub
    Private Sub LimpiaControlesOI()
        txtFRNTOI.Text = ""
        txtDIAOI.Text = ""
        txtBCTHKOI.Text = ""
        txtBACKOI.Text = ""
        txtFabricanteOI.Text = ""
        txtDescripcionOI.Text = ""
    End Sub
    ''' <summary>
    ''' A new base choice first empties the previous pick, then rebinds the grid to a freshly
    ''' filtered view. The optimal-base checkbox is not consulted here, only the combo and the
    ''' description filter.
    ''' </summary>
    Private Sub cmbBaseNominalOD_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs) Handles cmbBaseNominalOD.SelectionChanged
        LimpiaControlesOD()
        Dim vData As ClassLibraryAlroza.EntidadesAlroza.ValuePair = cmbBaseNominalOD.SelectedItem
        If vData Is Nothing Then Exit Sub

        ' A new DataView is built each time rather than changing the table's DefaultView, so this
        ' filter never leaks into other views of the same table.
        Dim dvTrabajaFiltroOD As New DataView
        dvTrabajaFiltroOD.Table = Me.DataContext.dtST_FFS_OD
        ' "True" is a constant expression that lets every row through. It remains the filter when
        ' the selected item has an empty id, for example the "Select" entry.
        Dim sFiltroOD As String = "True"
        If (Not vData.id = "") Then
            'Filtro principal por Base (defecto) Nominal
            sFiltroOD = "[alroza_semiterminados-frnt]='" & Val(vData.name) & "'"
        End If
        'filtro adicional por Descricón de la familia
        Dim sFiltroLike As String = txtFiltroDescripcionOD.Text
        sCreaFiltroLike(sFiltroLike)
        ' Example: base "6" and filter text "pal" give [alroza_semiterminados-frnt]='6' and
        ' [alroza_st_familias-descripcion] like '%PAL%'. A blank filter box adds no LIKE clause.
        If Not String.IsNullOrEmpty(txtFiltroDescripcionOD.Text.Trim) Then sFiltroOD &= " and " & "[alroza_st_familias-descripcion] like '" & sFiltroLike & "'"
        dvTrabajaFiltroOD.RowFilter = sFiltroOD
        dtgSTOD.ItemsSource = dvTrabajaFiltroOD

    End Sub
    Private Sub cmbBaseNominalOI_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs) Handles cmbBaseNominalOI.SelectionChanged
        LimpiaControlesOI()
        Dim vData As ClassLibraryAlroza.EntidadesAlroza.ValuePair = cmbBaseNominalOI.SelectedItem
        If vData Is Nothing Then Exit Sub

        Dim dvTrabajaFiltroOI As New DataView
        dvTrabajaFiltroOI.Table = Me.DataContext.dtST_FFS_OI
        Dim sFiltroOI As String = "True"
        If (Not vData.id = "") Then
            'Filtro principal por Base (defecto) Nominal
            sFiltroOI = "[alroza_semiterminados-frnt]='" & Val(vData.name) & "'"
        End If
        'filtro adicional por Descricón de la familia
        Dim sFiltroLike As String = txtFiltroDescripcionOI.Text
        sCreaFiltroLike(sFiltroLike)
        If Not String.IsNullOrEmpty(txtFiltroDescripcionOI.Text.Trim) Then sFiltroOI &= " and " & "[alroza_st_familias-descripcion] like '" & sFiltroLike & "'"

        dvTrabajaFiltroOI.RowFilter = sFiltroOI
        dtgSTOI.ItemsSource = dvTrabajaFiltroOI
    End Sub

    ''' <summary>
    ''' This rebuilds the filter from the nominal base, or from baseoptima='S' while the Base Optima
    ''' checkbox is checked, and the description.
    ''' </summary>
    Private Sub txtFiltroDescripcionOD_TextChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.TextChangedEventArgs) Handles txtFiltroDescripcionOD.TextChanged
        ' Unlike the selection handler, this runs even with nothing selected in the combo, so
        ' vData is checked for Nothing before it is read.
        Dim vData As ClassLibraryAlroza.EntidadesAlroza.ValuePair = cmbBaseNominalOD.SelectedItem
        Dim dvTrabajaFiltroOD As New DataView
        dvTrabajaFiltroOD.Table = Me.DataContext.dtST_FFS_OD
        Dim sFiltroOD As String = "True"
        If vData IsNot Nothing AndAlso (Not vData.id = "") Then
            'Filtro principal por Base (defecto) Nominal
            sFiltroOD = "[alroza_semiterminados-frnt]='" & Val(vData.name) & "'"
        End If
        ' A checked optimal-base box replaces the nominal-base condition entirely. The description
        ' clause is still appended after it.
        If cbxBaseOptimaOD.IsChecked = True Then sFiltroOD = "baseoptima='S'"
        'filtro adicional por Descricón de la familia
        Dim sFiltroLike As String = txtFiltroDescripcionOD.Text
        sCreaFiltroLike(sFiltroLike)
        If Not String.IsNullOrEmpty(txtFiltroDescripcionOD.Text.Trim) Then sFiltroOD &= " and " & "[alroza_st_familias-descripcion] like '" & sFiltroLike & "'"
        dvTrabajaFiltroOD.RowFilter = sFiltroOD
        dtgSTOD.ItemsSource = dvTrabajaFiltroOD
    End Sub
    ''' <summary>
    ''' Turns user text into a RowFilter LIKE pattern. Quotes are doubled so the string literal
    ''' stays closed, and * becomes the % wildcard. Without any wildcard the text is matched
    ''' anywhere: "pal" becomes "%PAL%", "prog*" becomes "PROG%", and "o'n" becomes "%O''N%".
    ''' RowFilter rejects a wildcard inside the pattern, so the pattern ends there: "pr*og" becomes "PR%".
    ''' </summary>
    Private Sub sCreaFiltroLike(ByRef sFiltro As String)
        sFiltro = sFiltro.Trim.ToUpper
        sFiltro = sFiltro.Replace("'", "''")
        If sFiltro.Contains("*") Then sFiltro = sFiltro.Replace("*", "%")
        If sFiltro.Length > 2 Then
            ' The search starts at index 1, so a wildcard in the first position is never treated
            ' as an inner wildcard. "*pal" becomes "%PAL" and keeps its end-anchored match, while
            ' "pal*" stays "PAL%" because its wildcard is last.
            Dim iComodin As Integer = sFiltro.IndexOf("%", 1)
            If iComodin > 0 AndAlso iComodin < sFiltro.Length - 1 Then sFiltro = sFiltro.Substring(0, iComodin + 1)
        End If
        ' Empty input would become "%%", but every caller adds the LIKE clause only when the
        ' filter box holds non-blank text. Inputs of two characters or fewer skip the truncation
        ' above, so "a*" stays "A%".
        If Not sFiltro.Contains("%") Then sFiltro = "%" & sFiltro.Trim & "%"
    End Sub
    Private Sub txtFiltroDescripcionOI_TextChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.TextChangedEventArgs) Handles txtFiltroDescripcionOI.TextChanged
        Dim vData As ClassLibraryAlroza.EntidadesAlroza.ValuePair = cmbBaseNominalOI.SelectedItem
        Dim dvTrabajaFiltroOI As New DataView
        dvTrabajaFiltroOI.Table = Me.DataContext.dtST_FFS_OI
        Dim sFiltroOI As String = "True"
        If vData IsNot Nothing AndAlso (Not vData.id = "") Then
            'Filtro principal por Base (defecto) Nominal
            sFiltroOI = "[alroza_semiterminados-frnt]='" & Val(vData.name) & "'"
        End If
        If cbxBaseOptimaOI.IsChecked = True Then sFiltroOI = "baseoptima='S'"
        'filtro adicional por Descricón de la familia
        Dim sFiltroLike As String = txtFiltroDescripcionOI.Text
        sCreaFiltroLike(sFiltroLike)
        If Not String.IsNullOrEmpty(txtFiltroDescripcionOI.Text.Trim) Then sFiltroOI &= " and " & "[alroza_st_familias-descripcion] like '" & sFiltroLike & "'"
        dvTrabajaFiltroOI.RowFilter = sFiltroOI
        dtgSTOI.ItemsSource = dvTrabajaFiltroOI
    End Sub
    ''' <summary>
    ''' Checking the box switches the right-eye grid to rows whose baseoptima column is 'S', plus
    ''' any description filter.
    ''' </summary>
    Private Sub cbxBaseOptimaOD_Checked(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles cbxBaseOptimaOD.Checked
        Dim DeseleccionarCombo As New ClassLibraryAlroza.EntidadesAlroza.ValuePair
        DeseleccionarCombo.id = ""
        DeseleccionarCombo.name = "Select"
        ' Only the combo's displayed text changes to "Select". The filter below ignores the
        ' nominal base either way.
        cmbBaseNominalOD.Text = "Select"
        Dim dvTrabajaFiltroOD As New DataView
        dvTrabajaFiltroOD.Table = Me.DataContext.dtST_FFS_OD
        Dim sFiltroOD As String = "baseoptima='S'"
        'filtro adicional por Descricón de la familia
        Dim sFiltroLike As String = txtFiltroDescripcionOD.Text
        sCreaFiltroLike(sFiltroLike)
        If Not String.IsNullOrEmpty(txtFiltroDescripcionOD.Text.Trim) Then sFiltroOD &= " and " & "[alroza_st_familias-descripcion] like '" & sFiltroLike & "'"
        dvTrabajaFiltroOD.RowFilter = sFiltroOD
        dtgSTOD.ItemsSource = dvTrabajaFiltroOD
    End Sub
    Private Sub cbxBaseOptimaOI_Checked(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles cbxBaseOptimaOI.Checked
        Dim DeseleccionarCombo As New ClassLibraryAlroza.EntidadesAlroza.ValuePair
        DeseleccionarCombo.id = ""
        DeseleccionarCombo.name = "Select"
        cmbBaseNominalOI.Text = "Select"
        Dim dvTrabajaFiltroOI As New DataView
        dvTrabajaFiltroOI.Table = Me.DataContext.dtST_FFS_OI
        Dim sFiltroOI As String = "baseoptima='S'"
        'filtro adicional por Descricón de la familia
        Dim sFiltroLike As String = txtFiltroDescripcionOI.Text
        sCreaFiltroLike(sFiltroLike)
        If Not String.IsNullOrEmpty(txtFiltroDescripcionOI.Text.Trim) Then sFiltroOI &= " and " & "[alroza_st_familias-descripcion] like '" & sFiltroLike & "'"
        dvTrabajaFiltroOI.RowFilter = sFiltroOI
        dtgSTOI.ItemsSource = dvTrabajaFiltroOI
    End Sub
    ''' <summary>
    ''' Restores the nominal-base filter when the box is cleared. If the combo has no selected item,
    ''' the handler exits and the grid keeps its baseoptima='S' filter.
    ''' </summary>
    Private Sub cbxBaseOptimaOD_Unchecked(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles cbxBaseOptimaOD.Unchecked
        Dim vData As ClassLibraryAlroza.EntidadesAlroza.ValuePair = cmbBaseNominalOD.SelectedItem
        If vData Is Nothing Then Exit Sub

        Dim dvTrabajaFiltroOD As New DataView
        dvTrabajaFiltroOD.Table = Me.DataContext.dtST_FFS_OD
        Dim sFiltroOD As String = "True"
        If (Not vData.id = "") Then
            'Filtro principal por Base (defecto) Nominal
            sFiltroOD = "[alroza_semiterminados-frnt]='" & Val(vData.name) & "'"
        End If
        'filtro adicional por Descricón de la familia
        Dim sFiltroLike As String = txtFiltroDescripcionOD.Text
        sCreaFiltroLike(sFiltroLike)
        If Not String.IsNullOrEmpty(txtFiltroDescripcionOD.Text.Trim) Then sFiltroOD &= " and " & "[alroza_st_familias-descripcion] like '" & sFiltroLike & "'"
        dvTrabajaFiltroOD.RowFilter = sFiltroOD
        dtgSTOD.ItemsSource = dvTrabajaFiltroOD
    End Sub
    ''' <summary>
    ''' Left-eye counterpart with the same early exit when the OI combo has nothing selected.
    ''' </summary>
    Private Sub cbxBaseOptimaOi_Unchecked(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles cbxBaseOptimaOI.Unchecked
        Dim vData As ClassLibraryAlroza.EntidadesAlroza.ValuePair = cmbBaseNominalOI.SelectedItem
        If vData Is Nothing Then Exit Sub

        Dim dvTrabajaFiltroOI As New DataView
        dvTrabajaFiltroOI.Table = Me.DataContext.dtST_FFS_OI
        Dim sFiltroOI As String = "True"
        If (Not vData.id = "") Then
            'Filtro principal por Base (defecto) Nominal
            sFiltroOI = "[alroza_semiterminados-frnt]='" & Val(vData.name) & "'"
        End If
        'filtro adicional por Descricón de la familia
        Dim sFiltroLike As String = txtFiltroDescripcionOI.Text
        sCreaFiltroLike(sFiltroLike)
        If Not String.IsNullOrEmpty(txtFiltroDescripcionOI.Text.Trim) Then sFiltroOI &= " and " & "[alroza_st_familias-descripcion] like '" & sFiltroLike & "'"
        dvTrabajaFiltroOI.RowFilter = sFiltroOI
        dtgSTOI.ItemsSource = dvTrabajaFiltroOI
    End Sub
    ''' <summary>
    ''' The grids are bound only in ALROZAFFS mode. The tables may still be Nothing here, hence the
    ''' checks.
    ''' </summary>
    Private Sub BlankRangeView_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        ' In any other mode the grids are left unbound here and get their ItemsSource from the
        ' drop-down handlers instead.
        If ModelLocator.GetInstance().Mode <> "ALROZAFFS" Then Exit Sub

        If Me.DataContext.dtST_FFS_OD IsNot Nothing Then
            dtgSTOD.ItemsSource = Me.DataContext.dtST_FFS_OD.DefaultView
        End If
        If Me.DataContext.dtST_FFS_OI IsNot Nothing Then
            dtgSTOI.ItemsSource = Me.DataContext.dtST_FFS_OI.DefaultView
        End If
    End Sub

    ''' <summary>
    ''' Automatic base turns off the right eye's FFS block, and turns off the left eye's block only
    ''' while chkEquals is checked.
    ''' </summary>
    Private Sub chkBaseAutomatica_Checked(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles chkBaseAutomatica.Checked
        Me.DataContext.BloqueFFSODActivo = False
        If chkEquals.IsChecked = True Then
            Me.DataContext.BloqueFFSOIActivo = False
        End If
        ' chkEquals is locked while automatic base is on. Its state at this moment also decides,
        ' in the Unchecked handler, whether the left block is switched back on.
        chkEquals.IsEnabled = False
        ' In automatic mode the button needs only one eye with prescription data, not filled blank
        ' fields. Otherwise the flag is left as it was.
        If bHayOjoDerecho() Or bHayOjoIzquierdo() Then
            ModelLocator.GetInstance().pedido.bVerBotonActualizar = True
        End If
    End Sub
#Region " Comprobacion para agregar suplemento 04/02/2009"
    ''' <summary>
    ''' Reverses the Checked handler. It re-enables the blocks and chkEquals, then applies the full
    ''' rule again, which requires filled blank fields for each eye that has data.
    ''' </summary>
    Private Sub chkBaseAutomatica_Unchecked(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles chkBaseAutomatica.Unchecked
        Me.DataContext.BloqueFFSODActivo = True
        If chkEquals.IsChecked Then
            Me.DataContext.BloqueFFSOIActivo = True
        End If
        chkEquals.IsEnabled = True
        bPuedemostrarBotonActualizar()
    End Sub
#End Region

End Class
End Namespace
