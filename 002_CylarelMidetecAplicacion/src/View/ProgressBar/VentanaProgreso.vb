Namespace View.ProgressBar
''' <summary>
''' The wait window with its text only, sized to it in the middle of the screen, for work that its
''' caller runs itself; the caller closes it. The code (-1 here) names no service.
''' </summary>
Public Class VentanaProgreso
    Inherits VentanaEspera

    Public Sub New(ByVal CodigoServicio As Integer, ByVal DescricionServicio As String)
        MyBase.New(CodigoServicio, DescricionServicio)
        SizeToContent = Windows.SizeToContent.WidthAndHeight
        WindowStartupLocation = Windows.WindowStartupLocation.CenterScreen
    End Sub

End Class

''' <summary>
''' The same window shown on a thread of its own while the caller works; the caller ends it by
''' aborting that thread. Its code is ePantallaDeEspera (80).
''' </summary>
Public Class ProgressDialogEspera
    Inherits VentanaProgreso

    Public Sub New(ByVal CodigoServicio As Integer, ByVal DescricionServicio As String)
        MyBase.New(CodigoServicio, DescricionServicio)
    End Sub

End Class
End Namespace
