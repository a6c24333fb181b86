' Code-behind for a WPF view where a second frame is chosen for an order. When the view becomes
' visible and the order's CABFRM.ORIGEN_DATOS is "G", it makes sure the second-frame brand list in
' the shared ModelLocator is filled through the DataContext, then enables the brand combo. It also
' shows the clips tab in the hosting MainView and refreshes that tab's brand list. Pressing Enter
' in the EAN field looks the code up through MonturasDAO and either fills the frame combos and
' bridge from the result or resets them to placeholders.
#Region "Imports"

Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Data
Imports System.Windows.Media
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Collections.Generic
Imports Cylarel.Midetec.Aplicacion.Componentes
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.DAO

#End Region

Namespace View.Pedido.FormasEspesores.Formas
Public Class FormaSegundaGafa

#Region "Propiedades"

#End Region

    Private Sub CustomComboBox_SelectionChanged(sender As System.Object, e As System.Windows.Controls.SelectionChangedEventArgs)

    End Sub

#Region "Capturar Cambios"

    Private Sub FormaSegundaGafa_IsVisibleChanged(sender As System.Object, e As System.Windows.DependencyPropertyChangedEventArgs) Handles Me.IsVisibleChanged
        ' The order comes from the ModelLocator singleton, so this view reads the same order
        ' object other views use.
        Dim pedido As clsPedido = ModelLocator.GetInstance().pedido

        If pedido.CABFRM.ORIGEN_DATOS = "G" Then
            ' Frames are loaded only while the shared list is empty, so hiding and showing the
            ' view again does not reload them.
            If ModelLocator.GetInstance().listaMarcaMonturasSegundaGafa.Count = 0 Then
                DataContext.CargaMonturasSegundaGafa()
            End If
            cmbSegundaGafaMarca.IsEnabled = True
        End If
        ' The second pair's clip-ons have their own tab (MainWorkFlow 3) while the source is "G".
        ' Picking "G" loads the clips with the second-pair frames, so the tab's Loaded finds them
        ' loaded and leaves its brand combo as it is: it is filled and enabled here.
        Dim wnd As MainView = TryCast(Window.GetWindow(Me), MainView)
        ' TryCast returns Nothing when the view is not hosted in a MainView, and the clips tab is
        ' then left alone.
        If wnd IsNot Nothing Then
            ' Any source other than "G" collapses the clips tab, which hides it from a previous
            ' "G" selection.
            wnd.viewPedido.tabClipsSegundaGafa.Visibility = If(pedido.CABFRM.ORIGEN_DATOS = "G", Visibility.Visible, Visibility.Collapsed)
            If pedido.CABFRM.ORIGEN_DATOS = "G" Then
                wnd.viewPedido.frmClipsSegundaGafa.RefrescaListaMarcasClips()
                wnd.viewPedido.frmClipsSegundaGafa.cmbClipsMarca.IsEnabled = True
            End If
        End If

        If pedido.bEsMaxima Then

            If pedido.CABFRM.ORIGEN_DATOS = "M" AndAlso (pedido.CABFRM.TIPO_MONTURA <> "I" And pedido.CABFRM.TIPO_MONTURA <> "N") Then
            End If
        End If
    End Sub

#End Region

#Region "comboBoxes segunda gafa"

    Private Sub cmbSegundaGafaModelos_SourceUpdated(sender As System.Object, e As System.Windows.Data.DataTransferEventArgs) Handles cmbSegundaGafaModelos.SourceUpdated

    End Sub

#End Region

    Private Sub txtSegundaGafaEAN11_KeyDown(sender As System.Object, e As System.Windows.Input.KeyEventArgs) Handles txtSegundaGafaEAN11.KeyDown

        ' Only Enter starts the lookup; other keys just edit the text.
        If e.Key = Key.Enter Then
            'BUSCAR DATOS
            Dim dt As List(Of clsZGAFAS) = MonturasDAO.BuscaDatosSegundaGafa(txtSegundaGafaEAN11.Text)

            ' When several rows match the code, only the first row is used.
            If dt.Count > 0 Then
                'seleccionar marca modelo y color si coinciden algunos de estos
                'con los que ya existen
                cmbSegundaGafaMarca.SelectedItem = dt(0).MARCA
                cmbSegundaGafaModelos.SelectedItem = dt(0).MODELO
                cmbSegundaGafaColores.SelectedItem = dt(0).COLOR
                cmbSegundaGafaCalibres.SelectedItem = dt(0).CALIBRE
                nsPuente.Value = dt(0).PUENTE
            Else
                ' With no match, every combo goes back to the "Selecciona" placeholder and the
                ' bridge value is cleared, so no stale frame data remains.
                cmbSegundaGafaMarca.SelectedItem = "Selecciona"
                cmbSegundaGafaModelos.SelectedItem = "Selecciona"
                cmbSegundaGafaColores.SelectedItem = "Selecciona"
                cmbSegundaGafaCalibres.SelectedItem = "Selecciona"

                nsPuente.Value = ""

            End If
        End If

    End Sub

    Private Sub FormaSegundaGafa_Loaded(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        If ModelLocator.GetInstance().VieneDeDuplicar Then

        End If
    End Sub
End Class
End Namespace
