Imports System.Windows
Imports System.Windows.Controls

Namespace View.LorsaRex
Partial Public Class ValoracionOCTView
    Inherits System.Windows.Controls.UserControl

    ''' <summary>
    ''' Named controls such as rbOCT1_0_OD stay Nothing until InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub
End Class
End Namespace
