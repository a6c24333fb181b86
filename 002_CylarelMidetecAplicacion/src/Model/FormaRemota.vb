' Holds a date, a trazador string and a text as a plain mutable record; the constructor fills all
' three through the property setters and checks none of them.
Namespace Model
Public Class FormaRemota
    Public Sub New(pfecha As Date, ptrazador As String, ptexto As String)
        Fecha = pfecha
        Trazador = ptrazador
        Texto = ptexto
    End Sub

    ''' <summary>
    ''' Date is a value type, so an unset Fecha holds Date's default rather than Nothing.
    ''' </summary>
    Private _fecha As Date
    Public Property Fecha() As Date
        Get
            Return _fecha
        End Get
        Set(ByVal value As Date)
            _fecha = value
        End Set
    End Property

    Private _trazador As String
    Public Property Trazador() As String
        Get
            Return _trazador
        End Get
        Set(ByVal value As String)
            _trazador = value
        End Set
    End Property

    Private _texto As String
    Public Property Texto() As String
        Get
            Return _texto
        End Get
        Set(ByVal value As String)
            _texto = value
        End Set
    End Property
End Class

End Namespace
