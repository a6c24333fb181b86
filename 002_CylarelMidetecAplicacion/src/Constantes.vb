''' <summary>
''' Constant values the views share. Modulos names, per module with its own tab control, the tab
''' its views send the user back to when the session has expired: GalleRen's login tab is tab 0 of
''' its view (View.GalleRen.GalleRenView).
''' </summary>
Public Class Constantes

    Public Enum Modulos As Integer
        GalleRen = 0
    End Enum

End Class
