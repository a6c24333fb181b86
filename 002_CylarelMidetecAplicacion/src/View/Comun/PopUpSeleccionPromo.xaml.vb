' A popup where the user picks a promo from cmbPromos and closes the window with one of three
' buttons, which leaves "D", "I" or "C" in sBotonSeleccionado for the caller to read. The promo
' list comes from ModelLocator's ListaPromos on the first Activated only. Both Loaded and that
' first Activated set the combo to the Strings.selecciona placeholder.
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.Resources

Namespace View.Comun

Public Class PopUpSeleccionPromo
    Property ClicHyperlink As String
    ''' <summary>
    ''' Stays empty if the window is closed other than through the three buttons.
    ''' </summary>
    Dim _sBotonSeleccionado As String = ""

    ReadOnly Property sBotonSeleccionado As String
        Get
            Return _sBotonSeleccionado
        End Get
    End Property

    Private Sub BotonDerecho_Click(sender As Object, e As RoutedEventArgs)
        _sBotonSeleccionado = "D"
        Close()
    End Sub

    Private Sub BotonIzquierdo_Click(sender As Object, e As RoutedEventArgs)
        _sBotonSeleccionado = "I"
        Close()
    End Sub

    Private Sub BotonCentral_Click(sender As Object, e As RoutedEventArgs)
        _sBotonSeleccionado = "C"
        Close()
    End Sub

    
    Private Sub MoverVentana(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        Me.DragMove()
    End Sub
    Private Sub Hyperlink_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        ' Process.Start opens the ClicHyperlink value with its default shell handler.
        Process.Start(_ClicHyperlink)
    End Sub

    Public Sub New()
        InitializeComponent() 

        ' Add any initialization after the InitializeComponent() call.
        Dim fila As New GridLength(5)
        ' A GridLength of 5 is an absolute size, so this row stays 5 units high whatever its
        ' content.
        filaCliente.Height = fila
    End Sub
    Dim _bListaCargada As Boolean = False
    ''' <summary>
    ''' Activated fires every time the window regains focus, so the list is loaded and the choice
    ''' reset to the placeholder only the first time.
    ''' </summary>
    Private Sub PopUpSeleccionPromo_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        If _bListaCargada Then Return
        _bListaCargada = True
        ' DataContext is late-bound here, so this member is resolved at runtime.
        DataContext.listaPromos = ModelLocator.GetInstance.ListaPromos
        cmbPromos.ItemsSource = DataContext.ListaPromos
        cmbPromos.SelectedValue = Strings.selecciona
    End Sub

    Private Sub PopUpSeleccionPromo_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        cmbPromos.SelectedValue = Strings.selecciona
    End Sub
End Class
End Namespace
