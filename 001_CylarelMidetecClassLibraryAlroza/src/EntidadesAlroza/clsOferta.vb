' Holds the request and result data for an offer: client and sales keys with a zero-padded
' CLIENTESAP, two dates each kept both as a Date and as text, a clsBAPIRET1 return record, many
' typed result lists, and a few loose public fields. The setters keep each date pair in step by
' writing the other backing field through Utilidades conversions. Oferta_INIT puts the keys,
' dates, return record and client back to fixed starting values. It leaves the lists and the
' public fields as they are, so a reused instance keeps their earlier contents.
Imports Cylarel.Midetec.ClassLibraryAlroza.Modulos
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras

Namespace EntidadesAlroza
Public Class clsOferta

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


    ''' <summary>
    ''' The Date and String fields of each pair are written together by the setters below, so the
    ''' two forms of a date stay consistent as long as every write goes through the properties.
    ''' </summary>
    Private _FECHA_OFT As Date
    Private _FECHA_OFT_SAP As String
    Private _FECHA_NVA As Date
    Private _FECHA_NVA_SAP As String
    Public ReadOnly Property CLIENTESAP() As String
        Get
            ' A positive Val result left-pads the client number to 10 characters, so "345" becomes
            ' "0000000345". Non-numeric or non-positive values are returned as stored.
            If Val(_CLIENTE) > 0 Then
                Return Right(StrDup(10, "0") & _CLIENTE, 10)
            Else
                Return _CLIENTE
            End If
        End Get
    End Property

    Public Property FECHA_OFT() As Date
        Get
            Return _FECHA_OFT
        End Get
        Set(ByVal value As Date)
            _FECHA_OFT = value
            ' The setter writes _FECHA_OFT_SAP directly rather than through FECHA_OFT_SAP; going
            ' through the property would call back into FECHA_OFT and recurse without end.
            _FECHA_OFT_SAP = Utilidades.Fecha_a_String(value)

        End Set
    End Property
    Public Property FECHA_OFT_SAP() As String
        Get
            Return _FECHA_OFT_SAP
        End Get
        Set(ByVal value As String)
            _FECHA_OFT_SAP = value
            ' Whatever String_a_Fecha returns for the text becomes the Date half, so both halves
            ' reflect the last assignment made to either property.
            _FECHA_OFT = Utilidades.String_a_Fecha(value)
        End Set
    End Property
    Public Property FECHA_NVA() As Date
        Get
            Return _FECHA_NVA
        End Get
        Set(ByVal value As Date)
            _FECHA_NVA = value
            ' Same pairing as FECHA_OFT: the Date setter refreshes the text field, and the text
            ' setter below refreshes the Date field.
            _FECHA_NVA_SAP = Utilidades.Fecha_a_String(value)
        End Set
    End Property
    Public Property FECHA_NVA_SAP() As String
        Get
            Return _FECHA_NVA_SAP
        End Get
        Set(ByVal value As String)
            _FECHA_NVA_SAP = value
            _FECHA_NVA = Utilidades.String_a_Fecha(value)
        End Set
    End Property
    ''' <summary>
    ''' Created with the instance so that Oferta_INIT can reset its fields in place; replacing it
    ''' with Nothing makes the next Oferta_INIT throw.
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
    ''' Every result list starts empty and is replaced by reference through its setter; Oferta_INIT
    ''' does not clear any of them.
    ''' </summary>
    Private _listOFT_LENTES As New List(Of clsZOFT_INET_LENTES)
    Public Property listOFT_LENTES() As List(Of clsZOFT_INET_LENTES)
        Get
            Return _listOFT_LENTES
        End Get
        Set(ByVal value As List(Of clsZOFT_INET_LENTES))
            _listOFT_LENTES = value
        End Set
    End Property


    Private _listOFT_LENGRA As New List(Of clsZOFT_INET_LENGRA)
    Public Property listOFT_LENGRA() As List(Of clsZOFT_INET_LENGRA)
        Get
            Return _listOFT_LENGRA
        End Get
        Set(ByVal value As List(Of clsZOFT_INET_LENGRA))
            _listOFT_LENGRA = value
        End Set
    End Property


    Private _listOFT_LENDIA As New List(Of clsZOFT_INET_LENDIA)

    Public Property listOFT_LENDIA() As List(Of clsZOFT_INET_LENDIA)
        Get
            Return _listOFT_LENDIA
        End Get
        Set(ByVal value As List(Of clsZOFT_INET_LENDIA))
            _listOFT_LENDIA = value
        End Set
    End Property

    Private _listOFT_CLAVES As New List(Of clsZOFT_INET_CLAVES)
    Public Property listOFT_CLAVES() As List(Of clsZOFT_INET_CLAVES)
        Get
            Return _listOFT_CLAVES
        End Get
        Set(ByVal value As List(Of clsZOFT_INET_CLAVES))
            _listOFT_CLAVES = value
        End Set
    End Property

    Private _listOFT_LENTRA As New List(Of clsZOFT_INET_LENTRA)
    Public Property listOFT_LENTRA() As List(Of clsZOFT_INET_LENTRA)
        Get
            Return _listOFT_LENTRA
        End Get
        Set(ByVal value As List(Of clsZOFT_INET_LENTRA))
            _listOFT_LENTRA = value
        End Set
    End Property

    Private _listOFT_LENSUP As New List(Of clsZOFT_INET_LENSUP)
    Public Property listOFT_LENSUP() As List(Of clsZOFT_INET_LENSUP)
        Get
            Return _listOFT_LENSUP
        End Get
        Set(ByVal value As List(Of clsZOFT_INET_LENSUP))
            _listOFT_LENSUP = value
        End Set
    End Property

    Private _listOFT_LENDAT As New List(Of clsZOFT_INET_LENDAT)
    Public Property listOFT_LENDAT() As List(Of clsZOFT_INET_LENDAT)
        Get
            Return _listOFT_LENDAT
        End Get
        Set(ByVal value As List(Of clsZOFT_INET_LENDAT))
            _listOFT_LENDAT = value
        End Set
    End Property

    Private _listOFT_TRACAB As New List(Of clsZOFT_INET_TRACAB)
    Public Property listOFT_TRACAB() As List(Of clsZOFT_INET_TRACAB)
        Get
            Return _listOFT_TRACAB
        End Get
        Set(ByVal value As List(Of clsZOFT_INET_TRACAB))
            _listOFT_TRACAB = value
        End Set
    End Property

    Private _listOFT_SPLCAB As New List(Of clsZOFT_INET_SPLCAB)
    Public Property listOFT_SPLCAB() As List(Of clsZOFT_INET_SPLCAB)
        Get
            Return _listOFT_SPLCAB
        End Get
        Set(ByVal value As List(Of clsZOFT_INET_SPLCAB))
            _listOFT_SPLCAB = value
        End Set
    End Property

    Private _listOFT_SPLDAT As New List(Of clsZOFT_INET_SPLDAT)
    Public Property listOFT_SPLDAT() As List(Of clsZOFT_INET_SPLDAT)
        Get
            Return _listOFT_SPLDAT
        End Get
        Set(ByVal value As List(Of clsZOFT_INET_SPLDAT))
            _listOFT_SPLDAT = value
        End Set
    End Property

    Private _listOFT_VALFIJ As New List(Of clsZOFT_INET_VALFIJ)
    Public Property listOFT_VALFIJ() As List(Of clsZOFT_INET_VALFIJ)
        Get
            Return _listOFT_VALFIJ
        End Get
        Set(ByVal value As List(Of clsZOFT_INET_VALFIJ))
            _listOFT_VALFIJ = value
        End Set
    End Property

    Private _listMARCAS As New List(Of clsZES_INET_MARCAS)
    Public Property listMARCAS() As List(Of clsZES_INET_MARCAS)
        Get
            Return _listMARCAS
        End Get
        Set(ByVal value As List(Of clsZES_INET_MARCAS))
            _listMARCAS = value
        End Set
    End Property
    Private _listFORMAS As New List(Of clsZFORMAS)
    Public Property listFORMAS() As List(Of clsZFORMAS)
        Get
            Return _listFORMAS
        End Get
        Set(ByVal value As List(Of clsZFORMAS))
            _listFORMAS = value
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
    ''' Untyped public field that no member of this class touches, including Oferta_INIT.
    ''' </summary>
    Public oObjeto As Object
    Public Sub Oferta_INIT()
        ' Sets fixed starting codes for organisation, channel and sector, and clears TIPO_MONTURA
        ' and TIPO_LLAMADA to empty.
        ORG_VENTA = "0803" : CANAL_DIST = "06" : SECTOR = "03" : TIPO_MONTURA = "" : TIPO_LLAMADA = ""
        ' Order matters: each date is first set to today, and then its text half is assigned. That
        ' second assignment overwrites both fields, so the final Date is whatever String_a_Fecha
        ' returns rather than the value set on the line before.
        FECHA_OFT = Date.Today
        FECHA_OFT_SAP = ""
        FECHA_NVA = Date.Today
        FECHA_NVA_SAP = ""
        ' The existing return record is reset field by field instead of being replaced, so any
        ' other holder of the same clsBAPIRET1 reference also sees the cleared values.
        oRETURN.CODE = 0
        oRETURN.ID = ""
        oRETURN.LOG_MSG_NO = 0
        oRETURN.LOG_NO = ""
        oRETURN.MESSAGE = ""
        oRETURN.MESSAGE_V1 = ""
        oRETURN.MESSAGE_V2 = ""
        oRETURN.MESSAGE_V3 = ""
        oRETURN.MESSAGE_V4 = ""
        oRETURN.NUMBER = 0
        oRETURN.TYPE = ""
        CLIENTE = ""
    End Sub
    ''' <summary>
    ''' These public fields lie outside Oferta_INIT, so they keep their values when an instance is
    ''' reinitialised; they start with the initializers shown.
    ''' </summary>
    Public sClaveRegistroWS As String = ""
    Public sIPWS As String = ""
    Public bDescargaEsPrioritaria As Boolean = False
End Class

End Namespace
