' Configures a SOAP client proxy whose address comes from application settings, and tracks whether
' default credentials were chosen by a caller or set automatically. The constructor turns default
' credentials on for an address that IsLocalFileSystemWebService reports as local. A later move to
' a non-local address turns them off only if no caller has set them.
Namespace SpycaWS

    Partial Public Class SpycaWS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        Public Sub New()
            MyBase.New
            Me.Url = Global.Cylarel.Midetec.Aplicacion.My.MySettings.Default.Alroza_SpycaWS_SpycaWS
            If (Me.IsLocalFileSystemWebService(Me.Url) = True) Then
                Me.UseDefaultCredentials = True
                ' The shadowed setter just marked the flag explicit, so it is reset here to mark
                ' this choice as automatic.
                Me.useDefaultCredentialsSetExplicitly = False
            Else
                Me.useDefaultCredentialsSetExplicitly = True
            End If
        End Sub

        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Default credentials are dropped only when moving from a local address to a
                ' non-local one with no explicit caller choice.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = True) _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = False)) _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = False)) Then
                    MyBase.UseDefaultCredentials = False
                End If
                MyBase.Url = value
            End Set
        End Property

        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any assignment, even True, stops later Url changes from overriding it.
                Me.useDefaultCredentialsSetExplicitly = True
            End Set
        End Property

    End Class

End Namespace
