Namespace Estructuras
''' <summary>
''' Sixteen Bindable-backed values: fifteen text properties and one Integer. Each setter writes its
''' field first and then calls OnPropertyChanged with its own name, so a handler reading the
''' property already sees the new value. Nothing is validated, and every text property is Nothing
''' until set.
''' </summary>
Public Class clsZZDETITCLI_NET9
    Inherits Bindable

    Private _MANDT As String
    Public Property MANDT() As String
        Get
            Return _MANDT
        End Get
        Set(ByVal value As String)
            _MANDT = value
            ' The notice is raised unconditionally, with no equality check, so assigning the same
            ' value again still refreshes every binding on MANDT. The same holds for each setter
            ' below.
            OnPropertyChanged("MANDT")
        End Set
    End Property
    Private _VKORG As String
    Public Property VKORG() As String
        Get
            Return _VKORG
        End Get
        Set(ByVal value As String)
            _VKORG = value
            OnPropertyChanged("VKORG")
        End Set
    End Property
    Private _VTWEG As String
    Public Property VTWEG() As String
        Get
            Return _VTWEG
        End Get
        Set(ByVal value As String)
            _VTWEG = value
            OnPropertyChanged("VTWEG")
        End Set
    End Property
    Private _KUNNR As String
    Public Property KUNNR() As String
        Get
            Return _KUNNR
        End Get
        Set(ByVal value As String)
            _KUNNR = value
            OnPropertyChanged("KUNNR")
        End Set
    End Property
    ''' <summary>
    ''' OPCION also exists on clsZZDETAVCLI. Each class keeps its own copy, and nothing here keeps
    ''' the two in step.
    ''' </summary>
    Private _OPCION As String
    Public Property OPCION() As String
        Get
            Return _OPCION
        End Get
        Set(ByVal value As String)
            _OPCION = value
            OnPropertyChanged("OPCION")
        End Set
    End Property
    ''' <summary>
    ''' The four ESP_R_ properties are independent String fields. No setter checks or updates the
    ''' others, so they can hold any combination, including Nothing.
    ''' </summary>
    Private _ESP_R_METAL_CTE As String
    Public Property ESP_R_METAL_CTE() As String
        Get
            Return _ESP_R_METAL_CTE
        End Get
        Set(ByVal value As String)
            _ESP_R_METAL_CTE = value
            ' Each literal must match its property's name exactly. A mismatch leaves bindings on
            ' that property stale while the field itself still changes.
            OnPropertyChanged("ESP_R_METAL_CTE")
        End Set
    End Property
    Private _ESP_R_NYLON_CTE As String
    Public Property ESP_R_NYLON_CTE() As String
        Get
            Return _ESP_R_NYLON_CTE
        End Get
        Set(ByVal value As String)
            _ESP_R_NYLON_CTE = value
            OnPropertyChanged("ESP_R_NYLON_CTE")
        End Set
    End Property
    Private _ESP_R_METAL_CYLAREL As String
    Public Property ESP_R_METAL_CYLAREL() As String
        Get
            Return _ESP_R_METAL_CYLAREL
        End Get
        Set(ByVal value As String)
            _ESP_R_METAL_CYLAREL = value
            OnPropertyChanged("ESP_R_METAL_CYLAREL")
        End Set
    End Property
    Private _ESP_R_NYLON_CYLAREL As String
    Public Property ESP_R_NYLON_CYLAREL() As String
        Get
            Return _ESP_R_NYLON_CYLAREL
        End Get
        Set(ByVal value As String)
            _ESP_R_NYLON_CYLAREL = value
            OnPropertyChanged("ESP_R_NYLON_CYLAREL")
        End Set
    End Property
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
    Private _TIPO_ALT As String
    Public Property TIPO_ALT() As String
        Get
            Return _TIPO_ALT
        End Get
        Set(ByVal value As String)
            _TIPO_ALT = value
            OnPropertyChanged("TIPO_ALT")
        End Set
    End Property
    ''' <summary>
    ''' DIAS_PTE_VL is the only Integer here. It starts at 0, and negative numbers are stored as
    ''' given.
    ''' </summary>
    Private _DIAS_PTE_VL As Integer
    Public Property DIAS_PTE_VL() As Integer
        Get
            Return _DIAS_PTE_VL
        End Get
        Set(ByVal value As Integer)
            _DIAS_PTE_VL = value
            OnPropertyChanged("DIAS_PTE_VL")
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
    Private _BISEL_DEF As String
    Public Property BISEL_DEF() As String
        Get
            Return _BISEL_DEF
        End Get
        Set(ByVal value As String)
            _BISEL_DEF = value
            OnPropertyChanged("BISEL_DEF")
        End Set
    End Property
    Private _ISOTIPO As String
    Public Property ISOTIPO() As String
        Get
            Return _ISOTIPO
        End Get
        Set(ByVal value As String)
            _ISOTIPO = value
            OnPropertyChanged("ISOTIPO")
        End Set
    End Property

End Class
End Namespace
