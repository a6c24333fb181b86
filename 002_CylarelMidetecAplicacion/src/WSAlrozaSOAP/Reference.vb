' Holds the data shapes exchanged with a SOAP web service: plain classes whose public read/write
' properties XmlSerializer turns into XML elements, and back again, in the namespace named by each
' XmlType attribute. Every property only returns or replaces its private backing field, with no
' checks, so whatever arrives, including a missing element, shows up as Nothing, 0 or
' Date.MinValue. clsClienteAreaVenta is the aggregate that ties most of them together: it holds a
' clsBAPIRET1 status, a clsDatosCliente that in turn holds two clsComercial, and arrays of item
' classes and ValuePair entries. It inherits the empty Bindable class, whose XmlInclude list tells
' the serializer which derived types may appear where a Bindable is declared. Option Strict Off
' lets code in this file convert between types implicitly, so mismatched conversions fail at run
' time rather than at compile time.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WSAlrozaSOAP
    
    ''' <summary>
    ''' Aggregate of scalar strings, a clsBAPIRET1 status, a clsDatosCliente and several arrays.
    ''' XmlType sets no TypeName, so the class name itself is the XML type name the serializer reads
    ''' and writes, and renaming the class changes what it expects to see. Serializable lets runtime
    ''' formatters copy its private fields, DebuggerStepThrough makes the debugger step over its
    ''' accessors, and DesignerCategory keeps the IDE from opening it in a designer view.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class clsClienteAreaVenta
        Inherits WSAlrozaSOAP.Bindable
        
        ''' <summary>
        ''' Backing fields follow one rule: the property name with its first letter lowercased, plus
        ''' Field. XmlSerializer ignores them because they are private and works only through the
        ''' properties, but runtime serialization enabled by Serializable records these field names,
        ''' so renaming a field stops it matching data written under the old name.
        ''' </summary>
        Private cLIENTEField As String
        
        ''' <summary>
        ''' String members start as Nothing. When a string is Nothing the serializer leaves its
        ''' element out; an element that arrives empty becomes an empty string, and a missing one
        ''' leaves the field Nothing, so a caller testing OPCION should treat both Nothing and empty
        ''' text as no value.
        ''' </summary>
        Private oPCIONField As String
        
        ''' <summary>
        ''' Nested status object, written as a child element that contains the clsBAPIRET1 members.
        ''' If the response has no such element this stays Nothing, so reading oRETURN.TYPE without
        ''' first checking oRETURN throws NullReferenceException.
        ''' </summary>
        Private oRETURNField As WSAlrozaSOAP.clsBAPIRET1
        
        ''' <summary>
        ''' ORG_VENTA, CANAL_DIST and SECTOR are kept as free text; nothing here limits their length
        ''' or content, so any format the service expects must be enforced by whoever fills them
        ''' before serializing.
        ''' </summary>
        Private oRG_VENTAField As String
        
        Private cANAL_DISTField As String
        
        Private sECTORField As String
        
        Private rECEPTORField As String
        
        ''' <summary>
        ''' Held as a plain string, so any set of allowed values for TIP_LLAMADA lives outside this
        ''' class; an unexpected value is stored and sent exactly as given.
        ''' </summary>
        Private tIP_LLAMADAField As String
        
        ''' <summary>
        ''' FILEPROMO and LINKPROMO, their variants numbered 2 to 4, and LINKPROMO_1 are separate
        ''' scalar members rather than an array, so a payload carrying a fifth numbered pair has no
        ''' member to land in; XmlSerializer skips elements it cannot match instead of failing, and
        ''' that data is lost without an error.
        ''' </summary>
        Private fILEPROMOField As String
        
        Private lINKPROMOField As String
        
        Private fILEPROMO2Field As String
        
        Private lINKPROMO2Field As String
        
        Private fILEPROMO3Field As String
        
        Private lINKPROMO3Field As String
        
        Private fILEPROMO4Field As String
        
        Private lINKPROMO4Field As String
        
        ''' <summary>
        ''' LINKPROMO_1 has no FILEPROMO_1 partner in this class, so it does not follow the numbered
        ''' pattern of the fields above it; keep its exact name, because the property name is the
        ''' element name the serializer looks for.
        ''' </summary>
        Private lINKPROMO_1Field As String
        
        ''' <summary>
        ''' Array members serialize as a wrapper element named after the property, holding one child
        ''' per item named after the item class, since no XmlArrayItem attribute renames them. With
        ''' two entries the XML holds a listDATOS_PEDIDO element containing two clsZZDETAVCLI
        ''' elements. A missing wrapper leaves the field Nothing, while an empty wrapper yields a
        ''' zero-length array, so callers should check for Nothing before reading Length.
        ''' </summary>
        Private listDATOS_PEDIDOField() As WSAlrozaSOAP.clsZZDETAVCLI
        
        ''' <summary>
        ''' Its item type clsZTEXTONOTICIAS shares FECHANOTICIA, TEXTO_NEWS and NUMNOTICIA with the
        ''' clsZNOTICIAS items of listNOTICIAS; the two arrays are independent members, and nothing
        ''' here keeps them the same length or in the same order.
        ''' </summary>
        Private listTEXTONOTICIASField() As WSAlrozaSOAP.clsZTEXTONOTICIAS
        
        Private listNOTICIASField() As WSAlrozaSOAP.clsZNOTICIAS
        
        ''' <summary>
        ''' Single nested clsDatosCliente; like oRETURN it is Nothing when the element is absent,
        ''' and it carries its own byte array, Date members and two clsComercial children, each with
        ''' its own rules for missing data.
        ''' </summary>
        Private datosClienteField As WSAlrozaSOAP.clsDatosCliente
        
        ''' <summary>
        ''' Array of ValuePair, separate from listNOTICIAS. Every oObjetoACargar inside it is typed
        ''' Object, so serializing this array requires the serializer to know the runtime type of
        ''' each payload it finds.
        ''' </summary>
        Private noticiasField() As WSAlrozaSOAP.ValuePair
        
        ''' <summary>
        ''' Items are clsZES_DEST_MCIA records, each with its own CLIENTE member distinct from the
        ''' CLIENTE of this class; nothing here requires the two values to match.
        ''' </summary>
        Private listDESTINATARIOSField() As WSAlrozaSOAP.clsZES_DEST_MCIA
        
        ''' <summary>
        ''' Its item type clsBanner is one of the types listed in the XmlInclude attributes of
        ''' Bindable, so a clsBanner can also be carried where a Bindable is declared.
        ''' </summary>
        Private listBANNERSField() As WSAlrozaSOAP.clsBanner
        
        Private tIPO_CLIENTEField As String
        
        ''' <summary>
        ''' A single ValuePair, unlike the noticias array, bound by the same runtime-type rule for
        ''' its Object payload; it is Nothing when the service does not send it.
        ''' </summary>
        Private noticiaEmergenteField As WSAlrozaSOAP.ValuePair
        
        ''' <summary>
        ''' No XmlElement attribute renames any property, so each property name, with its exact
        ''' casing, is the XML element name: CLIENTE, oRETURN and listDATOS_PEDIDO must match the
        ''' service letter for letter, and changing one makes the serializer quietly skip that
        ''' element.
        ''' </summary>
        Public Property CLIENTE() As String
            Get
                Return Me.cLIENTEField
            End Get
            Set
                Me.cLIENTEField = value
            End Set
        End Property
        
        Public Property OPCION() As String
            Get
                Return Me.oPCIONField
            End Get
            Set
                Me.oPCIONField = value
            End Set
        End Property
        
        Public Property oRETURN() As WSAlrozaSOAP.clsBAPIRET1
            Get
                Return Me.oRETURNField
            End Get
            Set
                Me.oRETURNField = value
            End Set
        End Property
        
        Public Property ORG_VENTA() As String
            Get
                Return Me.oRG_VENTAField
            End Get
            Set
                Me.oRG_VENTAField = value
            End Set
        End Property
        
        Public Property CANAL_DIST() As String
            Get
                Return Me.cANAL_DISTField
            End Get
            Set
                Me.cANAL_DISTField = value
            End Set
        End Property
        
        Public Property SECTOR() As String
            Get
                Return Me.sECTORField
            End Get
            Set
                Me.sECTORField = value
            End Set
        End Property
        
        Public Property RECEPTOR() As String
            Get
                Return Me.rECEPTORField
            End Get
            Set
                Me.rECEPTORField = value
            End Set
        End Property
        
        Public Property TIP_LLAMADA() As String
            Get
                Return Me.tIP_LLAMADAField
            End Get
            Set
                Me.tIP_LLAMADAField = value
            End Set
        End Property
        
        Public Property FILEPROMO() As String
            Get
                Return Me.fILEPROMOField
            End Get
            Set
                Me.fILEPROMOField = value
            End Set
        End Property
        
        Public Property LINKPROMO() As String
            Get
                Return Me.lINKPROMOField
            End Get
            Set
                Me.lINKPROMOField = value
            End Set
        End Property
        
        Public Property FILEPROMO2() As String
            Get
                Return Me.fILEPROMO2Field
            End Get
            Set
                Me.fILEPROMO2Field = value
            End Set
        End Property
        
        Public Property LINKPROMO2() As String
            Get
                Return Me.lINKPROMO2Field
            End Get
            Set
                Me.lINKPROMO2Field = value
            End Set
        End Property
        
        Public Property FILEPROMO3() As String
            Get
                Return Me.fILEPROMO3Field
            End Get
            Set
                Me.fILEPROMO3Field = value
            End Set
        End Property
        
        Public Property LINKPROMO3() As String
            Get
                Return Me.lINKPROMO3Field
            End Get
            Set
                Me.lINKPROMO3Field = value
            End Set
        End Property
        
        Public Property FILEPROMO4() As String
            Get
                Return Me.fILEPROMO4Field
            End Get
            Set
                Me.fILEPROMO4Field = value
            End Set
        End Property
        
        Public Property LINKPROMO4() As String
            Get
                Return Me.lINKPROMO4Field
            End Get
            Set
                Me.lINKPROMO4Field = value
            End Set
        End Property
        
        Public Property LINKPROMO_1() As String
            Get
                Return Me.lINKPROMO_1Field
            End Get
            Set
                Me.lINKPROMO_1Field = value
            End Set
        End Property
        
        Public Property listDATOS_PEDIDO() As WSAlrozaSOAP.clsZZDETAVCLI()
            Get
                Return Me.listDATOS_PEDIDOField
            End Get
            Set
                ' Setters store the reference they receive, not a copy; an array passed in stays
                ' shared with the caller, so editing its items afterwards also changes what this
                ' object will serialize.
                Me.listDATOS_PEDIDOField = value
            End Set
        End Property
        
        Public Property listTEXTONOTICIAS() As WSAlrozaSOAP.clsZTEXTONOTICIAS()
            Get
                Return Me.listTEXTONOTICIASField
            End Get
            Set
                Me.listTEXTONOTICIASField = value
            End Set
        End Property
        
        Public Property listNOTICIAS() As WSAlrozaSOAP.clsZNOTICIAS()
            Get
                Return Me.listNOTICIASField
            End Get
            Set
                Me.listNOTICIASField = value
            End Set
        End Property
        
        Public Property datosCliente() As WSAlrozaSOAP.clsDatosCliente
            Get
                Return Me.datosClienteField
            End Get
            Set
                Me.datosClienteField = value
            End Set
        End Property
        
        Public Property noticias() As WSAlrozaSOAP.ValuePair()
            Get
                Return Me.noticiasField
            End Get
            Set
                Me.noticiasField = value
            End Set
        End Property
        
        Public Property listDESTINATARIOS() As WSAlrozaSOAP.clsZES_DEST_MCIA()
            Get
                Return Me.listDESTINATARIOSField
            End Get
            Set
                Me.listDESTINATARIOSField = value
            End Set
        End Property
        
        Public Property listBANNERS() As WSAlrozaSOAP.clsBanner()
            Get
                Return Me.listBANNERSField
            End Get
            Set
                Me.listBANNERSField = value
            End Set
        End Property
        
        Public Property TIPO_CLIENTE() As String
            Get
                Return Me.tIPO_CLIENTEField
            End Get
            Set
                Me.tIPO_CLIENTEField = value
            End Set
        End Property
        
        Public Property noticiaEmergente() As WSAlrozaSOAP.ValuePair
            Get
                Return Me.noticiaEmergenteField
            End Get
            Set
                Me.noticiaEmergenteField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Status record reached through clsClienteAreaVenta.oRETURN. Unlike that class it does not
    ''' inherit Bindable, so it is not one of the types accepted where a Bindable is declared. Every
    ''' member is a string except LOG_MSG_NO.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class clsBAPIRET1
        
        Private tYPEField As String
        
        ''' <summary>
        ''' Its backing field is idField rather than iDField, breaking the naming rule used
        ''' elsewhere; being private it does not affect the XML, but runtime serialization records
        ''' this name.
        ''' </summary>
        Private idField As String
        
        ''' <summary>
        ''' CODE and NUMBER are strings, so text such as 001 keeps its leading zeros; comparing them
        ''' as numbers needs an explicit conversion, which fails at run time for non-numeric text.
        ''' </summary>
        Private cODEField As String
        
        Private nUMBERField As String
        
        Private mESSAGEField As String
        
        Private lOG_NOField As String
        
        ''' <summary>
        ''' Integer members are value types: a missing element leaves 0, and the serializer always
        ''' writes the element, so an unset LOG_MSG_NO goes out as 0 and a reader cannot tell it
        ''' from a real 0.
        ''' </summary>
        Private lOG_MSG_NOField As Integer
        
        ''' <summary>
        ''' MESSAGE_V1 to MESSAGE_V4 are four independent strings; any one may be Nothing while a
        ''' later one holds text, so code that joins them should handle each on its own.
        ''' </summary>
        Private mESSAGE_V1Field As String
        
        Private mESSAGE_V2Field As String
        
        Private mESSAGE_V3Field As String
        
        Private mESSAGE_V4Field As String
        
        Private iNET_FOCOField As String
        
        Public Property TYPE() As String
            Get
                Return Me.tYPEField
            End Get
            Set
                Me.tYPEField = value
            End Set
        End Property
        
        ''' <summary>
        ''' ID here is upper case, while ValuePair uses a lower-case id; the serializer matches
        ''' names case-sensitively, so these are different element names.
        ''' </summary>
        Public Property ID() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property CODE() As String
            Get
                Return Me.cODEField
            End Get
            Set
                Me.cODEField = value
            End Set
        End Property
        
        Public Property NUMBER() As String
            Get
                Return Me.nUMBERField
            End Get
            Set
                Me.nUMBERField = value
            End Set
        End Property
        
        Public Property MESSAGE() As String
            Get
                Return Me.mESSAGEField
            End Get
            Set
                Me.mESSAGEField = value
            End Set
        End Property
        
        Public Property LOG_NO() As String
            Get
                Return Me.lOG_NOField
            End Get
            Set
                Me.lOG_NOField = value
            End Set
        End Property
        
        Public Property LOG_MSG_NO() As Integer
            Get
                Return Me.lOG_MSG_NOField
            End Get
            Set
                Me.lOG_MSG_NOField = value
            End Set
        End Property
        
        Public Property MESSAGE_V1() As String
            Get
                Return Me.mESSAGE_V1Field
            End Get
            Set
                Me.mESSAGE_V1Field = value
            End Set
        End Property
        
        Public Property MESSAGE_V2() As String
            Get
                Return Me.mESSAGE_V2Field
            End Get
            Set
                Me.mESSAGE_V2Field = value
            End Set
        End Property
        
        Public Property MESSAGE_V3() As String
            Get
                Return Me.mESSAGE_V3Field
            End Get
            Set
                Me.mESSAGE_V3Field = value
            End Set
        End Property
        
        Public Property MESSAGE_V4() As String
            Get
                Return Me.mESSAGE_V4Field
            End Get
            Set
                Me.mESSAGE_V4Field = value
            End Set
        End Property
        
        Public Property INET_FOCO() As String
            Get
                Return Me.iNET_FOCOField
            End Get
            Set
                Me.iNET_FOCOField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Flat record of sixteen members, fifteen strings and the Integer ANO. No other class in this
    ''' file holds a member of this type, and it does not inherit Bindable.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class clsZRUTAPEDIDOS
        
        Private rEF_PEDIDOField As String
        
        ''' <summary>
        ''' ANO is the only numeric member; a response without it deserializes to 0, and assigning
        ''' it a string under Option Strict Off compiles but throws InvalidCastException at run time
        ''' when the text is not numeric.
        ''' </summary>
        Private aNOField As Integer
        
        Private lENTEField As String
        
        Private pRODUCTOField As String
        
        Private dIAMLENField As String
        
        ''' <summary>
        ''' ESFERA, CILINDRO, ZEJE and ZADICION are strings, so the serializer keeps their text
        ''' exactly as sent and any numeric parsing is left to the caller. CDbl follows the current
        ''' culture: the text 1,25 gives 1.25 where the comma is the decimal separator but 125 where
        ''' it separates thousands.
        ''' </summary>
        Private eSFERAField As String
        
        Private cILINDROField As String
        
        Private zEJEField As String
        
        Private zADICIONField As String
        
        ''' <summary>
        ''' The five FASE_ members are separate strings; the class enforces no order among them and
        ''' does not check that one is set before another.
        ''' </summary>
        Private fASE_TALLAField As String
        
        Private fASE_COLORField As String
        
        Private fASE_TRATAM1Field As String
        
        Private fASE_TRATAM2Field As String
        
        Private fASE_MNTJEField As String
        
        Private fINALField As String
        
        Private eXPEDField As String
        
        Public Property REF_PEDIDO() As String
            Get
                Return Me.rEF_PEDIDOField
            End Get
            Set
                Me.rEF_PEDIDOField = value
            End Set
        End Property
        
        Public Property ANO() As Integer
            Get
                Return Me.aNOField
            End Get
            Set
                Me.aNOField = value
            End Set
        End Property
        
        Public Property LENTE() As String
            Get
                Return Me.lENTEField
            End Get
            Set
                Me.lENTEField = value
            End Set
        End Property
        
        Public Property PRODUCTO() As String
            Get
                Return Me.pRODUCTOField
            End Get
            Set
                Me.pRODUCTOField = value
            End Set
        End Property
        
        Public Property DIAMLEN() As String
            Get
                Return Me.dIAMLENField
            End Get
            Set
                Me.dIAMLENField = value
            End Set
        End Property
        
        Public Property ESFERA() As String
            Get
                Return Me.eSFERAField
            End Get
            Set
                Me.eSFERAField = value
            End Set
        End Property
        
        Public Property CILINDRO() As String
            Get
                Return Me.cILINDROField
            End Get
            Set
                Me.cILINDROField = value
            End Set
        End Property
        
        Public Property ZEJE() As String
            Get
                Return Me.zEJEField
            End Get
            Set
                Me.zEJEField = value
            End Set
        End Property
        
        Public Property ZADICION() As String
            Get
                Return Me.zADICIONField
            End Get
            Set
                Me.zADICIONField = value
            End Set
        End Property
        
        Public Property FASE_TALLA() As String
            Get
                Return Me.fASE_TALLAField
            End Get
            Set
                Me.fASE_TALLAField = value
            End Set
        End Property
        
        Public Property FASE_COLOR() As String
            Get
                Return Me.fASE_COLORField
            End Get
            Set
                Me.fASE_COLORField = value
            End Set
        End Property
        
        Public Property FASE_TRATAM1() As String
            Get
                Return Me.fASE_TRATAM1Field
            End Get
            Set
                Me.fASE_TRATAM1Field = value
            End Set
        End Property
        
        Public Property FASE_TRATAM2() As String
            Get
                Return Me.fASE_TRATAM2Field
            End Get
            Set
                Me.fASE_TRATAM2Field = value
            End Set
        End Property
        
        Public Property FASE_MNTJE() As String
            Get
                Return Me.fASE_MNTJEField
            End Get
            Set
                Me.fASE_MNTJEField = value
            End Set
        End Property
        
        Public Property FINAL() As String
            Get
                Return Me.fINALField
            End Get
            Set
                Me.fINALField = value
            End Set
        End Property
        
        Public Property EXPED() As String
            Get
                Return Me.eXPEDField
            End Get
            Set
                Me.eXPEDField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Item type of clsClienteAreaVenta.listDESTINATARIOS; all eight members are strings, so every
    ''' missing element simply reads back as Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class clsZES_DEST_MCIA
        
        Private cLIENTEField As String
        
        Private nOMBREField As String
        
        Private cIUDADField As String
        
        Private cALLEField As String
        
        ''' <summary>
        ''' CPOST is a string, so leading zeros survive; converting it to Integer, which Option
        ''' Strict Off allows implicitly, would turn 00123 into 123.
        ''' </summary>
        Private cPOSTField As String
        
        Private tELF1Field As String
        
        Private eMAILField As String
        
        ''' <summary>
        ''' Stored as free text with no flag type imposed, so whatever value the service sends for
        ''' BUSCA_WEB is passed through unchanged.
        ''' </summary>
        Private bUSCA_WEBField As String
        
        Public Property CLIENTE() As String
            Get
                Return Me.cLIENTEField
            End Get
            Set
                Me.cLIENTEField = value
            End Set
        End Property
        
        Public Property NOMBRE() As String
            Get
                Return Me.nOMBREField
            End Get
            Set
                Me.nOMBREField = value
            End Set
        End Property
        
        Public Property CIUDAD() As String
            Get
                Return Me.cIUDADField
            End Get
            Set
                Me.cIUDADField = value
            End Set
        End Property
        
        Public Property CALLE() As String
            Get
                Return Me.cALLEField
            End Get
            Set
                Me.cALLEField = value
            End Set
        End Property
        
        Public Property CPOST() As String
            Get
                Return Me.cPOSTField
            End Get
            Set
                Me.cPOSTField = value
            End Set
        End Property
        
        Public Property TELF1() As String
            Get
                Return Me.tELF1Field
            End Get
            Set
                Me.tELF1Field = value
            End Set
        End Property
        
        Public Property EMAIL() As String
            Get
                Return Me.eMAILField
            End Get
            Set
                Me.eMAILField = value
            End Set
        End Property
        
        Public Property BUSCA_WEB() As String
            Get
                Return Me.bUSCA_WEBField
            End Get
            Set
                Me.bUSCA_WEBField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Six string members; no other class in this file refers to it, and it does not inherit
    ''' Bindable.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class clsLISTAMAIL
        
        Private cLIENTEField As String
        
        Private cONSNUMBERField As String
        
        Private eMAILField As String
        
        ''' <summary>
        ''' PARTNEREMPLOYEEID is a String here but an Integer in clsBAPICONTACT_ADDRESSDATA. Copying
        ''' between them compiles without a cast because of Option Strict Off: the text 0000123
        ''' becomes 123, losing the zeros, and an empty or non-numeric value throws
        ''' InvalidCastException at run time.
        ''' </summary>
        Private pARTNEREMPLOYEEIDField As String
        
        ''' <summary>
        ''' EMAIL, EMAIL_CURSO and EMAIL_REPARTO are three separate strings per record; nothing here
        ''' requires them to differ or to be set together.
        ''' </summary>
        Private eMAIL_CURSOField As String
        
        Private eMAIL_REPARTOField As String
        
        Public Property CLIENTE() As String
            Get
                Return Me.cLIENTEField
            End Get
            Set
                Me.cLIENTEField = value
            End Set
        End Property
        
        Public Property CONSNUMBER() As String
            Get
                Return Me.cONSNUMBERField
            End Get
            Set
                Me.cONSNUMBERField = value
            End Set
        End Property
        
        Public Property EMAIL() As String
            Get
                Return Me.eMAILField
            End Get
            Set
                Me.eMAILField = value
            End Set
        End Property
        
        Public Property PARTNEREMPLOYEEID() As String
            Get
                Return Me.pARTNEREMPLOYEEIDField
            End Get
            Set
                Me.pARTNEREMPLOYEEIDField = value
            End Set
        End Property
        
        Public Property EMAIL_CURSO() As String
            Get
                Return Me.eMAIL_CURSOField
            End Get
            Set
                Me.eMAIL_CURSOField = value
            End Set
        End Property
        
        Public Property EMAIL_REPARTO() As String
            Get
                Return Me.eMAIL_REPARTOField
            End Get
            Set
                Me.eMAIL_REPARTOField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Record of twenty-seven members in which PARTNEREMPLOYEEID is the only Integer and the rest
    ''' are strings. No other class in this file holds one.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class clsBAPICONTACT_ADDRESSDATA
        
        ''' <summary>
        ''' As an Integer it reads 0 when absent and is always written back out, so 0 stands for
        ''' both a missing value and a real 0.
        ''' </summary>
        Private pARTNEREMPLOYEEIDField As Integer
        
        Private cUSTOMERField As String
        
        Private lASTNAMEField As String
        
        Private fIRSTNAMEField As String
        
        Private sEXField As String
        
        Private tITLE_PField As String
        
        Private lANGU_PField As String
        
        ''' <summary>
        ''' LANGU_P and LANGUP_ISO, like COUNTRY and COUNTRYISO, are independent strings; setting
        ''' one of a pair does not update the other.
        ''' </summary>
        Private lANGUP_ISOField As String
        
        Private cOUNTRYField As String
        
        Private cOUNTRYISOField As String
        
        Private cITYField As String
        
        Private pOSTL_COD1Field As String
        
        Private rEGIONField As String
        
        Private sTREETField As String
        
        Private tEL1_NUMBRField As String
        
        Private fAX_NUMBERField As String
        
        ''' <summary>
        ''' The property is sFUNCTION with a lower-case s, unlike its upper-case neighbours; because
        ''' the property name is the element name, the service must use that exact spelling.
        ''' </summary>
        Private sFUNCTIONField As String
        
        Private sORT1_PField As String
        
        Private aDDRESSField As String
        
        Private pERS_NOField As String
        
        Private e_MAILField As String
        
        ''' <summary>
        ''' The ZZ-prefixed members are plain strings whose names are used verbatim as element
        ''' names, so the prefix and casing must be kept when editing them.
        ''' </summary>
        Private zZVKORGField As String
        
        Private zZVTWEGField As String
        
        Private zZSPARTField As String
        
        Private zZVKBURField As String
        
        ''' <summary>
        ''' ZZHKUNNR1 and ZZHKUNNR2 are separate strings; either may be set without the other.
        ''' </summary>
        Private zZHKUNNR1Field As String
        
        Private zZHKUNNR2Field As String
        
        Public Property PARTNEREMPLOYEEID() As Integer
            Get
                Return Me.pARTNEREMPLOYEEIDField
            End Get
            Set
                Me.pARTNEREMPLOYEEIDField = value
            End Set
        End Property
        
        Public Property CUSTOMER() As String
            Get
                Return Me.cUSTOMERField
            End Get
            Set
                Me.cUSTOMERField = value
            End Set
        End Property
        
        Public Property LASTNAME() As String
            Get
                Return Me.lASTNAMEField
            End Get
            Set
                Me.lASTNAMEField = value
            End Set
        End Property
        
        Public Property FIRSTNAME() As String
            Get
                Return Me.fIRSTNAMEField
            End Get
            Set
                Me.fIRSTNAMEField = value
            End Set
        End Property
        
        Public Property SEX() As String
            Get
                Return Me.sEXField
            End Get
            Set
                Me.sEXField = value
            End Set
        End Property
        
        Public Property TITLE_P() As String
            Get
                Return Me.tITLE_PField
            End Get
            Set
                Me.tITLE_PField = value
            End Set
        End Property
        
        Public Property LANGU_P() As String
            Get
                Return Me.lANGU_PField
            End Get
            Set
                Me.lANGU_PField = value
            End Set
        End Property
        
        Public Property LANGUP_ISO() As String
            Get
                Return Me.lANGUP_ISOField
            End Get
            Set
                Me.lANGUP_ISOField = value
            End Set
        End Property
        
        Public Property COUNTRY() As String
            Get
                Return Me.cOUNTRYField
            End Get
            Set
                Me.cOUNTRYField = value
            End Set
        End Property
        
        Public Property COUNTRYISO() As String
            Get
                Return Me.cOUNTRYISOField
            End Get
            Set
                Me.cOUNTRYISOField = value
            End Set
        End Property
        
        Public Property CITY() As String
            Get
                Return Me.cITYField
            End Get
            Set
                Me.cITYField = value
            End Set
        End Property
        
        Public Property POSTL_COD1() As String
            Get
                Return Me.pOSTL_COD1Field
            End Get
            Set
                Me.pOSTL_COD1Field = value
            End Set
        End Property
        
        Public Property REGION() As String
            Get
                Return Me.rEGIONField
            End Get
            Set
                Me.rEGIONField = value
            End Set
        End Property
        
        Public Property STREET() As String
            Get
                Return Me.sTREETField
            End Get
            Set
                Me.sTREETField = value
            End Set
        End Property
        
        Public Property TEL1_NUMBR() As String
            Get
                Return Me.tEL1_NUMBRField
            End Get
            Set
                Me.tEL1_NUMBRField = value
            End Set
        End Property
        
        Public Property FAX_NUMBER() As String
            Get
                Return Me.fAX_NUMBERField
            End Get
            Set
                Me.fAX_NUMBERField = value
            End Set
        End Property
        
        Public Property sFUNCTION() As String
            Get
                Return Me.sFUNCTIONField
            End Get
            Set
                Me.sFUNCTIONField = value
            End Set
        End Property
        
        Public Property SORT1_P() As String
            Get
                Return Me.sORT1_PField
            End Get
            Set
                Me.sORT1_PField = value
            End Set
        End Property
        
        Public Property ADDRESS() As String
            Get
                Return Me.aDDRESSField
            End Get
            Set
                Me.aDDRESSField = value
            End Set
        End Property
        
        Public Property PERS_NO() As String
            Get
                Return Me.pERS_NOField
            End Get
            Set
                Me.pERS_NOField = value
            End Set
        End Property
        
        Public Property E_MAIL() As String
            Get
                Return Me.e_MAILField
            End Get
            Set
                Me.e_MAILField = value
            End Set
        End Property
        
        Public Property ZZVKORG() As String
            Get
                Return Me.zZVKORGField
            End Get
            Set
                Me.zZVKORGField = value
            End Set
        End Property
        
        Public Property ZZVTWEG() As String
            Get
                Return Me.zZVTWEGField
            End Get
            Set
                Me.zZVTWEGField = value
            End Set
        End Property
        
        Public Property ZZSPART() As String
            Get
                Return Me.zZSPARTField
            End Get
            Set
                Me.zZSPARTField = value
            End Set
        End Property
        
        Public Property ZZVKBUR() As String
            Get
                Return Me.zZVKBURField
            End Get
            Set
                Me.zZVKBURField = value
            End Set
        End Property
        
        Public Property ZZHKUNNR1() As String
            Get
                Return Me.zZHKUNNR1Field
            End Get
            Set
                Me.zZHKUNNR1Field = value
            End Set
        End Property
        
        Public Property ZZHKUNNR2() As String
            Get
                Return Me.zZHKUNNR2Field
            End Get
            Set
                Me.zZHKUNNR2Field = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Entry of two strings and an Object payload, used both as the element type of
    ''' clsClienteAreaVenta.noticias and as its single noticiaEmergente.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class ValuePair
        
        Private idField As String
        
        Private nameField As String
        
        ''' <summary>
        ''' Typed Object, so XmlSerializer writes the payload with an xsi:type naming its runtime
        ''' type. Primitive types such as String or Integer serialize directly, but a class the
        ''' serializer was not told about makes Serialize throw InvalidOperationException. Readers
        ''' get back an Object and should test its type before casting, since Option Strict Off lets
        ''' the cast happen implicitly and fail at run time.
        ''' </summary>
        Private oObjetoACargarField As Object
        
        ''' <summary>
        ''' Lower-case id and name give lower-case element names, unlike most members in this file.
        ''' </summary>
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property oObjetoACargar() As Object
            Get
                Return Me.oObjetoACargarField
            End Get
            Set
                Me.oObjetoACargarField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Three-string record used twice by clsDatosCliente, as SU_COMERCIAL and SU_GESTOR, so both
    ''' share one XML shape.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class clsComercial
        
        Private nOMBREField As String
        
        Private tELEFONOField As String
        
        Private cUENTA_CORREOField As String
        
        Public Property NOMBRE() As String
            Get
                Return Me.nOMBREField
            End Get
            Set
                Me.nOMBREField = value
            End Set
        End Property
        
        Public Property TELEFONO() As String
            Get
                Return Me.tELEFONOField
            End Get
            Set
                Me.tELEFONOField = value
            End Set
        End Property
        
        Public Property CUENTA_CORREO() As String
            Get
                Return Me.cUENTA_CORREOField
            End Get
            Set
                Me.cUENTA_CORREOField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Record reached through clsClienteAreaVenta.datosCliente. It mixes strings with a byte array,
    ''' three Date members, an Integer and two nested clsComercial, and each kind behaves
    ''' differently when the service leaves it out.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class clsDatosCliente
        
        ''' <summary>
        ''' Raw bytes that travel as base64 text because of the attribute on AVATAR, taking about
        ''' four characters for every three bytes.
        ''' </summary>
        Private aVATARField() As Byte
        
        Private cLIENTEField As String
        
        Private nOMBREField As String
        
        Private jERARQUIA_SUPERIORField As String
        
        Private jERARQUIA_LField As String
        
        Private oRGANIZACION_VENTASField As String
        
        Private cANAL_DISTRIBUCIONField As String
        
        Private sECTORField As String
        
        Private nIVEL_ACTUALField As String
        
        ''' <summary>
        ''' Date is a value type: a missing element deserializes to Date.MinValue, and the
        ''' serializer always writes the element, so an unset FECHA_NIVEL_ACTUAL is sent as
        ''' Date.MinValue rather than omitted; test against Date.MinValue to detect no value.
        ''' </summary>
        Private fECHA_NIVEL_ACTUALField As Date
        
        Private nIVEL_ANTERIORField As String
        
        ''' <summary>
        ''' Follows the same Date rule as FECHA_NIVEL_ACTUAL; the two dates are independent, and
        ''' nothing checks that one comes before the other.
        ''' </summary>
        Private fECHA_NIVEL_ANTERIORField As Date
        
        Private tIPOField As String
        
        ''' <summary>
        ''' sMensajeSAP and iRetorno form a text-and-code pair inside the record; iRetorno reads 0
        ''' when absent, so a 0 alone does not prove the service set it.
        ''' </summary>
        Private sMensajeSAPField As String
        
        Private iRetornoField As Integer
        
        Private avisadoField As String
        
        Private tIPO_FORMField As String
        
        Private tIPO_MANTField As String
        
        ''' <summary>
        ''' Both clsComercial members are Nothing when the service omits them; check each before
        ''' reading NOMBRE, TELEFONO or CUENTA_CORREO.
        ''' </summary>
        Private sU_COMERCIALField As WSAlrozaSOAP.clsComercial
        
        Private sU_GESTORField As WSAlrozaSOAP.clsComercial
        
        Private pASSWORDField As String
        
        Private pARA_ACK_PORDEFECTOField As String
        
        Private bLOQ_NIVField As String
        
        ''' <summary>
        ''' BLOQ_FIN is a Date while BLOQ_NIV is a string; an absent BLOQ_FIN reads as
        ''' Date.MinValue, so code comparing it with the current date sees it as already past.
        ''' </summary>
        Private bLOQ_FINField As Date
        
        Private oRT01Field As String
        
        Private pSTLZField As String
        
        Private rEGIOField As String
        
        ''' <summary>
        ''' SMAIL and SMAILING are separate strings, independent of each other and of the email
        ''' members in other classes here.
        ''' </summary>
        Private sMAILField As String
        
        Private sMAILINGField As String
        
        ''' <summary>
        ''' base64Binary encodes the array as text: the three bytes 1, 2 and 3 become AQID, and a
        ''' 30,000-byte image grows to 40,000 characters. A Nothing array leaves the element out.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property AVATAR() As Byte()
            Get
                Return Me.aVATARField
            End Get
            Set
                Me.aVATARField = value
            End Set
        End Property
        
        Public Property CLIENTE() As String
            Get
                Return Me.cLIENTEField
            End Get
            Set
                Me.cLIENTEField = value
            End Set
        End Property
        
        Public Property NOMBRE() As String
            Get
                Return Me.nOMBREField
            End Get
            Set
                Me.nOMBREField = value
            End Set
        End Property
        
        Public Property JERARQUIA_SUPERIOR() As String
            Get
                Return Me.jERARQUIA_SUPERIORField
            End Get
            Set
                Me.jERARQUIA_SUPERIORField = value
            End Set
        End Property
        
        Public Property JERARQUIA_L() As String
            Get
                Return Me.jERARQUIA_LField
            End Get
            Set
                Me.jERARQUIA_LField = value
            End Set
        End Property
        
        Public Property ORGANIZACION_VENTAS() As String
            Get
                Return Me.oRGANIZACION_VENTASField
            End Get
            Set
                Me.oRGANIZACION_VENTASField = value
            End Set
        End Property
        
        Public Property CANAL_DISTRIBUCION() As String
            Get
                Return Me.cANAL_DISTRIBUCIONField
            End Get
            Set
                Me.cANAL_DISTRIBUCIONField = value
            End Set
        End Property
        
        Public Property SECTOR() As String
            Get
                Return Me.sECTORField
            End Get
            Set
                Me.sECTORField = value
            End Set
        End Property
        
        Public Property NIVEL_ACTUAL() As String
            Get
                Return Me.nIVEL_ACTUALField
            End Get
            Set
                Me.nIVEL_ACTUALField = value
            End Set
        End Property
        
        Public Property FECHA_NIVEL_ACTUAL() As Date
            Get
                Return Me.fECHA_NIVEL_ACTUALField
            End Get
            Set
                Me.fECHA_NIVEL_ACTUALField = value
            End Set
        End Property
        
        Public Property NIVEL_ANTERIOR() As String
            Get
                Return Me.nIVEL_ANTERIORField
            End Get
            Set
                Me.nIVEL_ANTERIORField = value
            End Set
        End Property
        
        Public Property FECHA_NIVEL_ANTERIOR() As Date
            Get
                Return Me.fECHA_NIVEL_ANTERIORField
            End Get
            Set
                Me.fECHA_NIVEL_ANTERIORField = value
            End Set
        End Property
        
        Public Property TIPO() As String
            Get
                Return Me.tIPOField
            End Get
            Set
                Me.tIPOField = value
            End Set
        End Property
        
        Public Property sMensajeSAP() As String
            Get
                Return Me.sMensajeSAPField
            End Get
            Set
                Me.sMensajeSAPField = value
            End Set
        End Property
        
        Public Property iRetorno() As Integer
            Get
                Return Me.iRetornoField
            End Get
            Set
                Me.iRetornoField = value
            End Set
        End Property
        
        Public Property avisado() As String
            Get
                Return Me.avisadoField
            End Get
            Set
                Me.avisadoField = value
            End Set
        End Property
        
        Public Property TIPO_FORM() As String
            Get
                Return Me.tIPO_FORMField
            End Get
            Set
                Me.tIPO_FORMField = value
            End Set
        End Property
        
        Public Property TIPO_MANT() As String
            Get
                Return Me.tIPO_MANTField
            End Get
            Set
                Me.tIPO_MANTField = value
            End Set
        End Property
        
        Public Property SU_COMERCIAL() As WSAlrozaSOAP.clsComercial
            Get
                Return Me.sU_COMERCIALField
            End Get
            Set
                Me.sU_COMERCIALField = value
            End Set
        End Property
        
        Public Property SU_GESTOR() As WSAlrozaSOAP.clsComercial
            Get
                Return Me.sU_GESTORField
            End Get
            Set
                Me.sU_GESTORField = value
            End Set
        End Property
        
        Public Property PASSWORD() As String
            Get
                Return Me.pASSWORDField
            End Get
            Set
                Me.pASSWORDField = value
            End Set
        End Property
        
        Public Property PARA_ACK_PORDEFECTO() As String
            Get
                Return Me.pARA_ACK_PORDEFECTOField
            End Get
            Set
                Me.pARA_ACK_PORDEFECTOField = value
            End Set
        End Property
        
        Public Property BLOQ_NIV() As String
            Get
                Return Me.bLOQ_NIVField
            End Get
            Set
                Me.bLOQ_NIVField = value
            End Set
        End Property
        
        Public Property BLOQ_FIN() As Date
            Get
                Return Me.bLOQ_FINField
            End Get
            Set
                Me.bLOQ_FINField = value
            End Set
        End Property
        
        Public Property ORT01() As String
            Get
                Return Me.oRT01Field
            End Get
            Set
                Me.oRT01Field = value
            End Set
        End Property
        
        Public Property PSTLZ() As String
            Get
                Return Me.pSTLZField
            End Get
            Set
                Me.pSTLZField = value
            End Set
        End Property
        
        Public Property REGIO() As String
            Get
                Return Me.rEGIOField
            End Get
            Set
                Me.rEGIOField = value
            End Set
        End Property
        
        Public Property SMAIL() As String
            Get
                Return Me.sMAILField
            End Get
            Set
                Me.sMAILField = value
            End Set
        End Property
        
        Public Property SMAILING() As String
            Get
                Return Me.sMAILINGField
            End Get
            Set
                Me.sMAILINGField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Item type of clsClienteAreaVenta.listNOTICIAS: five strings and two Integers.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class clsZNOTICIAS
        
        ''' <summary>
        ''' FECHANOTICIA is a string, not a Date, so the serializer does no date parsing and the
        ''' text arrives unchanged; sorting by it compares characters, not calendar order.
        ''' </summary>
        Private fECHANOTICIAField As String
        
        Private tEXTO_NEWSField As String
        
        ''' <summary>
        ''' NUMNOTICIA reads 0 when the element is missing, the same as a real 0.
        ''' </summary>
        Private nUMNOTICIAField As Integer
        
        Private nOM_NEWSField As String
        
        Private lINK_NEWSField As String
        
        Private eMERGENTEField As String
        
        ''' <summary>
        ''' ORDEN is 0 when missing, so an ascending sort on ORDEN places items without it ahead of
        ''' items numbered 1 and up.
        ''' </summary>
        Private oRDENField As Integer
        
        Public Property FECHANOTICIA() As String
            Get
                Return Me.fECHANOTICIAField
            End Get
            Set
                Me.fECHANOTICIAField = value
            End Set
        End Property
        
        Public Property TEXTO_NEWS() As String
            Get
                Return Me.tEXTO_NEWSField
            End Get
            Set
                Me.tEXTO_NEWSField = value
            End Set
        End Property
        
        Public Property NUMNOTICIA() As Integer
            Get
                Return Me.nUMNOTICIAField
            End Get
            Set
                Me.nUMNOTICIAField = value
            End Set
        End Property
        
        Public Property NOM_NEWS() As String
            Get
                Return Me.nOM_NEWSField
            End Get
            Set
                Me.nOM_NEWSField = value
            End Set
        End Property
        
        Public Property LINK_NEWS() As String
            Get
                Return Me.lINK_NEWSField
            End Get
            Set
                Me.lINK_NEWSField = value
            End Set
        End Property
        
        Public Property EMERGENTE() As String
            Get
                Return Me.eMERGENTEField
            End Get
            Set
                Me.eMERGENTEField = value
            End Set
        End Property
        
        Public Property ORDEN() As Integer
            Get
                Return Me.oRDENField
            End Get
            Set
                Me.oRDENField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Item type of listTEXTONOTICIAS; it repeats the first three members of clsZNOTICIAS and adds
    ''' TDCOUNT and TDLINE.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class clsZTEXTONOTICIAS
        
        Private fECHANOTICIAField As String
        
        Private tEXTO_NEWSField As String
        
        Private nUMNOTICIAField As Integer
        
        ''' <summary>
        ''' TDCOUNT is an Integer beside the TDLINE string; they read as 0 and Nothing when absent,
        ''' and nothing here relates one to the other.
        ''' </summary>
        Private tDCOUNTField As Integer
        
        Private tDLINEField As String
        
        Public Property FECHANOTICIA() As String
            Get
                Return Me.fECHANOTICIAField
            End Get
            Set
                Me.fECHANOTICIAField = value
            End Set
        End Property
        
        Public Property TEXTO_NEWS() As String
            Get
                Return Me.tEXTO_NEWSField
            End Get
            Set
                Me.tEXTO_NEWSField = value
            End Set
        End Property
        
        Public Property NUMNOTICIA() As Integer
            Get
                Return Me.nUMNOTICIAField
            End Get
            Set
                Me.nUMNOTICIAField = value
            End Set
        End Property
        
        Public Property TDCOUNT() As Integer
            Get
                Return Me.tDCOUNTField
            End Get
            Set
                Me.tDCOUNTField = value
            End Set
        End Property
        
        Public Property TDLINE() As String
            Get
                Return Me.tDLINEField
            End Get
            Set
                Me.tDLINEField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Empty base class whose only role here is its XmlInclude list: each listed type is registered
    ''' with the serializer as a known subtype, so a value declared as Bindable can be written with
    ''' an xsi:type naming, for example, clsClienteAreaVenta and read back as that class. A type
    ''' that inherits Bindable but is not listed makes serialization through a Bindable reference
    ''' throw InvalidOperationException.
    ''' </summary>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(clsClienteAreaVenta)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(clsZES_INET_ESPCLI)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(clsFavoritos)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(clsZLISTPEDIDOS)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(clsPedidosLista)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(clsZZDETAVCLI)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(clsBanner)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(clsZES_INET_DETCLI)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(clsZZDETITCLI_NET9)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(clsClienteDatos)),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class Bindable
    End Class
    
End Namespace
