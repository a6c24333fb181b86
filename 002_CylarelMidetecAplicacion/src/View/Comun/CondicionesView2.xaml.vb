' Shows conditions text downloaded from a web address, either a resource default or one the caller
' passes, and reports whether the user accepted it. Both constructors download the text
' synchronously before the window appears, so a failed download throws out of the constructor.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Shapes
Imports System.Windows.Media.Animation
Imports System.Windows.Input
Imports Cylarel.Midetec.Aplicacion.Resources
Imports System.Text
Imports System.Net


Namespace View.Comun
Partial Public Class CondicionesView2


    ''' <summary>
    ''' True tells the ShowDialog caller the conditions were accepted.
    ''' </summary>
    Private Sub btnAceptar_Click(sender As Object, e As RoutedEventArgs)
        Me.DialogResult = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' False tells the ShowDialog caller they were declined.
    ''' </summary>
    Private Sub btnCancelar_Click(sender As Object, e As RoutedEventArgs)
        Me.DialogResult = False
        Me.Close()
    End Sub


    Private Sub appBar_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        Me.DragMove()
    End Sub

    Sub New()
        ' Inicializar todos los controles
        InitializeComponent()

        textCondiciones.Text = ""

        Dim recurso As Byte() = Nothing


        Dim url As String = Strings.url_condiciones_alroza_new
        ' cargar la url de condiciones

        Using recurso_web As New WebClient

        ' path del recurso
        Dim linkURL As String = url

        ' bajar el recurso
        recurso = recurso_web.DownloadData(linkURL)
        End Using

        ' The bytes are decoded as UTF-8, whatever charset the server declares.
        textCondiciones.Text = Encoding.UTF8.GetString(recurso)

    End Sub

    ''' <summary>
    ''' Same steps as the parameterless constructor, using the caller's address.
    ''' </summary>
    Sub New(ByVal unaURL As String)
        ' Inicializar todos los controles
        InitializeComponent()

        textCondiciones.Text = ""

        Dim recurso As Byte() = Nothing


        Dim url As String = unaURL
        ' cargar la url de condiciones

        Using recurso_web As New WebClient

        ' path del recurso
        Dim linkURL As String = url

        ' bajar el recurso
        recurso = recurso_web.DownloadData(linkURL)
        End Using

        textCondiciones.Text = Encoding.UTF8.GetString(recurso)

    End Sub

End Class
End Namespace
