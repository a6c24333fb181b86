Namespace Estructuras
''' <summary>
''' Every setter in this class stores the new value first and only then calls OnPropertyChanged with
''' the property's name, so a listener that reads the property back during that call already sees
''' the new value. There is no comparison with the old value, so assigning the same text again still
''' makes the call.
''' </summary>
Public Class clsZES_CAB_INPUT
    Inherits Bindable

    ''' <summary>
    ''' All String backing fields start as Nothing until a caller assigns them, so code reading
    ''' KUNNR or any of its sibling properties must allow for Nothing rather than expect text.
    ''' </summary>
    Private _KUNNR As String
    Public Property KUNNR() As String
        Get
            Return _KUNNR
        End Get
        Set(ByVal value As String)
            _KUNNR = value
            ' The name is a hand-typed literal; renaming the property without changing this string
            ' leaves the notification carrying a name that no property of this class has.
            OnPropertyChanged("KUNNR")
        End Set
    End Property
    Private _KUNWE As String
    Public Property KUNWE() As String
        Get
            Return _KUNWE
        End Get
        Set(ByVal value As String)
            _KUNWE = value
            OnPropertyChanged("KUNWE")
        End Set
    End Property
    Private _REF_CLIENT As String
    Public Property REF_CLIENT() As String
        Get
            Return _REF_CLIENT
        End Get
        Set(ByVal value As String)
            _REF_CLIENT = value
            OnPropertyChanged("REF_CLIENT")
        End Set
    End Property
    Private _OBSERV As String
    Public Property OBSERV() As String
        Get
            Return _OBSERV
        End Get
        Set(ByVal value As String)
            _OBSERV = value
            OnPropertyChanged("OBSERV")
        End Set
    End Property
    Private _AUGRU As String
    Public Property AUGRU() As String
        Get
            Return _AUGRU
        End Get
        Set(ByVal value As String)
            _AUGRU = value
            OnPropertyChanged("AUGRU")
        End Set
    End Property
    ''' <summary>
    ''' PRECAL_COTAS and ENTRA_JERGA also exist on clsZES_INET_DETCLI under the same names; this
    ''' class keeps its own copies, and nothing here copies values between the two.
    ''' </summary>
    Private _PRECAL_COTAS As String
    Public Property PRECAL_COTAS() As String
        Get
            Return _PRECAL_COTAS
        End Get
        Set(ByVal value As String)
            _PRECAL_COTAS = value
            OnPropertyChanged("PRECAL_COTAS")
        End Set
    End Property
    Private _ENTRA_JERGA As String
    Public Property ENTRA_JERGA() As String
        Get
            Return _ENTRA_JERGA
        End Get
        Set(ByVal value As String)
            _ENTRA_JERGA = value
            OnPropertyChanged("ENTRA_JERGA")
        End Set
    End Property
    Private _BISEL As String
    Public Property BISEL() As String
        Get
            Return _BISEL
        End Get
        Set(ByVal value As String)
            _BISEL = value
            OnPropertyChanged("BISEL")
        End Set
    End Property
    Private _SOLO_STOCK As String
    Public Property SOLO_STOCK() As String
        Get
            Return _SOLO_STOCK
        End Get
        Set(ByVal value As String)
            _SOLO_STOCK = value
            OnPropertyChanged("SOLO_STOCK")
        End Set
    End Property
    Private _MOD_ESPESORES As String
    Public Property MOD_ESPESORES() As String
        Get
            Return _MOD_ESPESORES
        End Get
        Set(ByVal value As String)
            _MOD_ESPESORES = value
            OnPropertyChanged("MOD_ESPESORES")
        End Set
    End Property
    Private _SERVIR_GAFA As String
    Public Property SERVIR_GAFA() As String
        Get
            Return _SERVIR_GAFA
        End Get
        Set(ByVal value As String)
            _SERVIR_GAFA = value
            OnPropertyChanged("SERVIR_GAFA")
        End Set
    End Property
    Private _MONTAJE As String
    Public Property MONTAJE() As String
        Get
            Return _MONTAJE
        End Get
        Set(ByVal value As String)
            _MONTAJE = value
            OnPropertyChanged("MONTAJE")
        End Set
    End Property
    ''' <summary>
    ''' Reinicio is the only Boolean among the notifying properties, so it starts as False rather
    ''' than Nothing and a reader can test it directly without a null check.
    ''' </summary>
    Private _Reinicio As Boolean
    Public Property Reinicio() As Boolean
        Get
            Return _Reinicio
        End Get
        Set(ByVal value As Boolean)
            _Reinicio = value
            OnPropertyChanged("Reinicio")
        End Set
    End Property
    ''' <summary>
    ''' CHKB_POSUSO and TIPO_POS_USO are separate properties with separate notifications; setting
    ''' one neither changes nor notifies the other, so any rule tying them together lives outside
    ''' this class.
    ''' </summary>
    Private _CHKB_POSUSO As String
    Public Property CHKB_POSUSO() As String
        Get
            Return _CHKB_POSUSO
        End Get
        Set(ByVal value As String)
            _CHKB_POSUSO = value
            OnPropertyChanged("CHKB_POSUSO")
        End Set
    End Property
    Private _TIPO_POS_USO As String
    Public Property TIPO_POS_USO() As String
        Get
            Return _TIPO_POS_USO
        End Get
        Set(ByVal value As String)
            _TIPO_POS_USO = value
            OnPropertyChanged("TIPO_POS_USO")
        End Set
    End Property
    Private _EAN11 As String
    Public Property EAN11() As String
        Get
            Return _EAN11
        End Get
        Set(ByVal value As String)
            _EAN11 = value
            OnPropertyChanged("EAN11")
        End Set
    End Property
    Private _ACEPTA_DUPLI As String
    Public Property ACEPTA_DUPLI() As String
        Get
            Return _ACEPTA_DUPLI
        End Get
        Set(ByVal value As String)
            _ACEPTA_DUPLI = value
            OnPropertyChanged("ACEPTA_DUPLI")
        End Set
    End Property
    ''' <summary>
    ''' NAME through TELEPHONE form a block of six address properties that each notify on their own,
    ''' so a caller filling the whole block produces six separate OnPropertyChanged calls, one per
    ''' assignment.
    ''' </summary>
    Private _NAME As String
    Public Property NAME() As String
        Get
            Return _NAME
        End Get
        Set(ByVal value As String)
            _NAME = value
            OnPropertyChanged("NAME")
        End Set
    End Property
    Private _STREET As String
    Public Property STREET() As String
        Get
            Return _STREET
        End Get
        Set(ByVal value As String)
            _STREET = value
            OnPropertyChanged("STREET")
        End Set
    End Property
    Private _POSTL_CODE As String
    Public Property POSTL_CODE() As String
        Get
            Return _POSTL_CODE
        End Get
        Set(ByVal value As String)
            _POSTL_CODE = value
            OnPropertyChanged("POSTL_CODE")
        End Set
    End Property
    Private _CITY As String
    Public Property CITY() As String
        Get
            Return _CITY
        End Get
        Set(ByVal value As String)
            _CITY = value
            OnPropertyChanged("CITY")
        End Set
    End Property
    Private _COUNTRY As String
    Public Property COUNTRY() As String
        Get
            Return _COUNTRY
        End Get
        Set(ByVal value As String)
            _COUNTRY = value
            OnPropertyChanged("COUNTRY")
        End Set
    End Property
    Private _TELEPHONE As String
    Public Property TELEPHONE() As String
        Get
            Return _TELEPHONE
        End Get
        Set(ByVal value As String)
            _TELEPHONE = value
            OnPropertyChanged("TELEPHONE")
        End Set
    End Property

    ' A product change that step 1 offers for a promotion, per eye: the lens (JER_EDI_CAMB_O*)
    ' and its promotion, codes, price and points; FLAG_CAMB_PROMO_O* "S" when the customer takes it.
    Public Property JER_EDI_CAMB_OD As String
    ''' <summary>
    ''' These auto-implemented properties, unlike the ones above, do not call OnPropertyChanged, so
    ''' no notification is issued from this class when they change; each _OD member and its _OI
    ''' partner are independent fields that nothing here keeps in step.
    ''' </summary>
    Public Property JER_EDI_CAMB_OI As String
    Public Property JER_EXT_CAMB_OD As String
    Public Property JER_EXT_CAMB_OI As String
    Public Property JER_INT_CAMB_OD As String
    Public Property JER_INT_CAMB_OI As String
    Public Property MVGR5_CAMB_OD As String
    Public Property MVGR5_CAMB_OI As String
    ''' <summary>
    ''' PNETO_CAMB_* and PUNTOS_MENOS_* hold their amounts as String, so any arithmetic on them
    ''' needs a parse first, and that parse has to cope with Nothing or with text that is not a
    ''' number.
    ''' </summary>
    Public Property PNETO_CAMB_OD As String
    Public Property PNETO_CAMB_OI As String
    Public Property PROMO_CAMB_OD As String
    Public Property PROMO_CAMB_OI As String
    Public Property PUNTOS_MENOS_OD As String
    Public Property PUNTOS_MENOS_OI As String
    Public Property BONO_ORIG_OD As String
    Public Property BONO_ORIG_OI As String
    ''' <summary>
    ''' Being String rather than Boolean, a flag that was never set is Nothing, which is distinct
    ''' from any text value a caller may test it against.
    ''' </summary>
    Public Property FLAG_CAMB_PROMO_OD As String
    Public Property FLAG_CAMB_PROMO_OI As String

End Class
End Namespace
