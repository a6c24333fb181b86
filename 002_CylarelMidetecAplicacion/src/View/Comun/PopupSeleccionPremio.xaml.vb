Imports System.Windows
Imports System.Windows.Controls
Imports Cylarel.Midetec.Aplicacion.Commands
Imports Cylarel.Midetec.Aplicacion.Modulos.Enumeraciones
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports Cylarel.Midetec.Aplicacion.Utils
Imports Microsoft.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports Cylarel.Midetec.Aplicacion.Resources
Imports Cylarel.Midetec.Aplicacion.Model

Namespace View.Comun
Public Class PopUpSeleccionPremio

    Public Property ClicHyperlink As String

    ''' <summary>
    ''' Holds "I", "C" or "D" for the button that closed the dialog, and stays empty if it closed
    ''' any other way.
    ''' </summary>
    Dim _sBotonSeleccionado As String = ""
    ReadOnly Property sBotonSeleccionado As String
        Get
            Return _sBotonSeleccionado
        End Get
    End Property

    ''' <summary>
    ''' Evento que controla lo que sucede al pulsar el boton derecho
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BotonDerecho_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        ' The button is recorded before the check, so after a refused click sBotonSeleccionado is
        ' already "D" while the window stays open.
        _sBotonSeleccionado = "D"

        Dim bPedidoEncontrado As Boolean = False

        ' SELECCION is read through late binding on each item of the grid's current, possibly
        ' filtered, list.
        For Each item In Me.dtgPremios.ItemsSource
            If item.SELECCION Then
                bPedidoEncontrado = True
                Exit For
            End If
        Next
        If Not bPedidoEncontrado Then
            MsgBox(Strings.debe_seleccionar_un_pedido)
            Exit Sub
        End If
        Me.Close()
    End Sub

    Private Sub BotonIzquierdo_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        _sBotonSeleccionado = "I"
        Me.Close()
    End Sub

    Private Sub BotonCentral_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        _sBotonSeleccionado = "C"
        Me.Close()
    End Sub

    ''' <summary>
    ''' Evento que controla el movimiento de la ventana
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MoverVentana(sender As System.Object, e As System.Windows.Input.MouseButtonEventArgs)
        Me.DragMove()
    End Sub

    ''' <summary>
    ''' Evento que lanza el enlace indicado tras hacer clic sobre el mismo
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Hyperlink_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        ' Starts ClicHyperlink with the shell, so it can be any path or URL the system can open.
        System.Diagnostics.Process.Start(_ClicHyperlink)
    End Sub

    ''' <summary>
    ''' The customer row is given a fixed height of 5 device-independent units.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Dim rowDef1 As GridLength = New GridLength(5)
        filaCliente.Height = rowDef1
    End Sub

    ''' <summary>
    ''' Evento que se dispara al hacer clic en el check "OD" de la grid principal
    ''' </summary>
    Private Sub ODSeleccionado_Checked(sender As Object, e As RoutedEventArgs)
        FiltraPorGraduacion()
    End Sub

    ''' <summary>
    ''' Evento que se dispara al hacer clic en el check "OD" de la grid principal
    ''' </summary>
    Private Sub ODSeleccionado_Unchecked(sender As Object, e As RoutedEventArgs)
        FiltraPorGraduacion()
    End Sub

    ''' <summary>
    ''' Evento que se dispara al hacer clic en el check "OI" de la grid principal
    ''' </summary>
    Private Sub OISeleccionado_Checked(sender As Object, e As RoutedEventArgs)
        FiltraPorGraduacion()
    End Sub

    ''' <summary>
    ''' Evento que se dispara al hacer clic en el check "OI" de la grid principal
    ''' </summary>
    Private Sub OISeleccionado_Unchecked(sender As Object, e As RoutedEventArgs)
        FiltraPorGraduacion()
    End Sub

    Private Sub FiltraPorGraduacion()

        Dim lstPremiosFiltrados = New List(Of clsZES_PROM_PREMIOS)

        For Each item In ModelLocator.GetInstance.ListaPromosPremios
            ' Items whose FLAG_GRAD is not "X" are always kept, whatever the prescription and
            ' reference filters hold.
            If item.FLAG_GRAD <> "X" Then
                lstPremiosFiltrados.Add(item)
            Else
                ' Sign and magnitude are joined before Val, so "-" and "2.25" give -2.25. Val
                ' reads only a period as the decimal point and stops at the first character it
                ' cannot parse, so "2,25" reads as 2 and non-numeric text as 0. An empty box
                ' leaves that field unfiltered.
                If Not String.IsNullOrEmpty(esfOD.Text) And Val(esfOD.Text) <> Val(item.Z_SIGNO_ES_OD & item.Z_ESFERA_OD) Then Continue For
                If Not String.IsNullOrEmpty(cilOD.Text) And Val(cilOD.Text) <> Val(item.Z_SIGNO_CL_OD & item.Z_CILINDRO_OD) Then Continue For
                If Not String.IsNullOrEmpty(ejeOD.Text) And Val(ejeOD.Text) <> Val(item.ZEJE_OD) Then Continue For
                If Not String.IsNullOrEmpty(adiOD.Text) And Val(adiOD.Text) <> Val(item.ZADICION_OD) Then Continue For
                ' This is a case-sensitive substring match on the customer reference.
                If Not String.IsNullOrEmpty(ref.Text) And Not item.REF_CLIENT.Contains(ref.Text) Then Continue For
                If Not String.IsNullOrEmpty(esfOI.Text) And Val(esfOI.Text) <> Val(item.Z_SIGNO_ES_OI & item.Z_ESFERA_OI) Then Continue For
                If Not String.IsNullOrEmpty(cilOI.Text) And Val(cilOI.Text) <> Val(item.Z_SIGNO_CL_OI & item.Z_CILINDRO_OI) Then Continue For
                If Not String.IsNullOrEmpty(ejeOI.Text) And Val(ejeOI.Text) <> Val(item.ZEJE_OI) Then Continue For
                If Not String.IsNullOrEmpty(adiOI.Text) And Val(adiOI.Text) <> Val(item.ZADICION_OI) Then Continue For
                lstPremiosFiltrados.Add(item)
            End If
        Next
        ' A new list replaces ItemsSource on every call, so the grid is rebuilt after each
        ' keystroke.
        Me.dtgPremios.ItemsSource = lstPremiosFiltrados

    End Sub

    Private Sub adiOD_TextChanged(sender As Object, e As TextChangedEventArgs) Handles adiOD.TextChanged
        FiltraPorGraduacion()
    End Sub

    Private Sub adiOI_TextChanged(sender As Object, e As TextChangedEventArgs) Handles adiOI.TextChanged
        FiltraPorGraduacion()
    End Sub

    Private Sub cilOD_TextChanged(sender As Object, e As TextChangedEventArgs) Handles cilOD.TextChanged
        FiltraPorGraduacion()
    End Sub

    Private Sub cilOI_TextChanged(sender As Object, e As TextChangedEventArgs) Handles cilOI.TextChanged
        FiltraPorGraduacion()
    End Sub

    Private Sub ejeOD_TextChanged(sender As Object, e As TextChangedEventArgs) Handles ejeOD.TextChanged
        FiltraPorGraduacion()
    End Sub

    Private Sub ejeOI_TextChanged(sender As Object, e As TextChangedEventArgs) Handles ejeOI.TextChanged
        FiltraPorGraduacion()
    End Sub

    Private Sub esfOD_TextChanged(sender As Object, e As TextChangedEventArgs) Handles esfOD.TextChanged
        FiltraPorGraduacion()
    End Sub

    Private Sub esfOI_TextChanged(sender As Object, e As TextChangedEventArgs) Handles esfOI.TextChanged
        FiltraPorGraduacion()
    End Sub

    Private Sub ref_TextChanged(sender As Object, e As TextChangedEventArgs) Handles ref.TextChanged
        FiltraPorGraduacion()
    End Sub

    ''' <summary>
    ''' Each assignment raises TextChanged, so the list is filtered again once per box.
    ''' </summary>
    Private Sub LimpiarFiltros()
        esfOD.Text = ""
        esfOI.Text = ""
        cilOD.Text = ""
        cilOI.Text = ""
        ejeOD.Text = ""
        ejeOI.Text = ""
        adiOD.Text = ""
        adiOI.Text = ""
        ref.Text = ""
    End Sub

    ''' <summary>
    ''' Activated fires every time the window regains focus, so the filter runs again then, not only
    ''' on first show.
    ''' </summary>
    Private Sub PopUpSeleccionPremio_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        FiltraPorGraduacion()
    End Sub

#Region "commands"

    Private _seleccionaPremioCommand As RelayCommand
    Public ReadOnly Property seleccionaPremioCommand() As System.Windows.Input.ICommand
        Get
            If _seleccionaPremioCommand Is Nothing Then
                _seleccionaPremioCommand = New RelayCommand( _
                    AddressOf seleccionaPremioHandler, _
                    AddressOf enableSeleccionaPremio)
            End If

            Return _seleccionaPremioCommand
        End Get
    End Property
    ''' <summary>
    ''' The command can always run.
    ''' </summary>
    Private Function enableSeleccionaPremio() As Boolean
        Return True
    End Function
    ''' <summary>
    ''' Keeps one reward selected by clearing SELECCION on every other item. Items sharing the
    ''' checked item's CLAVE_PREM stay selected.
    ''' </summary>
    Private Sub seleccionaPremioHandler(ByVal [checked] As Boolean)
        If [checked] Then
            Dim errExit As eErrores = eErrores.enumERROR
            Dim strError As String = ""
            Dim item As clsZES_PROM_PREMIOS = dtgPremios.SelectedItem

            Try
                For Each other As clsZES_PROM_PREMIOS In dtgPremios.ItemsSource
                    If other.CLAVE_PREM = item.CLAVE_PREM Then
                        'no tiene logica competir contra si mismo..:)
                    Else
                        other.SELECCION = False
                    End If
                Next

            Catch ex As Exception

            End Try
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Clears SELECCION on every item and then sets it on the current item, if there is one, so
    ''' at most one item is flagged after a selection change.
    ''' </summary>
    Private Sub dtgPremios_SelectionChanged(sender As Object, e As SelectionChangedEventArgs) Handles dtgPremios.SelectionChanged
        For Each xtrm In sender.itemssource
            xtrm.seleccion = False
        Next
        ' A replaced list (filter typed, window reactivated) can leave no current item.
        If sender.currentitem IsNot Nothing Then sender.currentitem.seleccion = True
    End Sub
End Class
End Namespace
