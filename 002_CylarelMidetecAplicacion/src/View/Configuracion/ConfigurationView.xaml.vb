' Code-behind for the configuration control: the constructor applies visibility settings from the
' model locator when its screen table exists and binds a new ViewModelConfiguracion. Once loaded
' and visible, it opens the second tab if a password change is pending. A tab focus handler
' reorders the tab headers' Z-index.
Imports System.Windows.Controls
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.ViewModel


Namespace View.Configuracion
''' <summary>
''' Lógica de interacción para ConfigurationView.xaml
''' </summary>
Partial Public Class ConfigurationView
    Inherits UserControl

    Public Sub New()
        ' Llamada necesaria para inicializar los componentes.
        InitializeComponent()

        'con el VALOR por defecto de la 'TablaConfiguracionPantallasFFS.vb'
        If Not (ModelLocator.GetInstance().TablaConfiguracionPantallasFFS Is Nothing) Then
            ModelLocator.GetInstance.fVisible(Me, Me)
        End If

        Me.DataContext = New ViewModelConfiguracion()
    End Sub

    Private Sub ConfigurationView_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        ' A hidden control keeps its current tab.
        If Me.IsVisible = False Then
            Return
        End If

        If ModelLocator.GetInstance.bTieneQueCambiarContrasenya Then
            ' Index 1 is the second tab.
            TabConfiguration.SelectedIndex = 1
        End If
    End Sub

    Private Sub ElTabItemGotFocus(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Panel.SetZIndex(sender, 100)

        'traemos todas las cabeceras
        Dim lab = sender.parent

        For Each elTab In lab.items
            If TypeOf (elTab) Is TabItem Then
                If elTab.tabindex <> sender.tabindex Then
                    ' The focused tab sits at 100, and the others get their index distance from
                    ' it. For example, with the focused tab at index 2, the tab at index 0 gets -2
                    ' and the tab at index 3 gets 1, so both stay below the focused tab.
                    Panel.SetZIndex(elTab, elTab.tabindex - sender.tabindex)
                End If
            End If
        Next
    End Sub

End Class
End Namespace
