Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ValriRia
    
    ''' <summary>
    ''' Prescription sent by GuardarReceta and given and returned by ActualizarPedido4. No code
    ''' reads or fills its members, so it declares none; orders travel as the class library's
    ''' clsReceta through the WCF services instead.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Partial Public Class clsReceta
    End Class
    
    ''' <summary>
    ''' Contact form that EnviarMail2SRI sends: the client, the form type, the subject, the
    ''' contact e-mail, the details, the requests with their reasons and the attached files.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Partial Public Class clsFormIncidencia
        
        ''' <summary>
        ''' Backing field for sCodigoCliente. The XML serializer reads and writes through the public
        ''' property, not the field, so the field name never appears on the wire and can be renamed
        ''' freely.
        ''' </summary>
        Private sCodigoClienteField As String
        
        ''' <summary>
        ''' Plain text with no check against a set of form types, so any string, including an empty
        ''' one or Nothing, is stored and sent as given.
        ''' </summary>
        Private sTipo_formField As String
        
        Private sRefIncidenciaField As String
        
        Private sEmailContactoField As String
        
        Private sObservacionesField As String
        
        ''' <summary>
        ''' Requests of the form. Nothing and a zero-length array serialize differently: Nothing
        ''' omits the wrapper element, while an empty array writes an empty wrapper. A receiver gets
        ''' Nothing or an empty array to match, so code that loops over it must handle both.
        ''' </summary>
        Private peticionesField() As clsPeticion
        
        ''' <summary>
        ''' Attachments follow the same rule as Peticiones: Nothing leaves the element out, and an
        ''' empty array sends an empty wrapper.
        ''' </summary>
        Private aFicherosField() As clsFichero
        
        '''<remarks/>
        Public Property sCodigoCliente() As String
            Get
                ' Returns the stored value unchanged. When the form is serialized, a Nothing
                ' string is left out of the XML, while an empty string is written as an empty
                ' element, so the two reach the other side differently.
                Return Me.sCodigoClienteField
            End Get
            Set
                ' Stores the value without trimming or validation. Whatever is set here is exactly
                ' what is serialized.
                Me.sCodigoClienteField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property sTipo_form() As String
            Get
                ' The element name on the wire is the property name, sTipo_form, underscore
                ' included. XML names are case sensitive, so renaming the property breaks matching
                ' with the other end.
                Return Me.sTipo_formField
            End Get
            Set
                Me.sTipo_formField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property sRefIncidencia() As String
            Get
                Return Me.sRefIncidenciaField
            End Get
            Set
                Me.sRefIncidenciaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property sEmailContacto() As String
            Get
                ' No format check is made on the address. An empty or malformed address is
                ' serialized as given.
                Return Me.sEmailContactoField
            End Get
            Set
                Me.sEmailContactoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property sObservaciones() As String
            Get
                Return Me.sObservacionesField
            End Get
            Set
                Me.sObservacionesField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Peticiones() As clsPeticion()
            Get
                ' Hands back the array itself, not a copy, so changing an item through the result
                ' changes this form.
                Return Me.peticionesField
            End Get
            Set
                ' Keeps the caller's array reference. Later edits the caller makes to that array
                ' show through this property until a new array is set.
                Me.peticionesField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property aFicheros() As clsFichero()
            Get
                ' Returns the attachment array by reference, so adding bytes to an item's
                ' Contenido after this call still alters what this form will serialize.
                Return Me.aFicherosField
            End Get
            Set
                Me.aFicherosField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Partial Public Class clsPeticion
        
        ''' <summary>
        ''' Topic of one request, kept as free text.
        ''' </summary>
        Private sTemaField As String
        
        ''' <summary>
        ''' Each request carries its own reasons, so the XML nests two levels deep: the form holds
        ''' requests, and each request holds reasons.
        ''' </summary>
        Private motivosField() As clsMotivo
        
        '''<remarks/>
        Public Property sTema() As String
            Get
                Return Me.sTemaField
            End Get
            Set
                Me.sTemaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Motivos() As clsMotivo()
            Get
                ' May be Nothing after deserialization when the sender omitted the reasons, so
                ' iterate only after checking.
                Return Me.motivosField
            End Get
            Set
                Me.motivosField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Partial Public Class clsMotivo
        
        ''' <summary>
        ''' Name of one reason. The pair sMotivo and sValor is stored as two independent strings,
        ''' and nothing ties a value to a particular set of reason names.
        ''' </summary>
        Private sMotivoField As String
        
        ''' <summary>
        ''' Value of the reason as text. Numbers or flags arrive unparsed.
        ''' </summary>
        Private sValorField As String
        
        '''<remarks/>
        Public Property sMotivo() As String
            Get
                Return Me.sMotivoField
            End Get
            Set
                Me.sMotivoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property sValor() As String
            Get
                Return Me.sValorField
            End Get
            Set
                Me.sValorField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One attachment of the contact form: the file name and its content as bytes, sent as
    ''' base64.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Partial Public Class clsFichero
        
        ''' <summary>
        ''' File name as sent. It is not checked for path separators or uniqueness, so two
        ''' attachments may share a name.
        ''' </summary>
        Private sNombreField As String
        
        ''' <summary>
        ''' Raw file bytes. The XmlElement attribute makes the serializer write them as base64 text,
        ''' which grows the payload by about a third. Three bytes become four characters, and ten
        ''' bytes become sixteen once padded to a full group.
        ''' </summary>
        Private contenidoField() As Byte
        
        '''<remarks/>
        Public Property sNombre() As String
            Get
                Return Me.sNombreField
            End Get
            Set
                Me.sNombreField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property Contenido() As Byte()
            Get
                ' Returns the byte array by reference, so writing into it changes the stored
                ' content.
                Return Me.contenidoField
            End Get
            Set
                ' Nothing here means the element is omitted. A zero-length array is written as an
                ' empty element and read back as an empty array.
                Me.contenidoField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One invoice or delivery note row. Amounts and the date arrive as text, as clsFacturaIM
    ''' keeps them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Partial Public Class clsFactura
        
        ''' <summary>
        ''' Invoice or delivery note number as a string, so a value such as 000123 keeps its leading
        ''' zeros.
        ''' </summary>
        Private fACTURAField As String
        
        Private tIPO_FACTURAField As String
        
        ''' <summary>
        ''' The date is plain text with no format enforced. Any reader must parse it itself and must
        ''' allow for an empty or Nothing value.
        ''' </summary>
        Private fECHA_FACTURAField As String
        
        ''' <summary>
        ''' Net amount as text. No arithmetic link is enforced between NETO, IVA, IMPORTE, BRUTO and
        ''' DTO, so each holds exactly what the sender wrote.
        ''' </summary>
        Private nETOField As String
        
        Private iVAField As String
        
        Private iMPORTEField As String
        
        Private bRUTOField As String
        
        ''' <summary>
        ''' Discount as text, with no parsing. A decimal separator such as a comma or a point
        ''' survives unchanged, and the reader must interpret it.
        ''' </summary>
        Private dTOField As String
        
        '''<remarks/>
        Public Property FACTURA() As String
            Get
                ' Uppercase property names become the XML element names exactly, for example
                ' FACTURA, so they must stay spelled and cased as they are.
                Return Me.fACTURAField
            End Get
            Set
                Me.fACTURAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TIPO_FACTURA() As String
            Get
                Return Me.tIPO_FACTURAField
            End Get
            Set
                Me.tIPO_FACTURAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FECHA_FACTURA() As String
            Get
                Return Me.fECHA_FACTURAField
            End Get
            Set
                Me.fECHA_FACTURAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NETO() As String
            Get
                ' Amounts are returned as the original strings. Summing rows requires parsing each
                ' one first, under a culture that matches the sender's separators.
                Return Me.nETOField
            End Get
            Set
                Me.nETOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IVA() As String
            Get
                Return Me.iVAField
            End Get
            Set
                Me.iVAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IMPORTE() As String
            Get
                Return Me.iMPORTEField
            End Get
            Set
                Me.iMPORTEField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BRUTO() As String
            Get
                Return Me.bRUTOField
            End Get
            Set
                Me.bRUTOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DTO() As String
            Get
                Return Me.dTOField
            End Get
            Set
                Me.dTOField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Answer of BuscarPendienteFacturar: the pending delivery notes and the status, whose
    ''' sRetorno carries the current consumption when Mensaje is empty.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Partial Public Class respuestaListaFacturas
        
        ''' <summary>
        ''' Rows of the answer. The element may be absent, leaving this Nothing rather than an empty
        ''' array.
        ''' </summary>
        Private listaFacturasField() As clsFactura
        
        ''' <summary>
        ''' Status object of the answer. It is a separate reference and can be Nothing if the sender
        ''' omitted it, independent of the rows.
        ''' </summary>
        Private respuestaField As clsRespuesta
        
        '''<remarks/>
        Public Property listaFacturas() As clsFactura()
            Get
                ' Check for Nothing before looping. An answer with a status but no rows
                ' deserializes with this property unset.
                Return Me.listaFacturasField
            End Get
            Set
                Me.listaFacturasField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Respuesta() As clsRespuesta
            Get
                ' Returns the shared status instance, not a copy.
                Return Me.respuestaField
            End Get
            Set
                Me.respuestaField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Partial Public Class clsSolicitante
        
        ''' <summary>
        ''' Client code of a requester, kept as text so any leading zeros are preserved.
        ''' </summary>
        Private cLIENTEField As String
        
        ''' <summary>
        ''' Display name of the requester. It is not checked for uniqueness across the list.
        ''' </summary>
        Private nOMBREField As String
        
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
                Return Me.nOMBREField
            End Get
            Set
                Me.nOMBREField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Answer of BuscarListaClientes: the requesters of the account manager.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Partial Public Class respuestaListaSolicitantes
        
        ''' <summary>
        ''' Requesters in the order the sender wrote them. Deserialization keeps that order.
        ''' </summary>
        Private listaSolicitantesField() As clsSolicitante
        
        '''<remarks/>
        Public Property listaSolicitantes() As clsSolicitante()
            Get
                ' Nothing when the element is missing, and an empty array when an empty wrapper is
                ' sent.
                Return Me.listaSolicitantesField
            End Get
            Set
                ' Stores the caller's array reference without copying it.
                Me.listaSolicitantesField = value
            End Set
        End Property
    End Class
End Namespace
