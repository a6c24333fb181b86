Namespace View.Comun

''' <summary>
''' Frame details tooltip; the class holds nothing beyond initialisation.
''' </summary>
Public Class ToolTipMontura

    Public Sub New
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

End Class
End Namespace
