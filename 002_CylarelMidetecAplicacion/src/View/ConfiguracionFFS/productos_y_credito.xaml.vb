' Shows FFS products and bonus counters, and does so only when the model's Mode is "ALROZAFFS".
' Product rows live in the DataContext's dtProductos. CreaTodoFiltro wraps that table in a
' DataView filtered by the description box and binds it to the grid, and it runs again on every
' keystroke. BuscaBonosFFSCommand fills four bonus text boxes from the first row the DataContext
' returns.
Imports System.Data
Imports System.ComponentModel

Imports System.Web.HttpUtility
Imports Cylarel.Midetec.ClassLibraryAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Archivos
Imports Cylarel.Midetec.ClassLibraryAlroza.Controllers
Imports Cylarel.Midetec.Aplicacion.Modulos
Namespace View.ConfiguracionFFS
Public Class productos_y_credito

    Private oObjetoConsulta As New clsConsultaTablasFFS
    Private oDatatableCambios As New DataTable

    Dim oDataTableFamiliasProductos As DataTable
    Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        oDataTableFamiliasProductos = New DataTable()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
    End Sub
    ''' <summary>
    ''' Reads the ModelLocator singleton on every access instead of caching it.
    ''' </summary>
    Public ReadOnly Property Model() As Aplicacion.Model.ModelLocator
        Get
            Return Aplicacion.Model.ModelLocator.GetInstance()
        End Get
    End Property

    Private Sub BuscaBonosFFSCommand()
        ' Does nothing outside ALROZAFFS mode.
        If Model.Mode <> "ALROZAFFS" Then Exit Sub
        Dim oDataTable As DataTable = Nothing
        Dim nCodRespuesta As Integer
        Dim sMsgRespuesta As String
        Try
            nCodRespuesta = -10
            sMsgRespuesta = ""
            DataContext.BuscaBonosFFSCommand(oDataTable, nCodRespuesta, sMsgRespuesta)
            ' The boxes are cleared after the call, so a failed call, a missing table or an empty
            ' table leaves them blank.
            txtBonusRestantes.Text = ""
            txtBonusLocal.Text = ""
            txtBonusClicks.Text = ""
            txtBonusClicksLocal.Text = ""
            If nCodRespuesta = 0 Then
                If oDataTable Is Nothing Then Exit Sub
                If oDataTable.Rows.Count < 1 Then Exit Sub
                ' Each box gets the column value, or an empty string for DBNull; IIf evaluates
                ' both branches before it chooses one.
                txtBonusRestantes.Text = IIf(Not oDataTable.Rows(0)("bonus_restantes") Is DBNull.Value, oDataTable.Rows(0)("bonus_restantes"), "")
                txtBonusLocal.Text = IIf(Not oDataTable.Rows(0)("bonus_local") Is DBNull.Value, oDataTable.Rows(0)("bonus_local"), "")
                txtBonusClicks.Text = IIf(Not oDataTable.Rows(0)("bonus_clicks") Is DBNull.Value, oDataTable.Rows(0)("bonus_clicks"), "")
                txtBonusClicksLocal.Text = IIf(Not oDataTable.Rows(0)("bonus_clicks_local") Is DBNull.Value, oDataTable.Rows(0)("bonus_clicks_local"), "")

            End If
        Catch ex As Exception
            System.Windows.MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub BuscaProductosFFSCommand()
        ' Reloads the products, applies the filter again, refreshes the grid and then reloads the
        ' bonuses, in that order.
        If Model.Mode <> "ALROZAFFS" Then Exit Sub
        DataContext.BuscaProductosFFSCommand()
        CreaTodoFiltro()
        dtgProductosFFS.Items.Refresh()
        BuscaBonosFFSCommand()
    End Sub

    Private Sub productos_y_credito_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        If Model.Mode <> "ALROZAFFS" Then Exit Sub
        ' Loading stops here once dtProductos exists, so the branches below always fetch, and
        ' later Loaded events keep the current data without filtering it again.
        If DataContext.dtProductos IsNot Nothing Then Exit Sub
        If DataContext.dtProductos Is Nothing Then
            DataContext.BuscaProductosFFSCommand()
        Else
            If DataContext.dtProductos.Rows.Count = 0 Then
                DataContext.BuscaProductosFFSCommand()
            End If
        End If
        CreaTodoFiltro()
        BuscaBonosFFSCommand()
    End Sub

    Private Sub CreaTodoFiltro()
        Dim dataView As New DataView()
        dataView.Table = DataContext.dtProductos
        ' Starting from "True" lets the next condition be added with " and ".
        Dim sFilterExpression = "True"

        Dim sTexto = txtFiltroDescripcion.Text
        sCreaFiltroLike(sTexto)
        ' Only non-blank text adds a LIKE condition on Nombrealternativo; blank text keeps "True",
        ' and every row is shown.
        If Not String.IsNullOrEmpty(txtFiltroDescripcion.Text.Trim()) Then sFilterExpression = sFilterExpression & " and [Nombrealternativo] like '" & sTexto & "'"
        dataView.RowFilter = sFilterExpression
        dtgProductosFFS.ItemsSource = dataView
    End Sub

    ''' <summary>
    ''' Every change to the text rebuilds the DataView, so the filter updates as the user types.
    ''' </summary>
    Private Sub txtFiltroDescripcion_TextChanged1(ByVal sender As System.Object, ByVal e As System.Windows.Controls.TextChangedEventArgs) Handles txtFiltroDescripcion.TextChanged
        CreaTodoFiltro()
    End Sub
End Class
End Namespace
