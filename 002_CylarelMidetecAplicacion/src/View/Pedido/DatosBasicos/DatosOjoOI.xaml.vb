' Initializes the view from its XAML and then sets which fields are visible. The ModelLocator's
' fVisible is applied to this control only when a screen configuration table is present. The
' ALROZAFFS mode then swaps the index label and panel for the material ones.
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
    Partial Public Class DatosOjoOI

        Sub New()

            ' InitializeComponent() se llama para inicializar los componentes definidos en XAML. agregue cualquier otra inicialización después de la llamada a InitializeComponent().
            Me.InitializeComponent()
            ' The named elements only exist after InitializeComponent, so this check must follow
            ' it. A missing table skips the step.
            If ModelLocator.GetInstance().TablaConfiguracionPantallasFFS IsNot Nothing Then
                ModelLocator.GetInstance().fVisible(Me, Me)
            End If
            ' Only an exact, case-sensitive match swaps the fields. Other modes leave the XAML
            ' visibilities untouched.
            If ModelLocator.GetInstance().Mode = "ALROZAFFS" Then
                txtIndice.Visibility = Windows.Visibility.Collapsed
                stackIndice.Visibility = Windows.Visibility.Collapsed
                txtMaterial.Visibility = Windows.Visibility.Visible
                stackMaterial.Visibility = Windows.Visibility.Visible

            End If

        End Sub

    End Class


End Namespace
