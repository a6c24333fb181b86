Imports System.Windows.Controls

Namespace View.Configuracion
''' <summary>
''' Header of a tab of the configuration screen: it shows the tab's title. NombreUSControl (the
''' user control the tab holds) and IconoVolumenDatos (the name of the tab's icon) are kept as set.
''' </summary>
Public Class PestannyaHeader
    Inherits UserControl

    Private ReadOnly txtTitulo As New TextBlock

    Public Property NombreUSControl As String
    Public Property IconoVolumenDatos As String

    Public Property Titulo As String
        Get
            Return txtTitulo.Text
        End Get
        Set(ByVal value As String)
            txtTitulo.Text = value
        End Set
    End Property

    Public Sub New()
        Me.Content = txtTitulo
    End Sub
End Class
End Namespace
