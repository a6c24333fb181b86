''' <summary>
''' The ZaldaNix help window: frmZaldaNix navigates WebBrowser1 to the help page and shows it.
''' </summary>
Public Class Help
    Inherits System.Windows.Forms.Form

    Friend WithEvents WebBrowser1 As New System.Windows.Forms.WebBrowser

    Public Sub New()
        Text = "Ayuda"
        Width = 800
        Height = 600
        WebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Controls.Add(WebBrowser1)
    End Sub

End Class
