' Holds a set of request values as read/write properties that the XML serializer writes as child
' elements in the XML namespace set on the type, each element named after its property. Every
' property except Reinicio is a string with its own private field. Each setter stores the value
' exactly as given, so the caller must prepare any format or code before assigning it. No member
' reads or changes another, so properties can be set in any order, and a string left unset stays
' Nothing.
Option Explicit On
Option Strict On

Namespace WSAlrozaFFSR
''' <summary>
''' Serializable lets runtime serialization copy the fields, XmlType places the elements in the
''' namespace given here so the receiving side can match them, and DebuggerStepThrough makes the
''' debugger step over these accessors instead of into them.
''' </summary>
<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5485"), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://cylarel.es/WSFF/")> _
Public Class clsZES_CAB_INPUT
    Inherits Bindable

    ''' <summary>
    ''' String fields start as Nothing, and the XML serializer leaves a Nothing string out of its
    ''' output instead of writing an empty element, so an unset value and an empty string reach the
    ''' other side differently.
    ''' </summary>
    Private kUNNRField As String

    Private kUNWEField As String

    Private rEF_CLIENTField As String

    Private oBSERVField As String

    Private aUGRUField As String

    Private fECHA_PDOField As String

    Private hORA_PDOField As String

    Private pRECAL_COTASField As String

    Private eNTRA_JERGAField As String

    Private bISELField As String

    Private pULIRField As String

    Private sOLO_STOCKField As String

    Private mOD_ESPESORESField As String

    Private sERVIR_GAFAField As String

    Private mONTAJEField As String

    ''' <summary>
    ''' This is the only field that is not a string. As a Boolean it defaults to False and is always
    ''' written as true or false, so unlike the string values it cannot be left out of the XML.
    ''' </summary>
    Private reinicioField As Boolean

    Private cHKB_POSUSOField As String

    Private tIPO_POS_USOField As String

    Private eAN11Field As String

    Private aCEPTA_DUPLIField As String

    ''' <summary>
    ''' Because Option Strict is on, only strings can be assigned here. A number or a date must be
    ''' converted explicitly, and the caller chooses its text format.
    ''' </summary>
    Public Property KUNNR() As String
        Get
            Return Me.kUNNRField
        End Get
        Set(ByVal value As String)
            Me.kUNNRField = value
        End Set
    End Property

    Public Property KUNWE() As String
        Get
            Return Me.kUNWEField
        End Get
        Set(ByVal value As String)
            Me.kUNWEField = value
        End Set
    End Property

    Public Property REF_CLIENT() As String
        Get
            Return Me.rEF_CLIENTField
        End Get
        Set(ByVal value As String)
            Me.rEF_CLIENTField = value
        End Set
    End Property

    Public Property OBSERV() As String
        Get
            Return Me.oBSERVField
        End Get
        Set(ByVal value As String)
            Me.oBSERVField = value
        End Set
    End Property

    Public Property AUGRU() As String
        Get
            Return Me.aUGRUField
        End Get
        Set(ByVal value As String)
            Me.aUGRUField = value
        End Set
    End Property

    ''' <summary>
    ''' FECHA_PDO and HORA_PDO are two separate plain strings, not a date type. Nothing here parses,
    ''' combines or checks them, so the text assigned is the text serialized.
    ''' </summary>
    Public Property FECHA_PDO() As String
        Get
            Return Me.fECHA_PDOField
        End Get
        Set(ByVal value As String)
            Me.fECHA_PDOField = value
        End Set
    End Property

    Public Property HORA_PDO() As String
        Get
            Return Me.hORA_PDOField
        End Get
        Set(ByVal value As String)
            Me.hORA_PDOField = value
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

    ''' <summary>
    ''' This value and the similar settings that follow are strings rather than Booleans. Any marker
    ''' value the other side expects must be supplied as text, and a setting left unset is dropped
    ''' from the XML.
    ''' </summary>
    Public Property BISEL() As String
        Get
            Return Me.bISELField
        End Get
        Set(ByVal value As String)
            Me.bISELField = value
        End Set
    End Property

    Public Property PULIR() As String
        Get
            Return Me.pULIRField
        End Get
        Set(ByVal value As String)
            Me.pULIRField = value
        End Set
    End Property

    Public Property SOLO_STOCK() As String
        Get
            Return Me.sOLO_STOCKField
        End Get
        Set(ByVal value As String)
            Me.sOLO_STOCKField = value
        End Set
    End Property

    Public Property MOD_ESPESORES() As String
        Get
            Return Me.mOD_ESPESORESField
        End Get
        Set(ByVal value As String)
            Me.mOD_ESPESORESField = value
        End Set
    End Property

    Public Property SERVIR_GAFA() As String
        Get
            Return Me.sERVIR_GAFAField
        End Get
        Set(ByVal value As String)
            Me.sERVIR_GAFAField = value
        End Set
    End Property

    Public Property MONTAJE() As String
        Get
            Return Me.mONTAJEField
        End Get
        Set(ByVal value As String)
            Me.mONTAJEField = value
        End Set
    End Property

    ''' <summary>
    ''' Setting Reinicio to False produces the same XML as never setting it, because the Boolean is
    ''' always written.
    ''' </summary>
    Public Property Reinicio() As Boolean
        Get
            Return Me.reinicioField
        End Get
        Set(ByVal value As Boolean)
            Me.reinicioField = value
        End Set
    End Property

    Public Property CHKB_POSUSO() As String
        Get
            Return Me.cHKB_POSUSOField
        End Get
        Set(ByVal value As String)
            Me.cHKB_POSUSOField = value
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

    Public Property EAN11() As String
        Get
            Return Me.eAN11Field
        End Get
        Set(ByVal value As String)
            Me.eAN11Field = value
        End Set
    End Property

    Public Property ACEPTA_DUPLI() As String
        Get
            Return Me.aCEPTA_DUPLIField
        End Get
        Set(ByVal value As String)
            Me.aCEPTA_DUPLIField = value
        End Set
    End Property
End Class
End Namespace
