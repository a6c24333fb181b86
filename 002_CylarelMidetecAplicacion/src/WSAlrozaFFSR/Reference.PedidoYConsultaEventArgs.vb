' Defines the order data object exchanged with the web service and the completion arguments for
' its asynchronous calls. clsPedido is a flat XML-serializable container in which every public
' property only reads or writes its private backing field, so whatever a caller sets is exactly
' what gets serialized. Each CompletedEventArgs class receives the raw object array from an
' asynchronous call, along with the error, cancellation flag and user state. It exposes typed
' read-only properties that pick entries out of that array by fixed position. Every such property
' first lets the base class rethrow a failure or cancellation, so exceptions surface on property
' access, not when the event is raised.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WSAlrozaFFSR

    ''' <summary>
    ''' XmlTypeAttribute places this type in the service's XML namespace. The type name, that
    ''' namespace and each public property name together form the XML contract, so renaming any of
    ''' them changes what the service receives. SerializableAttribute also allows runtime formatters
    ''' to serialize the private fields, DebuggerStepThrough makes the debugger skip these
    ''' accessors, and the designer category makes the designer open the class as code.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5485"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://cylarel.es/WSFF/")>  _
    Public Class clsPedido
        Inherits Bindable

        ''' <summary>
        ''' The backing fields hold all state. XmlSerializer never reads them directly; it goes
        ''' through the public read/write properties below. Formatters that rely on
        ''' SerializableAttribute work on these fields by name, so renaming a field changes that
        ''' form but not the XML.
        ''' </summary>
        Private eDITABLEField As Boolean

        Private fORMAS_EDITABLEField As Boolean

        ''' <summary>
        ''' String fields stay Nothing until assigned. XmlSerializer leaves a Nothing string out of
        ''' the output rather than writing an empty element, so an unset value and an assigned one
        ''' produce different XML.
        ''' </summary>
        Private mARCASEGUNDAGAFAField As String

        Private cLIENTEField As String

        Private nUM_RECField As String

        Private rECETAField As String

        Private nUM_LLAMADAField As String

        Private mODO_FUNCIONAMField As String

        Private vBELNField As String

        Private lLAMADAField As String

        Private vKORGField As String

        Private vTWEGField As String

        Private sPARTField As String

        ''' <summary>
        ''' YEAR is the only Integer here, and unlike the strings it cannot be unset. An object that
        ''' was never filled in still serializes YEAR as 0.
        ''' </summary>
        Private yEARField As Integer

        Private rEF_PEDIDOField As String

        ''' <summary>
        ''' oRETURN and cRETURN each hold a single clsBAPIRET1, while listTRETURN and
        ''' listTRETURNBASE hold arrays of the same type. Nothing in the class links these four
        ''' members, so the caller has to read the one the service actually filled.
        ''' </summary>
        Private oRETURNField As clsBAPIRET1

        Private cRETURNField As clsBAPIRET1

        ''' <summary>
        ''' Array fields start as Nothing. XmlSerializer writes each array as a wrapper element with
        ''' one child per item and writes nothing for a Nothing array. Code reading a deserialized
        ''' object must therefore test for Nothing before indexing or looping.
        ''' </summary>
        Private listCABINField() As clsZES_CAB_INPUT

        Private listCABOUTField() As clsZES_CAB_OUTPUT

        Private listCABFRMField() As clsZES_CAB_FORMA

        Private listOJOINField() As clsZES_OJO_INPUT

        Private listOJOOUTField() As clsZES_OJO_OUTPUT

        Private listFORMASField() As clsZFORMAS

        Private listTALADROSField() As clsZES_APLT_TLDROS

        Private listBASESField() As clsZES_BASENOM

        Private listTRETURNField() As clsBAPIRET1

        Private listTRETURNBASEField() As clsBAPIRET1

        Private sOLICITANTEField As String

        ''' <summary>
        ''' Boolean fields default to False and, being value types, are always written to the XML. A
        ''' never-set flag is therefore sent as an explicit false, not omitted.
        ''' </summary>
        Private bORRABLEField As Boolean

        Private vBOXOriginalField As String

        Private hBOXOriginalField As String

        ''' <summary>
        ''' listDATOSRETORNO follows the same array rules as the other list fields: it is Nothing
        ''' until assigned or deserialized.
        ''' </summary>
        Private listDATOSRETORNOField() As clsDatosDeRetorno

        Private fOTOCROMICOField As String

        Private cOLORACIONField As String

        Private cOLORField As String

        Private tONOField As String

        Private pRECALIBRADOField As String

        ''' <summary>
        ''' bEsMaxima and bNOEsMaxima are separate fields, and no code here keeps them opposite.
        ''' Setting one leaves the other unchanged, so a caller that relies on them agreeing must
        ''' set both.
        ''' </summary>
        Private bEsMaximaField As Boolean

        Private bEsActivaField As Boolean

        Private bEsActivaODField As Boolean

        ''' <summary>
        ''' bEsActivaOD and bEsActivaOI are stored independently of each other and of bEsActiva; no
        ''' property derives one from the others.
        ''' </summary>
        Private bEsActivaOIField As Boolean

        Private bAlturaPasilloEnabledField As Boolean

        Private bNOEsMaximaField As Boolean

        Private bVerBotonActualizarField As Boolean

        Private bVieneDeRecetaField As Boolean

        Private bVieneDePedidoField As Boolean

        Private bDiametroIsEnabledField As Boolean

        Private bEsFFSField As Boolean

        ''' <summary>
        ''' MonturaAdicional holds one clsZES_CAB_FORMA apart from the listCABFRM array. Assigning
        ''' either one does not touch the other.
        ''' </summary>
        Private monturaAdicionalField As clsZES_CAB_FORMA

        Private bVieneDeJalmeNiaField As Boolean

        ''' <summary>
        ''' F1OD, F2OD, F1OI and F2OI, and the Forma fields that follow, come in OD/OI pairs held as
        ''' independent strings. No member keeps a pair consistent.
        ''' </summary>
        Private f1ODField As String

        Private f2ODField As String

        Private f1OIField As String

        Private f2OIField As String

        Private formaSODField As String

        Private formaSOIField As String

        Private formaRODField As String

        Private formaROIField As String

        Private formaEODField As String

        Private formaEOIField As String

        Private formaMODField As String

        Private formaMOIField As String

        Private formaNODField As String

        Private formaNOIField As String

        ''' <summary>
        ''' imageBuffer is a plain String, so any image content has to be in text form before it is
        ''' set. Characters that XML does not allow make XmlSerializer fail when the object is
        ''' written.
        ''' </summary>
        Private imageBufferField As String

        ''' <summary>
        ''' Like every property in this class, the setter stores the value with no check and no side
        ''' effect. Nothing here rejects out-of-range or inconsistent values.
        ''' </summary>
        Public Property EDITABLE() As Boolean
            Get
                Return Me.eDITABLEField
            End Get
            Set
                Me.eDITABLEField = value
            End Set
        End Property

        Public Property FORMAS_EDITABLE() As Boolean
            Get
                Return Me.fORMAS_EDITABLEField
            End Get
            Set
                Me.fORMAS_EDITABLEField = value
            End Set
        End Property

        Public Property MARCASEGUNDAGAFA() As String
            Get
                Return Me.mARCASEGUNDAGAFAField
            End Get
            Set
                Me.mARCASEGUNDAGAFAField = value
            End Set
        End Property

        ''' <summary>
        ''' CLIENTE and the other string properties serialize as elements named exactly after the
        ''' property, keeping its casing. Changing the spelling or case changes the element name the
        ''' service expects.
        ''' </summary>
        Public Property CLIENTE() As String
            Get
                Return Me.cLIENTEField
            End Get
            Set
                Me.cLIENTEField = value
            End Set
        End Property

        Public Property NUM_REC() As String
            Get
                Return Me.nUM_RECField
            End Get
            Set
                Me.nUM_RECField = value
            End Set
        End Property

        Public Property RECETA() As String
            Get
                Return Me.rECETAField
            End Get
            Set
                Me.rECETAField = value
            End Set
        End Property

        Public Property NUM_LLAMADA() As String
            Get
                Return Me.nUM_LLAMADAField
            End Get
            Set
                Me.nUM_LLAMADAField = value
            End Set
        End Property

        Public Property MODO_FUNCIONAM() As String
            Get
                Return Me.mODO_FUNCIONAMField
            End Get
            Set
                Me.mODO_FUNCIONAMField = value
            End Set
        End Property

        Public Property VBELN() As String
            Get
                Return Me.vBELNField
            End Get
            Set
                Me.vBELNField = value
            End Set
        End Property

        Public Property LLAMADA() As String
            Get
                Return Me.lLAMADAField
            End Get
            Set
                Me.lLAMADAField = value
            End Set
        End Property

        Public Property VKORG() As String
            Get
                Return Me.vKORGField
            End Get
            Set
                Me.vKORGField = value
            End Set
        End Property

        Public Property VTWEG() As String
            Get
                Return Me.vTWEGField
            End Get
            Set
                Me.vTWEGField = value
            End Set
        End Property

        Public Property SPART() As String
            Get
                Return Me.sPARTField
            End Get
            Set
                Me.sPARTField = value
            End Set
        End Property

        ''' <summary>
        ''' On deserialization, YEAR's element text must parse as an Integer; a non-numeric value
        ''' makes XmlSerializer throw instead of leaving 0.
        ''' </summary>
        Public Property YEAR() As Integer
            Get
                Return Me.yEARField
            End Get
            Set
                Me.yEARField = value
            End Set
        End Property

        Public Property REF_PEDIDO() As String
            Get
                Return Me.rEF_PEDIDOField
            End Get
            Set
                Me.rEF_PEDIDOField = value
            End Set
        End Property

        ''' <summary>
        ''' The property name begins in lower case, unlike most here, and that lower-case name is
        ''' what appears in the XML, so it must be kept as is.
        ''' </summary>
        Public Property oRETURN() As clsBAPIRET1
            Get
                Return Me.oRETURNField
            End Get
            Set
                Me.oRETURNField = value
            End Set
        End Property

        Public Property cRETURN() As clsBAPIRET1
            Get
                Return Me.cRETURNField
            End Get
            Set
                Me.cRETURNField = value
            End Set
        End Property

        ''' <summary>
        ''' The getter returns the stored array itself, not a copy. Changing an element through the
        ''' returned array changes this object's content directly.
        ''' </summary>
        Public Property listCABIN() As clsZES_CAB_INPUT()
            Get
                Return Me.listCABINField
            End Get
            Set
                Me.listCABINField = value
            End Set
        End Property

        Public Property listCABOUT() As clsZES_CAB_OUTPUT()
            Get
                Return Me.listCABOUTField
            End Get
            Set
                Me.listCABOUTField = value
            End Set
        End Property

        Public Property listCABFRM() As clsZES_CAB_FORMA()
            Get
                Return Me.listCABFRMField
            End Get
            Set
                Me.listCABFRMField = value
            End Set
        End Property

        Public Property listOJOIN() As clsZES_OJO_INPUT()
            Get
                Return Me.listOJOINField
            End Get
            Set
                Me.listOJOINField = value
            End Set
        End Property

        Public Property listOJOOUT() As clsZES_OJO_OUTPUT()
            Get
                Return Me.listOJOOUTField
            End Get
            Set
                Me.listOJOOUTField = value
            End Set
        End Property

        ''' <summary>
        ''' listFORMAS can be replaced wholesale through the setter. Assigning Nothing removes the
        ''' whole collection from the next serialized output.
        ''' </summary>
        Public Property listFORMAS() As clsZFORMAS()
            Get
                Return Me.listFORMASField
            End Get
            Set
                Me.listFORMASField = value
            End Set
        End Property

        Public Property listTALADROS() As clsZES_APLT_TLDROS()
            Get
                Return Me.listTALADROSField
            End Get
            Set
                Me.listTALADROSField = value
            End Set
        End Property

        Public Property listBASES() As clsZES_BASENOM()
            Get
                Return Me.listBASESField
            End Get
            Set
                Me.listBASESField = value
            End Set
        End Property

        ''' <summary>
        ''' listTRETURN and listTRETURNBASE are arrays of clsBAPIRET1. Either may be Nothing, hold
        ''' zero items, or hold several, and callers must handle all three cases.
        ''' </summary>
        Public Property listTRETURN() As clsBAPIRET1()
            Get
                Return Me.listTRETURNField
            End Get
            Set
                Me.listTRETURNField = value
            End Set
        End Property

        Public Property listTRETURNBASE() As clsBAPIRET1()
            Get
                Return Me.listTRETURNBASEField
            End Get
            Set
                Me.listTRETURNBASEField = value
            End Set
        End Property

        Public Property SOLICITANTE() As String
            Get
                Return Me.sOLICITANTEField
            End Get
            Set
                Me.sOLICITANTEField = value
            End Set
        End Property

        ''' <summary>
        ''' BORRABLE is just a stored flag; setting it does not delete or change anything else in
        ''' the object.
        ''' </summary>
        Public Property BORRABLE() As Boolean
            Get
                Return Me.bORRABLEField
            End Get
            Set
                Me.bORRABLEField = value
            End Set
        End Property

        ''' <summary>
        ''' VBOXOriginal and HBOXOriginal are kept as strings, so any numeric handling of their
        ''' values happens outside this class.
        ''' </summary>
        Public Property VBOXOriginal() As String
            Get
                Return Me.vBOXOriginalField
            End Get
            Set
                Me.vBOXOriginalField = value
            End Set
        End Property

        Public Property HBOXOriginal() As String
            Get
                Return Me.hBOXOriginalField
            End Get
            Set
                Me.hBOXOriginalField = value
            End Set
        End Property

        Public Property listDATOSRETORNO() As clsDatosDeRetorno()
            Get
                Return Me.listDATOSRETORNOField
            End Get
            Set
                Me.listDATOSRETORNOField = value
            End Set
        End Property

        Public Property FOTOCROMICO() As String
            Get
                Return Me.fOTOCROMICOField
            End Get
            Set
                Me.fOTOCROMICOField = value
            End Set
        End Property

        Public Property COLORACION() As String
            Get
                Return Me.cOLORACIONField
            End Get
            Set
                Me.cOLORACIONField = value
            End Set
        End Property

        Public Property COLOR() As String
            Get
                Return Me.cOLORField
            End Get
            Set
                Me.cOLORField = value
            End Set
        End Property

        Public Property TONO() As String
            Get
                Return Me.tONOField
            End Get
            Set
                Me.tONOField = value
            End Set
        End Property

        Public Property PRECALIBRADO() As String
            Get
                Return Me.pRECALIBRADOField
            End Get
            Set
                Me.pRECALIBRADOField = value
            End Set
        End Property

        Public Property bEsMaxima() As Boolean
            Get
                Return Me.bEsMaximaField
            End Get
            Set
                Me.bEsMaximaField = value
            End Set
        End Property

        Public Property bEsActiva() As Boolean
            Get
                Return Me.bEsActivaField
            End Get
            Set
                Me.bEsActivaField = value
            End Set
        End Property

        Public Property bEsActivaOD() As Boolean
            Get
                Return Me.bEsActivaODField
            End Get
            Set
                Me.bEsActivaODField = value
            End Set
        End Property

        Public Property bEsActivaOI() As Boolean
            Get
                Return Me.bEsActivaOIField
            End Get
            Set
                Me.bEsActivaOIField = value
            End Set
        End Property

        Public Property bAlturaPasilloEnabled() As Boolean
            Get
                Return Me.bAlturaPasilloEnabledField
            End Get
            Set
                Me.bAlturaPasilloEnabledField = value
            End Set
        End Property

        Public Property bNOEsMaxima() As Boolean
            Get
                Return Me.bNOEsMaximaField
            End Get
            Set
                Me.bNOEsMaximaField = value
            End Set
        End Property

        Public Property bVerBotonActualizar() As Boolean
            Get
                Return Me.bVerBotonActualizarField
            End Get
            Set
                Me.bVerBotonActualizarField = value
            End Set
        End Property

        Public Property bVieneDeReceta() As Boolean
            Get
                Return Me.bVieneDeRecetaField
            End Get
            Set
                Me.bVieneDeRecetaField = value
            End Set
        End Property

        Public Property bVieneDePedido() As Boolean
            Get
                Return Me.bVieneDePedidoField
            End Get
            Set
                Me.bVieneDePedidoField = value
            End Set
        End Property

        Public Property bDiametroIsEnabled() As Boolean
            Get
                Return Me.bDiametroIsEnabledField
            End Get
            Set
                Me.bDiametroIsEnabledField = value
            End Set
        End Property

        Public Property bEsFFS() As Boolean
            Get
                Return Me.bEsFFSField
            End Get
            Set
                Me.bEsFFSField = value
            End Set
        End Property

        ''' <summary>
        ''' The getter returns the same clsZES_CAB_FORMA instance that was set. Edits to the
        ''' returned object are therefore edits to this order's content.
        ''' </summary>
        Public Property MonturaAdicional() As clsZES_CAB_FORMA
            Get
                Return Me.monturaAdicionalField
            End Get
            Set
                Me.monturaAdicionalField = value
            End Set
        End Property

        Public Property bVieneDeJalmeNia() As Boolean
            Get
                Return Me.bVieneDeJalmeNiaField
            End Get
            Set
                Me.bVieneDeJalmeNiaField = value
            End Set
        End Property

        Public Property F1OD() As String
            Get
                Return Me.f1ODField
            End Get
            Set
                Me.f1ODField = value
            End Set
        End Property

        Public Property F2OD() As String
            Get
                Return Me.f2ODField
            End Get
            Set
                Me.f2ODField = value
            End Set
        End Property

        Public Property F1OI() As String
            Get
                Return Me.f1OIField
            End Get
            Set
                Me.f1OIField = value
            End Set
        End Property

        Public Property F2OI() As String
            Get
                Return Me.f2OIField
            End Get
            Set
                Me.f2OIField = value
            End Set
        End Property

        Public Property FormaSOD() As String
            Get
                Return Me.formaSODField
            End Get
            Set
                Me.formaSODField = value
            End Set
        End Property

        Public Property FormaSOI() As String
            Get
                Return Me.formaSOIField
            End Get
            Set
                Me.formaSOIField = value
            End Set
        End Property

        Public Property FormaROD() As String
            Get
                Return Me.formaRODField
            End Get
            Set
                Me.formaRODField = value
            End Set
        End Property

        Public Property FormaROI() As String
            Get
                Return Me.formaROIField
            End Get
            Set
                Me.formaROIField = value
            End Set
        End Property

        Public Property FormaEOD() As String
            Get
                Return Me.formaEODField
            End Get
            Set
                Me.formaEODField = value
            End Set
        End Property

        Public Property FormaEOI() As String
            Get
                Return Me.formaEOIField
            End Get
            Set
                Me.formaEOIField = value
            End Set
        End Property

        Public Property FormaMOD() As String
            Get
                Return Me.formaMODField
            End Get
            Set
                Me.formaMODField = value
            End Set
        End Property

        Public Property FormaMOI() As String
            Get
                Return Me.formaMOIField
            End Get
            Set
                Me.formaMOIField = value
            End Set
        End Property

        Public Property FormaNOD() As String
            Get
                Return Me.formaNODField
            End Get
            Set
                Me.formaNODField = value
            End Set
        End Property

        Public Property FormaNOI() As String
            Get
                Return Me.formaNOIField
            End Get
            Set
                Me.formaNOIField = value
            End Set
        End Property

        ''' <summary>
        ''' The whole buffer travels as one XML element's text, so its size adds directly to every
        ''' serialized order that carries it.
        ''' </summary>
        Public Property imageBuffer() As String
            Get
                Return Me.imageBufferField
            End Get
            Set
                Me.imageBufferField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Typed view over the four values produced by the getPublicKey call. Positions 0 to 3 hold
    ''' CODIGO_RETORNO, MENSAJE_ERROR, publicKey and sesion, in that order, and that order must
    ''' match how the caller filled the array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getPublicKeyCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Holds the call's outputs by position. Its length is never checked, so a shorter array
        ''' makes the matching property throw IndexOutOfRangeException.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Friend limits creation to code in this assembly. exception, cancelled and userState go
        ''' to AsyncCompletedEventArgs, which exposes them as Error, Cancelled and UserState. The
        ''' array reference is stored as passed, without a copy.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                ' RaiseExceptionIfNecessary throws a TargetInvocationException wrapping Error when
                ' the call failed, or otherwise an InvalidOperationException when it was
                ' cancelled. results is only read after a successful completion.
                Me.RaiseExceptionIfNecessary
                ' CType uses the Visual Basic runtime conversion: a Nothing entry yields 0, and a
                ' value that cannot be converted to Integer throws InvalidCastException.
                Return CType(Me.results(0),Integer)
            End Get
        End Property

        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Converting to String passes Nothing through as Nothing, so a missing message
                ' arrives as Nothing, not as text.
                Return CType(Me.results(1),String)
            End Get
        End Property

        Public ReadOnly Property publicKey() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' publicKey comes straight from position 2 with no decoding or checking of its
                ' content.
                Return CType(Me.results(2),String)
            End Get
        End Property

        Public ReadOnly Property sesion() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' For example, with results holding {3, "msg", "key", 12}, CODIGO_RETORNO returns
                ' 3, MENSAJE_ERROR returns "msg" and sesion returns 12.
                Return CType(Me.results(3),Integer)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries only two outputs: CODIGO_RETORNO at position 0 and MENSAJE_ERROR at position 1. Any
    ''' further entries in results are ignored.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class TestConexionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Same positional contract as the other completion classes, but only indexes 0 and 1 are
        ''' ever read.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Each property repeats the failure check, so reading CODIGO_RETORNO after a
                ' failed call throws before the array is touched.
                Return CType(Me.results(0),Integer)
            End Get
        End Property

        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Exposes a single string result, taken from position 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class TestDataFeedCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns Nothing when the entry at position 0 is Nothing. Callers must test for
                ' that before using the text.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Three outputs: CODIGO_RETORNO at 0, MENSAJE_ERROR at 1 and perfil at 2.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AutenticaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property

        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property

        Public ReadOnly Property perfil() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' perfil is returned as the raw string from position 2; interpreting it is left to
                ' the caller.
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Two outputs in the same positions as TestConexionCompletedEventArgs: the return code at 0
    ''' and the message at 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CambiaPwdCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property

        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Here the method's return value comes first. Result sits at position 0, which shifts
    ''' CODIGO_RETORNO to 1 and MENSAJE_ERROR to 2, unlike the classes above where CODIGO_RETORNO is
    ''' at 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class devuelveElPedidoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' With results holding {"data", 0, "ok"}, Result returns "data" and CODIGO_RETORNO
                ' returns 0 from index 1.
                Return CType(Me.results(0),String)
            End Get
        End Property

        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),Integer)
            End Get
        End Property

        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Three outputs, with the payload at position 2 as resultSerialized. The payload is a string
    ''' that this class returns without parsing, so turning it into objects is the caller's job.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetListaPedidosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property

        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property

        Public ReadOnly Property resultSerialized() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' An absent payload comes back as Nothing, not as an exception, so a Nothing check
                ' is needed before deserializing.
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same three-position layout as GetListaPedidosCompletedEventArgs: code at 0, message at 1,
    ''' serialized payload at 2.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultaOfertaAlrozaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property

        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property

        Public ReadOnly Property resultSerialized() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same three-position layout again: return code, message, then the serialized payload as a
    ''' string.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AlrozaCalculoCurvasCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property

        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property

        Public ReadOnly Property resultSerialized() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Five outputs. The first three follow the usual code, message and serialized-payload order,
    ''' and two DataTables follow at positions 3 and 4.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AlrozaCalculoBasesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property

        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property

        Public ReadOnly Property resultSerialized() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property

        Public ReadOnly Property dtBases() As System.Data.DataTable
            Get
                Me.RaiseExceptionIfNecessary
                ' Converting Object to DataTable is a reference cast: Nothing passes through as
                ' Nothing, and any other object type throws InvalidCastException.
                Return CType(Me.results(3),System.Data.DataTable)
            End Get
        End Property

        Public ReadOnly Property dtDatosBlankRange() As System.Data.DataTable
            Get
                Me.RaiseExceptionIfNecessary
                ' The table is returned by reference, so every handler reading this property
                ' shares and can modify the same DataTable.
                Return CType(Me.results(4),System.Data.DataTable)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Three outputs laid out as code at 0, message at 1 and serialized payload at 2.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultaAreaVentaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property

        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property

        Public ReadOnly Property resultSerialized() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Four outputs: Result at 0 pushes CODIGO_RETORNO to 1 and MENSAJE_ERROR to 2, and
    ''' resultSerialized is last at 3. Both Result and resultSerialized are strings, so mixing up
    ''' their indexes would not fail a cast and would silently return the wrong text.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultaConfigCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property

        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),Integer)
            End Get
        End Property

        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property

        Public ReadOnly Property resultSerialized() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 3 is only valid if the results array has at least four entries; otherwise
                ' this getter throws IndexOutOfRangeException.
                Return CType(Me.results(3),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The main result is a DataSet at position 0, followed by the return code at 1 and the message
    ''' at 2.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultaCreditoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' The DataSet is handed out by reference. Changes made by one consumer are visible
                ' to any other code reading the same event arguments.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property

        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),Integer)
            End Get
        End Property

        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' String result at 0, then code at 1 and message at 2, matching
    ''' devuelveElPedidoCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultaOMACompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property

        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),Integer)
            End Get
        End Property

        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' DataSet result at position 0, return code at 1 and message at 2, the same layout as
    ''' ConsultaCreditoCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultaListaOmasCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing entry yields Nothing, so a completed call with no data must be told
                ' apart from an empty DataSet by the caller.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property

        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),Integer)
            End Get
        End Property

        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same DataSet, code and message layout as the previous class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultaListaPeticionesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property

        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' CODIGO_RETORNO reads position 1 here, because the DataSet result takes position
                ' 0.
                Return CType(Me.results(1),Integer)
            End Get
        End Property

        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' DataSet result at 0, code at 1, message at 2. Reading any of the three after a cancelled
    ''' call throws InvalidOperationException.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultaListaProductosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property

        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),Integer)
            End Get
        End Property

        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' The message is converted from position 2 exactly like the other MENSAJE_ERROR
                ' properties, so it is Nothing when no message was returned.
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class

End Namespace
