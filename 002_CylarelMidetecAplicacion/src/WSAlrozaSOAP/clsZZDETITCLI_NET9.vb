' Holds the record that clsClienteDatos exposes through CONFIGURACION, as string properties plus
' the Integer DIAS_PTE_VL, each reading or writing its private field. Setters store values as
' given and getters return them unchanged, so any rule about allowed values lives with the callers
' and the peer, not here. XmlSerializer writes each property as an element named exactly like it
' and skips Nothing strings. VKORG, VTWEG, KUNNR and OPCION share names with members of
' clsPedidosLista or clsClienteDatos but are separate copies, so whoever fills these objects must
' keep them consistent.
Imports System.Xml.Serialization

Namespace WSAlrozaSOAP
''' <summary>
''' Schema to customer information
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"), _
 System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Diagnostics.DebuggerStepThroughAttribute()> _
Partial Public Class clsZZDETITCLI_NET9
Inherits Bindable

    Private mANDTField As String

    Private vKORGField As String

    Private vTWEGField As String

    Private kUNNRField As String

    Private oPCIONField As String


    ''' <summary>
    ''' TIP_VAL is free text: nothing restricts it to a set of values, so an unexpected code reaches
    ''' callers as it arrived.
    ''' </summary>
    Private tIP_VALField As String


    ''' <summary>
    ''' The four _CTE members mirror the four _CYLAREL members by stem, so add or remove them in
    ''' matching pairs. All eight are text: "1,5" and "1.5" both pass through unchanged because
    ''' nothing parses them, and text ordering puts "10" before "2".
    ''' </summary>
    Private eSP_R_METAL_CTEField As String

    Private eSP_R_NYLON_CTEField As String

    Private eSP_B_PLANO_CTEField As String

    Private eSP_OTROS_CTEField As String


    ''' <summary>
    ''' An unset thickness is Nothing and left out of the XML, while a value of 0 is written.
    ''' Readers of either group must handle both cases.
    ''' </summary>
    Private eSP_R_METAL_CYLARELField As String

    Private eSP_R_NYLON_CYLARELField As String

    Private eSP_B_PLANO_CYLARELField As String

    Private eSP_OTROS_CYLARELField As String


    ''' <summary>
    ''' PRECAL_COTAS, ENTRA_JERGA and TIPO_ALT are strings. Any test on them is a text comparison
    ''' that depends on the exact value received.
    ''' </summary>
    Private pRECAL_COTASField As String


    Private eNTRA_JERGAField As String


    Private tIPO_ALTField As String

    ''' <summary>
    ''' DIAS_PTE_VL is the only Integer in this class. It starts at 0 and is always written, so an
    ''' absent element and a real 0 look the same, and text that is not a whole number makes
    ''' deserialization throw.
    ''' </summary>
    Private dIAS_PTE_VLField As Integer


    ''' <summary>
    ''' TIPO_POS_USO, BISEL_DEF, ISOTIPO and ACEPTA_RECOGIDA follow the same pattern: text kept as
    ''' received, Nothing until set.
    ''' </summary>
    Private tIPO_POS_USOField As String

    Private bISEL_DEFField As String

    Private iSOTIPOField As String

    Private aCEPTA_RECOGIDAField As String

    Public Property MANDT() As String
        Get
            Return Me.mANDTField
        End Get
        Set(ByVal value As String)
            Me.mANDTField = value
        End Set
    End Property

    Public Property VKORG() As String
        Get
            Return Me.vKORGField
        End Get
        Set(ByVal value As String)
            Me.vKORGField = value
        End Set
    End Property

    Public Property VTWEG() As String
        Get
            Return Me.vTWEGField
        End Get
        Set(ByVal value As String)
            Me.vTWEGField = value
        End Set
    End Property

    Public Property KUNNR() As String
        Get
            Return Me.kUNNRField
        End Get
        Set(ByVal value As String)
            Me.kUNNRField = value
        End Set
    End Property

    Public Property OPCION() As String
        Get
            Return Me.oPCIONField
        End Get
        Set(ByVal value As String)
            Me.oPCIONField = value
        End Set
    End Property


    Public Property TIP_VAL() As String
        Get
            Return Me.tIP_VALField
        End Get
        Set(ByVal value As String)
            Me.tIP_VALField = value
        End Set
    End Property


    Public Property ESP_R_METAL_CTE() As String
        Get
            Return Me.eSP_R_METAL_CTEField
        End Get
        Set(ByVal value As String)
            Me.eSP_R_METAL_CTEField = value
        End Set
    End Property

    Public Property ESP_R_NYLON_CTE() As String
        Get
            Return Me.eSP_R_NYLON_CTEField
        End Get
        Set(ByVal value As String)
            Me.eSP_R_NYLON_CTEField = value
        End Set
    End Property

    Public Property ESP_B_PLANO_CTE() As String
        Get
            Return Me.eSP_B_PLANO_CTEField
        End Get
        Set(ByVal value As String)
            Me.eSP_B_PLANO_CTEField = value
        End Set
    End Property

    Public Property ESP_OTROS_CTE() As String
        Get
            Return Me.eSP_OTROS_CTEField
        End Get
        Set(ByVal value As String)
            Me.eSP_OTROS_CTEField = value
        End Set
    End Property


    Public Property ESP_R_METAL_CYLAREL() As String
        Get
            Return Me.eSP_R_METAL_CYLARELField
        End Get
        Set(ByVal value As String)
            Me.eSP_R_METAL_CYLARELField = value
        End Set
    End Property

    Public Property ESP_R_NYLON_CYLAREL() As String
        Get
            Return Me.eSP_R_NYLON_CYLARELField
        End Get
        Set(ByVal value As String)
            Me.eSP_R_NYLON_CYLARELField = value
        End Set
    End Property

    Public Property ESP_B_PLANO_CYLAREL() As String
        Get
            Return Me.eSP_B_PLANO_CYLARELField
        End Get
        Set(ByVal value As String)
            Me.eSP_B_PLANO_CYLARELField = value
        End Set
    End Property

    Public Property ESP_OTROS_CYLAREL() As String
        Get
            Return Me.eSP_OTROS_CYLARELField
        End Get
        Set(ByVal value As String)
            Me.eSP_OTROS_CYLARELField = value
        End Set
    End Property


    Public Property PRECAL_COTAS() As String
        Get
            Return Me.pRECAL_COTASField
        End Get
        Set(ByVal value As String)
            Me.pRECAL_COTASField = value
        End Set
    End Property


    Public Property ENTRA_JERGA() As String
        Get
            Return Me.eNTRA_JERGAField
        End Get
        Set(ByVal value As String)
            Me.eNTRA_JERGAField = value
        End Set
    End Property


    Public Property TIPO_ALT() As String
        Get
            Return Me.tIPO_ALTField
        End Get
        Set(ByVal value As String)
            Me.tIPO_ALTField = value
        End Set
    End Property

    ''' <summary>
    ''' The Integer is returned by value, so changing the number a caller read has no effect here
    ''' until it is assigned back through the property.
    ''' </summary>
    Public Property DIAS_PTE_VL() As Integer
        Get
            Return Me.dIAS_PTE_VLField
        End Get
        Set(ByVal value As Integer)
            Me.dIAS_PTE_VLField = value
        End Set
    End Property


    Public Property TIPO_POS_USO() As String
        Get
            Return Me.tIPO_POS_USOField
        End Get
        Set(ByVal value As String)
            Me.tIPO_POS_USOField = value
        End Set
    End Property

    Public Property BISEL_DEF() As String
        Get
            Return Me.bISEL_DEFField
        End Get
        Set(ByVal value As String)
            Me.bISEL_DEFField = value
        End Set
    End Property

    Public Property ISOTIPO() As String
        Get
            Return Me.iSOTIPOField
        End Get
        Set(ByVal value As String)
            Me.iSOTIPOField = value
        End Set
    End Property

    ''' <summary>
    ''' Members map by name rather than by position. A property added after ACEPTA_RECOGIDA is
    ''' simply left Nothing when the incoming XML lacks its element.
    ''' </summary>
    Public Property ACEPTA_RECOGIDA() As String
        Get
            Return Me.aCEPTA_RECOGIDAField
        End Get
        Set(ByVal value As String)
            Me.aCEPTA_RECOGIDAField = value
        End Set
    End Property
End Class
End Namespace
