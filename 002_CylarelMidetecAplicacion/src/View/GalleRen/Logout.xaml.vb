' Code-behind for the logout view. It prepares a web-service client from the URLWebServiceBRIDAVIA
' setting, sets the help message on the ModelLocator when the view loads visible, and sends a
' logout for the current customer code.
Imports System.Windows
Imports Cylarel.Midetec.Aplicacion.Modulos

Namespace View.GalleRen
Public Class Logout

    Private sURLVALRIRIA As String = ""
    Private oWS As ValriRia.Service1

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Try
            sURLVALRIRIA = System.Configuration.ConfigurationManager.AppSettings.Item("URLWebServiceBRIDAVIA")
        Catch ex As System.Exception
        End Try

        If Not String.IsNullOrEmpty(sURLVALRIRIA) Then
            oWS = New ValriRia.Service1
            oWS.Url = sURLVALRIRIA
        End If


    End Sub


    Private Sub Bonos_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        ' The help text is set only when the view is visible at load time.
        If Not Me.IsVisible Then
            Return
        End If

        ' Sales organisation "0803" gets the galleren text padded with spaces; any other value
        ' gets a fixed marker string.
        If Model.ModelLocator.GetInstance().AreaVenta.ORG_VENTA = "0803" Then
            Model.ModelLocator.GetInstance().mensaje_ayuda_gestora = " " & Aplicacion.Resources.Strings.galleren & " "
        Else
            Model.ModelLocator.GetInstance().mensaje_ayuda_gestora = "*#@*"

        End If
    End Sub

    Private Sub logout()

        Dim rw As String = ""

        ' oWS exists only when the URL setting was found; the call sends the customer code, client
        ' IP and "ES".
        rw = oWS.LogoutIM(Me.DataContext.CodigoIM, Utilidades.comprobarip(), "ES")

        ' Only the exact reply "OK" counts as success.
        If rw = "OK" Then


            MsgBox(rw)
        Else
            MsgBox("Error en la desconexión")
        End If


    End Sub

End Class
End Namespace
