Namespace Estructuras
''' <summary>
''' Pair of text values, each Nothing until assigned. The setters store the value as given, without
''' trimming or checks.
''' </summary>
Public Class clsZUNL_INET_CLSDEV

    Private _CD_CLS As String
    Public Property CD_CLS() As String
        Get
            Return _CD_CLS
        End Get
        Set(ByVal value As String)
            _CD_CLS = value
        End Set
    End Property
    Private _TX_CLS As String
    Public Property TX_CLS() As String
        Get
            Return _TX_CLS
        End Get
        Set(ByVal value As String)
            _TX_CLS = value
        End Set
    End Property

End Class
End Namespace
