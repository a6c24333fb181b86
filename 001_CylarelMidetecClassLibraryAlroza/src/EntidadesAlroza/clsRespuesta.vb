Namespace EntidadesAlroza
''' <summary>
''' Carries a text message plus a result in both String and Integer form. The two results are set
''' independently, so sRetorno and iRetorno need not agree, and iRetorno reads 0 until assigned.
''' </summary>
Public Class clsRespuesta

    Private _Mensaje As String
    Public Property Mensaje() As String
        Get
            Return _Mensaje
        End Get
        Set(ByVal value As String)
            _Mensaje = value
        End Set
    End Property
    Private _sRetorno As String
    Public Property sRetorno() As String
        Get
            Return _sRetorno
        End Get
        Set(ByVal value As String)
            _sRetorno = value
        End Set
    End Property
    Private _iRetorno As Integer
    Public Property iRetorno() As Integer
        Get
            Return _iRetorno
        End Get
        Set(ByVal value As Integer)
            _iRetorno = value
        End Set
    End Property

End Class
End Namespace
