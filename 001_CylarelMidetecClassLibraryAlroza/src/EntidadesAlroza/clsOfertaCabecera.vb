Imports Cylarel.Midetec.ClassLibraryAlroza.Modulos
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras

Namespace EntidadesAlroza
''' <summary>
''' Holds organisational and client fields, a return message in oRETURN, a set of Integer counters
''' and two dates kept both as Date and as text. It is a plain class, not Bindable, so no member
''' change is announced.
''' </summary>
Public Class clsOfertaCabecera

    Private _ORG_VENTA As String
    Public Property ORG_VENTA() As String
        Get
            Return _ORG_VENTA
        End Get
        Set(ByVal value As String)
            _ORG_VENTA = value
        End Set
    End Property
    Private _CANAL_DIST As String
    Public Property CANAL_DIST() As String
        Get
            Return _CANAL_DIST
        End Get
        Set(ByVal value As String)
            _CANAL_DIST = value
        End Set
    End Property
    Private _SECTOR As String
    Public Property SECTOR() As String
        Get
            Return _SECTOR
        End Get
        Set(ByVal value As String)
            _SECTOR = value
        End Set
    End Property
    Private _CLIENTE As String
    Public Property CLIENTE() As String
        Get
            Return _CLIENTE
        End Get
        Set(ByVal value As String)
            _CLIENTE = value
        End Set
    End Property
    Private _TIPO_MONTURA As String
    Public Property TIPO_MONTURA() As String
        Get
            Return _TIPO_MONTURA
        End Get
        Set(ByVal value As String)
            _TIPO_MONTURA = value
        End Set
    End Property
    Private _TIPO_LLAMADA As String
    Public Property TIPO_LLAMADA() As String
        Get
            Return _TIPO_LLAMADA
        End Get
        Set(ByVal value As String)
            _TIPO_LLAMADA = value
        End Set
    End Property
    ''' <summary>
    ''' Created with the header, so reading oRETURN's members on a new object does not meet Nothing;
    ''' assigning Nothing through the setter undoes that.
    ''' </summary>
    Private _oRETURN As New clsBAPIRET1
    Public Property oRETURN() As clsBAPIRET1
        Get
            Return _oRETURN
        End Get
        Set(ByVal value As clsBAPIRET1)
            _oRETURN = value
        End Set
    End Property
    ''' <summary>
    ''' The Integer counters from iLentes to iValfij default to 0, so an unset counter cannot be
    ''' told from one set to 0. The class checks no range and ties none of them to any list.
    ''' </summary>
    Private _iLentes As Integer
    Public Property iLentes() As Integer
        Get
            Return _iLentes
        End Get
        Set(ByVal value As Integer)
            _iLentes = value
        End Set
    End Property
    Private _iLengra As Integer
    Public Property iLengra() As Integer
        Get
            Return _iLengra
        End Get
        Set(ByVal value As Integer)
            _iLengra = value
        End Set
    End Property
    Private _iLendia As Integer
    Public Property iLendia() As Integer
        Get
            Return _iLendia
        End Get
        Set(ByVal value As Integer)
            _iLendia = value
        End Set
    End Property
    Private _iClaves As Integer
    Public Property iClaves() As Integer
        Get
            Return _iClaves
        End Get
        Set(ByVal value As Integer)
            _iClaves = value
        End Set
    End Property
    Private _iLentra As Integer
    Public Property iLentra() As Integer
        Get
            Return _iLentra
        End Get
        Set(ByVal value As Integer)
            _iLentra = value
        End Set
    End Property
    Private _iLensup As Integer
    Public Property iLensup() As Integer
        Get
            Return _iLensup
        End Get
        Set(ByVal value As Integer)
            _iLensup = value
        End Set
    End Property
    Private _iLendat As Integer
    Public Property iLendat() As Integer
        Get
            Return _iLendat
        End Get
        Set(ByVal value As Integer)
            _iLendat = value
        End Set
    End Property
    Private _iTracab As Integer
    Public Property iTracab() As Integer
        Get
            Return _iTracab
        End Get
        Set(ByVal value As Integer)
            _iTracab = value
        End Set
    End Property
    Private _iSplcab As Integer
    Public Property iSplcab() As Integer
        Get
            Return _iSplcab
        End Get
        Set(ByVal value As Integer)
            _iSplcab = value
        End Set
    End Property
    Private _iSpldat As Integer
    Public Property iSpldat() As Integer
        Get
            Return _iSpldat
        End Get
        Set(ByVal value As Integer)
            _iSpldat = value
        End Set
    End Property
    Private _iValfij As Integer
    Public Property iValfij() As Integer
        Get
            Return _iValfij
        End Get
        Set(ByVal value As Integer)
            _iValfij = value
        End Set
    End Property
    ''' <summary>
    ''' Each date is kept twice, as in clsOferta: the Date setter rewrites the text form and the
    ''' text setter rewrites the Date.
    ''' </summary>
    Private _FECHA_OFT As Date
    Private _FECHA_OFT_SAP As String
    Private _FECHA_NVA As Date
    Private _FECHA_NVA_SAP As String
    ''' <summary>
    ''' Whichever setter of a pair runs last decides both values: setting FECHA_OFT and then
    ''' FECHA_OFT_SAP leaves the Date that String_a_Fecha gives for the text. Before either runs,
    ''' the Date is the type's default of 1 January of year 1 and the text is Nothing. The two
    ''' therefore agree only once one setter has run.
    ''' </summary>
    Public Property FECHA_OFT() As Date
        Get
            Return _FECHA_OFT
        End Get
        Set(ByVal value As Date)
            _FECHA_OFT = value
            ' The Date is stored exactly as given and only the text is derived, through
            ' Utilidades.Fecha_a_String, so its format is whatever that helper writes.
            _FECHA_OFT_SAP = Utilidades.Fecha_a_String(value)
        End Set
    End Property
    Public Property FECHA_OFT_SAP() As String
        Get
            Return _FECHA_OFT_SAP
        End Get
        Set(ByVal value As String)
            _FECHA_OFT_SAP = value
            ' Here the text is stored exactly as given and the Date is derived through
            ' Utilidades.String_a_Fecha. The pair stays in step only while every write goes
            ' through these setters; assigning a private field directly leaves its partner stale.
            _FECHA_OFT = Utilidades.String_a_Fecha(value)
        End Set
    End Property
    ''' <summary>
    ''' FECHA_NVA and FECHA_NVA_SAP form a second pair under the same rules, independent of the
    ''' FECHA_OFT pair.
    ''' </summary>
    Public Property FECHA_NVA() As Date
        Get
            Return _FECHA_NVA
        End Get
        Set(ByVal value As Date)
            _FECHA_NVA = value
            _FECHA_NVA_SAP = Utilidades.Fecha_a_String(value)
        End Set
    End Property
    Public Property FECHA_NVA_SAP() As String
        Get
            Return _FECHA_NVA_SAP
        End Get
        Set(ByVal value As String)
            ' Same order as FECHA_OFT_SAP: the text is kept first, then the Date is rebuilt from
            ' it.
            _FECHA_NVA_SAP = value
            _FECHA_NVA = Utilidades.String_a_Fecha(value)
        End Set
    End Property

End Class
End Namespace
