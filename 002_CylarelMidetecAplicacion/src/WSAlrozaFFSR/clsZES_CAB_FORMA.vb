Option Explicit On
Option Strict On

Namespace WSAlrozaFFSR
''' <summary>
''' Frame-shape record for the order. It follows the same serialization rules as the eye record:
''' properties become elements in declaration order in the service namespace, and string members
''' left as Nothing are omitted.
''' </summary>
<System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://cylarel.es/WSFF/"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5485"), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class clsZES_CAB_FORMA
    Inherits Bindable

    ''' <summary>
    ''' Holds the frame-shape values of an order so that the XML serializer can write them out and
    ''' read them back. Each public property is a bare get/set over its own private field: nothing
    ''' is validated, converted or derived, and no member is linked to another. There are no
    ''' XmlElement attributes, so each element takes its name from the property name exactly as
    ''' spelled, and renaming a property renames the element. The setters only assign their field
    ''' and make no call into the Bindable base, so no code here depends on the order in which
    ''' properties are set.
    ''' </summary>
    Private oRIGEN_DATOSField As String

    ''' <summary>
    ''' FORMA_BASICA is the only non-string member here. As an Integer it is always written, so an
    ''' unset value goes out as 0, and the receiver cannot tell "not given" from 0.
    ''' </summary>
    Private fORMA_BASICAField As Integer

    ''' <summary>
    ''' The string fields keep values exactly as the caller passes them. No trimming, padding or
    ''' case change is applied before serialization.
    ''' </summary>
    Private tIPO_MONTURAField As String

    Private bISELField As String

    Private oRIENTACIONField As String

    Private cLAVEMONTURAField As String

    Private mARCAField As String

    Private mODELOField As String

    Private cALIBREField As String

    Private pUENTEField As String

    Private pUENTEORIGField As String

    Private tIPO_ALTURAField As String

    Private eSP_MIN_RMEField As String

    Private eSP_MIN_RNYField As String

    Private eSP_MIN_PLAField As String

    Private dIST_NP_ODField As String

    Private dIST_NP_OIField As String

    Private aLTURA_ODField As String

    Private aLTURA_OIField As String

    Private aLT_BOXField As String

    Private tEM_SIGNField As String

    Private tEM_COTAField As String

    Private nAS_SIGNField As String

    Private nAS_COTAField As String

    Private sUP_SIGNField As String

    Private sUP_COTAField As String

    Private iNF_SIGNField As String

    Private iNF_COTAField As String

    Private tOT_SIGNField As String

    Private tOT_COTAField As String

    Private tIPO_TRZDRField As String

    Private eAN11Field As String

    Private bASEGAFA_ODField As String

    Private bASEGAFA_OIField As String

    Private tEMP_CON_SIGNOField As String

    Private sUP_CON_SIGNOField As String

    Private iNF_CON_SIGNOField As String

    Private tOT_CON_SIGNOField As String

    Private cOLOR_TXTField As String

    ''' <summary>
    ''' ORIGEN_DATOS is declared first, so it is the first element written. Moving any property in
    ''' this class moves its element in the output as well.
    ''' </summary>
    Public Property ORIGEN_DATOS() As String
        Get
            Return Me.oRIGEN_DATOSField
        End Get
        Set(ByVal value As String)
            ' An empty string and Nothing are not the same here. Assigning "" writes an empty
            ' ORIGEN_DATOS element, while leaving the field as Nothing leaves the element out.
            Me.oRIGEN_DATOSField = value
        End Set
    End Property

    ''' <summary>
    ''' Changing this property's type changes both the text written to the element and the value
    ''' sent when nothing is set.
    ''' </summary>
    Public Property FORMA_BASICA() As Integer
        Get
            Return Me.fORMA_BASICAField
        End Get
        Set(ByVal value As Integer)
            ' Any Integer is accepted, including negative values. The setter has no range check,
            ' so the value goes out exactly as given.
            Me.fORMA_BASICAField = value
        End Set
    End Property

    ''' <summary>
    ''' TIPO_MONTURA, BISEL and ORIENTACION are free text. Nothing in this class limits them to a
    ''' set of codes; whatever string is stored is what gets sent.
    ''' </summary>
    Public Property TIPO_MONTURA() As String
        Get
            Return Me.tIPO_MONTURAField
        End Get
        Set(ByVal value As String)
            Me.tIPO_MONTURAField = value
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

    Public Property ORIENTACION() As String
        Get
            Return Me.oRIENTACIONField
        End Get
        Set(ByVal value As String)
            Me.oRIENTACIONField = value
        End Set
    End Property

    ''' <summary>
    ''' CLAVEMONTURA, MARCA and MODELO are stored side by side. Setting one never fills or clears
    ''' the others.
    ''' </summary>
    Public Property CLAVEMONTURA() As String
        Get
            Return Me.cLAVEMONTURAField
        End Get
        Set(ByVal value As String)
            Me.cLAVEMONTURAField = value
        End Set
    End Property

    Public Property MARCA() As String
        Get
            Return Me.mARCAField
        End Get
        Set(ByVal value As String)
            Me.mARCAField = value
        End Set
    End Property

    Public Property MODELO() As String
        Get
            Return Me.mODELOField
        End Get
        Set(ByVal value As String)
            Me.mODELOField = value
        End Set
    End Property

    ''' <summary>
    ''' CALIBRE, PUENTE and PUENTEORIG are duplicated on clsZES_OJO_INPUT as separate copies;
    ''' setting them here does not change the eye records.
    ''' </summary>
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

    Public Property PUENTEORIG() As String
        Get
            Return Me.pUENTEORIGField
        End Get
        Set(ByVal value As String)
            Me.pUENTEORIGField = value
        End Set
    End Property

    ''' <summary>
    ''' TIPO_ALTURA is not applied to ALTURA_OD, ALTURA_OI or ALT_BOX here; all four are sent
    ''' exactly as stored.
    ''' </summary>
    Public Property TIPO_ALTURA() As String
        Get
            Return Me.tIPO_ALTURAField
        End Get
        Set(ByVal value As String)
            Me.tIPO_ALTURAField = value
        End Set
    End Property

    ''' <summary>
    ''' ESP_MIN_RME, ESP_MIN_RNY and ESP_MIN_PLA are numeric-looking values held as text. Because
    ''' they are strings, the serializer applies no number formatting, so the decimal separator and
    ''' precision are whatever the caller wrote, for example "1,5" stays "1,5".
    ''' </summary>
    Public Property ESP_MIN_RME() As String
        Get
            Return Me.eSP_MIN_RMEField
        End Get
        Set(ByVal value As String)
            Me.eSP_MIN_RMEField = value
        End Set
    End Property

    Public Property ESP_MIN_RNY() As String
        Get
            Return Me.eSP_MIN_RNYField
        End Get
        Set(ByVal value As String)
            Me.eSP_MIN_RNYField = value
        End Set
    End Property

    Public Property ESP_MIN_PLA() As String
        Get
            Return Me.eSP_MIN_PLAField
        End Get
        Set(ByVal value As String)
            Me.eSP_MIN_PLAField = value
        End Set
    End Property

    ''' <summary>
    ''' The _OD and _OI members come in pairs (DIST_NP, ALTURA, BASEGAFA). Each one is stored on its
    ''' own, and nothing here fills one side from the other.
    ''' </summary>
    Public Property DIST_NP_OD() As String
        Get
            ' Setting only DIST_NP_OD leaves DIST_NP_OI as Nothing, so only the DIST_NP_OD element
            ' is written.
            Return Me.dIST_NP_ODField
        End Get
        Set(ByVal value As String)
            Me.dIST_NP_ODField = value
        End Set
    End Property

    Public Property DIST_NP_OI() As String
        Get
            Return Me.dIST_NP_OIField
        End Get
        Set(ByVal value As String)
            Me.dIST_NP_OIField = value
        End Set
    End Property

    Public Property ALTURA_OD() As String
        Get
            Return Me.aLTURA_ODField
        End Get
        Set(ByVal value As String)
            Me.aLTURA_ODField = value
        End Set
    End Property

    Public Property ALTURA_OI() As String
        Get
            Return Me.aLTURA_OIField
        End Get
        Set(ByVal value As String)
            Me.aLTURA_OIField = value
        End Set
    End Property

    ''' <summary>
    ''' ALT_BOX is its own field and is not worked out from ALTURA_OD or ALTURA_OI. Leaving it as
    ''' Nothing omits it even when both heights are set.
    ''' </summary>
    Public Property ALT_BOX() As String
        Get
            Return Me.aLT_BOXField
        End Get
        Set(ByVal value As String)
            Me.aLT_BOXField = value
        End Set
    End Property

    ''' <summary>
    ''' TEM, NAS, SUP, INF and TOT each have a _SIGN and a _COTA member, while the combined
    ''' _CON_SIGNO members cover TEMP, SUP, INF and TOT. No code here keeps a sign/value pair and
    ''' its combined member in agreement.
    ''' </summary>
    Public Property TEM_SIGN() As String
        Get
            Return Me.tEM_SIGNField
        End Get
        Set(ByVal value As String)
            ' Worked case: setting TEM_SIGN and TEM_COTA but not TEMP_CON_SIGNO writes the two
            ' separate elements and omits TEMP_CON_SIGNO, because its field is still Nothing.
            Me.tEM_SIGNField = value
        End Set
    End Property

    Public Property TEM_COTA() As String
        Get
            Return Me.tEM_COTAField
        End Get
        Set(ByVal value As String)
            Me.tEM_COTAField = value
        End Set
    End Property

    ''' <summary>
    ''' NAS has only the _SIGN/_COTA pair and no _CON_SIGNO member. Of the five groups, it is the
    ''' only one that can be sent solely as separate parts.
    ''' </summary>
    Public Property NAS_SIGN() As String
        Get
            Return Me.nAS_SIGNField
        End Get
        Set(ByVal value As String)
            Me.nAS_SIGNField = value
        End Set
    End Property

    Public Property NAS_COTA() As String
        Get
            Return Me.nAS_COTAField
        End Get
        Set(ByVal value As String)
            Me.nAS_COTAField = value
        End Set
    End Property

    Public Property SUP_SIGN() As String
        Get
            Return Me.sUP_SIGNField
        End Get
        Set(ByVal value As String)
            Me.sUP_SIGNField = value
        End Set
    End Property

    Public Property SUP_COTA() As String
        Get
            Return Me.sUP_COTAField
        End Get
        Set(ByVal value As String)
            Me.sUP_COTAField = value
        End Set
    End Property

    Public Property INF_SIGN() As String
        Get
            Return Me.iNF_SIGNField
        End Get
        Set(ByVal value As String)
            Me.iNF_SIGNField = value
        End Set
    End Property

    Public Property INF_COTA() As String
        Get
            Return Me.iNF_COTAField
        End Get
        Set(ByVal value As String)
            Me.iNF_COTAField = value
        End Set
    End Property

    Public Property TOT_SIGN() As String
        Get
            Return Me.tOT_SIGNField
        End Get
        Set(ByVal value As String)
            Me.tOT_SIGNField = value
        End Set
    End Property

    ''' <summary>
    ''' TOT_COTA is stored as given and is not compared with the TEM, NAS, SUP or INF values.
    ''' </summary>
    Public Property TOT_COTA() As String
        Get
            Return Me.tOT_COTAField
        End Get
        Set(ByVal value As String)
            Me.tOT_COTAField = value
        End Set
    End Property

    ''' <summary>
    ''' TIPO_TRZDR is written between TOT_COTA and EAN11, following declaration order.
    ''' </summary>
    Public Property TIPO_TRZDR() As String
        Get
            Return Me.tIPO_TRZDRField
        End Get
        Set(ByVal value As String)
            Me.tIPO_TRZDRField = value
        End Set
    End Property

    ''' <summary>
    ''' EAN11 also appears on clsZES_CAB_INPUT as a separate copy; the two are not linked.
    ''' </summary>
    Public Property EAN11() As String
        Get
            ' Returns only this record's EAN11; it does not read the value held on any other
            ' record.
            Return Me.eAN11Field
        End Get
        Set(ByVal value As String)
            Me.eAN11Field = value
        End Set
    End Property

    Public Property BASEGAFA_OD() As String
        Get
            ' BASEGAFA_OD and BASEGAFA_OI are declared after EAN11, so in the output they come
            ' after it rather than beside the other _OD/_OI pairs.
            Return Me.bASEGAFA_ODField
        End Get
        Set(ByVal value As String)
            Me.bASEGAFA_ODField = value
        End Set
    End Property

    Public Property BASEGAFA_OI() As String
        Get
            Return Me.bASEGAFA_OIField
        End Get
        Set(ByVal value As String)
            Me.bASEGAFA_OIField = value
        End Set
    End Property

    ''' <summary>
    ''' The prefix here is TEMP, while the pair members use TEM. Since the property name becomes the
    ''' element name, both spellings appear in the XML and must match what the receiver expects.
    ''' </summary>
    Public Property TEMP_CON_SIGNO() As String
        Get
            Return Me.tEMP_CON_SIGNOField
        End Get
        Set(ByVal value As String)
            Me.tEMP_CON_SIGNOField = value
        End Set
    End Property

    ''' <summary>
    ''' SUP_CON_SIGNO, INF_CON_SIGNO and TOT_CON_SIGNO follow the same pattern as TEMP_CON_SIGNO.
    ''' Each one is serialized on its own, whether or not its _SIGN/_COTA pair is set.
    ''' </summary>
    Public Property SUP_CON_SIGNO() As String
        Get
            Return Me.sUP_CON_SIGNOField
        End Get
        Set(ByVal value As String)
            Me.sUP_CON_SIGNOField = value
        End Set
    End Property

    Public Property INF_CON_SIGNO() As String
        Get
            Return Me.iNF_CON_SIGNOField
        End Get
        Set(ByVal value As String)
            Me.iNF_CON_SIGNOField = value
        End Set
    End Property

    Public Property TOT_CON_SIGNO() As String
        Get
            Return Me.tOT_CON_SIGNOField
        End Get
        Set(ByVal value As String)
            Me.tOT_CON_SIGNOField = value
        End Set
    End Property

    ''' <summary>
    ''' COLOR_TXT is the last property, so when it is set its element closes the record. A property
    ''' added after it would be written after COLOR_TXT.
    ''' </summary>
    Public Property COLOR_TXT() As String
        Get
            Return Me.cOLOR_TXTField
        End Get
        Set(ByVal value As String)
            Me.cOLOR_TXTField = value
        End Set
    End Property
End Class
End Namespace
