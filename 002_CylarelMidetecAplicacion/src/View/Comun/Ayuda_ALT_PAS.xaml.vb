' On load, sizes the control to a fixed 500 by 210 and shows a resource bitmap chosen by the
' current thread culture. The bitmap is re-encoded to PNG in memory so that a WPF BitmapImage can
' display it.
Imports System.Windows
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Windows.Media.Imaging

Namespace View.Comun
''' <summary>
''' Control que muestra la imagen que indica la altura de pasillo.
''' </summary>
''' <remarks></remarks>
    Public Class Ayuda_ALT_PAS

#Region "Constructores"

        Public Sub New()
            Me.InitializeComponent()
        End Sub

#End Region

#Region "Metodos Privados"
        Private Sub Ayuda_ALT_PAS_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
            Me.Width = 500
            Me.Height = 210
            ' Leaves a 5-unit margin, giving a 495 by 205 image area.
            ImagenAyuda_ALT_PAS.Width = Me.Width - 5
            ImagenAyuda_ALT_PAS.Height = Me.Height - 5
            Dim ms As New MemoryStream
            ' Upper-casing makes the match case-insensitive, so "fr-FR" becomes "FR-FR". Any
            ' culture not listed, such as "de-DE", falls through to the English image.
            Dim strCurrentculture As String = System.Threading.Thread.CurrentThread.CurrentCulture.Name.ToUpper
            If strCurrentculture = "ES-ES" Then
                Aplicacion.Resources.Strings.AyudaAlturaPasillo_ES.Save(ms, ImageFormat.Png)
            ElseIf strCurrentculture = "FR-FR" Then
                Aplicacion.Resources.Strings.AyudaAlturaPasillo_FR.Save(ms, ImageFormat.Png)
            ElseIf strCurrentculture = "PT-PT" Then
                Aplicacion.Resources.Strings.AyudaAlturaPasillo_PT.Save(ms, ImageFormat.Png)
            ElseIf strCurrentculture = "EN-US" Then
                Aplicacion.Resources.Strings.AyudaAlturaPasillo_EN.Save(ms, ImageFormat.Png)
            Else
                Aplicacion.Resources.Strings.AyudaAlturaPasillo_EN.Save(ms, ImageFormat.Png)
            End If
            ' Rewinds after Save; otherwise the decoder would start reading at the end of the
            ' stream.
            ms.Position = 0
            Dim imagenBitmap As New BitmapImage()
            imagenBitmap.BeginInit()
            imagenBitmap.StreamSource = ms
            imagenBitmap.EndInit()
            ' Uniform scales the image to fit the area while keeping its aspect ratio.
            ImagenAyuda_ALT_PAS.Stretch = System.Windows.Media.Stretch.Uniform
            ImagenAyuda_ALT_PAS.Source = imagenBitmap
        End Sub

#End Region
    End Class
End Namespace
