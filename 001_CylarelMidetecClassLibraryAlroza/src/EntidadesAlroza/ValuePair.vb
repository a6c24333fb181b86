Namespace EntidadesAlroza
''' <summary>
''' A code (id) and its text (name). Two pairs are equal when their codes are, so a pair made from
''' a code, as (code, code), finds the list's entry of that code.
''' </summary>
Public Class ValuePair

    Private _id As String
    Public Property id() As String
        Get
            Return _id
        End Get
        Set(ByVal value As String)
            _id = value
        End Set
    End Property
    Private _name As String
    Public Property name() As String
        Get
            Return _name
        End Get
        Set(ByVal value As String)
            _name = value
        End Set
    End Property
    Private _oObjetoACargar As Object
    Public Property oObjetoACargar() As Object
        Get
            Return _oObjetoACargar
        End Get
        Set(ByVal value As Object)
            _oObjetoACargar = value
        End Set
    End Property
    Public Sub New()
    End Sub

    Public Sub New(ByVal id As String, ByVal name As String)
        _id = id
        _name = name
    End Sub

    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        Return TypeOf obj Is ValuePair AndAlso String.Equals(_id, DirectCast(obj, ValuePair)._id)
    End Function

    Public Overrides Function GetHashCode() As Integer
        Return If(_id Is Nothing, 0, _id.GetHashCode())
    End Function

End Class
End Namespace
