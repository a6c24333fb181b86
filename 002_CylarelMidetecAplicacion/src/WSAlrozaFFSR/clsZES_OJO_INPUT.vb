' Holds a set of input values as XML-serializable properties, with one private string field behind
' each public property, in the XML namespace set on the type. The serializer reads and writes the
' public properties, so each one becomes a child element with the property's name, and a property
' left as Nothing is omitted. Every accessor only returns or stores its own field, so nothing here
' is computed, checked or kept in step. Related values, such as the split sign fields and the
' combined signed fields, must be made consistent by the code that fills them, and properties can
' be set in any order.
Option Explicit On
Option Strict On

Namespace WSAlrozaFFSR
''' <summary>
''' This is the same attribute set as on clsZES_CAB_INPUT, listed in a different order, which has no
''' effect: instances can be runtime-serialized, are written in the declared XML namespace, and the
''' debugger steps over the accessors.
''' </summary>
<System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://cylarel.es/WSFF/"), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5485"), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Diagnostics.DebuggerStepThroughAttribute()> _
Public Class clsZES_OJO_INPUT
    Inherits Bindable

    ''' <summary>
    ''' Every field in this type is a String and starts as Nothing, so unlike clsZES_CAB_INPUT no
    ''' member is always written. An instance with nothing assigned serializes with no child
    ''' elements.
    ''' </summary>
    Private zOJOField As String

    Private jER_EDI_INETField As String

    Private dIAMETROField As String

    ''' <summary>
    ''' Sign and magnitude are kept in separate strings, SIGNO_ESF with ESFERA and SIGNO_CIL with
    ''' CILINDRO. No accessor joins them or checks the sign text, so the caller decides both parts.
    ''' </summary>
    Private sIGNO_ESFField As String

    Private eSFERAField As String

    Private sIGNO_CILField As String

    Private cILINDROField As String

    Private eJEField As String

    Private aDICIONField As String

    Private sOLO_INFORField As String

    Private sOLO_STOCKField As String

    Private fOTOCROMICOField As String

    Private fOCO_MATERIALField As String

    Private iND_REFField As String

    Private cOLORACIONField As String

    Private cOLORField As String

    Private tONOField As String

    Private tRATAM1Field As String

    Private tRATAM2Field As String

    Private aLT_AROField As String

    Private dIST_NPField As String

    Private gARANTIA_NOMField As String

    Private gARANTIA_1APField As String

    Private gARANTIA_2APField As String

    Private vMAPField As String

    Private iNICIALESField As String

    Private fFW_MINField As String

    Private fFW_MAXField As String

    Private gRAD_ENVOLVField As String

    Private gRAD_PANTOSField As String

    Private dIST_VERTField As String

    Private dIST_TRABField As String

    Private cOTA_DESNField As String

    Private bASE_PR1Field As String

    Private dIOP_PR1Field As String

    Private gRAD_PR1Field As String

    Private bASE_PR2Field As String

    Private dIOP_PR2Field As String

    Private gRAD_PR2Field As String

    Private cOTA_TEMPField As String

    Private cOTA_NASField As String

    Private cOTA_SUPField As String

    Private cOTA_INFField As String

    Private pRECALIBRADOField As String

    Private eSP_BORDEField As String

    Private eSP_CENTROField As String

    Private sIGNO_BENField As String

    Private vALOR_BENField As String

    Private cALIBREField As String

    Private pUENTEField As String

    Private pUENTEORIGField As String

    Private dIAM_DISCField As String

    Private iNSET0Field As String

    Private aLT_PASField As String

    Private sT_FFS_FRNTField As String

    Private sT_FFS_DIAField As String

    Private sT_FFS_BCTHKField As String

    Private sT_FFS_BACKField As String

    Private sT_FFSField As String

    Private sT_FFS_FABRICANTEField As String

    Private sT_FFS_DESCRIPCIONField As String

    Private mT_FFS_MACROField As String

    Private mT_FFS_MATERIALField As String

    Private mT_FFSField As String

    Private tRCOL1_APLBLEField As String

    Private tRCOL2_APLBLEField As String

    Private bASE_ADField As String

    Private rAWMATERIALField As String

    ''' <summary>
    ''' The combined signed forms are fields of their own next to the split ones. Assigning
    ''' ESFERA_CON_SIGNO does not update SIGNO_ESF or ESFERA, so the two forms can disagree if only
    ''' one is filled.
    ''' </summary>
    Private eSFERA_CON_SIGNOField As String

    Private cILINDRO_CON_SIGNOField As String

    Private bASEField As String

    Private cVITAField As String

    Private iSOTIPOField As String

    ''' <summary>
    ''' Each getter returns the stored reference and each setter keeps the value as passed,
    ''' including Nothing or an empty string. The serializer treats these two differently: Nothing
    ''' drops the element, while an empty string writes an empty one.
    ''' </summary>
    Public Property ZOJO() As String
        Get
            Return Me.zOJOField
        End Get
        Set(ByVal value As String)
            Me.zOJOField = value
        End Set
    End Property

    Public Property JER_EDI_INET() As String
        Get
            Return Me.jER_EDI_INETField
        End Get
        Set(ByVal value As String)
            Me.jER_EDI_INETField = value
        End Set
    End Property

    ''' <summary>
    ''' DIAMETRO is independent of DIAM_DISC further down; assigning one leaves the other unchanged.
    ''' </summary>
    Public Property DIAMETRO() As String
        Get
            Return Me.dIAMETROField
        End Get
        Set(ByVal value As String)
            Me.dIAMETROField = value
        End Set
    End Property

    Public Property SIGNO_ESF() As String
        Get
            Return Me.sIGNO_ESFField
        End Get
        Set(ByVal value As String)
            Me.sIGNO_ESFField = value
        End Set
    End Property

    ''' <summary>
    ''' Numbers are stored as text here. For example, 1.25 converted with ToString under a culture
    ''' with a comma decimal separator becomes 1,25, while the invariant culture gives 1.25, and
    ''' this property keeps whichever text arrives.
    ''' </summary>
    Public Property ESFERA() As String
        Get
            Return Me.eSFERAField
        End Get
        Set(ByVal value As String)
            Me.eSFERAField = value
        End Set
    End Property

    Public Property SIGNO_CIL() As String
        Get
            Return Me.sIGNO_CILField
        End Get
        Set(ByVal value As String)
            Me.sIGNO_CILField = value
        End Set
    End Property

    Public Property CILINDRO() As String
        Get
            Return Me.cILINDROField
        End Get
        Set(ByVal value As String)
            Me.cILINDROField = value
        End Set
    End Property

    Public Property EJE() As String
        Get
            Return Me.eJEField
        End Get
        Set(ByVal value As String)
            Me.eJEField = value
        End Set
    End Property

    Public Property ADICION() As String
        Get
            Return Me.aDICIONField
        End Get
        Set(ByVal value As String)
            Me.aDICIONField = value
        End Set
    End Property

    Public Property SOLO_INFOR() As String
        Get
            Return Me.sOLO_INFORField
        End Get
        Set(ByVal value As String)
            Me.sOLO_INFORField = value
        End Set
    End Property

    ''' <summary>
    ''' This has the same name as the property on clsZES_CAB_INPUT but is a separate field on a
    ''' separate object. Neither copies into the other, so each instance carries its own value.
    ''' </summary>
    Public Property SOLO_STOCK() As String
        Get
            Return Me.sOLO_STOCKField
        End Get
        Set(ByVal value As String)
            Me.sOLO_STOCKField = value
        End Set
    End Property

    Public Property FOTOCROMICO() As String
        Get
            Return Me.fOTOCROMICOField
        End Get
        Set(ByVal value As String)
            Me.fOTOCROMICOField = value
        End Set
    End Property

    Public Property FOCO_MATERIAL() As String
        Get
            Return Me.fOCO_MATERIALField
        End Get
        Set(ByVal value As String)
            Me.fOCO_MATERIALField = value
        End Set
    End Property

    Public Property IND_REF() As String
        Get
            Return Me.iND_REFField
        End Get
        Set(ByVal value As String)
            Me.iND_REFField = value
        End Set
    End Property

    Public Property COLORACION() As String
        Get
            Return Me.cOLORACIONField
        End Get
        Set(ByVal value As String)
            Me.cOLORACIONField = value
        End Set
    End Property

    Public Property COLOR() As String
        Get
            Return Me.cOLORField
        End Get
        Set(ByVal value As String)
            Me.cOLORField = value
        End Set
    End Property

    Public Property TONO() As String
        Get
            Return Me.tONOField
        End Get
        Set(ByVal value As String)
            Me.tONOField = value
        End Set
    End Property

    ''' <summary>
    ''' TRATAM1 and TRATAM2 are two independent slots. Nothing here orders them or rejects the same
    ''' value in both.
    ''' </summary>
    Public Property TRATAM1() As String
        Get
            Return Me.tRATAM1Field
        End Get
        Set(ByVal value As String)
            Me.tRATAM1Field = value
        End Set
    End Property

    Public Property TRATAM2() As String
        Get
            Return Me.tRATAM2Field
        End Get
        Set(ByVal value As String)
            Me.tRATAM2Field = value
        End Set
    End Property

    Public Property ALT_ARO() As String
        Get
            Return Me.aLT_AROField
        End Get
        Set(ByVal value As String)
            Me.aLT_AROField = value
        End Set
    End Property

    Public Property DIST_NP() As String
        Get
            Return Me.dIST_NPField
        End Get
        Set(ByVal value As String)
            Me.dIST_NPField = value
        End Set
    End Property

    ''' <summary>
    ''' GARANTIA_NOM, GARANTIA_1AP and GARANTIA_2AP are three unrelated strings as far as this type
    ''' is concerned; none is derived from another.
    ''' </summary>
    Public Property GARANTIA_NOM() As String
        Get
            Return Me.gARANTIA_NOMField
        End Get
        Set(ByVal value As String)
            Me.gARANTIA_NOMField = value
        End Set
    End Property

    Public Property GARANTIA_1AP() As String
        Get
            Return Me.gARANTIA_1APField
        End Get
        Set(ByVal value As String)
            Me.gARANTIA_1APField = value
        End Set
    End Property

    Public Property GARANTIA_2AP() As String
        Get
            Return Me.gARANTIA_2APField
        End Get
        Set(ByVal value As String)
            Me.gARANTIA_2APField = value
        End Set
    End Property

    Public Property VMAP() As String
        Get
            Return Me.vMAPField
        End Get
        Set(ByVal value As String)
            Me.vMAPField = value
        End Set
    End Property

    Public Property INICIALES() As String
        Get
            Return Me.iNICIALESField
        End Get
        Set(ByVal value As String)
            Me.iNICIALESField = value
        End Set
    End Property

    ''' <summary>
    ''' FFW_MIN and FFW_MAX are stored without comparison, so a minimum greater than the maximum
    ''' passes to the XML unchanged.
    ''' </summary>
    Public Property FFW_MIN() As String
        Get
            Return Me.fFW_MINField
        End Get
        Set(ByVal value As String)
            Me.fFW_MINField = value
        End Set
    End Property

    Public Property FFW_MAX() As String
        Get
            Return Me.fFW_MAXField
        End Get
        Set(ByVal value As String)
            Me.fFW_MAXField = value
        End Set
    End Property

    Public Property GRAD_ENVOLV() As String
        Get
            Return Me.gRAD_ENVOLVField
        End Get
        Set(ByVal value As String)
            Me.gRAD_ENVOLVField = value
        End Set
    End Property

    Public Property GRAD_PANTOS() As String
        Get
            Return Me.gRAD_PANTOSField
        End Get
        Set(ByVal value As String)
            Me.gRAD_PANTOSField = value
        End Set
    End Property

    Public Property DIST_VERT() As String
        Get
            Return Me.dIST_VERTField
        End Get
        Set(ByVal value As String)
            Me.dIST_VERTField = value
        End Set
    End Property

    Public Property DIST_TRAB() As String
        Get
            Return Me.dIST_TRABField
        End Get
        Set(ByVal value As String)
            Me.dIST_TRABField = value
        End Set
    End Property

    Public Property COTA_DESN() As String
        Get
            Return Me.cOTA_DESNField
        End Get
        Set(ByVal value As String)
            Me.cOTA_DESNField = value
        End Set
    End Property

    ''' <summary>
    ''' The PR1 and PR2 groups each hold a BASE, a DIOP and a GRAD value and are handled
    ''' identically. A value put in a PR1 property is not mirrored to PR2.
    ''' </summary>
    Public Property BASE_PR1() As String
        Get
            Return Me.bASE_PR1Field
        End Get
        Set(ByVal value As String)
            Me.bASE_PR1Field = value
        End Set
    End Property

    Public Property DIOP_PR1() As String
        Get
            Return Me.dIOP_PR1Field
        End Get
        Set(ByVal value As String)
            Me.dIOP_PR1Field = value
        End Set
    End Property

    Public Property GRAD_PR1() As String
        Get
            Return Me.gRAD_PR1Field
        End Get
        Set(ByVal value As String)
            Me.gRAD_PR1Field = value
        End Set
    End Property

    Public Property BASE_PR2() As String
        Get
            Return Me.bASE_PR2Field
        End Get
        Set(ByVal value As String)
            Me.bASE_PR2Field = value
        End Set
    End Property

    Public Property DIOP_PR2() As String
        Get
            Return Me.dIOP_PR2Field
        End Get
        Set(ByVal value As String)
            Me.dIOP_PR2Field = value
        End Set
    End Property

    Public Property GRAD_PR2() As String
        Get
            Return Me.gRAD_PR2Field
        End Get
        Set(ByVal value As String)
            Me.gRAD_PR2Field = value
        End Set
    End Property

    Public Property COTA_TEMP() As String
        Get
            Return Me.cOTA_TEMPField
        End Get
        Set(ByVal value As String)
            Me.cOTA_TEMPField = value
        End Set
    End Property

    ''' <summary>
    ''' COTA_TEMP, COTA_NAS, COTA_SUP and COTA_INF are independent strings, like COTA_DESN above,
    ''' and no total or cross-check is kept across them.
    ''' </summary>
    Public Property COTA_NAS() As String
        Get
            Return Me.cOTA_NASField
        End Get
        Set(ByVal value As String)
            Me.cOTA_NASField = value
        End Set
    End Property

    Public Property COTA_SUP() As String
        Get
            Return Me.cOTA_SUPField
        End Get
        Set(ByVal value As String)
            Me.cOTA_SUPField = value
        End Set
    End Property

    Public Property COTA_INF() As String
        Get
            Return Me.cOTA_INFField
        End Get
        Set(ByVal value As String)
            Me.cOTA_INFField = value
        End Set
    End Property

    Public Property PRECALIBRADO() As String
        Get
            Return Me.pRECALIBRADOField
        End Get
        Set(ByVal value As String)
            Me.pRECALIBRADOField = value
        End Set
    End Property

    ''' <summary>
    ''' ESP_BORDE and ESP_CENTRO are stored separately, with no ordering check between their values.
    ''' </summary>
    Public Property ESP_BORDE() As String
        Get
            Return Me.eSP_BORDEField
        End Get
        Set(ByVal value As String)
            Me.eSP_BORDEField = value
        End Set
    End Property

    Public Property ESP_CENTRO() As String
        Get
            Return Me.eSP_CENTROField
        End Get
        Set(ByVal value As String)
            Me.eSP_CENTROField = value
        End Set
    End Property

    ''' <summary>
    ''' SIGNO_BEN is kept apart from VALOR_BEN, following the same sign-and-magnitude split as
    ''' SIGNO_ESF and ESFERA.
    ''' </summary>
    Public Property SIGNO_BEN() As String
        Get
            Return Me.sIGNO_BENField
        End Get
        Set(ByVal value As String)
            Me.sIGNO_BENField = value
        End Set
    End Property

    Public Property VALOR_BEN() As String
        Get
            Return Me.vALOR_BENField
        End Get
        Set(ByVal value As String)
            Me.vALOR_BENField = value
        End Set
    End Property

    Public Property CALIBRE() As String
        Get
            Return Me.cALIBREField
        End Get
        Set(ByVal value As String)
            Me.cALIBREField = value
        End Set
    End Property

    Public Property PUENTE() As String
        Get
            Return Me.pUENTEField
        End Get
        Set(ByVal value As String)
            Me.pUENTEField = value
        End Set
    End Property

    ''' <summary>
    ''' PUENTE and PUENTEORIG are distinct fields. Assigning PUENTE leaves PUENTEORIG with its
    ''' earlier value, so a caller that keeps both must set each one.
    ''' </summary>
    Public Property PUENTEORIG() As String
        Get
            Return Me.pUENTEORIGField
        End Get
        Set(ByVal value As String)
            Me.pUENTEORIGField = value
        End Set
    End Property

    Public Property DIAM_DISC() As String
        Get
            Return Me.dIAM_DISCField
        End Get
        Set(ByVal value As String)
            Me.dIAM_DISCField = value
        End Set
    End Property

    ''' <summary>
    ''' No XmlElement attribute overrides any name in this type, so each element name comes straight
    ''' from its property name, including the trailing digit zero here. Renaming a property
    ''' therefore changes the element the other side has to match.
    ''' </summary>
    Public Property INSET0() As String
        Get
            Return Me.iNSET0Field
        End Get
        Set(ByVal value As String)
            Me.iNSET0Field = value
        End Set
    End Property

    Public Property ALT_PAS() As String
        Get
            Return Me.aLT_PASField
        End Get
        Set(ByVal value As String)
            Me.aLT_PASField = value
        End Set
    End Property

    ''' <summary>
    ''' The ST_FFS properties form one group by prefix and the MT_FFS properties below form another.
    ''' Group membership is by name only, with no shared state or validation.
    ''' </summary>
    Public Property ST_FFS_FRNT() As String
        Get
            Return Me.sT_FFS_FRNTField
        End Get
        Set(ByVal value As String)
            Me.sT_FFS_FRNTField = value
        End Set
    End Property

    Public Property ST_FFS_DIA() As String
        Get
            Return Me.sT_FFS_DIAField
        End Get
        Set(ByVal value As String)
            Me.sT_FFS_DIAField = value
        End Set
    End Property

    Public Property ST_FFS_BCTHK() As String
        Get
            Return Me.sT_FFS_BCTHKField
        End Get
        Set(ByVal value As String)
            Me.sT_FFS_BCTHKField = value
        End Set
    End Property

    Public Property ST_FFS_BACK() As String
        Get
            Return Me.sT_FFS_BACKField
        End Get
        Set(ByVal value As String)
            Me.sT_FFS_BACKField = value
        End Set
    End Property

    Public Property ST_FFS() As String
        Get
            Return Me.sT_FFSField
        End Get
        Set(ByVal value As String)
            Me.sT_FFSField = value
        End Set
    End Property

    Public Property ST_FFS_FABRICANTE() As String
        Get
            Return Me.sT_FFS_FABRICANTEField
        End Get
        Set(ByVal value As String)
            Me.sT_FFS_FABRICANTEField = value
        End Set
    End Property

    Public Property ST_FFS_DESCRIPCION() As String
        Get
            Return Me.sT_FFS_DESCRIPCIONField
        End Get
        Set(ByVal value As String)
            Me.sT_FFS_DESCRIPCIONField = value
        End Set
    End Property

    Public Property MT_FFS_MACRO() As String
        Get
            Return Me.mT_FFS_MACROField
        End Get
        Set(ByVal value As String)
            Me.mT_FFS_MACROField = value
        End Set
    End Property

    Public Property MT_FFS_MATERIAL() As String
        Get
            Return Me.mT_FFS_MATERIALField
        End Get
        Set(ByVal value As String)
            Me.mT_FFS_MATERIALField = value
        End Set
    End Property

    Public Property MT_FFS() As String
        Get
            Return Me.mT_FFSField
        End Get
        Set(ByVal value As String)
            Me.mT_FFSField = value
        End Set
    End Property

    ''' <summary>
    ''' TRCOL1_APLBLE and TRCOL2_APLBLE are stored independently of each other and of TRATAM1 and
    ''' TRATAM2.
    ''' </summary>
    Public Property TRCOL1_APLBLE() As String
        Get
            Return Me.tRCOL1_APLBLEField
        End Get
        Set(ByVal value As String)
            Me.tRCOL1_APLBLEField = value
        End Set
    End Property

    Public Property TRCOL2_APLBLE() As String
        Get
            Return Me.tRCOL2_APLBLEField
        End Get
        Set(ByVal value As String)
            Me.tRCOL2_APLBLEField = value
        End Set
    End Property

    Public Property BASE_AD() As String
        Get
            Return Me.bASE_ADField
        End Get
        Set(ByVal value As String)
            Me.bASE_ADField = value
        End Set
    End Property

    Public Property RAWMATERIAL() As String
        Get
            Return Me.rAWMATERIALField
        End Get
        Set(ByVal value As String)
            Me.rAWMATERIALField = value
        End Set
    End Property

    Public Property ESFERA_CON_SIGNO() As String
        Get
            Return Me.eSFERA_CON_SIGNOField
        End Get
        Set(ByVal value As String)
            Me.eSFERA_CON_SIGNOField = value
        End Set
    End Property

    Public Property CILINDRO_CON_SIGNO() As String
        Get
            Return Me.cILINDRO_CON_SIGNOField
        End Get
        Set(ByVal value As String)
            Me.cILINDRO_CON_SIGNOField = value
        End Set
    End Property

    ''' <summary>
    ''' BASE is a field of its own, not a copy of BASE_PR1, BASE_PR2 or BASE_AD; each of the four
    ''' keeps only what is assigned to it.
    ''' </summary>
    Public Property BASE() As String
        Get
            Return Me.bASEField
        End Get
        Set(ByVal value As String)
            Me.bASEField = value
        End Set
    End Property

    Public Property CVITA() As String
        Get
            Return Me.cVITAField
        End Get
        Set(ByVal value As String)
            Me.cVITAField = value
        End Set
    End Property

    ''' <summary>
    ''' No property has a default other than Nothing, and nothing clears the fields. An instance
    ''' reused for a second request still carries every value assigned for the first until each one
    ''' is overwritten.
    ''' </summary>
    Public Property ISOTIPO() As String
        Get
            Return Me.iSOTIPOField
        End Get
        Set(ByVal value As String)
            Me.iSOTIPOField = value
        End Set
    End Property
End Class
End Namespace
