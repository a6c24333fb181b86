' Carries one record of client and e-mail data as plain String properties. Each property passes
' straight through to its private field with no validation, trimming or derived value, so a getter
' returns exactly what was last set, and Nothing before any set.
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras

Namespace EntidadesAlroza
''' <summary>
''' Unlike the Bindable entities in this namespace, this class has no base type and raises no change
''' notification, so a bound view sees new values only when it reads them again.
''' </summary>
Public Class clsLISTAMAIL

    Private _CLIENTE As String

    Public Property CLIENTE() As String
        Get
            Return _CLIENTE
        End Get
        Set(ByVal value As String)
            _CLIENTE = value
        End Set
    End Property



    Private _CONSNUMBER As String
    Public Property CONSNUMBER() As String
        Get
            Return _CONSNUMBER
        End Get
        Set(ByVal value As String)
            _CONSNUMBER = value
        End Set
    End Property


    Private _EMAIL As String
    Public Property EMAIL() As String
        Get
            Return _EMAIL
        End Get
        Set(ByVal value As String)
            _EMAIL = value
        End Set
    End Property

    Private _PARTNEREMPLOYEEID As String
    Public Property PARTNEREMPLOYEEID() As String
        Get
            Return _PARTNEREMPLOYEEID
        End Get
        Set(ByVal value As String)
            _PARTNEREMPLOYEEID = value
        End Set
    End Property

    Private _EMAIL_CURSO As String
    Public Property EMAIL_CURSO() As String
        Get
            Return _EMAIL_CURSO
        End Get
        Set(ByVal value As String)
            _EMAIL_CURSO = value
        End Set
    End Property

    Private _EMAIL_REPARTO As String
    Public Property EMAIL_REPARTO() As String
        Get
            Return _EMAIL_REPARTO
        End Get
        Set(ByVal value As String)
            _EMAIL_REPARTO = value
        End Set
    End Property



End Class
End Namespace
