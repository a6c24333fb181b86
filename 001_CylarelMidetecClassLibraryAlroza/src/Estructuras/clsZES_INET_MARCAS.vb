' A plain data holder with thirteen String fields and one Integer field, each exposed through a
' property that reads and writes its backing field unchanged. A new instance leaves the strings as
' Nothing and CLAVEMONTURA as 0. Callers that need empty strings instead must call MARCAS_INIT,
' which resets every field in place. MARCAS_INIT can also be used to clear an instance for reuse.
Namespace Estructuras
Public Class clsZES_INET_MARCAS
    Private _MARCA As String
    Private _MODELO As String
    Private _CALIBRE As String
    Private _PUENTE As String
    Private _TIPO_MONTURA As String
    Private _BISEL As String
    Private _ORIENTACION As String
    ''' <summary>
    ''' CLAVEMONTURA is the only numeric field, and both a new instance and MARCAS_INIT leave it at
    ''' 0, so a value of 0 cannot show whether it was ever set.
    ''' </summary>
    Private _CLAVEMONTURA As Integer
    ''' <summary>
    ''' ANCHURABOX and ALTURABOX are held as String, so nothing here parses or range-checks them,
    ''' and any text, including "", is kept exactly as assigned.
    ''' </summary>
    Private _ANCHURABOX As String
    Private _ALTURABOX As String
    ''' <summary>
    ''' The four FLAG_ fields are Strings, not Booleans, and this class enforces no set of allowed
    ''' values for them.
    ''' </summary>
    Private _FLAG_RDMSP As String
    Private _FLAG_RDMTP As String
    Private _FLAG_RDMIF As String
    Private _FLAG_COMPLETO As String

    ''' <summary>
    ''' None of the properties validates or trims its value, so Nothing, "" and any other string are
    ''' stored as given.
    ''' </summary>
    Public Property MARCA() As String
        Get
            Return _MARCA
        End Get
        Set(ByVal value As String)
            _MARCA = value
        End Set
    End Property
    Public Property MODELO() As String
        Get
            Return _MODELO
        End Get
        Set(ByVal value As String)
            _MODELO = value
        End Set
    End Property
    Public Property CALIBRE() As String
        Get
            Return _CALIBRE
        End Get
        Set(ByVal value As String)
            _CALIBRE = value
        End Set
    End Property
    Public Property PUENTE() As String
        Get
            Return _PUENTE
        End Get
        Set(ByVal value As String)
            _PUENTE = value
        End Set
    End Property
    Public Property TIPO_MONTURA() As String
        Get
            Return _TIPO_MONTURA
        End Get
        Set(ByVal value As String)
            _TIPO_MONTURA = value
        End Set
    End Property
    Public Property BISEL() As String
        Get
            Return _BISEL
        End Get
        Set(ByVal value As String)
            _BISEL = value
        End Set
    End Property
    Public Property ORIENTACION() As String
        Get
            Return _ORIENTACION
        End Get
        Set(ByVal value As String)
            _ORIENTACION = value
        End Set
    End Property
    Public Property CLAVEMONTURA() As Integer
        Get
            Return _CLAVEMONTURA
        End Get
        Set(ByVal value As Integer)
            _CLAVEMONTURA = value
        End Set
    End Property
    Public Property ANCHURABOX() As String
        Get
            Return _ANCHURABOX
        End Get
        Set(ByVal value As String)
            _ANCHURABOX = value
        End Set
    End Property
    Public Property ALTURABOX() As String
        Get
            Return _ALTURABOX
        End Get
        Set(ByVal value As String)
            _ALTURABOX = value
        End Set
    End Property
    Public Property FLAG_RDMSP() As String
        Get
            Return _FLAG_RDMSP
        End Get
        Set(ByVal value As String)
            _FLAG_RDMSP = value
        End Set
    End Property
    Public Property FLAG_RDMTP() As String
        Get
            Return _FLAG_RDMTP
        End Get
        Set(ByVal value As String)
            _FLAG_RDMTP = value
        End Set
    End Property
    Public Property FLAG_RDMIF() As String
        Get
            Return _FLAG_RDMIF
        End Get
        Set(ByVal value As String)
            _FLAG_RDMIF = value
        End Set
    End Property
    Public Property FLAG_COMPLETO() As String
        Get
            Return _FLAG_COMPLETO
        End Get
        Set(ByVal value As String)
            _FLAG_COMPLETO = value
        End Set
    End Property
#Region "METODOS"
    ''' <summary>
    ''' Each assignment goes through its property and is independent of the others, so the order of
    ''' the lines has no effect. The flags being set in a different order from their declarations
    ''' changes nothing. After this call no String property returns Nothing.
    ''' </summary>
    Public Sub MARCAS_INIT()
        Me.MARCA = ""
        Me.MODELO = ""
        Me.CALIBRE = ""
        Me.PUENTE = ""
        Me.TIPO_MONTURA = ""
        Me.BISEL = ""
        Me.ORIENTACION = ""
        Me.CLAVEMONTURA = 0
        Me.ANCHURABOX = ""
        Me.ALTURABOX = ""
        Me.FLAG_COMPLETO = ""
        Me.FLAG_RDMIF = ""
        Me.FLAG_RDMSP = ""
        Me.FLAG_RDMTP = ""
    End Sub

#End Region


End Class
End Namespace
