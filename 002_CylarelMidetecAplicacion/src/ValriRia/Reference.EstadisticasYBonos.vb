Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ValriRia
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Partial Public Class cls_ZES_STATISTICS_BILL
        
        ''' <summary>
        ''' Row type shared by LISTACONSUMOS and LISTASUPLEMENTOS of clsRespuestaEstadisticas.
        ''' Nothing inside a row marks which list it came from. Every member, including PZA_MES,
        ''' MES_CNS and ANY_CNS, is String, so sums or comparisons need an explicit parse, and a
        ''' missing element leaves Nothing.
        ''' </summary>
        Private iM_NIVEL1Field As String
        
        ''' <summary>
        ''' IM_NIVEL2 through IM_NIVEL5 are separate fields, like IM_NIVEL1. Nothing here requires a
        ''' level to be filled when the one before it is, so any of them can be Nothing on its own.
        ''' </summary>
        Private iM_NIVEL2Field As String
        
        Private iM_NIVEL3Field As String
        
        Private iM_NIVEL4Field As String
        
        Private iM_NIVEL5Field As String
        
        ''' <summary>
        ''' An empty PZA_MES element yields "" and an absent one yields Nothing. The VB = operator
        ''' treats Nothing and "" as equal, so If PZA_MES = "" catches both cases, while Is Nothing
        ''' catches only the absent one.
        ''' </summary>
        Private pZA_MESField As String
        
        ''' <summary>
        ''' MES_CNS and ANY_CNS arrive as two separate texts. A row may carry one without the other,
        ''' so code that combines them has to parse and check each one before using the pair.
        ''' </summary>
        Private mES_CNSField As String
        
        ''' <summary>
        ''' With Option Strict Off, assigning ANY_CNS to an Integer variable compiles and converts
        ''' at run time. Text such as "" or "abc" then throws InvalidCastException at that
        ''' assignment instead of failing the build.
        ''' </summary>
        Private aNY_CNSField As String
        
        '''<remarks/>
        Public Property IM_NIVEL1() As String
            Get
                ' DebuggerStepThrough on the class makes the debugger step over this getter and
                ' every other accessor here.
                Return Me.iM_NIVEL1Field
            End Get
            Set
                ' The setter stores the value as given, including Nothing. No trimming, length or
                ' format check is done anywhere in these classes.
                Me.iM_NIVEL1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IM_NIVEL2() As String
            Get
                ' Returns the stored reference with no fallback. A row built by hand and never
                ' assigned gives Nothing here, the same as a row whose reply lacked the element.
                Return Me.iM_NIVEL2Field
            End Get
            Set
                ' Assigning Nothing makes the XML serializer leave this element out when the row
                ' is written, while assigning "" writes an empty element, so the receiving side
                ' can tell the two apart.
                Me.iM_NIVEL2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IM_NIVEL3() As String
            Get
                Return Me.iM_NIVEL3Field
            End Get
            Set
                Me.iM_NIVEL3Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IM_NIVEL4() As String
            Get
                Return Me.iM_NIVEL4Field
            End Get
            Set
                Me.iM_NIVEL4Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IM_NIVEL5() As String
            Get
                Return Me.iM_NIVEL5Field
            End Get
            Set
                Me.iM_NIVEL5Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PZA_MES() As String
            Get
                ' Leading zeros survive as text: "07" and "7" are different strings, so an
                ' equality test on PZA_MES compares characters, not numbers.
                Return Me.pZA_MESField
            End Get
            Set
                Me.pZA_MESField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MES_CNS() As String
            Get
                ' Under Option Strict Off, plus and minus behave differently on these String
                ' members: "12" + "3" concatenates to "123", while "12" - "3" converts both to
                ' Double and gives 9.
                Return Me.mES_CNSField
            End Get
            Set
                Me.mES_CNSField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ANY_CNS() As String
            Get
                ' Summing ANY_CNS or MES_CNS across rows needs each value parsed first. A single
                ' "" among the rows makes CInt or Integer.Parse throw, so use TryParse when rows
                ' may be incomplete.
                Return Me.aNY_CNSField
            End Get
            Set
                Me.aNY_CNSField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Partial Public Class cls_ZUNL_INET_EST2
        
        ''' <summary>
        ''' Row of LISTAOBJETIVOS. VALOR is String, so numeric checks need a parse first; comparing
        ''' the text directly puts "100" before "9".
        ''' </summary>
        Private vKORGField As String
        
        ''' <summary>
        ''' VKORG, VTWEG and KUNNR are matched only as text. "010" and "10" are different keys, so
        ''' comparisons with values from other replies must use the same padding.
        ''' </summary>
        Private vTWEGField As String
        
        Private kUNNRField As String
        
        ''' <summary>
        ''' POSICION is text too, so sorting LISTAOBJETIVOS rows by it without parsing puts "10"
        ''' before "2".
        ''' </summary>
        Private pOSICIONField As String
        
        ''' <summary>
        ''' NIVEL accepts any text and no set of allowed values is enforced here, so code that
        ''' branches on it needs a default branch for values it does not expect.
        ''' </summary>
        Private nIVELField As String
        
        Private vALORField As String
        
        '''<remarks/>
        Public Property VKORG() As String
            Get
                ' Returns Nothing when the row lacked the VKORG element. Adding such a row to a
                ' Dictionary keyed on this value throws ArgumentNullException.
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
        Public Property KUNNR() As String
            Get
                ' KUNNR comes back exactly as received, leading zeros included. Trimming or
                ' padding it for display must not be written back if the value is later matched or
                ' sent again.
                Return Me.kUNNRField
            End Get
            Set
                Me.kUNNRField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property POSICION() As String
            Get
                Return Me.pOSICIONField
            End Get
            Set
                Me.pOSICIONField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NIVEL() As String
            Get
                Return Me.nIVELField
            End Get
            Set
                Me.nIVELField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property VALOR() As String
            Get
                ' For example, Decimal.TryParse(VALOR, NumberStyles.Number,
                ' CultureInfo.InvariantCulture, d) reads "12.50" as 12.5. Under a culture whose
                ' decimal mark is a comma, a plain Decimal.Parse reads the same text as 1250.
                Return Me.vALORField
            End Get
            Set
                ' Text that is not a number is accepted here without complaint, so any later parse
                ' of VALOR must expect to fail.
                Me.vALORField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Partial Public Class clsRespuestaEstadisticas
        
        ''' <summary>
        ''' Reply of the statistics call. Respuesta carries the answer status and LISTAERRORES the
        ''' error rows. Each array is Nothing when its element is missing, so check it before
        ''' reading Length or looping.
        ''' </summary>
        Private respuestaField As clsRespuesta
        
        ''' <summary>
        ''' An empty LISTAERRORES wrapper gives an array of Length 0, while an absent one gives
        ''' Nothing. The test If LISTAERRORES IsNot Nothing AndAlso LISTAERRORES.Length &gt; 0
        ''' covers both before rows are read.
        ''' </summary>
        Private lISTAERRORESField() As clsBAPIRET1
        
        ''' <summary>
        ''' Rows keep the order their elements had in the reply. With no XmlArrayItem attribute,
        ''' each child element is expected under the item class name cls_ZUNL_INET_EST2, so renaming
        ''' that class changes which child elements are read.
        ''' </summary>
        Private lISTAOBJETIVOSField() As cls_ZUNL_INET_EST2
        
        ''' <summary>
        ''' Child elements of LISTACONSUMOS are matched by the name cls_ZES_STATISTICS_BILL, the
        ''' same name LISTASUPLEMENTOS uses. The wrapper element alone decides which list a row
        ''' lands in.
        ''' </summary>
        Private lISTACONSUMOSField() As cls_ZES_STATISTICS_BILL
        
        ''' <summary>
        ''' Same element type as LISTACONSUMOS. Code written for one list works on the other, but
        ''' rows from the two must not be merged, because a row cannot later be traced back to its
        ''' list.
        ''' </summary>
        Private lISTASUPLEMENTOSField() As cls_ZES_STATISTICS_BILL
        
        ''' <summary>
        ''' Arrays have a fixed length. Adding a row means building a larger array, for example with
        ''' ReDim Preserve, and assigning it back through the setter.
        ''' </summary>
        Private lISTAMODOPEDIDOField() As cls_ZES_MODO_PEDIDO
        
        ''' <summary>
        ''' DEVOLUCIONES is a single String, not a list like the other members. Any numeric use
        ''' needs an explicit parse.
        ''' </summary>
        Private dEVOLUCIONESField As String
        
        '''<remarks/>
        Public Property Respuesta() As clsRespuesta
            Get
                ' Nothing when the reply lacked the Respuesta element, so any member read from it
                ' needs a check first or throws NullReferenceException.
                Return Me.respuestaField
            End Get
            Set
                Me.respuestaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LISTAERRORES() As clsBAPIRET1()
            Get
                ' Returns the stored array itself, so setting an element of the returned array
                ' also changes this object's contents.
                Return Me.lISTAERRORESField
            End Get
            Set
                ' Assigning Nothing leaves LISTAERRORES out of the written XML. A zero-length
                ' array writes an empty LISTAERRORES element instead.
                Me.lISTAERRORESField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LISTAOBJETIVOS() As cls_ZUNL_INET_EST2()
            Get
                ' A child element with no content still becomes a row with all members Nothing,
                ' and it counts toward Length like any other row.
                Return Me.lISTAOBJETIVOSField
            End Get
            Set
                Me.lISTAOBJETIVOSField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LISTACONSUMOS() As cls_ZES_STATISTICS_BILL()
            Get
                ' For i = 0 To LISTACONSUMOS.Length - 1 runs zero times on an empty array, but on
                ' Nothing it throws NullReferenceException when Length is read.
                Return Me.lISTACONSUMOSField
            End Get
            Set
                Me.lISTACONSUMOSField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LISTASUPLEMENTOS() As cls_ZES_STATISTICS_BILL()
            Get
                ' Every call returns the same instance, so Array.Sort on the returned array
                ' reorders this reply's list in place.
                Return Me.lISTASUPLEMENTOSField
            End Get
            Set
                Me.lISTASUPLEMENTOSField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LISTAMODOPEDIDO() As cls_ZES_MODO_PEDIDO()
            Get
                ' For Each over Nothing also throws NullReferenceException, so LISTAMODOPEDIDO
                ' needs the same Nothing check before iterating.
                Return Me.lISTAMODOPEDIDOField
            End Get
            Set
                Me.lISTAMODOPEDIDOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DEVOLUCIONES() As String
            Get
                ' Under Option Strict Off, CInt(DEVOLUCIONES) returns 3 for "3" but throws
                ' InvalidCastException for "", which is what an empty element produces.
                Return Me.dEVOLUCIONESField
            End Get
            Set
                Me.dEVOLUCIONESField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Partial Public Class clsRespuestaCondiciones
        
        ''' <summary>
        ''' Carries only the status and the error rows, with no data, so the outcome is read from
        ''' Respuesta and LISTAERRORES alone. LISTAERRORES may be Nothing rather than empty.
        ''' </summary>
        Private respuestaField As clsRespuesta
        
        ''' <summary>
        ''' LISTAERRORES here follows the same Nothing-versus-zero-length rule as in
        ''' clsRespuestaEstadisticas, so the same two-part check applies before rows are read.
        ''' </summary>
        Private lISTAERRORESField() As clsBAPIRET1
        
        '''<remarks/>
        Public Property Respuesta() As clsRespuesta
            Get
                ' When Respuesta and LISTAERRORES are both Nothing, this object carries no outcome
                ' at all, and the caller has to decide how to treat that case.
                Return Me.respuestaField
            End Get
            Set
                Me.respuestaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LISTAERRORES() As clsBAPIRET1()
            Get
                ' Returns the stored reference. A reference kept from an earlier call still points
                ' to the old array after the setter assigns a new one.
                Return Me.lISTAERRORESField
            End Get
            Set
                ' Assigning Nothing leaves LISTAERRORES out of the written XML, while a
                ' zero-length array writes an empty element.
                Me.lISTAERRORESField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Partial Public Class clsBonoRenovado
        
        ''' <summary>
        ''' Record returned inside clsRespuestaBonoRenovado. CANT, PR_NETO, VALOR_NETO, COSTE,
        ''' PORC_CONS and the FLAG_* members are all String, while the FEC* members are Date. See
        ''' FECINI for how a missing Date arrives.
        ''' </summary>
        Private bONOField As String
        
        ''' <summary>
        ''' ORG_VENTAS, CANAL and SECTOR are three separate texts. Nothing here checks them against
        ''' each other or against any list of known values.
        ''' </summary>
        Private oRG_VENTASField As String
        
        Private cANALField As String
        
        Private sECTORField As String
        
        ''' <summary>
        ''' DESCRIP is free text. The XML serializer escapes characters such as &amp; and &lt; when
        ''' writing, so no manual escaping is needed before assigning.
        ''' </summary>
        Private dESCRIPField As String
        
        Private pACKField As String
        
        ''' <summary>
        ''' CLIENTE, PAGADOR and CLIENTE_JERARQUIA are independent. The same value may appear in all
        ''' three, and nothing here fills one from another when it is missing.
        ''' </summary>
        Private cLIENTEField As String
        
        Private pAGADORField As String
        
        Private cLIENTE_JERARQUIAField As String
        
        ''' <summary>
        ''' Date is a value type, so when the reply leaves out this element the field keeps its
        ''' default, Date.MinValue (1 January of year 1, 00:00:00), and nothing records that it was
        ''' missing. For example, a reply without FECFIN makes FECFIN &lt; Date.Today evaluate to
        ''' True, so treat MinValue as unset before comparing or showing any of the FEC* members.
        ''' </summary>
        Private fECINIField As Date
        
        ''' <summary>
        ''' Nothing here checks that FECINI comes before FECFIN. When both elements are absent they
        ''' are both Date.MinValue and compare equal.
        ''' </summary>
        Private fECFINField As Date
        
        ''' <summary>
        ''' A present but empty element such as &lt;FECPLAZO/&gt; is not read as MinValue. The
        ''' serializer cannot turn "" into a Date, so deserializing the whole reply fails with
        ''' InvalidOperationException.
        ''' </summary>
        Private fECPLAZOField As Date
        
        ''' <summary>
        ''' PEDIDO and MATNR are kept as text and leading zeros are part of the value, so matching
        ''' them against other sources needs the same padding.
        ''' </summary>
        Private pEDIDOField As String
        
        Private mATNRField As String
        
        ''' <summary>
        ''' CANT, CANT_CONS, CANT_CONS_ANT, CANT_CONS_90D and CANT_CONS_ALA are text. Parse them
        ''' before comparing, since string order puts "1000" before "200".
        ''' </summary>
        Private cANTField As String
        
        ''' <summary>
        ''' No member here is computed from another. VALOR_NETO, PR_NETO and CANT arrive
        ''' independently, and any total a caller derives must be built from parsed numbers.
        ''' </summary>
        Private pR_NETOField As String
        
        Private vALOR_NETOField As String
        
        ''' <summary>
        ''' COSTE is text like the other amounts. An empty element gives "", which TryParse rejects,
        ''' so the caller decides whether that means no value or zero.
        ''' </summary>
        Private cOSTEField As String
        
        ''' <summary>
        ''' CONDP is passed through unchanged, and this class neither looks up nor validates its
        ''' text.
        ''' </summary>
        Private cONDPField As String
        
        ''' <summary>
        ''' Arithmetic between amounts needs parsing first: CANT "1000" and CANT_CONS "250" give 750
        ''' once parsed. Under Option Strict Off, CANT - CANT_CONS also gives 750 as a Double, but
        ''' CANT + CANT_CONS gives "1000250".
        ''' </summary>
        Private cANT_CONSField As String
        
        ''' <summary>
        ''' CANT_CONS_ANT is separate from CANT_CONS, and nothing here adds or compares the two.
        ''' </summary>
        Private cANT_CONS_ANTField As String
        
        ''' <summary>
        ''' FACTURA and FEC_FACT are set separately. A record can carry FACTURA with FEC_FACT left
        ''' at Date.MinValue, or the reverse.
        ''' </summary>
        Private fACTURAField As String
        
        Private fEC_FACTField As Date
        
        ''' <summary>
        ''' The caller compares flag texts. With VB's default Option Compare Binary the = operator
        ''' is case-sensitive, so "x" and "X" differ.
        ''' </summary>
        Private fLAG_VIGENCIAField As String
        
        ''' <summary>
        ''' This member can never be Nothing. A reply without this element still gives Date.MinValue
        ''' here, so test for that value rather than for Nothing.
        ''' </summary>
        Private fEC_CANCELField As Date
        
        ''' <summary>
        ''' MOT_CANCEL is independent of FEC_CANCEL. Text can be present while the date is MinValue,
        ''' and the other way round.
        ''' </summary>
        Private mOT_CANCELField As String
        
        ''' <summary>
        ''' FLAG_CARTA_C and FLAG_CARTA_S are two separate texts, and nothing here keeps them
        ''' consistent with each other.
        ''' </summary>
        Private fLAG_CARTA_CField As String
        
        Private fLAG_CARTA_SField As String
        
        ''' <summary>
        ''' GRVEND is text passed through exactly as received.
        ''' </summary>
        Private gRVENDField As String
        
        Private fLAG_VMDField As String
        
        ''' <summary>
        ''' CANT_CONS_90D and FEC_CONS_90D are set independently, so a count may arrive while its
        ''' date stays at MinValue.
        ''' </summary>
        Private cANT_CONS_90DField As String
        
        Private fEC_CONS_90DField As Date
        
        ''' <summary>
        ''' REN_AUTO is a String, not a Boolean, like the FLAG_* members, so it must be compared
        ''' with the exact text the service sends.
        ''' </summary>
        Private rEN_AUTOField As String
        
        ''' <summary>
        ''' FEC_ALARMA and CANT_CONS_ALA also arrive separately, and a missing FEC_ALARMA reads as
        ''' MinValue.
        ''' </summary>
        Private fEC_ALARMAField As Date
        
        Private cANT_CONS_ALAField As String
        
        ''' <summary>
        ''' PORC_CONS and PORC_CONS_MIN are text. Comparing one with the other needs both parsed
        ''' with the same culture; for example, Decimal.Parse("7,5", CultureInfo.InvariantCulture)
        ''' returns 75, because the comma is read as a thousands separator.
        ''' </summary>
        Private pORC_CONSField As String
        
        ''' <summary>
        ''' As text, "9" &gt; "10" is True, so comparing PORC_CONS with PORC_CONS_MIN without
        ''' parsing can give the wrong answer.
        ''' </summary>
        Private pORC_CONS_MINField As String
        
        ''' <summary>
        ''' EST_ALARMA is text, so code branching on it needs a default case for values it does not
        ''' handle.
        ''' </summary>
        Private eST_ALARMAField As String
        
        ''' <summary>
        ''' FEC_ESTADO and USU_ESTADO arrive separately. USU_ESTADO can be present while FEC_ESTADO
        ''' is MinValue.
        ''' </summary>
        Private fEC_ESTADOField As Date
        
        Private uSU_ESTADOField As String
        
        ''' <summary>
        ''' BONO_ANT, BONO_INI and BONO_SIG are plain text, and nothing here resolves them to
        ''' objects. A walk from one record to another needs a lookup per value, should stop on
        ''' Nothing or "", and should guard against a value that repeats.
        ''' </summary>
        Private bONO_ANTField As String
        
        Private bONO_INIField As String
        
        Private bONO_SIGField As String
        
        ''' <summary>
        ''' IND_ALARG, like the other IND_* members, is text rather than Boolean.
        ''' </summary>
        Private iND_ALARGField As String
        
        ''' <summary>
        ''' USU_CREADOR is separate from USU_ESTADO, and the two may hold equal or different values.
        ''' </summary>
        Private uSU_CREADORField As String
        
        ''' <summary>
        ''' IND_MIXTO, IND_CENTRAL and IND_COMBINA are independent texts, and this class does not
        ''' check any combination of them.
        ''' </summary>
        Private iND_MIXTOField As String
        
        Private iND_CENTRALField As String
        
        Private iND_COMBINAField As String
        
        '''<remarks/>
        Public Property BONO() As String
            Get
                ' No format or length is enforced on BONO, so a lookup by it must use the exact
                ' text received.
                Return Me.bONOField
            End Get
            Set
                Me.bONOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ORG_VENTAS() As String
            Get
                Return Me.oRG_VENTASField
            End Get
            Set
                Me.oRG_VENTASField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CANAL() As String
            Get
                Return Me.cANALField
            End Get
            Set
                Me.cANALField = value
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
        Public Property DESCRIP() As String
            Get
                Return Me.dESCRIPField
            End Get
            Set
                Me.dESCRIPField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PACK() As String
            Get
                Return Me.pACKField
            End Get
            Set
                Me.pACKField = value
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
        Public Property PAGADOR() As String
            Get
                Return Me.pAGADORField
            End Get
            Set
                Me.pAGADORField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CLIENTE_JERARQUIA() As String
            Get
                Return Me.cLIENTE_JERARQUIAField
            End Get
            Set
                Me.cLIENTE_JERARQUIAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FECINI() As Date
            Get
                ' Reading FECINI from a record whose reply lacked it gives MinValue, and
                ' ToShortDateString on that value shows year 0001 rather than an empty field.
                Return Me.fECINIField
            End Get
            Set
                ' The full Date is stored and later written, time part included. Assigning
                ' Date.Today keeps midnight as the time.
                Me.fECINIField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FECFIN() As Date
            Get
                ' For example, (FECFIN - Date.Today).Days on a record that lacked FECFIN gives a
                ' negative count of hundreds of thousands of days, instead of signalling a missing
                ' value.
                Return Me.fECFINField
            End Get
            Set
                Me.fECFINField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FECPLAZO() As Date
            Get
                ' FECPLAZO follows the same MinValue rule, so check FECPLAZO = Date.MinValue
                ' before comparing it with another date.
                Return Me.fECPLAZOField
            End Get
            Set
                Me.fECPLAZOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PEDIDO() As String
            Get
                Return Me.pEDIDOField
            End Get
            Set
                Me.pEDIDOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MATNR() As String
            Get
                Return Me.mATNRField
            End Get
            Set
                Me.mATNRField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CANT() As String
            Get
                ' Integer.TryParse with default styles rejects "1.000" in any culture, because
                ' group separators are not allowed, while Decimal.TryParse with its default styles
                ' accepts them.
                Return Me.cANTField
            End Get
            Set
                Me.cANTField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PR_NETO() As String
            Get
                ' Formatting this text for display does not change the stored value; only the
                ' setter does.
                Return Me.pR_NETOField
            End Get
            Set
                ' Assigning 12.5.ToString() stores "12,5" under a comma culture. Use
                ' ToString(CultureInfo.InvariantCulture) when the receiver expects a period.
                Me.pR_NETOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property VALOR_NETO() As String
            Get
                Return Me.vALOR_NETOField
            End Get
            Set
                Me.vALOR_NETOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property COSTE() As String
            Get
                Return Me.cOSTEField
            End Get
            Set
                Me.cOSTEField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CONDP() As String
            Get
                Return Me.cONDPField
            End Get
            Set
                Me.cONDPField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CANT_CONS() As String
            Get
                Return Me.cANT_CONSField
            End Get
            Set
                Me.cANT_CONSField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CANT_CONS_ANT() As String
            Get
                Return Me.cANT_CONS_ANTField
            End Get
            Set
                Me.cANT_CONS_ANTField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FACTURA() As String
            Get
                Return Me.fACTURAField
            End Get
            Set
                Me.fACTURAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FEC_FACT() As Date
            Get
                ' FEC_FACT reads as Date.MinValue when absent, so test for that value before
                ' showing or comparing it.
                Return Me.fEC_FACTField
            End Get
            Set
                Me.fEC_FACTField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FLAG_VIGENCIA() As String
            Get
                ' Select Case on this value reaches Case Else for any text not listed. A Case ""
                ' branch also matches Nothing, because Select Case compares strings the way =
                ' does.
                Return Me.fLAG_VIGENCIAField
            End Get
            Set
                Me.fLAG_VIGENCIAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FEC_CANCEL() As Date
            Get
                ' Testing FEC_CANCEL <> Date.MinValue is how presence is read here. That test also
                ' treats an explicit MinValue sent by the service as absent.
                Return Me.fEC_CANCELField
            End Get
            Set
                Me.fEC_CANCELField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MOT_CANCEL() As String
            Get
                Return Me.mOT_CANCELField
            End Get
            Set
                Me.mOT_CANCELField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FLAG_CARTA_C() As String
            Get
                Return Me.fLAG_CARTA_CField
            End Get
            Set
                Me.fLAG_CARTA_CField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FLAG_CARTA_S() As String
            Get
                Return Me.fLAG_CARTA_SField
            End Get
            Set
                Me.fLAG_CARTA_SField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property GRVEND() As String
            Get
                Return Me.gRVENDField
            End Get
            Set
                Me.gRVENDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FLAG_VMD() As String
            Get
                Return Me.fLAG_VMDField
            End Get
            Set
                Me.fLAG_VMDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CANT_CONS_90D() As String
            Get
                ' CANT_CONS_90D is text, so numeric use needs a parse, and "" from an empty
                ' element fails that parse.
                Return Me.cANT_CONS_90DField
            End Get
            Set
                Me.cANT_CONS_90DField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FEC_CONS_90D() As Date
            Get
                ' FEC_CONS_90D is MinValue when absent, so check it before counting days from it.
                Return Me.fEC_CONS_90DField
            End Get
            Set
                Me.fEC_CONS_90DField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property REN_AUTO() As String
            Get
                Return Me.rEN_AUTOField
            End Get
            Set
                Me.rEN_AUTOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FEC_ALARMA() As Date
            Get
                ' FEC_ALARMA is MinValue when absent. A test such as FEC_ALARMA <= Date.Today is
                ' True for a missing value.
                Return Me.fEC_ALARMAField
            End Get
            Set
                Me.fEC_ALARMAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CANT_CONS_ALA() As String
            Get
                Return Me.cANT_CONS_ALAField
            End Get
            Set
                Me.cANT_CONS_ALAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PORC_CONS() As String
            Get
                ' PORC_CONS comes back as raw text. The culture used to parse it must match the
                ' one used for PORC_CONS_MIN.
                Return Me.pORC_CONSField
            End Get
            Set
                Me.pORC_CONSField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PORC_CONS_MIN() As String
            Get
                Return Me.pORC_CONS_MINField
            End Get
            Set
                Me.pORC_CONS_MINField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EST_ALARMA() As String
            Get
                Return Me.eST_ALARMAField
            End Get
            Set
                Me.eST_ALARMAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FEC_ESTADO() As Date
            Get
                Return Me.fEC_ESTADOField
            End Get
            Set
                Me.fEC_ESTADOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property USU_ESTADO() As String
            Get
                Return Me.uSU_ESTADOField
            End Get
            Set
                Me.uSU_ESTADOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BONO_ANT() As String
            Get
                ' Only text is returned. No link to another clsBonoRenovado object is kept.
                Return Me.bONO_ANTField
            End Get
            Set
                Me.bONO_ANTField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BONO_INI() As String
            Get
                Return Me.bONO_INIField
            End Get
            Set
                Me.bONO_INIField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BONO_SIG() As String
            Get
                Return Me.bONO_SIGField
            End Get
            Set
                Me.bONO_SIGField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IND_ALARG() As String
            Get
                Return Me.iND_ALARGField
            End Get
            Set
                Me.iND_ALARGField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property USU_CREADOR() As String
            Get
                Return Me.uSU_CREADORField
            End Get
            Set
                Me.uSU_CREADORField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IND_MIXTO() As String
            Get
                Return Me.iND_MIXTOField
            End Get
            Set
                Me.iND_MIXTOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IND_CENTRAL() As String
            Get
                Return Me.iND_CENTRALField
            End Get
            Set
                Me.iND_CENTRALField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IND_COMBINA() As String
            Get
                Return Me.iND_COMBINAField
            End Get
            Set
                Me.iND_COMBINAField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Partial Public Class clsRespuestaBonoRenovado
        
        ''' <summary>
        ''' Property names are used as the XML element names, and the match is case-sensitive.
        ''' bonoRenovado must stay lower-case and ESTADO upper-case, or the serializer skips the
        ''' element without raising an error and the property stays unset.
        ''' </summary>
        Private bonoRenovadoField As clsBonoRenovado
        
        ''' <summary>
        ''' Respuesta is Nothing when absent, whatever bonoRenovado holds, so a reply can carry one
        ''' without the other.
        ''' </summary>
        Private respuestaField As clsRespuesta
        
        ''' <summary>
        ''' ESTADO is a plain String kept apart from Respuesta, and this class does not relate the
        ''' two, so each must be read on its own.
        ''' </summary>
        Private eSTADOField As String
        
        '''<remarks/>
        Public Property bonoRenovado() As clsBonoRenovado
            Get
                ' Nothing when the reply lacked bonoRenovado, so reading bonoRenovado.FECFIN
                ' without a check throws NullReferenceException.
                Return Me.bonoRenovadoField
            End Get
            Set
                ' Assigning Nothing leaves the bonoRenovado element out of the written XML.
                Me.bonoRenovadoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Respuesta() As clsRespuesta
            Get
                Return Me.respuestaField
            End Get
            Set
                Me.respuestaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ESTADO() As String
            Get
                ' ESTADO is text, so a Select Case on it needs a Case Else for values not handled.
                Return Me.eSTADOField
            End Get
            Set
                Me.eSTADOField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Partial Public Class clsBonoCli
        
        ''' <summary>
        ''' Customer bono entry in respuestaListaBonosCli. DIAS_INI and DIAS_FIN are String while
        ''' FECINI, FECFIN and FECPLAZO are Date, so numeric use of the former needs a parse.
        ''' URL_INICIO and URL_FIN are passed through as text with no format check.
        ''' </summary>
        Private bONOField As String
        
        ''' <summary>
        ''' VKORG and VTWEG also appear in cls_ZUNL_INET_EST2, but the two classes are not linked,
        ''' and rows can only be matched across them by exact text.
        ''' </summary>
        Private vKORGField As String
        
        Private vTWEGField As String
        
        ''' <summary>
        ''' DESCRIP is free text passed through, and the serializer escapes it when written.
        ''' </summary>
        Private dESCRIPField As String
        
        ''' <summary>
        ''' CLIENTE, CLIENTE_JERARQUIA and PAGADOR are independent texts, as in clsBonoRenovado.
        ''' </summary>
        Private cLIENTEField As String
        
        Private cLIENTE_JERARQUIAField As String
        
        Private pAGADORField As String
        
        ''' <summary>
        ''' FECINI, FECFIN and FECPLAZO read as Date.MinValue when absent. As in clsBonoRenovado, an
        ''' empty element instead makes the whole reply fail to deserialize.
        ''' </summary>
        Private fECINIField As Date
        
        Private fECFINField As Date
        
        Private fECPLAZOField As Date
        
        ''' <summary>
        ''' To use URL_INICIO as an address, build a Uri from it and handle failure. New Uri throws
        ''' UriFormatException on malformed text, while Uri.TryCreate returns False.
        ''' </summary>
        Private uRL_INICIOField As String
        
        Private uRL_FINField As String
        
        ''' <summary>
        ''' DIAS_INI and DIAS_FIN are not derived from FECINI or FECFIN here, and nothing checks
        ''' that they agree.
        ''' </summary>
        Private dIAS_INIField As String
        
        ''' <summary>
        ''' Under Option Strict Off, CInt(DIAS_FIN) gives 30 for "30" but throws
        ''' InvalidCastException for "".
        ''' </summary>
        Private dIAS_FINField As String
        
        ''' <summary>
        ''' The FLAG_* members are String, not Boolean. No conversion to True or False happens in
        ''' this class, so callers compare against the exact text the service sends.
        ''' </summary>
        Private fLAG_SIEMPREField As String
        
        ''' <summary>
        ''' FLAG_NO_AVISAR and FLAG_SIEMPRE are separate texts, and nothing here stops both from
        ''' being set at once.
        ''' </summary>
        Private fLAG_NO_AVISARField As String
        
        ''' <summary>
        ''' GRUPO and TIPO are passed through as text without any check against known values.
        ''' </summary>
        Private gRUPOField As String
        
        Private tIPOField As String
        
        '''<remarks/>
        Public Property BONO() As String
            Get
                Return Me.bONOField
            End Get
            Set
                ' SerializableAttribute makes binary serialization use the private field names
                ' such as bONOField. Renaming a field changes that binary form even though the XML
                ' element names stay the same.
                Me.bONOField = value
            End Set
        End Property
        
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
        Public Property DESCRIP() As String
            Get
                Return Me.dESCRIPField
            End Get
            Set
                Me.dESCRIPField = value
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
        Public Property CLIENTE_JERARQUIA() As String
            Get
                Return Me.cLIENTE_JERARQUIAField
            End Get
            Set
                Me.cLIENTE_JERARQUIAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PAGADOR() As String
            Get
                Return Me.pAGADORField
            End Get
            Set
                Me.pAGADORField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FECINI() As Date
            Get
                ' Returns Date.MinValue for an entry whose reply lacked FECINI, so test for that
                ' value before showing it.
                Return Me.fECINIField
            End Get
            Set
                Me.fECINIField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FECFIN() As Date
            Get
                Return Me.fECFINField
            End Get
            Set
                Me.fECFINField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FECPLAZO() As Date
            Get
                Return Me.fECPLAZOField
            End Get
            Set
                Me.fECPLAZOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property URL_INICIO() As String
            Get
                Return Me.uRL_INICIOField
            End Get
            Set
                Me.uRL_INICIOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property URL_FIN() As String
            Get
                Return Me.uRL_FINField
            End Get
            Set
                Me.uRL_FINField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DIAS_INI() As String
            Get
                ' DIAS_INI is returned as received, so parse it once and keep the number rather
                ' than reparsing on every read.
                Return Me.dIAS_INIField
            End Get
            Set
                Me.dIAS_INIField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DIAS_FIN() As String
            Get
                Return Me.dIAS_FINField
            End Get
            Set
                Me.dIAS_FINField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FLAG_SIEMPRE() As String
            Get
                ' Comparing FLAG_SIEMPRE with = treats Nothing as "", so a missing flag and an
                ' empty flag test alike.
                Return Me.fLAG_SIEMPREField
            End Get
            Set
                Me.fLAG_SIEMPREField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FLAG_NO_AVISAR() As String
            Get
                Return Me.fLAG_NO_AVISARField
            End Get
            Set
                Me.fLAG_NO_AVISARField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property GRUPO() As String
            Get
                Return Me.gRUPOField
            End Get
            Set
                Me.gRUPOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TIPO() As String
            Get
                Return Me.tIPOField
            End Get
            Set
                ' Any text is stored in TIPO, including text no caller handles.
                Me.tIPOField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Partial Public Class respuestaListaBonosCli
        
        ''' <summary>
        ''' Like bonoRenovado, listaBonosCli and listaBonos are lower-case element names, so
        ''' renaming or recasing them silently breaks the match with the reply. Either array is
        ''' Nothing when its element is absent, so check both before looping.
        ''' </summary>
        Private listaBonosCliField() As clsBonoCli
        
        ''' <summary>
        ''' listaBonos children are matched by the item class name clsBono and listaBonosCli
        ''' children by clsBonoCli, so renaming either class changes which child elements are read.
        ''' </summary>
        Private listaBonosField() As clsBono
        
        ''' <summary>
        ''' Partial class: a public read/write property added to it in another file also becomes an
        ''' XML element that the serializer writes and expects.
        ''' </summary>
        Private respuestaField As clsRespuesta
        
        '''<remarks/>
        Public Property listaBonosCli() As clsBonoCli()
            Get
                ' Nothing when the element is absent, and Length 0 when it is present but empty.
                Return Me.listaBonosCliField
            End Get
            Set
                Me.listaBonosCliField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property listaBonos() As clsBono()
            Get
                ' Returns the stored array, so Array.Sort on it reorders this reply's rows in
                ' place.
                Return Me.listaBonosField
            End Get
            Set
                Me.listaBonosField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Respuesta() As clsRespuesta
            Get
                ' Nothing when the reply lacked Respuesta, so check it before reading its members.
                Return Me.respuestaField
            End Get
            Set
                Me.respuestaField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Partial Public Class clsBono
        
        ''' <summary>
        ''' Bono row used by both respuestaListaBonos and respuestaListaBonosCli.
        ''' CANTIDAD_TOTAL_BONO, PRECIO_NETO and CONDICIONES_PAGO each sit beside a NEW_
        ''' counterpart. Both sides are plain text, and nothing here ties a value to its NEW_
        ''' counterpart.
        ''' </summary>
        Private bONOField As String
        
        ''' <summary>
        ''' DESCRIPCION here and DESCRIP in clsBonoRenovado and clsBonoCli are different element
        ''' names, so code that copies between these classes must map them by hand.
        ''' </summary>
        Private dESCRIPCIONField As String
        
        Private pACKField As String
        
        Private cLIENTEField As String
        
        Private cLIENTE_JERARQUIAField As String
        
        Private pAGADORField As String
        
        ''' <summary>
        ''' GRUPO_VENDEDORES is text passed through unchanged.
        ''' </summary>
        Private gRUPO_VENDEDORESField As String
        
        ''' <summary>
        ''' CANTIDAD_TOTAL_BONO is text; the worked division is at CANTIDAD_CONSUMIDA.
        ''' </summary>
        Private cANTIDAD_TOTAL_BONOField As String
        
        Private pRECIO_NETOField As String
        
        Private cONDICIONES_PAGOField As String
        
        ''' <summary>
        ''' A ratio of CANTIDAD_CONSUMIDA to CANTIDAD_TOTAL_BONO needs both parsed: "250" over
        ''' "1000" gives 0.25. Under Option Strict Off, "250" / "1000" also gives 0.25 as a Double,
        ''' but a total of "0" gives Infinity with Double and DivideByZeroException with Decimal.
        ''' </summary>
        Private cANTIDAD_CONSUMIDAField As String
        
        ''' <summary>
        ''' Date, so a missing element reads as Date.MinValue, as with the FEC* members of
        ''' clsBonoRenovado.
        ''' </summary>
        Private fECHA_ALARMAField As Date
        
        ''' <summary>
        ''' FECINI, FECFIN and FECPLAZO here follow the same MinValue rule, and nothing checks their
        ''' order.
        ''' </summary>
        Private fECINIField As Date
        
        Private fECFINField As Date
        
        Private fECPLAZOField As Date
        
        ''' <summary>
        ''' CUMPLE and ACCION are texts. Nothing here derives ACCION from CUMPLE or from any amount.
        ''' </summary>
        Private cUMPLEField As String
        
        Private aCCIONField As String
        
        ''' <summary>
        ''' NEW_CANTIDAD_TOTAL_BONO may be Nothing while CANTIDAD_TOTAL_BONO is set. Code that
        ''' prefers the NEW_ value when present needs its own test for Nothing or "".
        ''' </summary>
        Private nEW_CANTIDAD_TOTAL_BONOField As String
        
        ''' <summary>
        ''' Unlike FECINI, FECFIN, FECPLAZO and FECHA_ALARMA, this value is typed String. It is not
        ''' parsed on receipt, it keeps whatever date format the service sends, and a missing
        ''' element leaves Nothing instead of Date.MinValue.
        ''' </summary>
        Private fECHA_VALIDEZField As String
        
        ''' <summary>
        ''' CANT_CONSUM_90_DIAS is text and independent of CANTIDAD_CONSUMIDA.
        ''' </summary>
        Private cANT_CONSUM_90_DIASField As String
        
        ''' <summary>
        ''' CANT_BONO_INI and BONO_INI are separate texts, and nothing here looks BONO_INI up among
        ''' other rows.
        ''' </summary>
        Private cANT_BONO_INIField As String
        
        Private bONO_INIField As String
        
        ''' <summary>
        ''' Unlike NEW_PRECIO_NETO and NEW_CONDICIONES_PAGO, NEW_VALOR_NETO has no plain partner
        ''' member in this class.
        ''' </summary>
        Private nEW_VALOR_NETOField As String
        
        Private nEW_PRECIO_NETOField As String
        
        Private nEW_CONDICIONES_PAGOField As String
        
        ''' <summary>
        ''' CONS_ALTO and CONS_BAJO are independent texts, and nothing keeps one at or above the
        ''' other.
        ''' </summary>
        Private cONS_ALTOField As String
        
        Private cONS_BAJOField As String
        
        ''' <summary>
        ''' NAME1 is free text passed through as received.
        ''' </summary>
        Private nAME1Field As String
        
        '''<remarks/>
        Public Property BONO() As String
            Get
                Return Me.bONOField
            End Get
            Set
                Me.bONOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DESCRIPCION() As String
            Get
                Return Me.dESCRIPCIONField
            End Get
            Set
                Me.dESCRIPCIONField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PACK() As String
            Get
                Return Me.pACKField
            End Get
            Set
                Me.pACKField = value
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
        Public Property CLIENTE_JERARQUIA() As String
            Get
                Return Me.cLIENTE_JERARQUIAField
            End Get
            Set
                Me.cLIENTE_JERARQUIAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PAGADOR() As String
            Get
                Return Me.pAGADORField
            End Get
            Set
                Me.pAGADORField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property GRUPO_VENDEDORES() As String
            Get
                Return Me.gRUPO_VENDEDORESField
            End Get
            Set
                Me.gRUPO_VENDEDORESField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CANTIDAD_TOTAL_BONO() As String
            Get
                Return Me.cANTIDAD_TOTAL_BONOField
            End Get
            Set
                Me.cANTIDAD_TOTAL_BONOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PRECIO_NETO() As String
            Get
                Return Me.pRECIO_NETOField
            End Get
            Set
                Me.pRECIO_NETOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CONDICIONES_PAGO() As String
            Get
                Return Me.cONDICIONES_PAGOField
            End Get
            Set
                Me.cONDICIONES_PAGOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CANTIDAD_CONSUMIDA() As String
            Get
                Return Me.cANTIDAD_CONSUMIDAField
            End Get
            Set
                Me.cANTIDAD_CONSUMIDAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FECHA_ALARMA() As Date
            Get
                ' FECHA_ALARMA returns MinValue when absent, so check it before comparing it with
                ' today.
                Return Me.fECHA_ALARMAField
            End Get
            Set
                Me.fECHA_ALARMAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FECINI() As Date
            Get
                Return Me.fECINIField
            End Get
            Set
                Me.fECINIField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FECFIN() As Date
            Get
                Return Me.fECFINField
            End Get
            Set
                Me.fECFINField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FECPLAZO() As Date
            Get
                Return Me.fECPLAZOField
            End Get
            Set
                Me.fECPLAZOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CUMPLE() As String
            Get
                Return Me.cUMPLEField
            End Get
            Set
                Me.cUMPLEField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ACCION() As String
            Get
                Return Me.aCCIONField
            End Get
            Set
                Me.aCCIONField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NEW_CANTIDAD_TOTAL_BONO() As String
            Get
                Return Me.nEW_CANTIDAD_TOTAL_BONOField
            End Get
            Set
                Me.nEW_CANTIDAD_TOTAL_BONOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FECHA_VALIDEZ() As String
            Get
                ' Parse FECHA_VALIDEZ with an explicit format. Date.Parse under the current
                ' culture can read a text like "03/04" month-first or day-first, and throws
                ' FormatException on "", which an empty element yields.
                Return Me.fECHA_VALIDEZField
            End Get
            Set
                ' Under Option Strict Off, assigning a Date here converts it with a
                ' culture-dependent format, so pass an explicit ToString format instead.
                Me.fECHA_VALIDEZField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CANT_CONSUM_90_DIAS() As String
            Get
                Return Me.cANT_CONSUM_90_DIASField
            End Get
            Set
                Me.cANT_CONSUM_90_DIASField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CANT_BONO_INI() As String
            Get
                Return Me.cANT_BONO_INIField
            End Get
            Set
                Me.cANT_BONO_INIField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BONO_INI() As String
            Get
                Return Me.bONO_INIField
            End Get
            Set
                Me.bONO_INIField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NEW_VALOR_NETO() As String
            Get
                ' NEW_VALOR_NETO is raw text and may be Nothing even when the other NEW_ members
                ' are set.
                Return Me.nEW_VALOR_NETOField
            End Get
            Set
                Me.nEW_VALOR_NETOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NEW_PRECIO_NETO() As String
            Get
                Return Me.nEW_PRECIO_NETOField
            End Get
            Set
                Me.nEW_PRECIO_NETOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NEW_CONDICIONES_PAGO() As String
            Get
                Return Me.nEW_CONDICIONES_PAGOField
            End Get
            Set
                Me.nEW_CONDICIONES_PAGOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CONS_ALTO() As String
            Get
                Return Me.cONS_ALTOField
            End Get
            Set
                Me.cONS_ALTOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CONS_BAJO() As String
            Get
                Return Me.cONS_BAJOField
            End Get
            Set
                Me.cONS_BAJOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NAME1() As String
            Get
                Return Me.nAME1Field
            End Get
            Set
                Me.nAME1Field = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Partial Public Class respuestaListaBonos
        
        ''' <summary>
        ''' Carries only clsBono rows. respuestaListaBonosCli carries the same listaBonos element
        ''' plus listaBonosCli, so code that reads listaBonos can serve both replies.
        ''' </summary>
        Private listaBonosField() As clsBono
        
        ''' <summary>
        ''' Respuesta is Nothing when absent, whatever listaBonos holds.
        ''' </summary>
        Private respuestaField As clsRespuesta
        
        '''<remarks/>
        Public Property listaBonos() As clsBono()
            Get
                ' Same Nothing-versus-Length-0 rule as the other arrays, so check both before
                ' looping.
                Return Me.listaBonosField
            End Get
            Set
                Me.listaBonosField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Respuesta() As clsRespuesta
            Get
                Return Me.respuestaField
            End Get
            Set
                Me.respuestaField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Partial Public Class clsFormaSimplificada
        
        ''' <summary>
        ''' Simplified frame shape record. It mixes Integer members (ZYEAR, NUMPUNTOS, LONGITUD),
        ''' which can never be Nothing, with String members, which are Nothing when absent.
        ''' </summary>
        Private mANDTField As String
        
        ''' <summary>
        ''' ZYEAR, NUMPUNTOS and LONGITUD are Integer, so an absent element reads as 0 and cannot be
        ''' told apart from a sent 0. When this object is written out, an unset Integer is always
        ''' sent as 0, because there is no companion flag to leave it out.
        ''' </summary>
        Private zYEARField As Integer
        
        ''' <summary>
        ''' REF_PEDIDO and the other String members are Nothing when absent and "" when empty,
        ''' unlike the Integer members.
        ''' </summary>
        Private rEF_PEDIDOField As String
        
        Private otField As String
        
        Private lENTEField As String
        
        Private tIPOPUNTOSField As String
        
        Private pUENTEField As String
        
        Private dIST_NPField As String
        
        Private tIPO_ALTURField As String
        
        ''' <summary>
        ''' ALTURA, ALTURABOX, ANCHURABOX and ESP_BORDES are text, although NUMPUNTOS and LONGITUD
        ''' are Integer, so numeric use needs a parse with a chosen culture.
        ''' </summary>
        Private aLTURAField As String
        
        Private aLTURABOXField As String
        
        Private aNCHURABOXField As String
        
        Private eSP_BORDESField As String
        
        Private tIPO_MONTUField As String
        
        ''' <summary>
        ''' Deserializing text such as "", "12.0" or "2147483648" into NUMPUNTOS makes the whole
        ''' reply fail, since none of them is a valid Int32.
        ''' </summary>
        Private nUMPUNTOSField As Integer
        
        Private zPRECISIONField As String
        
        Private oRIGENField As String
        
        Private mARGENField As String
        
        ''' <summary>
        ''' LONGITUD accepts negative values, and nothing here checks its range.
        ''' </summary>
        Private lONGITUDField As Integer
        
        ''' <summary>
        ''' PUNTOS is text while NUMPUNTOS and LONGITUD are Integer. Nothing in this class checks
        ''' that they agree, so the code that fills them must keep them consistent.
        ''' </summary>
        Private pUNTOSField As String
        
        ''' <summary>
        ''' BASEGAFA is text passed through unchanged.
        ''' </summary>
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
                Return Me.zYEARField
            End Get
            Set
                ' Any Integer is accepted, negatives included, and the serializer writes whatever
                ' is stored.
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
                ' A loop From 0 To NUMPUNTOS - 1 over values parsed from PUNTOS goes out of range
                ' when PUNTOS holds fewer, so bound it by the parsed count. With NUMPUNTOS 0 it
                ' runs zero times.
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
                ' Returns 0 for an object whose LONGITUD was never set or never sent.
                Return Me.lONGITUDField
            End Get
            Set
                Me.lONGITUDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PUNTOS() As String
            Get
                ' Nothing when absent, so calling PUNTOS.Split on such an object throws
                ' NullReferenceException.
                Return Me.pUNTOSField
            End Get
            Set
                ' Assigning PUNTOS does not update NUMPUNTOS or LONGITUD; the caller sets those
                ' separately.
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
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Partial Public Class clsZES_APLT_TLDROS
        
        ''' <summary>
        ''' Drilling point data. Every value, including POSX_INI and POSY_INI, is typed String, so
        ''' numeric use needs an explicit parse whose culture (decimal point or comma) the caller
        ''' must choose. ExtensionData is neither read nor filled by this class.
        ''' </summary>
        Private extensionDataField As ExtensionDataObject
        
        ''' <summary>
        ''' ESPESOR is text, so numeric use needs a culture-aware parse like the other members.
        ''' </summary>
        Private eSPESORField As String
        
        Private lENTEField As String
        
        ''' <summary>
        ''' NUM_ORDEN and NUM_PUNTO are text, so sorting rows by them without parsing puts "10"
        ''' before "2".
        ''' </summary>
        Private nUM_ORDENField As String
        
        Private nUM_PUNTOField As String
        
        ''' <summary>
        ''' Double.Parse("1.5", CultureInfo.InvariantCulture) gives 1.5, but under a culture whose
        ''' decimal mark is a comma, Double.Parse("1.5") gives 15, because the period is read as a
        ''' group separator.
        ''' </summary>
        Private pOSX_INIField As String
        
        ''' <summary>
        ''' POSY_INI is set independently of POSX_INI, so a row may arrive with one of the two
        ''' Nothing.
        ''' </summary>
        Private pOSY_INIField As String
        
        ''' <summary>
        ''' TEMP_NAS is text passed through as received.
        ''' </summary>
        Private tEMP_NASField As String
        
        '''<remarks/>
        Public Property ExtensionData() As ExtensionDataObject
            Get
                ' Returns Nothing unless a caller has assigned a value.
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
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
        Public Property LENTE() As String
            Get
                Return Me.lENTEField
            End Get
            Set
                Me.lENTEField = value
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
        Public Property NUM_PUNTO() As String
            Get
                Return Me.nUM_PUNTOField
            End Get
            Set
                Me.nUM_PUNTOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property POSX_INI() As String
            Get
                ' Returns raw text each time, so parse once and keep the number when it is used
                ' repeatedly.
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
        Public Property TEMP_NAS() As String
            Get
                Return Me.tEMP_NASField
            End Get
            Set
                Me.tEMP_NASField = value
            End Set
        End Property
    End Class
End Namespace
