' Defines the data shapes exchanged with an XML web service and the argument objects handed to
' handlers when its asynchronous calls finish. The four data classes are plain property bags: each
' public property reads and writes one private field with no checks, XmlSerializer maps those
' properties to elements in the namespace set on each class, and SerializableAttribute also admits
' them to runtime serialization. Each completion class wraps an Object array passed to its Friend
' constructor; every getter first calls RaiseExceptionIfNecessary and then casts one fixed slot of
' that array to the declared type. clsComercial nests inside clsDatosCliente, while
' clsDatosCliente, ValuePair arrays and clsRespuesta values come back through the completion
' classes. The slot order in each array must therefore match the order in which the call's outputs
' were packed, or the getters cast the wrong value.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ValriRia
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Partial Public Class clsComercial
        
        ''' <summary>
        ''' One contact record, nested twice inside clsDatosCliente as SU_COMERCIAL and SU_GESTOR.
        ''' Its three string fields stay Nothing until set, and XmlSerializer leaves out the element
        ''' for any property whose value is Nothing rather than writing an empty one.
        ''' </summary>
        Private nOMBREField As String
        
        Private tELEFONOField As String
        
        Private cUENTA_CORREOField As String
        
        '''<remarks/>
        Public Property NOMBRE() As String
            Get
                Return Me.nOMBREField
            End Get
            Set
                ' No trimming or format check happens here, so text arrives exactly as the service
                ' sent it. An empty string is written as an empty element, which stays distinct
                ' from Nothing, whose element is omitted.
                Me.nOMBREField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TELEFONO() As String
            Get
                Return Me.tELEFONOField
            End Get
            Set
                ' Stored as plain text with no pattern check; any digits, spaces or symbols the
                ' service sends pass through unchanged.
                Me.tELEFONOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CUENTA_CORREO() As String
            Get
                Return Me.cUENTA_CORREOField
            End Get
            Set
                Me.cUENTA_CORREOField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Partial Public Class clsDatosCliente
        
        ''' <summary>
        ''' Client record returned by the autenticar and autenticar_IP completions. XmlSerializer
        ''' rebuilds it by calling each public setter as it reads the matching element, so a value
        ''' is only ever set through these properties and never validated. This field holds raw
        ''' image bytes.
        ''' </summary>
        Private aVATARField() As Byte
        
        ''' <summary>
        ''' CLIENTE is a free string; nothing here enforces a format or uniqueness, so two records
        ''' may carry the same value.
        ''' </summary>
        Private cLIENTEField As String
        
        Private nOMBREField As String
        
        Private jERARQUIA_SUPERIORField As String
        
        Private jERARQUIA_LField As String
        
        Private oRGANIZACION_VENTASField As String
        
        Private cANAL_DISTRIBUCIONField As String
        
        Private sECTORField As String
        
        Private nIVEL_ACTUALField As String
        
        ''' <summary>
        ''' Date is a value type, so an unset value holds Date.MinValue and XmlSerializer still
        ''' writes it. A reader cannot tell "not sent" apart from that minimum value.
        ''' </summary>
        Private fECHA_NIVEL_ACTUALField As Date
        
        Private nIVEL_ANTERIORField As String
        
        ''' <summary>
        ''' Independent of FECHA_NIVEL_ACTUAL. Nothing here keeps the previous level's date earlier
        ''' than the current one, and both default to Date.MinValue.
        ''' </summary>
        Private fECHA_NIVEL_ANTERIORField As Date
        
        Private tIPOField As String
        
        Private sMensajeSAPField As String
        
        ''' <summary>
        ''' Integer defaults to 0 when the element is absent, so a missing value and a real 0 from
        ''' the service look the same after deserialization.
        ''' </summary>
        Private iRetornoField As Integer
        
        Private avisadoField As String
        
        Private tIPO_FORMField As String
        
        Private tIPO_MANTField As String
        
        ''' <summary>
        ''' SU_COMERCIAL and SU_GESTOR share the clsComercial type. Assigning one instance to both
        ''' makes them alias the same object in memory, but XmlSerializer writes two separate
        ''' copies, and reading them back yields two distinct objects.
        ''' </summary>
        Private sU_COMERCIALField As clsComercial
        
        Private sU_GESTORField As clsComercial
        
        Private pASSWORDField As String
        
        Private pARA_ACK_PORDEFECTOField As String
        
        Private bLOQ_NIVField As String
        
        ''' <summary>
        ''' Also a non-nullable Date that defaults to Date.MinValue, so a comparison of BLOQ_FIN
        ''' against the current time treats an unset value as long past.
        ''' </summary>
        Private bLOQ_FINField As Date
        
        Private oRT01Field As String
        
        Private pSTLZField As String
        
        Private rEGIOField As String
        
        Private sMAILField As String
        
        Private sMAILINGField As String
        
        ''' <summary>
        ''' The property is spelled EsVALTELOR, and that spelling, not this field's name, is the XML
        ''' element name. Binary serialization under SerializableAttribute uses the private field
        ''' names, so renaming a field changes that format instead.
        ''' </summary>
        Private esO2000Field As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property AVATAR() As Byte()
            Get
                ' Returns the stored array itself, not a copy. A caller that changes the returned
                ' bytes changes this object and what it serializes next.
                Return Me.aVATARField
            End Get
            Set
                ' Keeps the caller's array reference as given. Nothing is accepted and makes
                ' XmlSerializer omit AVATAR; a non-null array is written as base64 text because of
                ' the DataType on the property.
                Me.aVATARField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CLIENTE() As String
            Get
                Return Me.cLIENTEField
            End Get
            Set
                Me.cLIENTEField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NOMBRE() As String
            Get
                ' Distinct from clsComercial.NOMBRE: the two classes each keep their own field,
                ' and setting one never touches the other.
                Return Me.nOMBREField
            End Get
            Set
                Me.nOMBREField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property JERARQUIA_SUPERIOR() As String
            Get
                Return Me.jERARQUIA_SUPERIORField
            End Get
            Set
                Me.jERARQUIA_SUPERIORField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property JERARQUIA_L() As String
            Get
                Return Me.jERARQUIA_LField
            End Get
            Set
                Me.jERARQUIA_LField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ORGANIZACION_VENTAS() As String
            Get
                Return Me.oRGANIZACION_VENTASField
            End Get
            Set
                Me.oRGANIZACION_VENTASField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CANAL_DISTRIBUCION() As String
            Get
                Return Me.cANAL_DISTRIBUCIONField
            End Get
            Set
                Me.cANAL_DISTRIBUCIONField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SECTOR() As String
            Get
                Return Me.sECTORField
            End Get
            Set
                Me.sECTORField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NIVEL_ACTUAL() As String
            Get
                ' Level codes are kept as text, so comparing two levels compares strings, not
                ' numbers.
                Return Me.nIVEL_ACTUALField
            End Get
            Set
                ' Setting a new level does not move the old value into NIVEL_ANTERIOR or update
                ' FECHA_NIVEL_ACTUAL; callers that change the level must set those properties
                ' themselves.
                Me.nIVEL_ACTUALField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FECHA_NIVEL_ACTUAL() As Date
            Get
                Return Me.fECHA_NIVEL_ACTUALField
            End Get
            Set
                Me.fECHA_NIVEL_ACTUALField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NIVEL_ANTERIOR() As String
            Get
                Return Me.nIVEL_ANTERIORField
            End Get
            Set
                Me.nIVEL_ANTERIORField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FECHA_NIVEL_ANTERIOR() As Date
            Get
                Return Me.fECHA_NIVEL_ANTERIORField
            End Get
            Set
                Me.fECHA_NIVEL_ANTERIORField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TIPO() As String
            Get
                Return Me.tIPOField
            End Get
            Set
                Me.tIPOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property sMensajeSAP() As String
            Get
                Return Me.sMensajeSAPField
            End Get
            Set
                Me.sMensajeSAPField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property iRetorno() As Integer
            Get
                Return Me.iRetornoField
            End Get
            Set
                ' Accepts any Integer; no range of return codes is enforced by this class.
                Me.iRetornoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property avisado() As String
            Get
                Return Me.avisadoField
            End Get
            Set
                Me.avisadoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TIPO_FORM() As String
            Get
                Return Me.tIPO_FORMField
            End Get
            Set
                Me.tIPO_FORMField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TIPO_MANT() As String
            Get
                Return Me.tIPO_MANTField
            End Get
            Set
                Me.tIPO_MANTField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SU_COMERCIAL() As clsComercial
            Get
                ' Returns the nested object by reference, so SU_COMERCIAL.NOMBRE = x changes this
                ' record directly. While the property is still Nothing, that same assignment
                ' throws NullReferenceException.
                Return Me.sU_COMERCIALField
            End Get
            Set
                Me.sU_COMERCIALField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SU_GESTOR() As clsComercial
            Get
                ' Same reference behaviour as SU_COMERCIAL. A record deserialized without the
                ' element returns Nothing here.
                Return Me.sU_GESTORField
            End Get
            Set
                Me.sU_GESTORField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PASSWORD() As String
            Get
                Return Me.pASSWORDField
            End Get
            Set
                Me.pASSWORDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PARA_ACK_PORDEFECTO() As String
            Get
                Return Me.pARA_ACK_PORDEFECTOField
            End Get
            Set
                Me.pARA_ACK_PORDEFECTOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BLOQ_NIV() As String
            Get
                Return Me.bLOQ_NIVField
            End Get
            Set
                ' Kept as a string with no link to BLOQ_FIN; setting one never clears or updates
                ' the other.
                Me.bLOQ_NIVField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BLOQ_FIN() As Date
            Get
                Return Me.bLOQ_FINField
            End Get
            Set
                Me.bLOQ_FINField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ORT01() As String
            Get
                Return Me.oRT01Field
            End Get
            Set
                Me.oRT01Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PSTLZ() As String
            Get
                Return Me.pSTLZField
            End Get
            Set
                Me.pSTLZField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property REGIO() As String
            Get
                Return Me.rEGIOField
            End Get
            Set
                Me.rEGIOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SMAIL() As String
            Get
                Return Me.sMAILField
            End Get
            Set
                Me.sMAILField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SMAILING() As String
            Get
                Return Me.sMAILINGField
            End Get
            Set
                Me.sMAILINGField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EsVALTELOR() As String
            Get
                Return Me.esO2000Field
            End Get
            Set
                Me.esO2000Field = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Partial Public Class ValuePair
        
        ''' <summary>
        ''' Identifier and label pair used as the element type of the list results, such as
        ''' getDatosOfertaList and getIndicesList. Neither string is checked for uniqueness or
        ''' order, so a returned array may hold duplicates in whatever order the service sent them.
        ''' </summary>
        Private idField As String
        
        Private nameField As String
        
        ''' <summary>
        ''' Declared as Object, so XmlSerializer writes the value with an xsi:type naming its
        ''' runtime type. A value whose type the serializer was not told about makes serialization
        ''' throw InvalidOperationException. On reading, an element without a recognised type comes
        ''' back as XML nodes rather than a typed object.
        ''' </summary>
        Private oObjetoACargarField As Object
        
        '''<remarks/>
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property oObjetoACargar() As Object
            Get
                ' Callers must test the runtime type before casting. With Option Strict Off, an
                ' implicit conversion at the use site compiles but can throw InvalidCastException
                ' at run time.
                Return Me.oObjetoACargarField
            End Get
            Set
                Me.oObjetoACargarField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Partial Public Class clsFicheroFactura
        Inherits clsRespuesta
        
        ''' <summary>
        ''' Adds a byte payload to the members inherited from clsRespuesta, so one object carries
        ''' both the response fields and the file. XmlSerializer writes the inherited members before
        ''' contenido.
        ''' </summary>
        Private contenidoField() As Byte
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property contenido() As Byte()
            Get
                ' Hands back the same array that was stored; large payloads are not copied on get
                ' or set.
                Return Me.contenidoField
            End Get
            Set
                ' Nothing is allowed and leaves contenido out. An empty array is written as an
                ' empty element, so the two cases stay distinguishable in the XML.
                Me.contenidoField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class DatosBuscadorWebCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the call's outputs by position: slot 0 is read as the Boolean Result and slot 1 as
        ''' the clsRespuesta array. After a successful call the array must have at least two
        ''' elements, or respuesta throws IndexOutOfRangeException.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly creates these arguments. The exception, cancelled
        ''' flag and user state go to AsyncCompletedEventArgs, which exposes them as Error,
        ''' Cancelled and UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The array is kept by reference, not copied, so any later write to it by its creator
            ' shows through the getters.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws TargetInvocationException wrapping Error when the call failed, or
                ' InvalidOperationException when it was cancelled. Result is therefore readable
                ' only after a successful call; check Error and Cancelled first to avoid the
                ' throw.
                Me.RaiseExceptionIfNecessary
                ' CType of a Nothing slot to Boolean yields False instead of failing, so an empty
                ' slot reads the same as a reply of False. Under Option Strict Off conversion
                ' rules, a boxed String "True" is converted as well, and an unconvertible value
                ' throws InvalidCastException.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property respuesta() As clsRespuesta()
            Get
                ' Runs the same check again, so reading respuesta after a failure throws even when
                ' Result was never read.
                Me.RaiseExceptionIfNecessary
                ' Array cast: Nothing passes through as Nothing, while an object that is not a
                ' clsRespuesta array throws InvalidCastException.
                Return CType(Me.results(1),clsRespuesta())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class BuscaGraduacionesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same two-slot layout as DatosBuscadorWebCompletedEventArgs, with slot 0 Boolean and slot
        ''' 1 a clsRespuesta array. The two classes share no base beyond AsyncCompletedEventArgs, so
        ''' a handler typed for one cannot take the other.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Example: results = {True, arr} gives Result True and respuesta arr. results =
                ' {Nothing, Nothing} gives False and Nothing, with no exception.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property respuesta() As clsRespuesta()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),clsRespuesta())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getDatosOfertaListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Single-slot result: only results(0) is read, as a ValuePair array, and any further slots
        ''' are ignored.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ValuePair()
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing slot returns Nothing rather than an empty array, so a loop over Result
                ' needs a null check first.
                Return CType(Me.results(0),ValuePair())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getFocoMaterialesListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same single ValuePair-array slot as getDatosOfertaListCompletedEventArgs.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ValuePair()
            Get
                ' The check sits inside the getter, so every read repeats it; a handler that reads
                ' Result twice after a failure gets the exception both times.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ValuePair())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getTodaOfertaListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Unlike the neighbouring list results, slot 0 holds a System.Data.DataSet, so the data
        ''' arrives as tables and rows rather than ValuePair items.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' The DataSet in the slot is returned itself. Edits made by one event handler are
                ' visible to every other handler that receives the same arguments object.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getColoracionListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Slot 0 holds a ValuePair array. The ValuePair list completions share no base beyond
        ''' AsyncCompletedEventArgs, so shared handling has to go through Result.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ValuePair()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ValuePair())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getIndicesListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Slot 0 holds a ValuePair array and is the only slot read.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ValuePair()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ValuePair())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getTratamientosListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Slot 0 holds a ValuePair array; a wrongly typed value throws InvalidCastException on
        ''' each read of Result.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ValuePair()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ValuePair())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getLentesSoloFavoritosListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Slot 0 holds a ValuePair array; an empty slot yields Nothing rather than an empty array.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ValuePair()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ValuePair())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getDatosOfertaStringCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Slot 0 is read as a String.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' CType from Object to String converts other boxed values instead of throwing: a
                ' boxed Integer 5 becomes "5", and Nothing stays Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getDatosOfertaDataArrayCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Slot 0 must hold a jagged String()(), an array of string arrays, not a two-dimensional
        ''' String(,), which makes the cast throw. The inner arrays can differ in length, so
        ''' indexing Result(i)(j) needs a check of each row's length.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String()()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String()())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getTipoLenteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Slot 0 holds the single String result.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class HelloWorldCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Slot 0 holds the single String result; nothing else is exposed beyond the base class
        ''' members.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class autenticarCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Slot 0 holds a clsDatosCliente, the same record type returned by autenticar_IP, so
        ''' handlers for both calls can share code that takes clsDatosCliente.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As clsDatosCliente
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing slot yields Nothing, so a handler must test Result before reading
                ' members such as CLIENTE.
                Return CType(Me.results(0),clsDatosCliente)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class LogoutIMCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Slot 0 holds the single String result.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class autenticar_IPCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Slot 0 holds a clsDatosCliente, read exactly as in autenticarCompletedEventArgs.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As clsDatosCliente
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),clsDatosCliente)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class MantenerSesionActivaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Slot 0 holds the single String result.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class MantenerSesionActiva_IPCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Slot 0 holds the single String result.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class BuscarListaFacturasCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Slot 0 holds a clsFactura array; Nothing passes through uncast, and a different array
        ''' type throws InvalidCastException.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As clsFactura()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),clsFactura())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class BuscarListaClientesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Slot 0 holds one respuestaListaSolicitantes object, not an array.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As respuestaListaSolicitantes
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),respuestaListaSolicitantes)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class BuscarPendienteFacturarCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Slot 0 holds one respuestaListaFacturas object.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As respuestaListaFacturas
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),respuestaListaFacturas)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class MantenerSesionActiva_IP_IMCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Slot 0 holds the single String result.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class EnviarMail2SRICompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Slot 0 holds one clsRespuesta.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As clsRespuesta
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),clsRespuesta)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ValidarFormularioCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Slot 0 holds the single String result.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GuardarRecetaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Three outputs: slot 0 is the String Result, slot 1 sMensajeError and slot 2 iRetorno.
        ''' The array needs at least three elements, or the later getters throw
        ''' IndexOutOfRangeException.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property sMensajeError() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Reads slot 1 independently of Result, so the message is available without
                ' touching the other outputs.
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property iRetorno() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Example: results = {"A1", Nothing, 3} gives Result "A1", sMensajeError Nothing
                ' and iRetorno 3. Had slot 2 been Nothing, iRetorno would read 0.
                Return CType(Me.results(2),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ActualizarPedido4CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Five slots in fixed order: 0 clsReceta, 1 sMensajeError, 2 bBuscaBases, 3 iRetorno and 4
        ''' NuevasFormas. Reordering them where the array is filled would make each getter cast the
        ''' wrong value.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As clsReceta
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the clsReceta object itself; Nothing passes through when the slot is
                ' empty.
                Return CType(Me.results(0),clsReceta)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property sMensajeError() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property bBuscaBases() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Boolean slot: Nothing reads as False, a boxed Integer 0 as False and any other
                ' number as True, following VB conversion of Object to Boolean.
                Return CType(Me.results(2),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property iRetorno() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing reads as 0. A boxed Long outside the Integer range throws
                ' OverflowException during the conversion.
                Return CType(Me.results(3),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property NuevasFormas() As clsFormaSimplificada()
            Get
                Me.RaiseExceptionIfNecessary
                ' Array cast of slot 4; it is the last slot read, so the array must hold at least
                ' five elements.
                Return CType(Me.results(4),clsFormaSimplificada())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class AltaClienteDistribuidorCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Slot 0 holds one clsRespuesta, the same layout as the two distributor completions that
        ''' follow.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As clsRespuesta
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),clsRespuesta)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class BorrarClientesDistribuidorCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Slot 0 holds one clsRespuesta.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As clsRespuesta
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),clsRespuesta)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class CambioPasswordDistribuidorCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Slot 0 holds one clsRespuesta; reading Result after a failed or cancelled call throws
        ''' instead of returning Nothing.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As clsRespuesta
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),clsRespuesta)
            End Get
        End Property
    End Class
    
End Namespace
