' Declares an attribute allowed only on methods that tags each one with a message name, fixed by
' the constructor, and an optional parameter type.
Namespace MediatorLib
<AttributeUsage(AttributeTargets.Method)> _
Public Class MediatorMessageSinkAttribute
    Inherits Attribute

    Public Sub New(ByVal messageName As String)
        Message = messageName
    End Sub

    Private _message As String
    Public Property Message() As String
        Get
            Return _message
        End Get
        Private Set(ByVal value As String)
            _message = value
        End Set
    End Property

    Private _parameterType As Type
    ''' <summary>
    ''' Stays Nothing unless it is set as a named argument where the attribute is applied.
    ''' </summary>
    Public Property ParameterType() As Type
        Get
            Return _parameterType
        End Get
        Set(ByVal value As Type)
            _parameterType = value
        End Set
    End Property
End Class
End Namespace
