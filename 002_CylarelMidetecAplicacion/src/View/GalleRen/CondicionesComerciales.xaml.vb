' On load, a visible view with a client sends the data context's CodigoIM and the comprobarip
' result to a web service; any reply other than "OK" calls ChangeWorkFlow(GalleRen) unless
' abiertoLogin is True.
Imports System.ComponentModel
Namespace View.GalleRen
Partial Public Class CondicionesComerciales

    Dim sURLVALRIRIA As String = ""
    Dim oWS As ValriRia.Service1

    Private Sub CondicionesComerciales_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        If Not Me.IsVisible Then Exit Sub
        ' oWS stays Nothing when the URL setting is missing, empty or throws on read, so no call
        ' is made.
        If oWS Is Nothing Then Exit Sub

        Dim sResult As String = ""

        sResult = oWS.MantenerSesionActiva_IP_IM(Me.DataContext.CodigoIM, Modulos.Utilidades.comprobarip())
        If sResult <> "OK" Then
            If Me.DataContext.abiertoLogin = False Then

                Me.DataContext.ChangeWorkFlow(Constantes.Modulos.GalleRen)

            End If

        End If
    End Sub
    Public Sub New()

        MyBase.New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Try
            sURLVALRIRIA = System.Configuration.ConfigurationManager.AppSettings("URLWebServiceBRIDAVIA")
        Catch ex As Exception

        End Try


        If Not String.IsNullOrEmpty(sURLVALRIRIA) Then
            oWS = New ValriRia.Service1()
            oWS.Url = sURLVALRIRIA
        End If

    End Sub

End Class
End Namespace
