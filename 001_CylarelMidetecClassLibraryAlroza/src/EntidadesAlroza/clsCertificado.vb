Imports System.Security.Cryptography.X509Certificates

Namespace EntidadesAlroza
''' <summary>
''' This class does not inherit Bindable, so changing Certificado or SUBJECT raises no
''' PropertyChanged event. SUBJECT is a separate field and is neither read from Certificado nor kept
''' in step with it.
''' </summary>
Public Class clsCertificado

    Private _Certificado As X509Certificate2
    Public Property Certificado() As X509Certificate2
        Get
            Return _Certificado
        End Get
        Set(ByVal value As X509Certificate2)
            _Certificado = value
        End Set
    End Property
    Private _SUBJECT As String
    Public Property SUBJECT() As String
        Get
            Return _SUBJECT
        End Get
        Set(ByVal value As String)
            _SUBJECT = value
        End Set
    End Property

End Class
End Namespace
