' Builds the view from its XAML and then decides which fields it shows. If the shared ModelLocator
' holds a screen configuration table, the control goes through fVisible. In the ALROZAFFS mode,
' the index label and panel collapse and the material label and panel appear.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Media.Animation
Imports Cylarel.Midetec.Aplicacion.Properties
Imports AlroZawork5
Imports Cylarel.Midetec.Aplicacion.EventModel
Imports Cylarel.Midetec.Aplicacion.Componentes
Imports Cylarel.Midetec.Aplicacion.Model

Namespace View.Pedido.DatosBasicos
    Partial Public Class DatosOjoOD
        Sub New()
            ' InitializeComponent() se llama para inicializar los componentes definidos en XAML. agregue cualquier otra inicialización después de la llamada a InitializeComponent().
            Me.InitializeComponent()
            ' This runs after InitializeComponent so the named elements already exist. With no
            ' table loaded, the configuration step is skipped.
            If ModelLocator.GetInstance().TablaConfiguracionPantallasFFS IsNot Nothing Then
                ModelLocator.GetInstance().fVisible(Me, Me)
            End If
            ' The match is exact and case-sensitive. Any other mode keeps the visibilities set in
            ' XAML.
            If ModelLocator.GetInstance().Mode = "ALROZAFFS" Then
                txtIndice.Visibility = Windows.Visibility.Collapsed
                stackIndice.Visibility = Windows.Visibility.Collapsed
                txtMaterial.Visibility = Windows.Visibility.Visible
                stackMaterial.Visibility = Windows.Visibility.Visible

            End If
        End Sub

    End Class

End Namespace
