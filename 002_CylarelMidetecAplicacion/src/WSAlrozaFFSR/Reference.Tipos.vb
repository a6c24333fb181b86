' Defines the record types that are read and written as XML under the WSAlrozaFFSR namespace. Each
' class is a set of private fields exposed through matching public read/write properties, with no
' logic beyond storing and returning values. XmlSerializer works through those public properties:
' each property name becomes its XML element name, and each XmlType attribute places the type in
' the service's XML namespace. Three of the classes derive from the empty Bindable base, whose
' XmlInclude list lets a member declared as Bindable be written as, and read back into, its
' concrete type. Most values are strings, with a few Date, Single and Integer members, and no
' string is converted to a number or time here.
Option Strict On
Option Explicit On


Namespace WSAlrozaFFSR
    
    ''' <summary>
    ''' Every class in this file carries the same four attributes. Serializable lets runtime
    ''' formatters copy the private fields by name. DebuggerStepThrough makes the debugger step over
    ''' the trivial accessors. DesignerCategory("code") opens the file in the code view rather than
    ''' a designer. XmlType binds the type to the service's XML namespace, so elements in another
    ''' namespace are not matched to it. clsZES_BASENOM holds seven string values, does not derive
    ''' from Bindable and is not in that base's XmlInclude list.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5485"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wsff.example/WSFF/")>  _
    Public Class clsZES_BASENOM
        
        ''' <summary>
        ''' Every backing field starts as Nothing. No XmlElement attribute sets IsNullable, so
        ''' XmlSerializer leaves a Nothing string out of the output, but it writes an empty string
        ''' as an empty element: an unset OJO and an OJO set to an empty string serialize
        ''' differently.
        ''' </summary>
        Private oJOField As String
        
        Private sIGNO_BASEField As String
        
        ''' <summary>
        ''' VALOR_BASE, BASE_NOMINAL, DIAMETRO and the other numeric-looking values are kept as text
        ''' exactly as received. Nothing here parses them, so decimal separator and format are
        ''' whatever the XML carried, and any arithmetic must convert them first.
        ''' </summary>
        Private vALOR_BASEField As String
        
        Private bASE_NOMINALField As String
        
        Private dIAMETROField As String
        
        Private aDICIONField As String
        
        Private bASE_RECOMField As String
        
        '''<remarks/>
        Public Property OJO() As String
            Get
                Return Me.oJOField
            End Get
            Set
                ' The setter stores the incoming reference unchanged. No accessor in this file
                ' trims, length-checks or validates, so the getter returns exactly what the caller
                ' or the deserializer supplied.
                Me.oJOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SIGNO_BASE() As String
            Get
                Return Me.sIGNO_BASEField
            End Get
            Set
                Me.sIGNO_BASEField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property VALOR_BASE() As String
            Get
                Return Me.vALOR_BASEField
            End Get
            Set
                Me.vALOR_BASEField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BASE_NOMINAL() As String
            Get
                Return Me.bASE_NOMINALField
            End Get
            Set
                Me.bASE_NOMINALField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DIAMETRO() As String
            Get
                Return Me.dIAMETROField
            End Get
            Set
                Me.dIAMETROField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ADICION() As String
            Get
                Return Me.aDICIONField
            End Get
            Set
                Me.aDICIONField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BASE_RECOM() As String
            Get
                Return Me.bASE_RECOMField
            End Get
            Set
                Me.bASE_RECOMField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' clsZES_APLT_TLDROS holds seven strings per instance: LENTE, NUM_PUNTO, NUM_ORDEN, the
    ''' POSX_INI/POSY_INI pair, ESPESOR and TEMP_NAS. Like clsZES_BASENOM, it stands outside the
    ''' Bindable hierarchy.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5485"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wsff.example/WSFF/")>  _
    Public Class clsZES_APLT_TLDROS
        
        Private lENTEField As String
        
        ''' <summary>
        ''' NUM_PUNTO and NUM_ORDEN are strings, so sorting instances by them compares text: "10"
        ''' sorts before "9" unless the values are converted to numbers or zero-padded first.
        ''' </summary>
        Private nUM_PUNTOField As String
        
        Private nUM_ORDENField As String
        
        ''' <summary>
        ''' POSX_INI and POSY_INI are two independent strings, and nothing makes them be set
        ''' together, so one can be Nothing while the other holds a value.
        ''' </summary>
        Private pOSX_INIField As String
        
        Private pOSY_INIField As String
        
        Private eSPESORField As String
        
        Private tEMP_NASField As String
        
        '''<remarks/>
        Public Property LENTE() As String
            Get
                Return Me.lENTEField
            End Get
            Set
                Me.lENTEField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NUM_PUNTO() As String
            Get
                Return Me.nUM_PUNTOField
            End Get
            Set
                Me.nUM_PUNTOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NUM_ORDEN() As String
            Get
                Return Me.nUM_ORDENField
            End Get
            Set
                Me.nUM_ORDENField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property POSX_INI() As String
            Get
                Return Me.pOSX_INIField
            End Get
            Set
                Me.pOSX_INIField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property POSY_INI() As String
            Get
                Return Me.pOSY_INIField
            End Get
            Set
                Me.pOSY_INIField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ESPESOR() As String
            Get
                Return Me.eSPESORField
            End Get
            Set
                Me.eSPESORField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TEMP_NAS() As String
            Get
                Return Me.tEMP_NASField
            End Get
            Set
                Me.tEMP_NASField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' clsZES_CAB_OUTPUT mixes types: three Date members, one Single (VALOR_REC) and the rest
    ''' strings. The Date and Single members are value types and can never be Nothing. When their
    ''' element is absent during deserialization they keep Date.MinValue and 0, which cannot be told
    ''' apart from those values actually being sent.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5485"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wsff.example/WSFF/")>  _
    Public Class clsZES_CAB_OUTPUT
        
        ''' <summary>
        ''' VKORG, VTWEG, SPART, CENTRO_PED and VBELN are strings, so codes with leading zeros keep
        ''' them: "0010" stays "0010", whereas a numeric member would turn it into 10 and change the
        ''' element text when written back.
        ''' </summary>
        Private vKORGField As String
        
        Private vTWEGField As String
        
        Private sPARTField As String
        
        Private cENTRO_PEDField As String
        
        Private vBELNField As String
        
        ''' <summary>
        ''' The Date members have no XmlElement DataType, and this class declares no matching
        ''' ...Specified member. XmlSerializer therefore writes them in xs:dateTime form on every
        ''' serialization, including an untouched Date.MinValue. The time belonging to each date
        ''' travels separately in a String member such as ZHORA_GRA.
        ''' </summary>
        Private zFECHA_GRAField As Date
        
        ''' <summary>
        ''' ZHORA_GRA, HORA_SAL and HP_LLEGADA_CTE are plain strings. Combining one with its Date
        ''' partner into a single moment, and choosing a time zone, is left to the code that reads
        ''' them.
        ''' </summary>
        Private zHORA_GRAField As String
        
        Private fECHA_SALField As Date
        
        Private hORA_SALField As String
        
        ''' <summary>
        ''' VALOR_REC is a Single and keeps only about seven significant digits. An incoming
        ''' 1234567.89 is stored as the nearest representable value, 1234567.875. PRECIO and MON_REC
        ''' are strings by contrast and keep their text exactly.
        ''' </summary>
        Private vALOR_RECField As Single
        
        Private mON_RECField As String
        
        Private pRECIOField As String
        
        ''' <summary>
        ''' ESTADO is free text, and no set of allowed values is enforced. Under VB's default Option
        ''' Compare Binary, comparing it with = is case-sensitive and counts any surrounding spaces
        ''' the sender included.
        ''' </summary>
        Private eSTADOField As String
        
        Private fP_LLEGADA_CTEField As Date
        
        Private hP_LLEGADA_CTEField As String
        
        '''<remarks/>
        Public Property VKORG() As String
            Get
                Return Me.vKORGField
            End Get
            Set
                Me.vKORGField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property VTWEG() As String
            Get
                Return Me.vTWEGField
            End Get
            Set
                Me.vTWEGField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SPART() As String
            Get
                Return Me.sPARTField
            End Get
            Set
                Me.sPARTField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CENTRO_PED() As String
            Get
                Return Me.cENTRO_PEDField
            End Get
            Set
                Me.cENTRO_PEDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property VBELN() As String
            Get
                Return Me.vBELNField
            End Get
            Set
                Me.vBELNField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ZFECHA_GRA() As Date
            Get
                ' Date is a structure, so the getter returns a copy. Changing the returned value
                ' does not change the stored one; assign through the property to update it.
                Return Me.zFECHA_GRAField
            End Get
            Set
                Me.zFECHA_GRAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ZHORA_GRA() As String
            Get
                Return Me.zHORA_GRAField
            End Get
            Set
                Me.zHORA_GRAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FECHA_SAL() As Date
            Get
                Return Me.fECHA_SALField
            End Get
            Set
                Me.fECHA_SALField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property HORA_SAL() As String
            Get
                Return Me.hORA_SALField
            End Get
            Set
                Me.hORA_SALField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property VALOR_REC() As Single
            Get
                ' The getter hands back the stored Single unchanged. Any rounding already happened
                ' when the value was assigned or deserialized into the field.
                Return Me.vALOR_RECField
            End Get
            Set
                Me.vALOR_RECField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MON_REC() As String
            Get
                Return Me.mON_RECField
            End Get
            Set
                Me.mON_RECField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PRECIO() As String
            Get
                Return Me.pRECIOField
            End Get
            Set
                Me.pRECIOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ESTADO() As String
            Get
                Return Me.eSTADOField
            End Get
            Set
                Me.eSTADOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FP_LLEGADA_CTE() As Date
            Get
                Return Me.fP_LLEGADA_CTEField
            End Get
            Set
                Me.fP_LLEGADA_CTEField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property HP_LLEGADA_CTE() As String
            Get
                Return Me.hP_LLEGADA_CTEField
            End Get
            Set
                Me.hP_LLEGADA_CTEField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' clsBAPIRET1 holds one entry made of TYPE, ID, CODE and NUMBER strings, the MESSAGE text, a
    ''' LOG_NO string with an Integer LOG_MSG_NO, and four MESSAGE_V strings. It is not in
    ''' Bindable's XmlInclude list and does not derive from it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5485"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wsff.example/WSFF/")>  _
    Public Class clsBAPIRET1
        
        Private tYPEField As String
        
        ''' <summary>
        ''' The backing field is idField rather than iDField. Only the property name ID becomes the
        ''' XML element name, so the field's casing does not affect the XML, though it is the name
        ''' used by runtime serialization of the fields.
        ''' </summary>
        Private idField As String
        
        Private cODEField As String
        
        Private nUMBERField As String
        
        Private mESSAGEField As String
        
        Private lOG_NOField As String
        
        ''' <summary>
        ''' LOG_MSG_NO is the only Integer in this class. A missing element leaves it at 0, so a
        ''' real 0 cannot be told apart from an absent value without inspecting the XML itself.
        ''' </summary>
        Private lOG_MSG_NOField As Integer
        
        ''' <summary>
        ''' MESSAGE_V1 through MESSAGE_V4 are four independent strings. Nothing in this class
        ''' combines them with MESSAGE, so any merging into a final text happens elsewhere.
        ''' </summary>
        Private mESSAGE_V1Field As String
        
        Private mESSAGE_V2Field As String
        
        Private mESSAGE_V3Field As String
        
        Private mESSAGE_V4Field As String
        
        '''<remarks/>
        Public Property TYPE() As String
            Get
                Return Me.tYPEField
            End Get
            Set
                Me.tYPEField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ID() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CODE() As String
            Get
                Return Me.cODEField
            End Get
            Set
                Me.cODEField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NUMBER() As String
            Get
                Return Me.nUMBERField
            End Get
            Set
                Me.nUMBERField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MESSAGE() As String
            Get
                Return Me.mESSAGEField
            End Get
            Set
                Me.mESSAGEField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LOG_NO() As String
            Get
                Return Me.lOG_NOField
            End Get
            Set
                Me.lOG_NOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LOG_MSG_NO() As Integer
            Get
                Return Me.lOG_MSG_NOField
            End Get
            Set
                Me.lOG_MSG_NOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MESSAGE_V1() As String
            Get
                Return Me.mESSAGE_V1Field
            End Get
            Set
                Me.mESSAGE_V1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MESSAGE_V2() As String
            Get
                Return Me.mESSAGE_V2Field
            End Get
            Set
                Me.mESSAGE_V2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MESSAGE_V3() As String
            Get
                Return Me.mESSAGE_V3Field
            End Get
            Set
                Me.mESSAGE_V3Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MESSAGE_V4() As String
            Get
                Return Me.mESSAGE_V4Field
            End Get
            Set
                Me.mESSAGE_V4Field = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Bindable has no members and is not MustInherit; its role here is the XmlInclude list. That
    ''' list tells XmlSerializer about seven types, so a property or array declared as Bindable can
    ''' hold any of them. Such an object is written with an xsi:type attribute naming its concrete
    ''' type and is read back as that type. A new subclass used through a Bindable-typed member must
    ''' also be added to this list, or XmlSerializer throws an InvalidOperationException reporting
    ''' an unexpected type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5485"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wsff.example/WSFF/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(clsPedido)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(clsDatosDeRetorno)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(clsZES_OJO_OUTPUT)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(clsZES_CAB_INPUT)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(clsZES_CAB_FORMA)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(clsZES_OJO_INPUT)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(clsZFORMAS))>  _
    Public Class Bindable
    End Class
    
    ''' <summary>
    ''' clsDatosDeRetorno derives from Bindable and is in its XmlInclude list. It is the only class
    ''' here whose property names are lower or mixed case. XML names are case-sensitive, so its
    ''' elements (ojo, lente, esf_ctrl and so on) are distinct from upper-case names used elsewhere,
    ''' such as ESF_CTRL in clsZES_OJO_OUTPUT.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5485"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wsff.example/WSFF/")>  _
    Public Class clsDatosDeRetorno
        Inherits Bindable
        
        ''' <summary>
        ''' All fifteen members are strings, including the esf_ctrl, cil_ctrl, eje_ctrl and adi_ctrl
        ''' values. Each starts as Nothing and is omitted from serialized output until assigned.
        ''' </summary>
        Private ojoField As String
        
        Private lenteField As String
        
        Private tratamientoField As String
        
        Private coloracionField As String
        
        ''' <summary>
        ''' fotocromatico, prisma and similar members are strings rather than Booleans, so a yes/no
        ''' answer arrives as whatever text the sender uses and must be compared as text.
        ''' </summary>
        Private fotocromaticoField As String
        
        Private prismaField As String
        
        Private tipoDeLenteField As String
        
        Private biseladoRemotoOMontajeField As String
        
        Private precalibradoOEspesorEspecialField As String
        
        Private formaField As String
        
        Private graduacion_resultanteField As String
        
        ''' <summary>
        ''' esf_ctrl through adi_ctrl share names with ESF_CTRL through ADI_CTRL in
        ''' clsZES_OJO_OUTPUT only in spelling. Nothing in this file copies values between the two
        ''' classes, and their XML element names differ in case.
        ''' </summary>
        Private esf_ctrlField As String
        
        Private cil_ctrlField As String
        
        Private eje_ctrlField As String
        
        Private adi_ctrlField As String
        
        '''<remarks/>
        Public Property ojo() As String
            Get
                Return Me.ojoField
            End Get
            Set
                Me.ojoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property lente() As String
            Get
                Return Me.lenteField
            End Get
            Set
                Me.lenteField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property tratamiento() As String
            Get
                Return Me.tratamientoField
            End Get
            Set
                Me.tratamientoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property coloracion() As String
            Get
                Return Me.coloracionField
            End Get
            Set
                Me.coloracionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property fotocromatico() As String
            Get
                Return Me.fotocromaticoField
            End Get
            Set
                Me.fotocromaticoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property prisma() As String
            Get
                Return Me.prismaField
            End Get
            Set
                Me.prismaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property tipoDeLente() As String
            Get
                Return Me.tipoDeLenteField
            End Get
            Set
                Me.tipoDeLenteField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property biseladoRemotoOMontaje() As String
            Get
                Return Me.biseladoRemotoOMontajeField
            End Get
            Set
                Me.biseladoRemotoOMontajeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property precalibradoOEspesorEspecial() As String
            Get
                Return Me.precalibradoOEspesorEspecialField
            End Get
            Set
                Me.precalibradoOEspesorEspecialField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property forma() As String
            Get
                Return Me.formaField
            End Get
            Set
                Me.formaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property graduacion_resultante() As String
            Get
                Return Me.graduacion_resultanteField
            End Get
            Set
                Me.graduacion_resultanteField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property esf_ctrl() As String
            Get
                Return Me.esf_ctrlField
            End Get
            Set
                Me.esf_ctrlField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property cil_ctrl() As String
            Get
                Return Me.cil_ctrlField
            End Get
            Set
                Me.cil_ctrlField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property eje_ctrl() As String
            Get
                Return Me.eje_ctrlField
            End Get
            Set
                Me.eje_ctrlField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property adi_ctrl() As String
            Get
                Return Me.adi_ctrlField
            End Get
            Set
                Me.adi_ctrlField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' clsZFORMAS derives from Bindable and has twenty-one members. Three of them are Integer
    ''' (ZYEAR, NUMPUNTOS and LONGITUD), and the rest are strings.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5485"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wsff.example/WSFF/")>  _
    Public Class clsZFORMAS
        Inherits Bindable
        
        Private mANDTField As String
        
        ''' <summary>
        ''' ZYEAR is an Integer, and this class declares no ZYEARSpecified member. An object whose
        ''' ZYEAR was never set is therefore serialized with ZYEAR as 0, and an absent element on
        ''' input also yields 0.
        ''' </summary>
        Private zYEARField As Integer
        
        Private rEF_PEDIDOField As String
        
        ''' <summary>
        ''' The backing field is otField rather than oTField, but the XML element name still comes
        ''' from the property OT.
        ''' </summary>
        Private otField As String
        
        Private lENTEField As String
        
        Private tIPOPUNTOSField As String
        
        Private pUENTEField As String
        
        ''' <summary>
        ''' DIST_NP, ALTURA, ALTURABOX and ANCHURABOX are strings, so a value such as "12,5" stays
        ''' as written. Double.Parse with a culture whose group separator is a comma would read it
        ''' as 125, so the parse culture must match the sender's format.
        ''' </summary>
        Private dIST_NPField As String
        
        Private tIPO_ALTURField As String
        
        Private aLTURAField As String
        
        Private aLTURABOXField As String
        
        Private aNCHURABOXField As String
        
        Private eSP_BORDESField As String
        
        Private tIPO_MONTUField As String
        
        ''' <summary>
        ''' NUMPUNTOS and LONGITUD sit beside the PUNTOS string, but nothing here derives either one
        ''' from PUNTOS or checks them against it. Setting PUNTOS leaves both Integers unchanged.
        ''' </summary>
        Private nUMPUNTOSField As Integer
        
        Private zPRECISIONField As String
        
        Private oRIGENField As String
        
        Private mARGENField As String
        
        Private lONGITUDField As Integer
        
        ''' <summary>
        ''' PUNTOS is a single String, so all its content travels as one XML text node. Any
        ''' separators or numeric format inside it are not interpreted in this file.
        ''' </summary>
        Private pUNTOSField As String
        
        Private bASEGAFAField As String
        
        '''<remarks/>
        Public Property MANDT() As String
            Get
                Return Me.mANDTField
            End Get
            Set
                Me.mANDTField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ZYEAR() As Integer
            Get
                ' The Integer accessors pass the value straight through with no range check, so
                ' zero or negative values are stored as given.
                Return Me.zYEARField
            End Get
            Set
                Me.zYEARField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property REF_PEDIDO() As String
            Get
                Return Me.rEF_PEDIDOField
            End Get
            Set
                Me.rEF_PEDIDOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property OT() As String
            Get
                Return Me.otField
            End Get
            Set
                Me.otField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LENTE() As String
            Get
                Return Me.lENTEField
            End Get
            Set
                Me.lENTEField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TIPOPUNTOS() As String
            Get
                Return Me.tIPOPUNTOSField
            End Get
            Set
                Me.tIPOPUNTOSField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PUENTE() As String
            Get
                Return Me.pUENTEField
            End Get
            Set
                Me.pUENTEField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DIST_NP() As String
            Get
                Return Me.dIST_NPField
            End Get
            Set
                Me.dIST_NPField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TIPO_ALTUR() As String
            Get
                Return Me.tIPO_ALTURField
            End Get
            Set
                Me.tIPO_ALTURField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ALTURA() As String
            Get
                Return Me.aLTURAField
            End Get
            Set
                Me.aLTURAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ALTURABOX() As String
            Get
                Return Me.aLTURABOXField
            End Get
            Set
                Me.aLTURABOXField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ANCHURABOX() As String
            Get
                Return Me.aNCHURABOXField
            End Get
            Set
                Me.aNCHURABOXField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ESP_BORDES() As String
            Get
                Return Me.eSP_BORDESField
            End Get
            Set
                Me.eSP_BORDESField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TIPO_MONTU() As String
            Get
                Return Me.tIPO_MONTUField
            End Get
            Set
                Me.tIPO_MONTUField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NUMPUNTOS() As Integer
            Get
                ' NUMPUNTOS accepts any Integer, including 0 or negatives. Nothing here limits it,
                ' and no array or list is sized from it.
                Return Me.nUMPUNTOSField
            End Get
            Set
                Me.nUMPUNTOSField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ZPRECISION() As String
            Get
                Return Me.zPRECISIONField
            End Get
            Set
                Me.zPRECISIONField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ORIGEN() As String
            Get
                Return Me.oRIGENField
            End Get
            Set
                Me.oRIGENField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MARGEN() As String
            Get
                Return Me.mARGENField
            End Get
            Set
                Me.mARGENField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LONGITUD() As Integer
            Get
                Return Me.lONGITUDField
            End Get
            Set
                Me.lONGITUDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PUNTOS() As String
            Get
                Return Me.pUNTOSField
            End Get
            Set
                Me.pUNTOSField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BASEGAFA() As String
            Get
                Return Me.bASEGAFAField
            End Get
            Set
                Me.bASEGAFAField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' clsZES_OJO_OUTPUT derives from Bindable and is the widest class here: all 37 of its members
    ''' are strings. Every numeric-looking value (ESP_MIN, BASENOM, PRECIO, ANGULO and the like)
    ''' arrives as text, and nothing in the class converts it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5485"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wsff.example/WSFF/")>  _
    Public Class clsZES_OJO_OUTPUT
        Inherits Bindable
        
        Private zOJOField As String
        
        Private jER_EDI_INETField As String
        
        Private dIAMETROField As String
        
        Private sERVICIOField As String
        
        Private aBBEField As String
        
        Private tRANSMITField As String
        
        Private pESOField As String
        
        ''' <summary>
        ''' BASENOM, BASEREAL and BASEINT are three separate strings with no relation enforced
        ''' between them. They are also unconnected to clsZES_BASENOM, whose BASE_NOMINAL member
        ''' uses a different element name.
        ''' </summary>
        Private bASENOMField As String
        
        Private bASEREALField As String
        
        Private bASEINTField As String
        
        Private aBERTOPTField As String
        
        Private eSP_CTROField As String
        
        ''' <summary>
        ''' ESP_MIN and ESP_MAX are not checked against each other or against ESP_CTRO. Compared as
        ''' strings, "10" is less than "9", so any ordering check needs a numeric conversion first.
        ''' </summary>
        Private eSP_MINField As String
        
        Private eSP_MAXField As String
        
        Private f1Field As String
        
        Private f2Field As String
        
        ''' <summary>
        ''' VALOR_OJO and MON_OJO are strings, whereas clsZES_CAB_OUTPUT stores VALOR_REC as a
        ''' Single. Moving a value between them needs an explicit parse or format, and the Single
        ''' side keeps only about seven significant digits.
        ''' </summary>
        Private vALOR_OJOField As String
        
        Private mON_OJOField As String
        
        Private pRECIOField As String
        
        Private tXT_LENTField As String
        
        Private tXT_TRATField As String
        
        Private tXT_SUPLField As String
        
        ''' <summary>
        ''' TAL_SECUENCIA and TAL_PUNTOS are plain strings with no count member next to them. PUNTOS
        ''' in clsZFORMAS, by contrast, sits beside NUMPUNTOS and LONGITUD.
        ''' </summary>
        Private tAL_SECUENCIAField As String
        
        Private tAL_PUNTOSField As String
        
        ''' <summary>
        ''' ADIC_POSX, ADIC_POSY and POS_ADD are three separate strings, and setting one does not
        ''' touch the others.
        ''' </summary>
        Private aDIC_POSXField As String
        
        Private aDIC_POSYField As String
        
        Private pOS_ADDField As String
        
        ''' <summary>
        ''' ESF_CTRL through ADI_CTRL use upper-case element names, so XML written from
        ''' clsDatosDeRetorno's lower-case esf_ctrl and related members will not fill these
        ''' properties.
        ''' </summary>
        Private eSF_CTRLField As String
        
        Private cIL_CTRLField As String
        
        Private eJE_CTRLField As String
        
        Private aDI_CTRLField As String
        
        Private eT_MINField As String
        
        Private dIA_REField As String
        
        Private iND_CCField As String
        
        Private rADIOField As String
        
        Private aNGULOField As String
        
        ''' <summary>
        ''' ESPESOR also appears in clsZES_APLT_TLDROS. Each class is its own XML type, so the same
        ''' element name in both does not link their values.
        ''' </summary>
        Private eSPESORField As String
        
        '''<remarks/>
        Public Property ZOJO() As String
            Get
                Return Me.zOJOField
            End Get
            Set
                Me.zOJOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property JER_EDI_INET() As String
            Get
                Return Me.jER_EDI_INETField
            End Get
            Set
                Me.jER_EDI_INETField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DIAMETRO() As String
            Get
                Return Me.dIAMETROField
            End Get
            Set
                Me.dIAMETROField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SERVICIO() As String
            Get
                Return Me.sERVICIOField
            End Get
            Set
                Me.sERVICIOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ABBE() As String
            Get
                Return Me.aBBEField
            End Get
            Set
                Me.aBBEField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TRANSMIT() As String
            Get
                Return Me.tRANSMITField
            End Get
            Set
                Me.tRANSMITField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PESO() As String
            Get
                Return Me.pESOField
            End Get
            Set
                Me.pESOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BASENOM() As String
            Get
                Return Me.bASENOMField
            End Get
            Set
                Me.bASENOMField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BASEREAL() As String
            Get
                Return Me.bASEREALField
            End Get
            Set
                Me.bASEREALField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BASEINT() As String
            Get
                Return Me.bASEINTField
            End Get
            Set
                Me.bASEINTField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ABERTOPT() As String
            Get
                Return Me.aBERTOPTField
            End Get
            Set
                Me.aBERTOPTField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ESP_CTRO() As String
            Get
                Return Me.eSP_CTROField
            End Get
            Set
                Me.eSP_CTROField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ESP_MIN() As String
            Get
                Return Me.eSP_MINField
            End Get
            Set
                Me.eSP_MINField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ESP_MAX() As String
            Get
                Return Me.eSP_MAXField
            End Get
            Set
                Me.eSP_MAXField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property F1() As String
            Get
                Return Me.f1Field
            End Get
            Set
                Me.f1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property F2() As String
            Get
                Return Me.f2Field
            End Get
            Set
                Me.f2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property VALOR_OJO() As String
            Get
                Return Me.vALOR_OJOField
            End Get
            Set
                Me.vALOR_OJOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MON_OJO() As String
            Get
                Return Me.mON_OJOField
            End Get
            Set
                Me.mON_OJOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PRECIO() As String
            Get
                ' PRECIO is a String both here and in clsZES_CAB_OUTPUT, so its text is kept
                ' exactly as the sender wrote it, with no rounding.
                Return Me.pRECIOField
            End Get
            Set
                Me.pRECIOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TXT_LENT() As String
            Get
                Return Me.tXT_LENTField
            End Get
            Set
                Me.tXT_LENTField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TXT_TRAT() As String
            Get
                Return Me.tXT_TRATField
            End Get
            Set
                Me.tXT_TRATField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TXT_SUPL() As String
            Get
                Return Me.tXT_SUPLField
            End Get
            Set
                Me.tXT_SUPLField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TAL_SECUENCIA() As String
            Get
                Return Me.tAL_SECUENCIAField
            End Get
            Set
                Me.tAL_SECUENCIAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TAL_PUNTOS() As String
            Get
                Return Me.tAL_PUNTOSField
            End Get
            Set
                Me.tAL_PUNTOSField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ADIC_POSX() As String
            Get
                Return Me.aDIC_POSXField
            End Get
            Set
                Me.aDIC_POSXField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ADIC_POSY() As String
            Get
                Return Me.aDIC_POSYField
            End Get
            Set
                Me.aDIC_POSYField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property POS_ADD() As String
            Get
                Return Me.pOS_ADDField
            End Get
            Set
                Me.pOS_ADDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ESF_CTRL() As String
            Get
                Return Me.eSF_CTRLField
            End Get
            Set
                Me.eSF_CTRLField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CIL_CTRL() As String
            Get
                Return Me.cIL_CTRLField
            End Get
            Set
                Me.cIL_CTRLField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EJE_CTRL() As String
            Get
                Return Me.eJE_CTRLField
            End Get
            Set
                Me.eJE_CTRLField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ADI_CTRL() As String
            Get
                Return Me.aDI_CTRLField
            End Get
            Set
                Me.aDI_CTRLField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ET_MIN() As String
            Get
                Return Me.eT_MINField
            End Get
            Set
                Me.eT_MINField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DIA_RE() As String
            Get
                Return Me.dIA_REField
            End Get
            Set
                Me.dIA_REField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IND_CC() As String
            Get
                Return Me.iND_CCField
            End Get
            Set
                Me.iND_CCField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RADIO() As String
            Get
                Return Me.rADIOField
            End Get
            Set
                Me.rADIOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ANGULO() As String
            Get
                Return Me.aNGULOField
            End Get
            Set
                Me.aNGULOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ESPESOR() As String
            Get
                Return Me.eSPESORField
            End Get
            Set
                ' As everywhere in this file, the setter only stores the reference. Assigning
                ' Nothing clears the value, and the member then drops out of serialized output.
                Me.eSPESORField = value
            End Set
        End Property
    End Class
End Namespace
