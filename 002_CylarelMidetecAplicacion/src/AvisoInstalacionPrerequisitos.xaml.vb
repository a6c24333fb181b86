Imports System.Windows

''' <summary>
''' Vista que muestra el aviso de instalación de prerrequisitos.
''' </summary>
''' <remarks></remarks>
Public Class AvisoInstalacionPrerequisitos

#Region "Constructores"

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Wired to the Aceptar button in the XAML; it only closes this notice window.
    ''' </summary>
    Private Sub OjoDerecho_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Me.Close()
    End Sub


#End Region
End Class
