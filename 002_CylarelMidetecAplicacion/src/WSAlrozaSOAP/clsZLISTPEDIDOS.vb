' Describes one order row, the element type of clsPedidosLista.listLISTAPEDIDOS, as read/write
' properties over private fields, plus four auto-implemented properties at the end. Most values
' are strings. Stamps are Date values, each with its time in a separate string where one exists;
' the selection markers are Boolean and ANO is an Integer. Every member ending _OD has an _OI twin
' with the same stem, but nothing links a pair, so code that handles one side must handle the
' other itself. XmlSerializer maps every public read/write property to an element of the identical
' name and skips unknown elements on reading, so a renamed property silently stops receiving data.
Imports System.Xml.Serialization

Namespace WSAlrozaSOAP
''' <summary>
''' Schema to information list of orders
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")> _
Partial Public Class clsZLISTPEDIDOS
Inherits Bindable
    ''' <summary>
    ''' The three SELECCION flags start False and are serialized like any other member, so whatever
    ''' a caller sets on them goes out with the row. They are independent: SELECCION being True says
    ''' nothing about SELECCION_OD or SELECCION_OI in this class.
    ''' </summary>
    Private sELECCIONField As Boolean

    Private sELECCION_ODField As Boolean

    Private sELECCION_OIField As Boolean

    Private pEDIDOField As String

    Private rEF_CLIENTEField As String

    Private dESTMERCField As String

    ''' <summary>
    ''' FECHA_REC is a Date that starts at 1/1/0001 and is always written. An unfilled row therefore
    ''' sends 0001-01-01T00:00:00, and reading an empty element fails to parse instead of leaving
    ''' the default. The same rules hold for every Date member below.
    ''' </summary>
    Private fECHA_RECField As Date

    ''' <summary>
    ''' The time is kept as a separate string in HORA_REC. No member joins it to FECHA_REC, so the
    ''' Date's own time part and HORA_REC can disagree, and combining them needs the caller to parse
    ''' the string.
    ''' </summary>
    Private hORA_RECField As String

    Private eSTADOField As String

    ''' <summary>
    ''' FECHA_SRV pairs with HORA_SRV the same way: a Date plus a separate time string, with nothing
    ''' here keeping them consistent.
    ''' </summary>
    Private fECHA_SRVField As Date

    Private hORA_SRVField As String

    Private cENTROField As String

    ''' <summary>
    ''' PRECIO is text, so any arithmetic on it needs parsing with a chosen culture. For example,
    ''' 12,30 parses as twelve point three under a comma-decimal culture but as one thousand two
    ''' hundred thirty under a point-decimal one.
    ''' </summary>
    Private pRECIOField As String

    Private tIPOField As String

    Private rEF_PEDIDOField As String

    ''' <summary>
    ''' ANO is an Integer. It is 0 until set, always written, and text that is not a whole number
    ''' makes deserialization throw.
    ''' </summary>
    Private aNOField As Integer

    Private rECEPTORField As String

    Private pROD_ODField As String

    Private pROD_OIField As String

    ''' <summary>
    ''' FECHA_SAL has its time string in HORA_SAL, which is declared much further down rather than
    ''' next to it.
    ''' </summary>
    Private fECHA_SALField As Date

    Private dEMORAField As String

    ''' <summary>
    ''' The Z names are mixed: some stems put an underscore after Z and some do not. Each element
    ''' name is taken exactly as spelled, so tidying the names into one style would break the
    ''' mapping.
    ''' </summary>
    Private z_DIA_LEN_ODField As String

    ''' <summary>
    ''' Z_SIGNO_ES_OD and Z_ESFERA_OD, like Z_SIGNO_CL_OD and Z_CILINDRO_OD, are separate strings.
    ''' Nothing here combines or parses them, so any joining or arithmetic happens in the caller.
    ''' </summary>
    Private z_SIGNO_ES_ODField As String

    Private z_ESFERA_ODField As String

    Private z_SIGNO_CL_ODField As String

    Private z_CILINDRO_ODField As String

    Private zEJE_ODField As String

    Private zADICION_ODField As String

    ''' <summary>
    ''' The _OI block repeats the _OD block stem for stem, in the same order, so a new stem added to
    ''' one block needs its twin in the other.
    ''' </summary>
    Private z_DIA_LEN_OIField As String

    Private z_SIGNO_ES_OIField As String

    Private z_ESFERA_OIField As String

    Private z_SIGNO_CL_OIField As String

    Private z_CILINDRO_OIField As String

    Private zEJE_OIField As String

    Private zADICION_OIField As String

    ''' <summary>
    ''' ENTREGA here has no link in code to clsPedidosLista.ENTREGA, even though the names match.
    ''' </summary>
    Private eNTREGAField As String

    Private zSTK_FABField As String

    ''' <summary>
    ''' ESTADO_OD and ESTADO_OI sit beside the row-wide ESTADO. The three are separate strings, and
    ''' none is computed from the others.
    ''' </summary>
    Private eSTADO_ODField As String

    Private eSTADO_OIField As String

    Private hORA_SALField As String

    ''' <summary>
    ''' Four Date stamps follow, each with an hour string whose name swaps the leading F for H: FP_
    ''' with HP_, and FR_ with HR_. Each Date reads 1/1/0001 until filled, so a reader can tell an
    ''' unset stamp from a real one only by that value.
    ''' </summary>
    Private fP_REPARTO_CTEField As Date

    Private hP_REPARTO_CTEField As String

    Private fP_LLEGADA_CTEField As Date

    Private hP_LLEGADA_CTEField As String

    ''' <summary>
    ''' FP_LLEGADA_CTER differs from FP_LLEGADA_CTE only by its final R. Both are serialized, so
    ''' mixing them up silently reads the wrong stamp.
    ''' </summary>
    Private fP_LLEGADA_CTERField As Date

    Private hP_LLEGADA_CTERField As String

    Private fR_LLEGADA_CTEField As Date

    Private hR_LLEGADA_CTEField As String

    ''' <summary>
    ''' KUNNR repeats on every row, so rows with different KUNNR values can sit in the same array.
    ''' Filtering or grouping by it is left to the caller.
    ''' </summary>
    Private kUNNRField As String

    ''' <summary>
    ''' BORRABLE, DEVOL_POSIBLE and DEVOL are strings, not Boolean. Any test on them is a text
    ''' comparison, so the outcome depends on the exact values received.
    ''' </summary>
    Private bORRABLEField As String

    Private dEVOL_POSIBLEField As String

    Private dEVOLField As String

    Private tRACKINGField As String

    ''' <summary>
    ''' FOCO, TIENE_TRAT, TIENE_COL and the PER members come in _OD/_OI pairs. TIENE_MTJ and
    ''' PROD_CLIP have no twin.
    ''' </summary>
    Private fOCO_ODField As String

    Private fOCO_OIField As String

    Private tIENE_TRAT_ODField As String

    Private tIENE_TRAT_OIField As String

    Private tIENE_COL_ODField As String

    Private tIENE_COL_OIField As String

    Private tIENE_MTJField As String

    Private pERPROD_ODField As String

    Private pERPROD_OIField As String

    Private pERTRAT_ODField As String

    Private pERTRAT_OIField As String

    Private pERCOLO_ODField As String

    Private pERCOLO_OIField As String

    Private pROD_CLIPField As String

    Private oJO_I_LENTEField As String

    Private oJO_D_LENTEField As String
    ''' <summary>
    ''' TRANSPORTISTA, TRACKING and url_tracking are three independent strings. The URL is stored as
    ''' received, and nothing here builds it from the other two.
    ''' </summary>
    Private tRANSPORTISTAField As String
    Private url_trackingField As String

    ''' <summary>
    ''' SOLO_INFOR_OD and SOLO_INFOR_OI are the last _OD/_OI pair in this class.
    ''' </summary>
    Private sOLO_INFOR_ODField As String

    Private sOLO_INFOR_OIField As String

    ''' <summary>
    ''' The _USU group is a separate postal address held as plain strings, with no format check on
    ''' the postcode, country, region or phone number. Each stays Nothing until set and is left out
    ''' of the XML while Nothing.
    ''' </summary>
    Private eNVIO_USUField As String

    Private nAME1_USUField As String

    Private sTREET_USUField As String

    Private cITY1_USUField As String

    Private pOST_CODE1_USUField As String

    Private cOUNTRY_USUField As String

    Private rEGION_USUField As String

    Private tEL_NUMBER_USUField As String


    Public Property SELECCION() As Boolean
        Get
            Return Me.sELECCIONField
        End Get
        Set(ByVal value As Boolean)
            Me.sELECCIONField = value
        End Set
    End Property

    Public Property SELECCION_OD() As Boolean
        Get
            Return Me.sELECCION_ODField
        End Get
        Set(ByVal value As Boolean)
            Me.sELECCION_ODField = value
        End Set
    End Property

    Public Property SELECCION_OI() As Boolean
        Get
            Return Me.sELECCION_OIField
        End Get
        Set(ByVal value As Boolean)
            Me.sELECCION_OIField = value
        End Set
    End Property

    Public Property PEDIDO() As String
        Get
            Return Me.pEDIDOField
        End Get
        Set(ByVal value As String)
            Me.pEDIDOField = value
        End Set
    End Property

    Public Property REF_CLIENTE() As String
        Get
            Return Me.rEF_CLIENTEField
        End Get
        Set(ByVal value As String)
            Me.rEF_CLIENTEField = value
        End Set
    End Property

    Public Property DESTMERC() As String
        Get
            Return Me.dESTMERCField
        End Get
        Set(ByVal value As String)
            Me.dESTMERCField = value
        End Set
    End Property

    ''' <summary>
    ''' Date properties return a copy of the value, unlike the string and array members. Changing
    ''' the returned Date never touches the stored one; only assigning through the property does.
    ''' </summary>
    Public Property FECHA_REC() As Date
        Get
            Return Me.fECHA_RECField
        End Get
        Set(ByVal value As Date)
            Me.fECHA_RECField = value
        End Set
    End Property

    Public Property HORA_REC() As String
        Get
            Return Me.hORA_RECField
        End Get
        Set(ByVal value As String)
            Me.hORA_RECField = value
        End Set
    End Property

    Public Property ESTADO() As String
        Get
            Return Me.eSTADOField
        End Get
        Set(ByVal value As String)
            Me.eSTADOField = value
        End Set
    End Property

    Public Property FECHA_SRV() As Date
        Get
            Return Me.fECHA_SRVField
        End Get
        Set(ByVal value As Date)
            Me.fECHA_SRVField = value
        End Set
    End Property

    Public Property HORA_SRV() As String
        Get
            Return Me.hORA_SRVField
        End Get
        Set(ByVal value As String)
            Me.hORA_SRVField = value
        End Set
    End Property

    Public Property CENTRO() As String
        Get
            Return Me.cENTROField
        End Get
        Set(ByVal value As String)
            Me.cENTROField = value
        End Set
    End Property

    Public Property PRECIO() As String
        Get
            Return Me.pRECIOField
        End Get
        Set(ByVal value As String)
            Me.pRECIOField = value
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

    Public Property REF_PEDIDO() As String
        Get
            Return Me.rEF_PEDIDOField
        End Get
        Set(ByVal value As String)
            Me.rEF_PEDIDOField = value
        End Set
    End Property

    Public Property ANO() As Integer
        Get
            Return Me.aNOField
        End Get
        Set(ByVal value As Integer)
            Me.aNOField = value
        End Set
    End Property

    Public Property RECEPTOR() As String
        Get
            Return Me.rECEPTORField
        End Get
        Set(ByVal value As String)
            Me.rECEPTORField = value
        End Set
    End Property

    Public Property PROD_OD() As String
        Get
            Return Me.pROD_ODField
        End Get
        Set(ByVal value As String)
            Me.pROD_ODField = value
        End Set
    End Property

    Public Property PROD_OI() As String
        Get
            Return Me.pROD_OIField
        End Get
        Set(ByVal value As String)
            Me.pROD_OIField = value
        End Set
    End Property

    Public Property FECHA_SAL() As Date
        Get
            Return Me.fECHA_SALField
        End Get
        Set(ByVal value As Date)
            Me.fECHA_SALField = value
        End Set
    End Property

    Public Property DEMORA() As String
        Get
            Return Me.dEMORAField
        End Get
        Set(ByVal value As String)
            Me.dEMORAField = value
        End Set
    End Property

    Public Property Z_DIA_LEN_OD() As String
        Get
            Return Me.z_DIA_LEN_ODField
        End Get
        Set(ByVal value As String)
            Me.z_DIA_LEN_ODField = value
        End Set
    End Property

    Public Property Z_SIGNO_ES_OD() As String
        Get
            Return Me.z_SIGNO_ES_ODField
        End Get
        Set(ByVal value As String)
            Me.z_SIGNO_ES_ODField = value
        End Set
    End Property

    Public Property Z_ESFERA_OD() As String
        Get
            Return Me.z_ESFERA_ODField
        End Get
        Set(ByVal value As String)
            Me.z_ESFERA_ODField = value
        End Set
    End Property

    Public Property Z_SIGNO_CL_OD() As String
        Get
            Return Me.z_SIGNO_CL_ODField
        End Get
        Set(ByVal value As String)
            Me.z_SIGNO_CL_ODField = value
        End Set
    End Property

    Public Property Z_CILINDRO_OD() As String
        Get
            Return Me.z_CILINDRO_ODField
        End Get
        Set(ByVal value As String)
            Me.z_CILINDRO_ODField = value
        End Set
    End Property

    Public Property ZEJE_OD() As String
        Get
            Return Me.zEJE_ODField
        End Get
        Set(ByVal value As String)
            Me.zEJE_ODField = value
        End Set
    End Property

    Public Property ZADICION_OD() As String
        Get
            Return Me.zADICION_ODField
        End Get
        Set(ByVal value As String)
            Me.zADICION_ODField = value
        End Set
    End Property

    Public Property Z_DIA_LEN_OI() As String
        Get
            Return Me.z_DIA_LEN_OIField
        End Get
        Set(ByVal value As String)
            Me.z_DIA_LEN_OIField = value
        End Set
    End Property

    Public Property Z_SIGNO_ES_OI() As String
        Get
            Return Me.z_SIGNO_ES_OIField
        End Get
        Set(ByVal value As String)
            Me.z_SIGNO_ES_OIField = value
        End Set
    End Property

    Public Property Z_ESFERA_OI() As String
        Get
            Return Me.z_ESFERA_OIField
        End Get
        Set(ByVal value As String)
            Me.z_ESFERA_OIField = value
        End Set
    End Property

    Public Property Z_SIGNO_CL_OI() As String
        Get
            Return Me.z_SIGNO_CL_OIField
        End Get
        Set(ByVal value As String)
            Me.z_SIGNO_CL_OIField = value
        End Set
    End Property

    Public Property Z_CILINDRO_OI() As String
        Get
            Return Me.z_CILINDRO_OIField
        End Get
        Set(ByVal value As String)
            Me.z_CILINDRO_OIField = value
        End Set
    End Property

    Public Property ZEJE_OI() As String
        Get
            Return Me.zEJE_OIField
        End Get
        Set(ByVal value As String)
            Me.zEJE_OIField = value
        End Set
    End Property

    Public Property ZADICION_OI() As String
        Get
            Return Me.zADICION_OIField
        End Get
        Set(ByVal value As String)
            Me.zADICION_OIField = value
        End Set
    End Property

    Public Property ENTREGA() As String
        Get
            Return Me.eNTREGAField
        End Get
        Set(ByVal value As String)
            Me.eNTREGAField = value
        End Set
    End Property

    Public Property ZSTK_FAB() As String
        Get
            Return Me.zSTK_FABField
        End Get
        Set(ByVal value As String)
            Me.zSTK_FABField = value
        End Set
    End Property

    Public Property ESTADO_OD() As String
        Get
            Return Me.eSTADO_ODField
        End Get
        Set(ByVal value As String)
            Me.eSTADO_ODField = value
        End Set
    End Property

    Public Property ESTADO_OI() As String
        Get
            Return Me.eSTADO_OIField
        End Get
        Set(ByVal value As String)
            Me.eSTADO_OIField = value
        End Set
    End Property

    Public Property HORA_SAL() As String
        Get
            Return Me.hORA_SALField
        End Get
        Set(ByVal value As String)
            Me.hORA_SALField = value
        End Set
    End Property

    ''' <summary>
    ''' The four stamp pairs below are each set independently. Assigning a Date through one property
    ''' leaves its paired hour string as it was.
    ''' </summary>
    Public Property FP_REPARTO_CTE() As Date
        Get
            Return Me.fP_REPARTO_CTEField
        End Get
        Set(ByVal value As Date)
            Me.fP_REPARTO_CTEField = value
        End Set
    End Property

    Public Property HP_REPARTO_CTE() As String
        Get
            Return Me.hP_REPARTO_CTEField
        End Get
        Set(ByVal value As String)
            Me.hP_REPARTO_CTEField = value
        End Set
    End Property

    Public Property FP_LLEGADA_CTE() As Date
        Get
            Return Me.fP_LLEGADA_CTEField
        End Get
        Set(ByVal value As Date)
            Me.fP_LLEGADA_CTEField = value
        End Set
    End Property

    Public Property HP_LLEGADA_CTE() As String
        Get
            Return Me.hP_LLEGADA_CTEField
        End Get
        Set(ByVal value As String)
            Me.hP_LLEGADA_CTEField = value
        End Set
    End Property

    Public Property FP_LLEGADA_CTER() As Date
        Get
            Return Me.fP_LLEGADA_CTERField
        End Get
        Set(ByVal value As Date)
            Me.fP_LLEGADA_CTERField = value
        End Set
    End Property

    Public Property HP_LLEGADA_CTER() As String
        Get
            Return Me.hP_LLEGADA_CTERField
        End Get
        Set(ByVal value As String)
            Me.hP_LLEGADA_CTERField = value
        End Set
    End Property

    Public Property FR_LLEGADA_CTE() As Date
        Get
            Return Me.fR_LLEGADA_CTEField
        End Get
        Set(ByVal value As Date)
            Me.fR_LLEGADA_CTEField = value
        End Set
    End Property

    Public Property HR_LLEGADA_CTE() As String
        Get
            Return Me.hR_LLEGADA_CTEField
        End Get
        Set(ByVal value As String)
            Me.hR_LLEGADA_CTEField = value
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

    Public Property BORRABLE() As String
        Get
            Return Me.bORRABLEField
        End Get
        Set(ByVal value As String)
            Me.bORRABLEField = value
        End Set
    End Property

    Public Property DEVOL_POSIBLE() As String
        Get
            Return Me.dEVOL_POSIBLEField
        End Get
        Set(ByVal value As String)
            Me.dEVOL_POSIBLEField = value
        End Set
    End Property

    Public Property DEVOL() As String
        Get
            Return Me.dEVOLField
        End Get
        Set(ByVal value As String)
            Me.dEVOLField = value
        End Set
    End Property

    ''' <summary>
    ''' TRACKING keeps its upper-case element name, while url_tracking further down is lower-case
    ''' with an underscore. The two must be matched with different casings.
    ''' </summary>
    Public Property TRACKING() As String
        Get
            Return Me.tRACKINGField
        End Get
        Set(ByVal value As String)
            Me.tRACKINGField = value
        End Set
    End Property

    Public Property FOCO_OD() As String
        Get
            Return Me.fOCO_ODField
        End Get
        Set(ByVal value As String)
            Me.fOCO_ODField = value
        End Set
    End Property

    Public Property FOCO_OI() As String
        Get
            Return Me.fOCO_OIField
        End Get
        Set(ByVal value As String)
            Me.fOCO_OIField = value
        End Set
    End Property

    Public Property TIENE_TRAT_OD() As String
        Get
            Return Me.tIENE_TRAT_ODField
        End Get
        Set(ByVal value As String)
            Me.tIENE_TRAT_ODField = value
        End Set
    End Property

    Public Property TIENE_TRAT_OI() As String
        Get
            Return Me.tIENE_TRAT_OIField
        End Get
        Set(ByVal value As String)
            Me.tIENE_TRAT_OIField = value
        End Set
    End Property

    Public Property TIENE_COL_OD() As String
        Get
            Return Me.tIENE_COL_ODField
        End Get
        Set(ByVal value As String)
            Me.tIENE_COL_ODField = value
        End Set
    End Property

    Public Property TIENE_COL_OI() As String
        Get
            Return Me.tIENE_COL_OIField
        End Get
        Set(ByVal value As String)
            Me.tIENE_COL_OIField = value
        End Set
    End Property

    Public Property TIENE_MTJ() As String
        Get
            Return Me.tIENE_MTJField
        End Get
        Set(ByVal value As String)
            Me.tIENE_MTJField = value
        End Set
    End Property

    Public Property PERPROD_OD() As String
        Get
            Return Me.pERPROD_ODField
        End Get
        Set(ByVal value As String)
            Me.pERPROD_ODField = value
        End Set
    End Property

    Public Property PERPROD_OI() As String
        Get
            Return Me.pERPROD_OIField
        End Get
        Set(ByVal value As String)
            Me.pERPROD_OIField = value
        End Set
    End Property

    Public Property PERTRAT_OD() As String
        Get
            Return Me.pERTRAT_ODField
        End Get
        Set(ByVal value As String)
            Me.pERTRAT_ODField = value
        End Set
    End Property

    Public Property PERTRAT_OI() As String
        Get
            Return Me.pERTRAT_OIField
        End Get
        Set(ByVal value As String)
            Me.pERTRAT_OIField = value
        End Set
    End Property

    Public Property PERCOLO_OD() As String
        Get
            Return Me.pERCOLO_ODField
        End Get
        Set(ByVal value As String)
            Me.pERCOLO_ODField = value
        End Set
    End Property

    Public Property PERCOLO_OI() As String
        Get
            Return Me.pERCOLO_OIField
        End Get
        Set(ByVal value As String)
            Me.pERCOLO_OIField = value
        End Set
    End Property

    Public Property PROD_CLIP() As String
        Get
            Return Me.pROD_CLIPField
        End Get
        Set(ByVal value As String)
            Me.pROD_CLIPField = value
        End Set
    End Property

    Public Property OJO_I_LENTE() As String
        Get
            Return Me.oJO_I_LENTEField
        End Get
        Set(ByVal value As String)
            Me.oJO_I_LENTEField = value
        End Set
    End Property

    Public Property OJO_D_LENTE() As String
        Get
            Return Me.oJO_D_LENTEField
        End Get
        Set(ByVal value As String)
            Me.oJO_D_LENTEField = value
        End Set
    End Property
    Public Property TRANSPORTISTA() As String
        Get
            Return Me.tRANSPORTISTAField
        End Get
        Set(ByVal value As String)
            Me.tRANSPORTISTAField = value
        End Set
    End Property

    ''' <summary>
    ''' url_tracking maps to an element of exactly this lower-case spelling. A peer sending it in
    ''' upper case would leave it Nothing, because unknown elements are skipped.
    ''' </summary>
    Public Property url_tracking() As String
        Get
            Return Me.url_trackingField
        End Get
        Set(ByVal value As String)
            Me.url_trackingField = value
        End Set
    End Property


    Public Property SOLO_INFOR_OD() As String
        Get
            Return Me.sOLO_INFOR_ODField
        End Get
        Set(ByVal value As String)
            Me.sOLO_INFOR_ODField = value
        End Set
    End Property

    Public Property SOLO_INFOR_OI() As String
        Get
            Return Me.sOLO_INFOR_OIField
        End Get
        Set(ByVal value As String)
            Me.sOLO_INFOR_OIField = value
        End Set
    End Property

    ''' <summary>
    ''' ENVIO_USU is a string like the rest. Nothing here makes the _USU address depend on it, so
    ''' the address fields are serialized whether or not ENVIO_USU is set.
    ''' </summary>
    Public Property ENVIO_USU() As String
        Get
            Return Me.eNVIO_USUField
        End Get
        Set(ByVal value As String)
            Me.eNVIO_USUField = value
        End Set
    End Property

    Public Property NAME1_USU() As String
        Get
            Return Me.nAME1_USUField
        End Get
        Set(ByVal value As String)
            Me.nAME1_USUField = value
        End Set
    End Property

    Public Property STREET_USU() As String
        Get
            Return Me.sTREET_USUField
        End Get
        Set(ByVal value As String)
            Me.sTREET_USUField = value
        End Set
    End Property

    Public Property CITY1_USU() As String
        Get
            Return Me.cITY1_USUField
        End Get
        Set(ByVal value As String)
            Me.cITY1_USUField = value
        End Set
    End Property

    Public Property POST_CODE1_USU() As String
        Get
            Return Me.pOST_CODE1_USUField
        End Get
        Set(ByVal value As String)
            Me.pOST_CODE1_USUField = value
        End Set
    End Property

    Public Property COUNTRY_USU() As String
        Get
            Return Me.cOUNTRY_USUField
        End Get
        Set(ByVal value As String)
            Me.cOUNTRY_USUField = value
        End Set
    End Property

    Public Property REGION_USU() As String
        Get
            Return Me.rEGION_USUField
        End Get
        Set(ByVal value As String)
            Me.rEGION_USUField = value
        End Set
    End Property

    Public Property TEL_NUMBER_USU() As String
        Get
            Return Me.tEL_NUMBER_USUField
        End Get
        Set(ByVal value As String)
            Me.tEL_NUMBER_USUField = value
        End Set
    End Property

    ' The requester and recipient names and the delivery forecasts the order grid shows, which the
    ' service's list carries as the library's clsZLISTPEDIDOS names them.
    Public Property NOMBRE As String
    ''' <summary>
    ''' NOMBREPED and the two Date auto-properties have no declared field. Being public and
    ''' read/write, they are serialized like every other member.
    ''' </summary>
    Public Property NOMBREPED As String
    ''' <summary>
    ''' FECHA_TRATA_INICIO and NUEVA_FECHA_PREV have no companion hour string, unlike the earlier
    ''' Date stamps, so any time of day must live in the Date itself. Unset, both are written as
    ''' 0001-01-01T00:00:00.
    ''' </summary>
    Public Property FECHA_TRATA_INICIO As Date
    Public Property NUEVA_FECHA_PREV As Date

End Class
End Namespace
