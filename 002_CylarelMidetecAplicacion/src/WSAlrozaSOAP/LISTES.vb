' Carries data to and from a SOAP web service. Five classes are plain records whose public
' properties the XML serializer maps to elements, and the other seven hold the results of the
' service's asynchronous calls. Each record property is a bare get and set over a private field,
' so nothing here checks, trims or converts a value, and most values travel as text even when they
' look numeric. Each result class keeps an Object array of results along with the error, the
' cancel flag and the caller's state, and each typed property reads one fixed index of that array.
' Every such getter first calls RaiseExceptionIfNecessary, so after a failed or cancelled call,
' reading any result throws instead of returning a value.
Option Strict On
Option Explicit On

Imports System
Imports System.ServiceModel
Imports System.Web.Services
Imports System.Web.Services.Protocols

Namespace WSAlrozaSOAP
    ''' <summary>
    ''' Holds one client's settings, nineteen values in all. Only DIAS_PTE_VL is numeric; the rest
    ''' are strings, so a caller that needs a number or a flag must parse it and decide what Nothing
    ''' means. Nothing is what a string property holds when the XML lacked its element. The class is
    ''' marked Serializable, and binary serialization of it only works if its base type Bindable is
    ''' serializable as well. No setter here calls into Bindable, so a change made through these
    ''' properties raises nothing from this class itself.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class clsZES_INET_DETCLI
        Inherits Bindable


        ''' <summary>
        ''' Each property below reads and writes only its own field. The XML serializer works
        ''' through the public properties and uses their names as element names, so renaming a
        ''' property changes what goes on the wire.
        ''' </summary>
        Private cLIENTEField As String

        Private tIP_VALField As String

        ''' <summary>
        ''' The _CTE values and the matching _CYLAREL values below are all kept as text. No parsing
        ''' happens here, so an empty string or Nothing reaches the caller unchanged.
        ''' </summary>
        Private eSP_R_METAL_CTEField As String

        Private eSP_R_NYLON_CTEField As String

        Private eSP_B_PLANO_CTEField As String

        ''' <summary>
        ''' The three CYLAREL fields line up by name with the three CTE fields above. Nothing here
        ''' ties a value to its partner, so each of the six is set, read and left as Nothing on its
        ''' own.
        ''' </summary>
        Private eSP_R_METAL_CYLARELField As String

        Private eSP_R_NYLON_CYLARELField As String

        Private eSP_B_PLANO_CYLARELField As String

        Private pRECAL_COTASField As String

        Private eNTRA_JERGAField As String

        Private tIPO_ALTField As String

        ''' <summary>
        ''' DIAS_PTE_VL is an Integer, a value type, so an object built without it holds 0, and so
        ''' does one read from XML that lacks the element. A real zero looks the same. An element
        ''' that is present but not a valid integer makes deserialization fail rather than yield 0.
        ''' </summary>
        Private dIAS_PTE_VLField As Integer

        Private mONTURASField As String

        Private bISEL_DEFField As String

        Private iSOTIPOField As String

        Private aCEPTA_RECOGIDAField As String

        Private fLAG_RECOGIDAField As String

        Private pVO_REC_MONTField As String

        Private pVO_REC_GARField As String

        Public Property CLIENTE() As String
            Get
                Return Me.cLIENTEField
            End Get
            Set(ByVal value As String)
                ' The value is stored exactly as given. Nothing is accepted, and there is no
                ' trimming or case change, so any comparison on CLIENTE sees exactly what was set.
                Me.cLIENTEField = value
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

        Public Property DIAS_PTE_VL() As Integer
            Get
                Return Me.dIAS_PTE_VLField
            End Get
            Set(ByVal value As Integer)
                Me.dIAS_PTE_VLField = value
            End Set
        End Property

        Public Property MONTURAS() As String
            Get
                Return Me.mONTURASField
            End Get
            Set(ByVal value As String)
                Me.mONTURASField = value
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

        Public Property ACEPTA_RECOGIDA() As String
            Get
                Return Me.aCEPTA_RECOGIDAField
            End Get
            Set(ByVal value As String)
                Me.aCEPTA_RECOGIDAField = value
            End Set
        End Property

        Public Property FLAG_RECOGIDA() As String
            Get
                Return Me.fLAG_RECOGIDAField
            End Get
            Set(ByVal value As String)
                Me.fLAG_RECOGIDAField = value
            End Set
        End Property

        Public Property PVO_REC_MONT() As String
            Get
                Return Me.pVO_REC_MONTField
            End Get
            Set(ByVal value As String)
                Me.pVO_REC_MONTField = value
            End Set
        End Property

        Public Property PVO_REC_GAR() As String
            Get
                Return Me.pVO_REC_GARField
            End Get
            Set(ByVal value As String)
                Me.pVO_REC_GARField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Per-client record of seven strings: a client key, BISEL and CLAVE_TLDRO, then two ESP values
    ''' that each have a CYLAREL_ counterpart. As in clsZES_INET_DETCLI, no value is parsed or
    ''' cross-checked, so the paired values can differ or be Nothing independently.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class clsZES_INET_ESPCLI
        Inherits Bindable


        Private cLIENTEField As String

        Private bISELField As String

        Private cLAVE_TLDROField As String

        Private eSP_BORDEField As String

        Private eSP_TALADROField As String

        ''' <summary>
        ''' The field name casing differs from the other fields. Only the property name
        ''' CYLAREL_ESP_BORDE matters for XML, while the field name matters for binary
        ''' serialization.
        ''' </summary>
        Private cylaRel_ESP_BORDEField As String

        Private cylaRel_ESP_TALADROField As String

        Public Property CLIENTE() As String
            Get
                Return Me.cLIENTEField
            End Get
            Set(ByVal value As String)
                Me.cLIENTEField = value
            End Set
        End Property

        Public Property BISEL() As String
            Get
                Return Me.bISELField
            End Get
            Set(ByVal value As String)
                Me.bISELField = value
            End Set
        End Property

        Public Property CLAVE_TLDRO() As String
            Get
                Return Me.cLAVE_TLDROField
            End Get
            Set(ByVal value As String)
                Me.cLAVE_TLDROField = value
            End Set
        End Property

        Public Property ESP_BORDE() As String
            Get
                Return Me.eSP_BORDEField
            End Get
            Set(ByVal value As String)
                Me.eSP_BORDEField = value
            End Set
        End Property

        Public Property ESP_TALADRO() As String
            Get
                Return Me.eSP_TALADROField
            End Get
            Set(ByVal value As String)
                Me.eSP_TALADROField = value
            End Set
        End Property

        ''' <summary>
        ''' Setting CYLAREL_ESP_BORDE leaves ESP_BORDE untouched, and the reverse holds too; the
        ''' same goes for the TALADRO pair below.
        ''' </summary>
        Public Property CYLAREL_ESP_BORDE() As String
            Get
                Return Me.cylaRel_ESP_BORDEField
            End Get
            Set(ByVal value As String)
                Me.cylaRel_ESP_BORDEField = value
            End Set
        End Property

        Public Property CYLAREL_ESP_TALADRO() As String
            Get
                Return Me.cylaRel_ESP_TALADROField
            End Get
            Set(ByVal value As String)
                Me.cylaRel_ESP_TALADROField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One clsFavoritos entry: four strings, with KUNNR first, plus two Booleans. SELECCION and
    ''' Activado default to False, so an entry built in code, or read from a message without those
    ''' elements, comes back with both flags False.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class clsFavoritos
        Inherits Bindable

        Private kUNNRField As String

        ''' <summary>
        ''' ORDEN is a string, so ordering entries by it is textual: "10" sorts before "9" unless
        ''' the caller converts it to a number first.
        ''' </summary>
        Private oRDENField As String

        Private jER_EDI_NETField As String

        Private dESC_EDI_NETField As String

        Private sELECCIONField As Boolean

        ''' <summary>
        ''' This field and its property use mixed case, unlike the all-caps members around them. The
        ''' XML element name follows the property, so it is Activado, not ACTIVADO, and a message
        ''' must match that casing.
        ''' </summary>
        Private activadoField As Boolean

        Public Property KUNNR() As String
            Get
                Return Me.kUNNRField
            End Get
            Set(ByVal value As String)
                Me.kUNNRField = value
            End Set
        End Property

        Public Property ORDEN() As String
            Get
                Return Me.oRDENField
            End Get
            Set(ByVal value As String)
                Me.oRDENField = value
            End Set
        End Property

        Public Property JER_EDI_NET() As String
            Get
                Return Me.jER_EDI_NETField
            End Get
            Set(ByVal value As String)
                Me.jER_EDI_NETField = value
            End Set
        End Property

        Public Property DESC_EDI_NET() As String
            Get
                Return Me.dESC_EDI_NETField
            End Get
            Set(ByVal value As String)
                Me.dESC_EDI_NETField = value
            End Set
        End Property

        Public Property SELECCION() As Boolean
            Get
                Return Me.sELECCIONField
            End Get
            Set(ByVal value As Boolean)
                Me.sELECCIONField = value
            End Set
        End Property

        Public Property Activado() As Boolean
            Get
                Return Me.activadoField
            End Get
            Set(ByVal value As Boolean)
                Me.activadoField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One clsBanner entry with eleven members: two Date values and nine strings. DATAB and DATABI
    ''' are the only typed members; ORDEN, EMERGENTE and the text, name, file and link fields are
    ''' all kept as strings.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class clsBanner
        Inherits Bindable

        Private dESCRIPField As String

        Private tIPOField As String

        ''' <summary>
        ''' Date is a value type, so an unset DATAB or DATABI holds Date.MinValue rather than
        ''' Nothing; compare against Date.MinValue to detect a missing date. A date element that is
        ''' present but not a valid XML date and time makes deserialization fail.
        ''' </summary>
        Private dATABField As Date

        Private dATABIField As Date

        ''' <summary>
        ''' As in clsFavoritos, ORDEN is text and orders as text, so "10" comes before "2".
        ''' </summary>
        Private oRDENField As String

        Private eMERGENTEField As String

        Private tEXTO_NEWSField As String

        Private nOM_NEWSField As String

        ''' <summary>
        ''' LINK_NEWS, FILEPROMO and LINKPROMO are stored as received, with no check that they form
        ''' a path or URI.
        ''' </summary>
        Private lINK_NEWSField As String

        Private fILEPROMOField As String

        Private lINKPROMOField As String

        Public Property DESCRIP() As String
            Get
                Return Me.dESCRIPField
            End Get
            Set(ByVal value As String)
                Me.dESCRIPField = value
            End Set
        End Property

        Public Property TIPO() As String
            Get
                Return Me.tIPOField
            End Get
            Set(ByVal value As String)
                Me.tIPOField = value
            End Set
        End Property

        Public Property DATAB() As Date
            Get
                Return Me.dATABField
            End Get
            Set(ByVal value As Date)
                Me.dATABField = value
            End Set
        End Property

        Public Property DATABI() As Date
            Get
                Return Me.dATABIField
            End Get
            Set(ByVal value As Date)
                Me.dATABIField = value
            End Set
        End Property

        Public Property ORDEN() As String
            Get
                Return Me.oRDENField
            End Get
            Set(ByVal value As String)
                Me.oRDENField = value
            End Set
        End Property

        Public Property EMERGENTE() As String
            Get
                Return Me.eMERGENTEField
            End Get
            Set(ByVal value As String)
                Me.eMERGENTEField = value
            End Set
        End Property

        Public Property TEXTO_NEWS() As String
            Get
                Return Me.tEXTO_NEWSField
            End Get
            Set(ByVal value As String)
                Me.tEXTO_NEWSField = value
            End Set
        End Property

        Public Property NOM_NEWS() As String
            Get
                Return Me.nOM_NEWSField
            End Get
            Set(ByVal value As String)
                Me.nOM_NEWSField = value
            End Set
        End Property

        Public Property LINK_NEWS() As String
            Get
                Return Me.lINK_NEWSField
            End Get
            Set(ByVal value As String)
                Me.lINK_NEWSField = value
            End Set
        End Property

        Public Property FILEPROMO() As String
            Get
                Return Me.fILEPROMOField
            End Get
            Set(ByVal value As String)
                Me.fILEPROMOField = value
            End Set
        End Property

        Public Property LINKPROMO() As String
            Get
                Return Me.lINKPROMOField
            End Get
            Set(ByVal value As String)
                Me.lINKPROMOField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Record of nineteen values in which only PRIORIDAD is an Integer. ORG, CANAL, SECTOR,
    ''' TIPO_PED and BLOQ_ENTR each have an _ALT field: ORG_ALT, CANAL_ALT, SECTOR_ALT, TIPO_P_ALT
    ''' and BLOQ_E_ALT. The two sets are separate fields, and nothing here picks one set over the
    ''' other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class clsZZDETAVCLI
        Inherits Bindable

        Private oPCIONField As String

        ''' <summary>
        ''' PRIORIDAD defaults to 0 when unset, while CANTIDAD below is a String. Sorting by
        ''' PRIORIDAD is numeric (2 before 10); sorting by CANTIDAD is textual ("10" before "2")
        ''' unless it is parsed first.
        ''' </summary>
        Private pRIORIDADField As Integer

        Private oRGField As String

        Private cANALField As String

        Private sECTORField As String

        Private cANTIDADField As String

        Private zDESC_TXTField As String

        Private tIPO_PEDField As String

        Private bLOQ_ENTRField As String

        Private oRG_ALTField As String

        Private cANAL_ALTField As String

        Private sECTOR_ALTField As String

        Private tIPO_P_ALTField As String

        Private bLOQ_E_ALTField As String

        Private cATALOGOField As String

        Private pROMOCIONField As String

        Private fLAG_VERTField As String

        ''' <summary>
        ''' EMAIL and TELEFONO are kept exactly as received, with no format check here.
        ''' </summary>
        Private eMAILField As String

        Private tELEFONOField As String

        Public Property OPCION() As String
            Get
                Return Me.oPCIONField
            End Get
            Set(ByVal value As String)
                Me.oPCIONField = value
            End Set
        End Property

        Public Property PRIORIDAD() As Integer
            Get
                Return Me.pRIORIDADField
            End Get
            Set(ByVal value As Integer)
                Me.pRIORIDADField = value
            End Set
        End Property

        Public Property ORG() As String
            Get
                Return Me.oRGField
            End Get
            Set(ByVal value As String)
                Me.oRGField = value
            End Set
        End Property

        Public Property CANAL() As String
            Get
                Return Me.cANALField
            End Get
            Set(ByVal value As String)
                Me.cANALField = value
            End Set
        End Property

        Public Property SECTOR() As String
            Get
                Return Me.sECTORField
            End Get
            Set(ByVal value As String)
                Me.sECTORField = value
            End Set
        End Property

        Public Property CANTIDAD() As String
            Get
                Return Me.cANTIDADField
            End Get
            Set(ByVal value As String)
                Me.cANTIDADField = value
            End Set
        End Property

        Public Property ZDESC_TXT() As String
            Get
                Return Me.zDESC_TXTField
            End Get
            Set(ByVal value As String)
                Me.zDESC_TXTField = value
            End Set
        End Property

        Public Property TIPO_PED() As String
            Get
                Return Me.tIPO_PEDField
            End Get
            Set(ByVal value As String)
                Me.tIPO_PEDField = value
            End Set
        End Property

        Public Property BLOQ_ENTR() As String
            Get
                Return Me.bLOQ_ENTRField
            End Get
            Set(ByVal value As String)
                Me.bLOQ_ENTRField = value
            End Set
        End Property

        Public Property ORG_ALT() As String
            Get
                Return Me.oRG_ALTField
            End Get
            Set(ByVal value As String)
                Me.oRG_ALTField = value
            End Set
        End Property

        Public Property CANAL_ALT() As String
            Get
                Return Me.cANAL_ALTField
            End Get
            Set(ByVal value As String)
                Me.cANAL_ALTField = value
            End Set
        End Property

        Public Property SECTOR_ALT() As String
            Get
                Return Me.sECTOR_ALTField
            End Get
            Set(ByVal value As String)
                Me.sECTOR_ALTField = value
            End Set
        End Property

        Public Property TIPO_P_ALT() As String
            Get
                Return Me.tIPO_P_ALTField
            End Get
            Set(ByVal value As String)
                Me.tIPO_P_ALTField = value
            End Set
        End Property

        Public Property BLOQ_E_ALT() As String
            Get
                Return Me.bLOQ_E_ALTField
            End Get
            Set(ByVal value As String)
                Me.bLOQ_E_ALTField = value
            End Set
        End Property

        Public Property CATALOGO() As String
            Get
                Return Me.cATALOGOField
            End Get
            Set(ByVal value As String)
                Me.cATALOGOField = value
            End Set
        End Property

        Public Property PROMOCION() As String
            Get
                Return Me.pROMOCIONField
            End Get
            Set(ByVal value As String)
                Me.pROMOCIONField = value
            End Set
        End Property

        Public Property FLAG_VERT() As String
            Get
                Return Me.fLAG_VERTField
            End Get
            Set(ByVal value As String)
                Me.fLAG_VERTField = value
            End Set
        End Property

        Public Property EMAIL() As String
            Get
                Return Me.eMAILField
            End Get
            Set(ByVal value As String)
                Me.eMAILField = value
            End Set
        End Property

        Public Property TELEFONO() As String
            Get
                Return Me.tELEFONOField
            End Get
            Set(ByVal value As String)
                Me.tELEFONOField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Result of the asynchronous HelloWorld call: a single entry at index 0, read as a String.
    ''' DebuggerStepThrough makes the debugger step over these accessors instead of into them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class HelloWorldCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Raw values in the order they were handed in; each typed property below reads one fixed
        ''' index. The array is held by reference, not copied.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' The constructor is Friend, so only code in this assembly can build these arguments. The
        ''' exception, the cancel flag and the user state go to AsyncCompletedEventArgs, which
        ''' exposes them as Error, Cancelled and UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                ' This must run before the array is indexed. It throws a TargetInvocationException
                ' wrapping Error if the call failed, or an InvalidOperationException if it was
                ' cancelled, so the caller sees the real outcome instead of whatever the array
                ' holds.
                Me.RaiseExceptionIfNecessary()
                ' A Nothing at index 0 comes back as Nothing. An empty or Nothing array would
                ' throw here instead of returning a value.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Arguments passed when the asynchronous autenticarAlroza call completes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class autenticarAlrozaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Five entries: 0 Result, 1 tipo, 2 CodigoRetorno, 3 MensajeErrorSAP, 4 PedidoRapido. For
        ''' results {1, 2, 0, Nothing, True}, Result is 1, tipo is 2, CodigoRetorno is 0,
        ''' MensajeErrorSAP is Nothing and PedidoRapido is True.
        ''' </summary>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary()
                ' CType unboxes a boxed Integer. A Nothing entry converts to 0 instead of failing,
                ' so a missing value reads the same as a returned 0.
                Return CType(Me.results(0), Integer)
            End Get
        End Property

        Public ReadOnly Property tipo() As Integer
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(1), Integer)
            End Get
        End Property

        Public ReadOnly Property CodigoRetorno() As Integer
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(2), Integer)
            End Get
        End Property

        Public ReadOnly Property MensajeErrorSAP() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(3), String)
            End Get
        End Property

        Public ReadOnly Property PedidoRapido() As Boolean
            Get
                Me.RaiseExceptionIfNecessary()
                ' A Nothing at index 4 converts to False, so an absent PedidoRapido is
                ' indistinguishable from a False one.
                Return CType(Me.results(4), Boolean)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Result of obtenerDatosClienteIntegrado, with four entries: 0 Result, 1 cCAV, 2 cCD, 3
    ''' MensajeErrorSAP.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class obtenerDatosClienteIntegradoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Integer)
            End Get
        End Property

        Public ReadOnly Property cCAV() As clsClienteAreaVenta
            Get
                Me.RaiseExceptionIfNecessary()
                ' The cast fails with InvalidCastException if index 1 holds an object of another
                ' type; Nothing passes through as Nothing, so callers should check for it before
                ' using the record.
                Return CType(Me.results(1), clsClienteAreaVenta)
            End Get
        End Property

        Public ReadOnly Property cCD() As clsClienteDatos
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(2), clsClienteDatos)
            End Get
        End Property

        Public ReadOnly Property MensajeErrorSAP() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(3), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same index layout as obtenerDatosClienteIntegradoCompletedEventArgs, but entries 1 and 2 are
    ''' returned as plain Object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class obtenerDatosClienteIntegrado2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Integer)
            End Get
        End Property

        Public ReadOnly Property ocCAV() As Object
            Get
                Me.RaiseExceptionIfNecessary()
                ' No cast happens here, so a wrong type surfaces only where the caller casts ocCAV
                ' or ocCD itself.
                Return Me.results(1)
            End Get
        End Property

        Public ReadOnly Property ocCD() As Object
            Get
                Me.RaiseExceptionIfNecessary()
                Return Me.results(2)
            End Get
        End Property

        Public ReadOnly Property MensajeErrorSAP() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(3), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Result of obtenerListaPedidos, with three entries: 0 Result, 1 c, 2 ExportReturnMessage.
    ''' Here the message sits at index 2, whereas the client-data classes keep theirs at 3.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class obtenerListaPedidosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Integer)
            End Get
        End Property

        Public ReadOnly Property c() As clsPedidosLista
            Get
                Me.RaiseExceptionIfNecessary()
                ' The entry is cast to clsPedidosLista; another type throws InvalidCastException
                ' when this property is read, and Nothing comes back as Nothing.
                Return CType(Me.results(1), clsPedidosLista)
            End Get
        End Property

        Public ReadOnly Property ExportReturnMessage() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(2), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Result of GuardaRegistreAceptacioCondicionsALROZA. Result here is a Boolean, with
    ''' CodigoRetorno at index 1 and MensajeError at index 2.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class GuardaRegistreAceptacioCondicionsALROZACompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary()
                ' A Nothing at index 0 reads as False, the same as an explicit False answer, so a
                ' missing result cannot be told apart from a refusal.
                Return CType(Me.results(0), Boolean)
            End Get
        End Property

        Public ReadOnly Property CodigoRetorno() As Integer
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(1), Integer)
            End Get
        End Property

        Public ReadOnly Property MensajeError() As String
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(2), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Result of MiraSiHaAceptatCondicions. Every property checks for an error or a cancel before
    ''' reading its entry, as in the other result classes here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class MiraSiHaAceptatCondicionsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Slots: 0 Result as Boolean, 1 CodigoRetorno, 2 MensajeError, the same as
        ''' GuardaRegistreAceptacioCondicionsALROZACompletedEventArgs.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Boolean)
            End Get
        End Property

        Public ReadOnly Property CodigoRetorno() As Integer
            Get
                Me.RaiseExceptionIfNecessary()
                ' CodigoRetorno reads 0 when its entry is Nothing, just as it would for a returned
                ' 0.
                Return CType(Me.results(1), Integer)
            End Get
        End Property

        Public ReadOnly Property MensajeError() As String
            Get
                Me.RaiseExceptionIfNecessary()
                ' MensajeError returns the string at index 2 unchanged; Nothing stays Nothing.
                Return CType(Me.results(2), String)
            End Get
        End Property
    End Class

End Namespace
