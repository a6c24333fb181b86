' A dialog with three buttons that records which one closed it as a one-letter code, readable
' afterwards through sBotonSeleccionado. Its hyperlink passes ClicHyperlink to Process.Start, and
' pressing a mouse button on the element wired to MoverVentana drags the window.
Imports System.Windows
Imports System.Windows.Input

Namespace View.Comun
    ''' <summary>
    ''' Interaction logic for PopUpMsgBoxRepColor.xaml
    ''' </summary>
    Partial Public Class PopUpMsgBoxRepColor

        Public Property ClicHyperlink As String

        ''' <summary>
        ''' Starts empty, so a caller reading sBotonSeleccionado sees "" when the window was closed
        ''' without any of the three buttons.
        ''' </summary>
        Private _sBotonSeleccionado As String = ""
        Public ReadOnly Property sBotonSeleccionado As String
            Get
                Return _sBotonSeleccionado
            End Get

        End Property

        Private Sub BotonDerecho_Click(sender As Object, e As RoutedEventArgs)
            ' Each button stores its code ("D", "I" or "C") before Close, so the value is already
            ' set when the caller resumes.
            Me._sBotonSeleccionado = "D"
            Me.Close()
        End Sub

        Private Sub BotonIzquierdo_Click(sender As Object, e As RoutedEventArgs)
            Me._sBotonSeleccionado = "I"
            Me.Close()
        End Sub

        Private Sub BotonCentral_Click(sender As Object, e As RoutedEventArgs)
            Me._sBotonSeleccionado = "C"
            Me.Close()
        End Sub

        Private Sub MoverVentana(sender As Object, e As MouseButtonEventArgs)
            Me.DragMove()
        End Sub

        Private Sub Hyperlink_Click(sender As Object, e As RoutedEventArgs)
            ' ClicHyperlink must be set before the link is clicked, because its value is handed to
            ' Process.Start as it stands.
            System.Diagnostics.Process.Start(Me._ClicHyperlink)
        End Sub
        Public Sub New()
            MyBase.New()

            'Este llamada es exigida por el diseñador.
            InitializeComponent()

            ' The row named filaCliente exists only after InitializeComponent, so its fixed height
            ' of 5 can be set only here.
            Dim altura As New GridLength(5)
            Me.filaCliente.Height = altura

            'Agregue el código de inicialización después de la llamada a InitializeComponent().

        End Sub
    End Class
End Namespace
