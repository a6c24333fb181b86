' Defines the XML-serializable data shapes for a web service: one large case record, a case list
' with its query values, a record with numbered opaque fields, monthly service statistics, a
' statistics response bundling rows with an error list, and a two-field pair. Every class is a bag
' of public read/write properties over private backing fields, with no logic, validation or
' defaults. With no XmlElement attributes, the XmlSerializer names each XML element after its
' property, inside the type namespace set by XmlTypeAttribute. Callers fill instances before
' serialization or read them after deserialization. Nothing here checks that related fields agree.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ValriRia
    
    ''' <summary>
    ''' Case record with about eighty text fields and one Date, mostly in parallel OD and OI pairs.
    ''' SerializableAttribute also allows runtime serialization of the private fields, so renaming a
    ''' backing field breaks data stored that way. Renaming a property changes its XML element name
    ''' and stops it matching the service's messages. DebuggerStepThrough makes the debugger step
    ''' over these trivial accessors.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Public Class clsCasoBririNor
        
        ''' <summary>
        ''' Patient, client and file codes are kept as free text. Nothing enforces a format,
        ''' uniqueness or presence, so lookups that rely on them must validate the values
        ''' themselves.
        ''' </summary>
        Private sCODIGO_PACIENTEField As String
        
        Private sCODIGO_CLIENTEField As String
        
        Private sCODIGO_EXPEDIENTEField As String
        
        ''' <summary>
        ''' Gender and age are both strings; an age such as "67" has to be parsed by the consumer,
        ''' and a non-numeric or empty value passes through here unchanged.
        ''' </summary>
        Private sGeneroField As String
        
        Private sEdadField As String
        
        ''' <summary>
        ''' Six numbered result slots per suffix, OD in this block and OI in the next. The slots are
        ''' independent fields, so an unused slot simply stays Nothing and is left out of the
        ''' serialized XML rather than written as an empty element.
        ''' </summary>
        Private sResultado1ODField As String
        
        Private sResultado2ODField As String
        
        Private sResultado3ODField As String
        
        Private sResultado4ODField As String
        
        Private sResultado5ODField As String
        
        Private sResultado6ODField As String
        
        Private sResultado1OIField As String
        
        Private sResultado2OIField As String
        
        Private sResultado3OIField As String
        
        Private sResultado4OIField As String
        
        Private sResultado5OIField As String
        
        Private sResultado6OIField As String
        
        ''' <summary>
        ''' A second numbered result series starting at 20 rather than continuing from 6. The gap in
        ''' numbering is only in the names; the two series are unrelated fields, and code that loops
        ''' over results must handle both ranges explicitly.
        ''' </summary>
        Private sResultado_20_ODField As String
        
        Private sResultado_21_ODField As String
        
        Private sResultado_22_ODField As String
        
        Private sResultado_23_ODField As String
        
        Private sResultado_24_ODField As String
        
        Private sResultado_20_OIField As String
        
        Private sResultado_21_OIField As String
        
        Private sResultado_22_OIField As String
        
        Private sResultado_23_OIField As String
        
        Private sResultado_24_OIField As String
        
        ''' <summary>
        ''' Free-text catch-all findings for each suffix, separate from the numbered result slots
        ''' above; nothing links their content.
        ''' </summary>
        Private sOtrosHallazgosODField As String
        
        Private sOtrosHallazgosOIField As String
        
        ''' <summary>
        ''' Four numbered alteration slots per suffix, stored as independent strings like the result
        ''' slots, with no ordering or fill-from-first rule enforced.
        ''' </summary>
        Private sAlteracion1ODField As String
        
        Private sAlteracion2ODField As String
        
        Private sAlteracion3ODField As String
        
        Private sAlteracion4ODField As String
        
        Private sAlteracion1OIField As String
        
        Private sAlteracion2OIField As String
        
        Private sAlteracion3OIField As String
        
        Private sAlteracion4OIField As String
        
        ''' <summary>
        ''' sRecomendaciones coexists with the numbered sRecomendacion1 to 4 and with
        ''' sOtrasRecomendaciones; all three are stored independently, so writing one does not
        ''' update or clear the others.
        ''' </summary>
        Private sRecomendacionesField As String
        
        Private sRecomendacion1Field As String
        
        Private sRecomendacion2Field As String
        
        Private sRecomendacion3Field As String
        
        Private sRecomendacion4Field As String
        
        Private sOtrasRecomendacionesField As String
        
        ''' <summary>
        ''' Additional per-suffix results held apart from the numbered series and from the findings
        ''' fields.
        ''' </summary>
        Private sOtrosResultadosODField As String
        
        Private sOtrosResultadosOIField As String
        
        ''' <summary>
        ''' Diagnosis type and service type are plain strings; any allowed set of codes is decided
        ''' outside this class.
        ''' </summary>
        Private sTipoDiagnosticoField As String
        
        Private sTipoServicioField As String
        
        ''' <summary>
        ''' Image file reference held as text only; this class neither opens, checks nor resolves
        ''' it.
        ''' </summary>
        Private sFicheroImagenesField As String
        
        ''' <summary>
        ''' Assigned specialist code, stored as text with no link to any other field in the record.
        ''' </summary>
        Private sCodigoEspecialistaAsignadoField As String
        
        ''' <summary>
        ''' The only Date in the case record. As a value type it cannot be Nothing: an unset
        ''' instance holds Date.MinValue (year 1) and the serializer writes that value, so consumers
        ''' should treat year 1 as not set.
        ''' </summary>
        Private dFechaCreacionField As Date
        
        Private sComentariosField As String
        
        ''' <summary>
        ''' Unlike its neighbours this field has no s prefix, and its property keeps the same
        ''' spelling, so the XML element is condicion_previa; renaming it for consistency would
        ''' change the wire format.
        ''' </summary>
        Private condicion_previaField As String
        
        ''' <summary>
        ''' Serial value as text; its relation to the SERIAL field of cls_ZES_FO_EXPED is not
        ''' expressed in code.
        ''' </summary>
        Private sSerialField As String
        
        ''' <summary>
        ''' Practitioner name and registration number, both text with no format check.
        ''' </summary>
        Private sNombreFacultativoField As String
        
        Private sNumeroColegiadoField As String
        
        ''' <summary>
        ''' Stored as a string rather than Boolean, so consumers must agree on its encoding; any
        ''' text, including empty, is accepted.
        ''' </summary>
        Private sDiabetesField As String
        
        ''' <summary>
        ''' Reason for the visit, free text.
        ''' </summary>
        Private sMotivoConsultaField As String
        
        ''' <summary>
        ''' Six measurements per suffix (Esfera, Cilindro, Eje, Adicion, AgudezaVisual, PI), OD here
        ''' and OI below, all strings. Numeric values such as "-1.25" arrive as text, so parsing,
        ''' sign handling and decimal separator (comma or point, depending on culture) are the
        ''' consumer's responsibility.
        ''' </summary>
        Private sEsferaODField As String
        
        Private sCilindroODField As String
        
        Private sEjeODField As String
        
        Private sAdicionODField As String
        
        Private sAgudezaVisualODField As String
        
        Private sPIODField As String
        
        Private sEsferaOIField As String
        
        Private sCilindroOIField As String
        
        Private sEjeOIField As String
        
        Private sAdicionOIField As String
        
        Private sAgudezaVisualOIField As String
        
        Private sPIOIField As String
        
        ''' <summary>
        ''' Model and manufacturer names as free text.
        ''' </summary>
        Private sModelField As String
        
        Private sManufactureField As String
        
        ''' <summary>
        ''' Optician name, free text, separate from sReferenciaOPT below.
        ''' </summary>
        Private sNombreOpticoField As String
        
        ''' <summary>
        ''' Diagnosed-images value held as a single string; any list structure inside it is not
        ''' parsed here.
        ''' </summary>
        Private sImagenesDiagnosticadasField As String
        
        ''' <summary>
        ''' Five numbered OCT slots per suffix, OD here and OI from sOCT1OIField, following the same
        ''' independent-slot pattern as the result and alteration series.
        ''' </summary>
        Private sOCT1ODField As String
        
        Private sOCT2ODField As String
        
        Private sOCT3ODField As String
        
        Private sOCT4ODField As String
        
        Private sOCT5ODField As String
        
        Private sOCT1OIField As String
        
        Private sOCT2OIField As String
        
        Private sOCT3OIField As String
        
        Private sOCT4OIField As String
        
        Private sOCT5OIField As String
        
        ''' <summary>
        ''' Free-text OCT catch-all per suffix, independent of the numbered OCT slots.
        ''' </summary>
        Private sOtrosOCTODField As String
        
        Private sOtrosOCTOIField As String
        
        ''' <summary>
        ''' Last field of the record; a text reference with no format enforced.
        ''' </summary>
        Private sReferenciaOPTField As String
        
        ''' <summary>
        ''' Each property from here down is a direct accessor: Get returns the backing field and Set
        ''' stores value unchanged, with no trimming, null check or change notification. Assigning
        ''' Nothing is allowed and makes the element disappear from the serialized output.
        ''' </summary>
        Public Property sCODIGO_PACIENTE() As String
            Get
                Return Me.sCODIGO_PACIENTEField
            End Get
            Set
                Me.sCODIGO_PACIENTEField = value
            End Set
        End Property
        
        Public Property sCODIGO_CLIENTE() As String
            Get
                Return Me.sCODIGO_CLIENTEField
            End Get
            Set
                Me.sCODIGO_CLIENTEField = value
            End Set
        End Property
        
        Public Property sCODIGO_EXPEDIENTE() As String
            Get
                Return Me.sCODIGO_EXPEDIENTEField
            End Get
            Set
                Me.sCODIGO_EXPEDIENTEField = value
            End Set
        End Property
        
        Public Property sGenero() As String
            Get
                Return Me.sGeneroField
            End Get
            Set
                Me.sGeneroField = value
            End Set
        End Property
        
        Public Property sEdad() As String
            Get
                Return Me.sEdadField
            End Get
            Set
                Me.sEdadField = value
            End Set
        End Property
        
        Public Property sResultado1OD() As String
            Get
                Return Me.sResultado1ODField
            End Get
            Set
                Me.sResultado1ODField = value
            End Set
        End Property
        
        Public Property sResultado2OD() As String
            Get
                Return Me.sResultado2ODField
            End Get
            Set
                Me.sResultado2ODField = value
            End Set
        End Property
        
        Public Property sResultado3OD() As String
            Get
                Return Me.sResultado3ODField
            End Get
            Set
                Me.sResultado3ODField = value
            End Set
        End Property
        
        Public Property sResultado4OD() As String
            Get
                Return Me.sResultado4ODField
            End Get
            Set
                Me.sResultado4ODField = value
            End Set
        End Property
        
        Public Property sResultado5OD() As String
            Get
                Return Me.sResultado5ODField
            End Get
            Set
                Me.sResultado5ODField = value
            End Set
        End Property
        
        Public Property sResultado6OD() As String
            Get
                Return Me.sResultado6ODField
            End Get
            Set
                Me.sResultado6ODField = value
            End Set
        End Property
        
        Public Property sResultado1OI() As String
            Get
                Return Me.sResultado1OIField
            End Get
            Set
                Me.sResultado1OIField = value
            End Set
        End Property
        
        Public Property sResultado2OI() As String
            Get
                Return Me.sResultado2OIField
            End Get
            Set
                Me.sResultado2OIField = value
            End Set
        End Property
        
        Public Property sResultado3OI() As String
            Get
                Return Me.sResultado3OIField
            End Get
            Set
                Me.sResultado3OIField = value
            End Set
        End Property
        
        Public Property sResultado4OI() As String
            Get
                Return Me.sResultado4OIField
            End Get
            Set
                Me.sResultado4OIField = value
            End Set
        End Property
        
        Public Property sResultado5OI() As String
            Get
                Return Me.sResultado5OIField
            End Get
            Set
                Me.sResultado5OIField = value
            End Set
        End Property
        
        Public Property sResultado6OI() As String
            Get
                Return Me.sResultado6OIField
            End Get
            Set
                Me.sResultado6OIField = value
            End Set
        End Property
        
        Public Property sResultado_20_OD() As String
            Get
                Return Me.sResultado_20_ODField
            End Get
            Set
                Me.sResultado_20_ODField = value
            End Set
        End Property
        
        Public Property sResultado_21_OD() As String
            Get
                Return Me.sResultado_21_ODField
            End Get
            Set
                Me.sResultado_21_ODField = value
            End Set
        End Property
        
        Public Property sResultado_22_OD() As String
            Get
                Return Me.sResultado_22_ODField
            End Get
            Set
                Me.sResultado_22_ODField = value
            End Set
        End Property
        
        Public Property sResultado_23_OD() As String
            Get
                Return Me.sResultado_23_ODField
            End Get
            Set
                Me.sResultado_23_ODField = value
            End Set
        End Property
        
        Public Property sResultado_24_OD() As String
            Get
                Return Me.sResultado_24_ODField
            End Get
            Set
                Me.sResultado_24_ODField = value
            End Set
        End Property
        
        Public Property sResultado_20_OI() As String
            Get
                Return Me.sResultado_20_OIField
            End Get
            Set
                Me.sResultado_20_OIField = value
            End Set
        End Property
        
        Public Property sResultado_21_OI() As String
            Get
                Return Me.sResultado_21_OIField
            End Get
            Set
                Me.sResultado_21_OIField = value
            End Set
        End Property
        
        Public Property sResultado_22_OI() As String
            Get
                Return Me.sResultado_22_OIField
            End Get
            Set
                Me.sResultado_22_OIField = value
            End Set
        End Property
        
        Public Property sResultado_23_OI() As String
            Get
                Return Me.sResultado_23_OIField
            End Get
            Set
                Me.sResultado_23_OIField = value
            End Set
        End Property
        
        Public Property sResultado_24_OI() As String
            Get
                Return Me.sResultado_24_OIField
            End Get
            Set
                Me.sResultado_24_OIField = value
            End Set
        End Property
        
        Public Property sOtrosHallazgosOD() As String
            Get
                Return Me.sOtrosHallazgosODField
            End Get
            Set
                Me.sOtrosHallazgosODField = value
            End Set
        End Property
        
        Public Property sOtrosHallazgosOI() As String
            Get
                Return Me.sOtrosHallazgosOIField
            End Get
            Set
                Me.sOtrosHallazgosOIField = value
            End Set
        End Property
        
        Public Property sAlteracion1OD() As String
            Get
                Return Me.sAlteracion1ODField
            End Get
            Set
                Me.sAlteracion1ODField = value
            End Set
        End Property
        
        Public Property sAlteracion2OD() As String
            Get
                Return Me.sAlteracion2ODField
            End Get
            Set
                Me.sAlteracion2ODField = value
            End Set
        End Property
        
        Public Property sAlteracion3OD() As String
            Get
                Return Me.sAlteracion3ODField
            End Get
            Set
                Me.sAlteracion3ODField = value
            End Set
        End Property
        
        Public Property sAlteracion4OD() As String
            Get
                Return Me.sAlteracion4ODField
            End Get
            Set
                Me.sAlteracion4ODField = value
            End Set
        End Property
        
        Public Property sAlteracion1OI() As String
            Get
                Return Me.sAlteracion1OIField
            End Get
            Set
                Me.sAlteracion1OIField = value
            End Set
        End Property
        
        Public Property sAlteracion2OI() As String
            Get
                Return Me.sAlteracion2OIField
            End Get
            Set
                Me.sAlteracion2OIField = value
            End Set
        End Property
        
        Public Property sAlteracion3OI() As String
            Get
                Return Me.sAlteracion3OIField
            End Get
            Set
                Me.sAlteracion3OIField = value
            End Set
        End Property
        
        Public Property sAlteracion4OI() As String
            Get
                Return Me.sAlteracion4OIField
            End Get
            Set
                Me.sAlteracion4OIField = value
            End Set
        End Property
        
        Public Property sRecomendaciones() As String
            Get
                Return Me.sRecomendacionesField
            End Get
            Set
                Me.sRecomendacionesField = value
            End Set
        End Property
        
        Public Property sRecomendacion1() As String
            Get
                Return Me.sRecomendacion1Field
            End Get
            Set
                Me.sRecomendacion1Field = value
            End Set
        End Property
        
        Public Property sRecomendacion2() As String
            Get
                Return Me.sRecomendacion2Field
            End Get
            Set
                Me.sRecomendacion2Field = value
            End Set
        End Property
        
        Public Property sRecomendacion3() As String
            Get
                Return Me.sRecomendacion3Field
            End Get
            Set
                Me.sRecomendacion3Field = value
            End Set
        End Property
        
        Public Property sRecomendacion4() As String
            Get
                Return Me.sRecomendacion4Field
            End Get
            Set
                Me.sRecomendacion4Field = value
            End Set
        End Property
        
        Public Property sOtrasRecomendaciones() As String
            Get
                Return Me.sOtrasRecomendacionesField
            End Get
            Set
                Me.sOtrasRecomendacionesField = value
            End Set
        End Property
        
        Public Property sOtrosResultadosOD() As String
            Get
                Return Me.sOtrosResultadosODField
            End Get
            Set
                Me.sOtrosResultadosODField = value
            End Set
        End Property
        
        Public Property sOtrosResultadosOI() As String
            Get
                Return Me.sOtrosResultadosOIField
            End Get
            Set
                Me.sOtrosResultadosOIField = value
            End Set
        End Property
        
        Public Property sTipoDiagnostico() As String
            Get
                Return Me.sTipoDiagnosticoField
            End Get
            Set
                Me.sTipoDiagnosticoField = value
            End Set
        End Property
        
        Public Property sTipoServicio() As String
            Get
                Return Me.sTipoServicioField
            End Get
            Set
                Me.sTipoServicioField = value
            End Set
        End Property
        
        Public Property sFicheroImagenes() As String
            Get
                Return Me.sFicheroImagenesField
            End Get
            Set
                Me.sFicheroImagenesField = value
            End Set
        End Property
        
        Public Property sCodigoEspecialistaAsignado() As String
            Get
                Return Me.sCodigoEspecialistaAsignadoField
            End Get
            Set
                Me.sCodigoEspecialistaAsignadoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Returns Date.MinValue until assigned; see the backing field for how that appears in XML.
        ''' </summary>
        Public Property dFechaCreacion() As Date
            Get
                Return Me.dFechaCreacionField
            End Get
            Set
                Me.dFechaCreacionField = value
            End Set
        End Property
        
        Public Property sComentarios() As String
            Get
                Return Me.sComentariosField
            End Get
            Set
                Me.sComentariosField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The property name fixes the XML element name, so this one differs in style from the
        ''' s-prefixed members around it.
        ''' </summary>
        Public Property condicion_previa() As String
            Get
                Return Me.condicion_previaField
            End Get
            Set
                Me.condicion_previaField = value
            End Set
        End Property
        
        Public Property sSerial() As String
            Get
                Return Me.sSerialField
            End Get
            Set
                Me.sSerialField = value
            End Set
        End Property
        
        Public Property sNombreFacultativo() As String
            Get
                Return Me.sNombreFacultativoField
            End Get
            Set
                Me.sNombreFacultativoField = value
            End Set
        End Property
        
        Public Property sNumeroColegiado() As String
            Get
                Return Me.sNumeroColegiadoField
            End Get
            Set
                Me.sNumeroColegiadoField = value
            End Set
        End Property
        
        Public Property sDiabetes() As String
            Get
                Return Me.sDiabetesField
            End Get
            Set
                Me.sDiabetesField = value
            End Set
        End Property
        
        Public Property sMotivoConsulta() As String
            Get
                Return Me.sMotivoConsultaField
            End Get
            Set
                Me.sMotivoConsultaField = value
            End Set
        End Property
        
        Public Property sEsferaOD() As String
            Get
                Return Me.sEsferaODField
            End Get
            Set
                Me.sEsferaODField = value
            End Set
        End Property
        
        Public Property sCilindroOD() As String
            Get
                Return Me.sCilindroODField
            End Get
            Set
                Me.sCilindroODField = value
            End Set
        End Property
        
        Public Property sEjeOD() As String
            Get
                Return Me.sEjeODField
            End Get
            Set
                Me.sEjeODField = value
            End Set
        End Property
        
        Public Property sAdicionOD() As String
            Get
                Return Me.sAdicionODField
            End Get
            Set
                Me.sAdicionODField = value
            End Set
        End Property
        
        Public Property sAgudezaVisualOD() As String
            Get
                Return Me.sAgudezaVisualODField
            End Get
            Set
                Me.sAgudezaVisualODField = value
            End Set
        End Property
        
        Public Property sPIOD() As String
            Get
                Return Me.sPIODField
            End Get
            Set
                Me.sPIODField = value
            End Set
        End Property
        
        Public Property sEsferaOI() As String
            Get
                Return Me.sEsferaOIField
            End Get
            Set
                Me.sEsferaOIField = value
            End Set
        End Property
        
        Public Property sCilindroOI() As String
            Get
                Return Me.sCilindroOIField
            End Get
            Set
                Me.sCilindroOIField = value
            End Set
        End Property
        
        Public Property sEjeOI() As String
            Get
                Return Me.sEjeOIField
            End Get
            Set
                Me.sEjeOIField = value
            End Set
        End Property
        
        Public Property sAdicionOI() As String
            Get
                Return Me.sAdicionOIField
            End Get
            Set
                Me.sAdicionOIField = value
            End Set
        End Property
        
        Public Property sAgudezaVisualOI() As String
            Get
                Return Me.sAgudezaVisualOIField
            End Get
            Set
                Me.sAgudezaVisualOIField = value
            End Set
        End Property
        
        Public Property sPIOI() As String
            Get
                Return Me.sPIOIField
            End Get
            Set
                Me.sPIOIField = value
            End Set
        End Property
        
        Public Property sModel() As String
            Get
                Return Me.sModelField
            End Get
            Set
                Me.sModelField = value
            End Set
        End Property
        
        Public Property sManufacture() As String
            Get
                Return Me.sManufactureField
            End Get
            Set
                Me.sManufactureField = value
            End Set
        End Property
        
        Public Property sNombreOptico() As String
            Get
                Return Me.sNombreOpticoField
            End Get
            Set
                Me.sNombreOpticoField = value
            End Set
        End Property
        
        Public Property sImagenesDiagnosticadas() As String
            Get
                Return Me.sImagenesDiagnosticadasField
            End Get
            Set
                Me.sImagenesDiagnosticadasField = value
            End Set
        End Property
        
        Public Property sOCT1OD() As String
            Get
                Return Me.sOCT1ODField
            End Get
            Set
                Me.sOCT1ODField = value
            End Set
        End Property
        
        Public Property sOCT2OD() As String
            Get
                Return Me.sOCT2ODField
            End Get
            Set
                Me.sOCT2ODField = value
            End Set
        End Property
        
        Public Property sOCT3OD() As String
            Get
                Return Me.sOCT3ODField
            End Get
            Set
                Me.sOCT3ODField = value
            End Set
        End Property
        
        Public Property sOCT4OD() As String
            Get
                Return Me.sOCT4ODField
            End Get
            Set
                Me.sOCT4ODField = value
            End Set
        End Property
        
        Public Property sOCT5OD() As String
            Get
                Return Me.sOCT5ODField
            End Get
            Set
                Me.sOCT5ODField = value
            End Set
        End Property
        
        Public Property sOCT1OI() As String
            Get
                Return Me.sOCT1OIField
            End Get
            Set
                Me.sOCT1OIField = value
            End Set
        End Property
        
        Public Property sOCT2OI() As String
            Get
                Return Me.sOCT2OIField
            End Get
            Set
                Me.sOCT2OIField = value
            End Set
        End Property
        
        Public Property sOCT3OI() As String
            Get
                Return Me.sOCT3OIField
            End Get
            Set
                Me.sOCT3OIField = value
            End Set
        End Property
        
        Public Property sOCT4OI() As String
            Get
                Return Me.sOCT4OIField
            End Get
            Set
                Me.sOCT4OIField = value
            End Set
        End Property
        
        Public Property sOCT5OI() As String
            Get
                Return Me.sOCT5OIField
            End Get
            Set
                Me.sOCT5OIField = value
            End Set
        End Property
        
        Public Property sOtrosOCTOD() As String
            Get
                Return Me.sOtrosOCTODField
            End Get
            Set
                Me.sOtrosOCTODField = value
            End Set
        End Property
        
        Public Property sOtrosOCTOI() As String
            Get
                Return Me.sOtrosOCTOIField
            End Get
            Set
                Me.sOtrosOCTOIField = value
            End Set
        End Property
        
        Public Property sReferenciaOPT() As String
            Get
                Return Me.sReferenciaOPTField
            End Get
            Set
                Me.sReferenciaOPTField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Pairs an array of cls_ZES_FO_EXPED records with two Date values and three strings
    ''' (sReferencia, sEstado, sNumExp). These single values sit beside the array, not inside each
    ''' element. The class itself does not filter or check the array against them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Public Class clsListaCasos
        
        ''' <summary>
        ''' May be Nothing when the list element is absent; an empty array and Nothing are different
        ''' states, and callers iterating it must check for Nothing first.
        ''' </summary>
        Private listaCasosField() As cls_ZES_FO_EXPED
        
        ''' <summary>
        ''' Two Date values that, like every Date here, default to Date.MinValue when not set. The
        ''' class does not require dFEC_DES to be earlier than dFEC_HAS.
        ''' </summary>
        Private dFEC_DESField As Date
        
        Private dFEC_HASField As Date
        
        ''' <summary>
        ''' Three text values kept alongside the list; empty or Nothing are accepted and their
        ''' meaning is left to the service.
        ''' </summary>
        Private sReferenciaField As String
        
        Private sEstadoField As String
        
        Private sNumExpField As String
        
        ''' <summary>
        ''' Get hands back the same array the object holds, not a copy, so changing an element
        ''' through the returned array changes this object's contents too.
        ''' </summary>
        Public Property listaCasos() As cls_ZES_FO_EXPED()
            Get
                Return Me.listaCasosField
            End Get
            Set
                Me.listaCasosField = value
            End Set
        End Property
        
        Public Property dFEC_DES() As Date
            Get
                Return Me.dFEC_DESField
            End Get
            Set
                Me.dFEC_DESField = value
            End Set
        End Property
        
        Public Property dFEC_HAS() As Date
            Get
                Return Me.dFEC_HASField
            End Get
            Set
                Me.dFEC_HASField = value
            End Set
        End Property
        
        Public Property sReferencia() As String
            Get
                Return Me.sReferenciaField
            End Get
            Set
                Me.sReferenciaField = value
            End Set
        End Property
        
        Public Property sEstado() As String
            Get
                Return Me.sEstadoField
            End Get
            Set
                Me.sEstadoField = value
            End Set
        End Property
        
        Public Property sNumExp() As String
            Get
                Return Me.sNumExpField
            End Get
            Set
                Me.sNumExpField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Record with mixed typed and opaque fields: text codes and names, paired Date fields split
    ''' into separate date and hour values, an Integer priority, numbered DATO fields and
    ''' description strings. Backing fields use a lower-case first letter of the property name, and
    ''' the property names fix the XML element names.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Public Class cls_ZES_FO_EXPED
        
        ''' <summary>
        ''' Record number as text; used as the key value by callers, but no uniqueness is enforced
        ''' here.
        ''' </summary>
        Private nUM_EXPField As String
        
        ''' <summary>
        ''' Code and name are held separately, for OPTICO and NOM_OPT and for OFTALM and NOM_OFT
        ''' below; setting a code does not look up or change its name.
        ''' </summary>
        Private oPTICOField As String
        
        Private nOM_OPTField As String
        
        Private oFTALMField As String
        
        Private nOM_OFTField As String
        
        ''' <summary>
        ''' Two reference strings, one per party, each independent of the codes above.
        ''' </summary>
        Private rEFERENCIA_OPTField As String
        
        Private rEFERENCIA_OFTField As String
        
        ''' <summary>
        ''' ESTADO_EXP holds the status code and DESCESTADO_EXP near the end holds a separate
        ''' description; they are not kept in sync by this class, so updating one leaves the other
        ''' stale.
        ''' </summary>
        Private eSTADO_EXPField As String
        
        ''' <summary>
        ''' Status date; defaults to Date.MinValue when the element is missing.
        ''' </summary>
        Private fEC_ESTADOField As Date
        
        ''' <summary>
        ''' Integer priority; an absent element leaves it at 0, indistinguishable here from an
        ''' explicit 0. DESCPRIORIDAD carries its text separately.
        ''' </summary>
        Private pRIORIDADField As Integer
        
        ''' <summary>
        ''' Date and hour of creation are two Date fields. HOR_ALTA's date part and FEC_ALTA's time
        ''' part are not meaningful on their own. A full timestamp needs FEC_ALTA.Date plus
        ''' HOR_ALTA.TimeOfDay, e.g. 2 March at 00:00 plus 1 January year 1 at 14:30 gives 2 March
        ''' 14:30.
        ''' </summary>
        Private fEC_ALTAField As Date
        
        Private hOR_ALTAField As Date
        
        ''' <summary>
        ''' Planned end date and hour, split the same way as the creation pair.
        ''' </summary>
        Private fEC_FIN_PREVField As Date
        
        Private hOR_FIN_PREVField As Date
        
        ''' <summary>
        ''' Actual end date and hour, also split. An unset pair is Date.MinValue in both fields, so
        ''' a comparison with the planned end must first check for that.
        ''' </summary>
        Private fEC_FIN_REALField As Date
        
        Private hOR_FIN_REALField As Date
        
        ''' <summary>
        ''' DATO1 onwards are numbered general-purpose fields whose meaning is not defined in this
        ''' class; most are strings.
        ''' </summary>
        Private dATO1Field As String
        
        ''' <summary>
        ''' DATO2 is the only Integer in the DATO series, so it defaults to 0 and is always
        ''' serialized, unlike the string slots which are omitted when Nothing.
        ''' </summary>
        Private dATO2Field As Integer
        
        Private dATO3Field As String
        
        Private dATO4Field As String
        
        ''' <summary>
        ''' SERIAL sits between DATO4 and DATO5 in the field list; the numbered series is not
        ''' contiguous here, so code addressing DATO fields by number cannot rely on field position.
        ''' </summary>
        Private sERIALField As String
        
        Private dATO5Field As String
        
        Private dATO6Field As String
        
        Private dATO7Field As String
        
        Private dATO8Field As String
        
        Private dATO9Field As String
        
        Private dATO10Field As String
        
        Private dATO11Field As String
        
        Private dATO12Field As String
        
        Private dATO13Field As String
        
        Private dATO14Field As String
        
        Private dATO15Field As String
        
        Private dATO16Field As String
        
        Private dATO17Field As String
        
        Private dATO18Field As String
        
        Private dATO19Field As String
        
        Private dATO20Field As String
        
        Private dATO21Field As String
        
        Private dATO22Field As String
        
        Private dATO23Field As String
        
        ''' <summary>
        ''' Folder value as text; not validated as a path.
        ''' </summary>
        Private cARPETAField As String
        
        ''' <summary>
        ''' Description texts for the priority and status codes, stored independently of PRIORIDAD
        ''' and ESTADO_EXP.
        ''' </summary>
        Private dESCPRIORIDADField As String
        
        Private dESCESTADO_EXPField As String
        
        ''' <summary>
        ''' Accessors follow the same plain get/set pattern; the upper-case property name is what
        ''' appears in XML, while the differently cased backing field name only matters for runtime
        ''' serialization.
        ''' </summary>
        Public Property NUM_EXP() As String
            Get
                Return Me.nUM_EXPField
            End Get
            Set
                Me.nUM_EXPField = value
            End Set
        End Property
        
        Public Property OPTICO() As String
            Get
                Return Me.oPTICOField
            End Get
            Set
                Me.oPTICOField = value
            End Set
        End Property
        
        Public Property NOM_OPT() As String
            Get
                Return Me.nOM_OPTField
            End Get
            Set
                Me.nOM_OPTField = value
            End Set
        End Property
        
        Public Property OFTALM() As String
            Get
                Return Me.oFTALMField
            End Get
            Set
                Me.oFTALMField = value
            End Set
        End Property
        
        Public Property NOM_OFT() As String
            Get
                Return Me.nOM_OFTField
            End Get
            Set
                Me.nOM_OFTField = value
            End Set
        End Property
        
        Public Property REFERENCIA_OPT() As String
            Get
                Return Me.rEFERENCIA_OPTField
            End Get
            Set
                Me.rEFERENCIA_OPTField = value
            End Set
        End Property
        
        Public Property REFERENCIA_OFT() As String
            Get
                Return Me.rEFERENCIA_OFTField
            End Get
            Set
                Me.rEFERENCIA_OFTField = value
            End Set
        End Property
        
        Public Property ESTADO_EXP() As String
            Get
                Return Me.eSTADO_EXPField
            End Get
            Set
                Me.eSTADO_EXPField = value
            End Set
        End Property
        
        Public Property FEC_ESTADO() As Date
            Get
                Return Me.fEC_ESTADOField
            End Get
            Set
                Me.fEC_ESTADOField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Value type property; reading it on a fresh instance returns 0, not Nothing.
        ''' </summary>
        Public Property PRIORIDAD() As Integer
            Get
                Return Me.pRIORIDADField
            End Get
            Set
                Me.pRIORIDADField = value
            End Set
        End Property
        
        Public Property FEC_ALTA() As Date
            Get
                Return Me.fEC_ALTAField
            End Get
            Set
                Me.fEC_ALTAField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Only the time-of-day part of this Date is meaningful when paired with FEC_ALTA, as
        ''' described at the backing fields.
        ''' </summary>
        Public Property HOR_ALTA() As Date
            Get
                Return Me.hOR_ALTAField
            End Get
            Set
                Me.hOR_ALTAField = value
            End Set
        End Property
        
        Public Property FEC_FIN_PREV() As Date
            Get
                Return Me.fEC_FIN_PREVField
            End Get
            Set
                Me.fEC_FIN_PREVField = value
            End Set
        End Property
        
        Public Property HOR_FIN_PREV() As Date
            Get
                Return Me.hOR_FIN_PREVField
            End Get
            Set
                Me.hOR_FIN_PREVField = value
            End Set
        End Property
        
        Public Property FEC_FIN_REAL() As Date
            Get
                Return Me.fEC_FIN_REALField
            End Get
            Set
                Me.fEC_FIN_REALField = value
            End Set
        End Property
        
        Public Property HOR_FIN_REAL() As Date
            Get
                Return Me.hOR_FIN_REALField
            End Get
            Set
                Me.hOR_FIN_REALField = value
            End Set
        End Property
        
        Public Property DATO1() As String
            Get
                Return Me.dATO1Field
            End Get
            Set
                Me.dATO1Field = value
            End Set
        End Property
        
        Public Property DATO2() As Integer
            Get
                Return Me.dATO2Field
            End Get
            Set
                Me.dATO2Field = value
            End Set
        End Property
        
        Public Property DATO3() As String
            Get
                Return Me.dATO3Field
            End Get
            Set
                Me.dATO3Field = value
            End Set
        End Property
        
        Public Property DATO4() As String
            Get
                Return Me.dATO4Field
            End Get
            Set
                Me.dATO4Field = value
            End Set
        End Property
        
        Public Property SERIAL() As String
            Get
                Return Me.sERIALField
            End Get
            Set
                Me.sERIALField = value
            End Set
        End Property
        
        Public Property DATO5() As String
            Get
                Return Me.dATO5Field
            End Get
            Set
                Me.dATO5Field = value
            End Set
        End Property
        
        Public Property DATO6() As String
            Get
                Return Me.dATO6Field
            End Get
            Set
                Me.dATO6Field = value
            End Set
        End Property
        
        Public Property DATO7() As String
            Get
                Return Me.dATO7Field
            End Get
            Set
                Me.dATO7Field = value
            End Set
        End Property
        
        Public Property DATO8() As String
            Get
                Return Me.dATO8Field
            End Get
            Set
                Me.dATO8Field = value
            End Set
        End Property
        
        Public Property DATO9() As String
            Get
                Return Me.dATO9Field
            End Get
            Set
                Me.dATO9Field = value
            End Set
        End Property
        
        Public Property DATO10() As String
            Get
                Return Me.dATO10Field
            End Get
            Set
                Me.dATO10Field = value
            End Set
        End Property
        
        Public Property DATO11() As String
            Get
                Return Me.dATO11Field
            End Get
            Set
                Me.dATO11Field = value
            End Set
        End Property
        
        Public Property DATO12() As String
            Get
                Return Me.dATO12Field
            End Get
            Set
                Me.dATO12Field = value
            End Set
        End Property
        
        Public Property DATO13() As String
            Get
                Return Me.dATO13Field
            End Get
            Set
                Me.dATO13Field = value
            End Set
        End Property
        
        Public Property DATO14() As String
            Get
                Return Me.dATO14Field
            End Get
            Set
                Me.dATO14Field = value
            End Set
        End Property
        
        Public Property DATO15() As String
            Get
                Return Me.dATO15Field
            End Get
            Set
                Me.dATO15Field = value
            End Set
        End Property
        
        Public Property DATO16() As String
            Get
                Return Me.dATO16Field
            End Get
            Set
                Me.dATO16Field = value
            End Set
        End Property
        
        Public Property DATO17() As String
            Get
                Return Me.dATO17Field
            End Get
            Set
                Me.dATO17Field = value
            End Set
        End Property
        
        Public Property DATO18() As String
            Get
                Return Me.dATO18Field
            End Get
            Set
                Me.dATO18Field = value
            End Set
        End Property
        
        Public Property DATO19() As String
            Get
                Return Me.dATO19Field
            End Get
            Set
                Me.dATO19Field = value
            End Set
        End Property
        
        Public Property DATO20() As String
            Get
                Return Me.dATO20Field
            End Get
            Set
                Me.dATO20Field = value
            End Set
        End Property
        
        Public Property DATO21() As String
            Get
                Return Me.dATO21Field
            End Get
            Set
                Me.dATO21Field = value
            End Set
        End Property
        
        Public Property DATO22() As String
            Get
                Return Me.dATO22Field
            End Get
            Set
                Me.dATO22Field = value
            End Set
        End Property
        
        Public Property DATO23() As String
            Get
                Return Me.dATO23Field
            End Get
            Set
                Me.dATO23Field = value
            End Set
        End Property
        
        Public Property CARPETA() As String
            Get
                Return Me.cARPETAField
            End Get
            Set
                Me.cARPETAField = value
            End Set
        End Property
        
        Public Property DESCPRIORIDAD() As String
            Get
                Return Me.dESCPRIORIDADField
            End Get
            Set
                Me.dESCPRIORIDADField = value
            End Set
        End Property
        
        Public Property DESCESTADO_EXP() As String
            Get
                Return Me.dESCESTADO_EXPField
            End Get
            Set
                Me.dESCESTADO_EXPField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One row of service statistics keyed by two text values, ANY_CNS and MES_CNS. It holds two
    ''' parallel triples, one with a PACK suffix and one with a LAB suffix. Every value is a string,
    ''' so counts or ratios must be parsed before any arithmetic. The class does not compute totals
    ''' or check consistency between the triples.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Public Class cls_ZES_STATISTICS_SERV
        
        ''' <summary>
        ''' Year and month keys as text; e.g. "2" and "02" are different strings, so callers
        ''' grouping or sorting rows should normalise them before comparing.
        ''' </summary>
        Private aNY_CNSField As String
        
        Private mES_CNSField As String
        
        ''' <summary>
        ''' SERVICIO_PACK, CUMPLE_PACK and DEMORAS_PACK form one triple; nothing guarantees that the
        ''' CUMPLE and DEMORAS values add up to SERVICIO.
        ''' </summary>
        Private sERVICIO_PACKField As String
        
        Private cUMPLE_PACKField As String
        
        Private dEMORAS_PACKField As String
        
        ''' <summary>
        ''' LAB triple with the same three-part shape as the PACK triple and the same lack of
        ''' cross-checks.
        ''' </summary>
        Private sERVICIO_LABField As String
        
        Private cUMPLE_LABField As String
        
        Private dEMORAS_LABField As String
        
        Public Property ANY_CNS() As String
            Get
                Return Me.aNY_CNSField
            End Get
            Set
                Me.aNY_CNSField = value
            End Set
        End Property
        
        Public Property MES_CNS() As String
            Get
                Return Me.mES_CNSField
            End Get
            Set
                Me.mES_CNSField = value
            End Set
        End Property
        
        Public Property SERVICIO_PACK() As String
            Get
                Return Me.sERVICIO_PACKField
            End Get
            Set
                Me.sERVICIO_PACKField = value
            End Set
        End Property
        
        Public Property CUMPLE_PACK() As String
            Get
                Return Me.cUMPLE_PACKField
            End Get
            Set
                Me.cUMPLE_PACKField = value
            End Set
        End Property
        
        Public Property DEMORAS_PACK() As String
            Get
                Return Me.dEMORAS_PACKField
            End Get
            Set
                Me.dEMORAS_PACKField = value
            End Set
        End Property
        
        Public Property SERVICIO_LAB() As String
            Get
                Return Me.sERVICIO_LABField
            End Get
            Set
                Me.sERVICIO_LABField = value
            End Set
        End Property
        
        Public Property CUMPLE_LAB() As String
            Get
                Return Me.cUMPLE_LABField
            End Get
            Set
                Me.cUMPLE_LABField = value
            End Set
        End Property
        
        Public Property DEMORAS_LAB() As String
            Get
                Return Me.dEMORAS_LABField
            End Get
            Set
                Me.dEMORAS_LABField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Response wrapper combining a clsRespuesta object, an array of clsBAPIRET1 error entries and
    ''' an array of statistics rows. All three are held by reference and can each be Nothing when
    ''' missing from the XML. Callers should check the error list before trusting the rows, since
    ''' the class does not enforce that only one is filled.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Public Class clsRespuestaEstadisticaServicio
        
        ''' <summary>
        ''' Nested response object of type clsRespuesta, held by reference.
        ''' </summary>
        Private respuestaField As clsRespuesta
        
        ''' <summary>
        ''' Error entries; Nothing when the element is missing, which differs from an empty array.
        ''' </summary>
        Private lISTAERRORESField() As clsBAPIRET1
        
        ''' <summary>
        ''' Statistics rows, one cls_ZES_STATISTICS_SERV per entry; the order is whatever the XML
        ''' contained.
        ''' </summary>
        Private lISTASERVICIOField() As cls_ZES_STATISTICS_SERV
        
        Public Property Respuesta() As clsRespuesta
            Get
                Return Me.respuestaField
            End Get
            Set
                Me.respuestaField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Returns the stored array itself, so edits through the returned reference change this
        ''' response.
        ''' </summary>
        Public Property LISTAERRORES() As clsBAPIRET1()
            Get
                Return Me.lISTAERRORESField
            End Get
            Set
                Me.lISTAERRORESField = value
            End Set
        End Property
        
        Public Property LISTASERVICIO() As cls_ZES_STATISTICS_SERV()
            Get
                Return Me.lISTASERVICIOField
            End Get
            Set
                Me.lISTASERVICIOField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Message entry with text codes, an Integer log message number, a main message and four
    ''' MESSAGE_V values. It also carries an ExtensionData member of the empty ExtensionDataObject
    ''' type declared in this namespace. Only LOG_MSG_NO is numeric, so it defaults to 0 and is
    ''' always serialized. The string members are left out when Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Public Class clsBAPIRET1
        
        ''' <summary>
        ''' Resolves to ValriRia.ExtensionDataObject, since System.Runtime.Serialization is not
        ''' imported; that class has no members, so it carries no data through XML.
        ''' </summary>
        Private extensionDataField As ExtensionDataObject
        
        ''' <summary>
        ''' CODE and ID are independent text identifiers for the message; neither is checked against
        ''' the other.
        ''' </summary>
        Private cODEField As String
        
        Private idField As String
        
        Private iNET_FOCOField As String
        
        ''' <summary>
        ''' Integer message number; 0 when absent from the XML.
        ''' </summary>
        Private lOG_MSG_NOField As Integer
        
        Private lOG_NOField As String
        
        ''' <summary>
        ''' MESSAGE holds the main text and MESSAGE_V1 to V4 hold four separate text values; this
        ''' class does not combine them into the message.
        ''' </summary>
        Private mESSAGEField As String
        
        Private mESSAGE_V1Field As String
        
        Private mESSAGE_V2Field As String
        
        Private mESSAGE_V3Field As String
        
        Private mESSAGE_V4Field As String
        
        ''' <summary>
        ''' NUMBER is a string despite its name, so leading zeros and non-digit values are kept as
        ''' received.
        ''' </summary>
        Private nUMBERField As String
        
        ''' <summary>
        ''' TYPE is text; classifying an entry as error or otherwise is left to the caller.
        ''' </summary>
        Private tYPEField As String
        
        Public Property ExtensionData() As ExtensionDataObject
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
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
        
        Public Property ID() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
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
        
        Public Property LOG_MSG_NO() As Integer
            Get
                Return Me.lOG_MSG_NOField
            End Get
            Set
                Me.lOG_MSG_NOField = value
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
        
        Public Property MESSAGE() As String
            Get
                Return Me.mESSAGEField
            End Get
            Set
                Me.mESSAGEField = value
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
        
        Public Property NUMBER() As String
            Get
                Return Me.nUMBERField
            End Get
            Set
                Me.nUMBERField = value
            End Set
        End Property
        
        Public Property TYPE() As String
            Get
                Return Me.tYPEField
            End Get
            Set
                Me.tYPEField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Empty type with no fields, so an instance serializes as an empty element and deserialization
    ''' fills nothing; it exists only so clsBAPIRET1 has an ExtensionData member of this type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Public Class ExtensionDataObject
    End Class
    
    ''' <summary>
    ''' Two-string record pairing BSARK with PORCENTAJE, with no relation between them enforced.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Public Class cls_ZES_MODO_PEDIDO
        
        ''' <summary>
        ''' BSARK is stored as text, unvalidated.
        ''' </summary>
        Private bSARKField As String
        
        ''' <summary>
        ''' A percentage held as a string, so a value like "12,5" or "12.5" must be parsed with the
        ''' right culture before use in calculations; empty and non-numeric text are accepted
        ''' unchanged.
        ''' </summary>
        Private pORCENTAJEField As String
        
        Public Property BSARK() As String
            Get
                Return Me.bSARKField
            End Get
            Set
                Me.bSARKField = value
            End Set
        End Property
        
        Public Property PORCENTAJE() As String
            Get
                Return Me.pORCENTAJEField
            End Get
            Set
                Me.pORCENTAJEField = value
            End Set
        End Property
    End Class
    
End Namespace
