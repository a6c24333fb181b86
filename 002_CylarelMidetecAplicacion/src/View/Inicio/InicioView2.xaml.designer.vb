Namespace View.Inicio

    <Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Public Class InicioView2
        Inherits System.Windows.Controls.UserControl
        Implements System.Windows.Markup.IComponentConnector

        Friend WithEvents btnRealizarPedidos As System.Windows.Controls.Button

        Friend WithEvents btnPedidosRealizados As System.Windows.Controls.Button

        Friend WithEvents btnDevoluciones As System.Windows.Controls.Button

        Friend WithEvents btnRecogidas As System.Windows.Controls.Button

        Friend WithEvents btnRecetasGuardadas As System.Windows.Controls.Button

        Friend WithEvents btnGalleRen As System.Windows.Controls.Button

        Friend WithEvents btnCylarelAcademy As System.Windows.Controls.Button

        Friend WithEvents btnCatalogo As System.Windows.Controls.Button

        Friend WithEvents btnTutoriales As System.Windows.Controls.Button

        Friend WithEvents tabAviso As System.Windows.Controls.Expander

        Friend WithEvents scvNoticias As System.Windows.Controls.ScrollViewer

        Friend WithEvents inicio22 As System.Windows.Controls.Frame

        Private _contentLoaded As Boolean

        '''<summary>
        '''InitializeComponent
        '''</summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub InitializeComponent() Implements System.Windows.Markup.IComponentConnector.InitializeComponent
            If _contentLoaded Then
                Return
            End If
            _contentLoaded = True
            Dim resourceLocater As System.Uri = New System.Uri("/Alroza;component/view/inicio/inicioview2.xaml", System.UriKind.Relative)

            System.Windows.Application.LoadComponent(Me, resourceLocater)
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never), _
         System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Design", "CA1033:InterfaceMethodsShouldBeCallableByChildTypes"), _
         System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Maintainability", "CA1502:AvoidExcessiveComplexity"), _
         System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1800:DoNotCastUnnecessarily")> _
        Public Sub Connect(ByVal connectionId As Integer, ByVal target As Object) Implements System.Windows.Markup.IComponentConnector.Connect
            If (connectionId = 1) Then
                Me.btnRealizarPedidos = CType(target, System.Windows.Controls.Button)
                Return
            End If
            If (connectionId = 2) Then
                Me.btnPedidosRealizados = CType(target, System.Windows.Controls.Button)
                Return
            End If
            If (connectionId = 3) Then
                Me.btnDevoluciones = CType(target, System.Windows.Controls.Button)
                Return
            End If
            If (connectionId = 4) Then
                Me.btnRecogidas = CType(target, System.Windows.Controls.Button)
                Return
            End If
            If (connectionId = 5) Then
                Me.btnRecetasGuardadas = CType(target, System.Windows.Controls.Button)
                Return
            End If
            If (connectionId = 6) Then
                Me.btnGalleRen = CType(target, System.Windows.Controls.Button)
                Return
            End If
            If (connectionId = 7) Then
                Me.btnCylarelAcademy = CType(target, System.Windows.Controls.Button)
                Return
            End If
            If (connectionId = 8) Then
                Me.btnCatalogo = CType(target, System.Windows.Controls.Button)
                Return
            End If
            If (connectionId = 9) Then
                Me.btnTutoriales = CType(target, System.Windows.Controls.Button)
                Return
            End If
            If (connectionId = 10) Then
                Me.tabAviso = CType(target, System.Windows.Controls.Expander)
                Return
            End If
            If (connectionId = 11) Then
                Me.scvNoticias = CType(target, System.Windows.Controls.ScrollViewer)
                Return
            End If
            If (connectionId = 12) Then
                Me.inicio22 = CType(target, System.Windows.Controls.Frame)
                Return
            End If
            Me._contentLoaded = True
        End Sub
    End Class
End Namespace
