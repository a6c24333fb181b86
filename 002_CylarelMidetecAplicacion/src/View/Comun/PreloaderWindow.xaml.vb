Namespace View.Comun
''' <summary>
''' Loading window holding only a message text block, with no logic.
''' </summary>
Public Class PreloaderWindow
    Public Sub New()        
        ' This call is required by the designer.        
        InitializeComponent()  
      
        ' Add any initialization after the InitializeComponent() call.  
    End Sub
End Class
End Namespace
