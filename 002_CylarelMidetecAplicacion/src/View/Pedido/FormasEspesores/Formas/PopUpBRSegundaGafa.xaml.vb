Imports Cylarel.Midetec.Aplicacion.Componentes

Namespace View.Pedido.FormasEspesores.Formas
Public Class PopUpBRSegundaGafa
    Inherits System.Windows.Window

    ''' <summary>
    ''' Shared application model from ModelLocator.GetInstance, set in the constructor; the Loaded
    ''' handler reads its frame list, so it must be assigned before the window loads.
    ''' </summary>
    Private Model As Model.ModelLocator

    ''' <summary>
    ''' Sets DialogResult and closes; setting DialogResult works only when the window was opened
    ''' with ShowDialog.
    ''' </summary>
    Private Function btnCancelar_Click() As Object
        DialogResult = False
        Close()
        Return True
    End Function

    Private Function btnContinuar_Click() As Object
        DialogResult = True
        Close()
        Return True
    End Function

    Private Sub appBar_MouseLeftButtonDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        DragMove()
    End Sub


    Private Sub PopUpBRSegundaGafa_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        ' Frames are loaded through the data context only when the model's list is empty, so
        ' reopening the popup reuses the list already loaded.
        If Model.listaMarcaMonturasSegundaGafa.Count = 0 Then
            DataContext.CargaMonturasSegundaGafa()
        End If
        ' One frame per brand starts the chain of brand, model, size and colour.
        cmbSegundaGafaMarca.ItemsSource = Distintos(Model.listaMarcaMonturasSegundaGafa, Function(g) g.MARCA)
        cmbSegundaGafaMarca.IsEnabled = True
    End Sub

    ''' <summary>
    ''' The frame chosen down to its colour; Nothing until then.
    ''' </summary>
    Public ReadOnly Property MonturaElegida As ClassLibraryAlroza.Estructuras.clsZGAFAS
        Get
            Return TryCast(cmbSegundaGafaColores.SelectedItem, ClassLibraryAlroza.Estructuras.clsZGAFAS)
        End Get
    End Property

    ''' <summary>
    ''' Each combo lists the frames that match the choices above it, one entry per value it shows.
    ''' </summary>
    Private Function Distintos(ByVal lista As IEnumerable(Of ClassLibraryAlroza.Estructuras.clsZGAFAS), ByVal campo As Func(Of ClassLibraryAlroza.Estructuras.clsZGAFAS, String)) As List(Of ClassLibraryAlroza.Estructuras.clsZGAFAS)
        ' Keeps the first frame of each group, in order of first appearance: frames (A,m1), (A,m2)
        ' and (B,m1) grouped by MARCA give (A,m1) and (B,m1).
        Return lista.GroupBy(campo).Select(Function(g) g.First()).ToList()
    End Function

    Private Function Filtrados() As IEnumerable(Of ClassLibraryAlroza.Estructuras.clsZGAFAS)
        Dim marca = TryCast(cmbSegundaGafaMarca.SelectedItem, ClassLibraryAlroza.Estructuras.clsZGAFAS)
        Dim modelo = TryCast(cmbSegundaGafaModelos.SelectedItem, ClassLibraryAlroza.Estructuras.clsZGAFAS)
        Dim calibre = TryCast(cmbSegundaGafaCalibres.SelectedItem, ClassLibraryAlroza.Estructuras.clsZGAFAS)
        ' A combo with no selection puts no limit on its field, so the filter narrows only by the
        ' choices made so far.
        Return Model.listaMarcaMonturasSegundaGafa.Where(Function(g) (marca Is Nothing OrElse g.MARCA = marca.MARCA) AndAlso
                                                             (modelo Is Nothing OrElse g.MODELO = modelo.MODELO) AndAlso
                                                             (calibre Is Nothing OrElse g.CALIBRE = calibre.CALIBRE))
    End Function

    Private Sub cmbSegundaGafaMarca_SelectionChanged(sender As Object, e As SelectionChangedEventArgs) Handles cmbSegundaGafaMarca.SelectionChanged
        ' Clearing the lower selection raises that combo's own SelectionChanged, which clears and
        ' refills the combos below it, so changing the brand resets the whole chain underneath.
        cmbSegundaGafaModelos.SelectedItem = Nothing
        cmbSegundaGafaModelos.ItemsSource = Distintos(Filtrados(), Function(g) g.MODELO)
    End Sub

    Private Sub cmbSegundaGafaModelos_SelectionChanged(sender As Object, e As SelectionChangedEventArgs) Handles cmbSegundaGafaModelos.SelectionChanged
        cmbSegundaGafaCalibres.SelectedItem = Nothing
        cmbSegundaGafaCalibres.ItemsSource = Distintos(Filtrados(), Function(g) g.CALIBRE)
    End Sub

    Private Sub cmbSegundaGafaCalibres_SelectionChanged(sender As Object, e As SelectionChangedEventArgs) Handles cmbSegundaGafaCalibres.SelectionChanged
        cmbSegundaGafaColores.SelectedItem = Nothing
        cmbSegundaGafaColores.ItemsSource = Distintos(Filtrados(), Function(g) g.COLOR)
    End Sub

    Private Sub cmbSegundaGafaColores_SelectionChanged(sender As Object, e As SelectionChangedEventArgs) Handles cmbSegundaGafaColores.SelectionChanged
        Dim g = MonturaElegida
        ' Looks up the EAN11 code for the chosen frame; when a change higher up clears the colour,
        ' the field is blanked.
        txtSegundaGafaEAN11.Text = If(g Is Nothing, "", DAO.MonturasDAO.filterEAN11SegundaGafa(g.MARCA, g.MODELO, "G", g.COLOR, g.CALIBRE))
    End Sub

    Public Sub New()
        InitializeComponent()
        Model = Cylarel.Midetec.Aplicacion.Model.ModelLocator.GetInstance()
    End Sub
End Class
End Namespace
