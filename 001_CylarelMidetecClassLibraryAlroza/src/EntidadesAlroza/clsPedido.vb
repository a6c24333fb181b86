Imports System.ComponentModel
Imports System.Runtime.Serialization
Imports System.Xml.Serialization
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras

Namespace EntidadesAlroza
''' <summary>
''' Order sent to and returned by the ERP. The lists carry the data on the wire; ojoInDerecho,
''' ojoInIzquierdo, CABIN, CABFRM, CABOUT, ojoOutDerecho and ojoOutIzquierdo are read-only views
''' of their first matching element, so they follow whatever list the order holds; an input eye the
''' list lacks (the basket keeps only the eyes with a lens) reads as a blank eye of its side, which
''' the list does not take, so the order is sent with the eyes it holds, until the order tab loads
''' it (completaOjos) and gives it that eye, with the pair's colouring, to type. A new order starts
''' with a right and a left eye, one header and one frame, whose changes are passed on through the
''' datos*Cambiados events; CABIN, CABFRM and CABOUT add such a header or frame to a list left
''' empty (a recovery and a clip order empty them, the basket empties listCABOUT before its copy).
''' XmlSerializer (copies, the basket file, the ASMX calls) writes and reads those five lists
''' through the xml* arrays, so an order read back holds the lists written, without the new
''' order's eyes, header and frame ahead of them.
''' </summary>
Public Class clsPedido
    Inherits Bindable

    ''' <summary>
    ''' The only flag here that starts True: a new order is editable until something sets it False,
    ''' while every other Boolean member starts False.
    ''' </summary>
    Private _EDITABLE As Boolean = True
    Public Property EDITABLE() As Boolean
        Get
            Return _EDITABLE
        End Get
        Set(ByVal value As Boolean)
            _EDITABLE = value
            OnPropertyChanged("EDITABLE")
        End Set
    End Property
    Private _FORMAS_EDITABLE As Boolean
    Public Property FORMAS_EDITABLE() As Boolean
        Get
            Return _FORMAS_EDITABLE
        End Get
        Set(ByVal value As Boolean)
            _FORMAS_EDITABLE = value
            OnPropertyChanged("FORMAS_EDITABLE")
        End Set
    End Property
    ''' <summary>
    ''' String fields of this class start as empty strings, not Nothing, so a fresh order can be
    ''' compared or concatenated without a Nothing check; a setter still stores Nothing if given it.
    ''' The setters of the plain members announce changes through OnPropertyChanged under the
    ''' member's own name.
    ''' </summary>
    Private _MARCASEGUNDAGAFA As String = ""
    Public Property MARCASEGUNDAGAFA() As String
        Get
            Return _MARCASEGUNDAGAFA
        End Get
        Set(ByVal value As String)
            _MARCASEGUNDAGAFA = value
            OnPropertyChanged("MARCASEGUNDAGAFA")
        End Set
    End Property
    ''' <summary>
    ''' CLIENTESAP is derived from this value on every read, so changing CLIENTE changes it too,
    ''' though no notification is raised under that name.
    ''' </summary>
    Private _CLIENTE As String = ""
    Public Property CLIENTE() As String
        Get
            Return _CLIENTE
        End Get
        Set(ByVal value As String)
            _CLIENTE = value
            OnPropertyChanged("CLIENTE")
        End Set
    End Property
    Private _NUM_REC As String = ""
    Public Property NUM_REC() As String
        Get
            Return _NUM_REC
        End Get
        Set(ByVal value As String)
            _NUM_REC = value
            OnPropertyChanged("NUM_REC")
        End Set
    End Property
    Private _RECETA As String = ""
    Public Property RECETA() As String
        Get
            Return _RECETA
        End Get
        Set(ByVal value As String)
            _RECETA = value
            OnPropertyChanged("RECETA")
        End Set
    End Property
    Private _MODO_FUNCIONAM As String = ""
    Public Property MODO_FUNCIONAM() As String
        Get
            Return _MODO_FUNCIONAM
        End Get
        Set(ByVal value As String)
            _MODO_FUNCIONAM = value
            OnPropertyChanged("MODO_FUNCIONAM")
        End Set
    End Property
    Private _VBELN As String = ""
    Public Property VBELN() As String
        Get
            Return _VBELN
        End Get
        Set(ByVal value As String)
            _VBELN = value
            OnPropertyChanged("VBELN")
        End Set
    End Property
    Private _LLAMADA As String = ""
    Public Property LLAMADA() As String
        Get
            Return _LLAMADA
        End Get
        Set(ByVal value As String)
            _LLAMADA = value
            OnPropertyChanged("LLAMADA")
        End Set
    End Property
    Private _VKORG As String = ""
    Public Property VKORG() As String
        Get
            Return _VKORG
        End Get
        Set(ByVal value As String)
            _VKORG = value
            OnPropertyChanged("VKORG")
        End Set
    End Property
    Private _VTWEG As String = ""
    Public Property VTWEG() As String
        Get
            Return _VTWEG
        End Get
        Set(ByVal value As String)
            _VTWEG = value
            OnPropertyChanged("VTWEG")
        End Set
    End Property
    Private _SPART As String = ""
    Public Property SPART() As String
        Get
            Return _SPART
        End Get
        Set(ByVal value As String)
            _SPART = value
            OnPropertyChanged("SPART")
        End Set
    End Property
    ''' <summary>
    ''' Starts at 0; nothing here fills it from a date.
    ''' </summary>
    Private _YEAR As Integer
    Public Property YEAR() As Integer
        Get
            Return _YEAR
        End Get
        Set(ByVal value As Integer)
            _YEAR = value
            OnPropertyChanged("YEAR")
        End Set
    End Property
    Private _REF_PEDIDO As String = ""
    Public Property REF_PEDIDO() As String
        Get
            Return _REF_PEDIDO
        End Get
        Set(ByVal value As String)
            _REF_PEDIDO = value
            OnPropertyChanged("REF_PEDIDO")
        End Set
    End Property
    ''' <summary>
    ''' oRETURN and cRETURN are two separate objects created with each order, so neither is Nothing
    ''' on a fresh one and writing to one leaves the other alone.
    ''' </summary>
    Private _oRETURN As New clsBAPIRET1
    Public Property oRETURN() As clsBAPIRET1
        Get
            Return _oRETURN
        End Get
        Set(ByVal value As clsBAPIRET1)
            _oRETURN = value
            OnPropertyChanged("oRETURN")
        End Set
    End Property
    Private _cRETURN As New clsBAPIRET1
    Public Property cRETURN() As clsBAPIRET1
        Get
            Return _cRETURN
        End Get
        Set(ByVal value As clsBAPIRET1)
            _cRETURN = value
            OnPropertyChanged("cRETURN")
        End Set
    End Property
    ''' <summary>
    ''' The order of steps in this setter matters. QuitaHandlers runs while the field still holds
    ''' the old list, so the old first header and the current eyes lose their handlers;
    ''' AsignaHandlers runs after the swap and attaches to the new first header. Reversing the steps
    ''' would leave the old header still raising datosCabINCambiados and the new one silent. A
    ''' Nothing list is accepted and simply gets no header handler.
    ''' </summary>
    Private _listCABIN As New List(Of clsZES_CAB_INPUT)
    <XmlIgnore()>
    Public Property listCABIN() As List(Of clsZES_CAB_INPUT)
        Get
            Return _listCABIN
        End Get
        Set(ByVal value As List(Of clsZES_CAB_INPUT))
            QuitaHandlers()
            _listCABIN = value
            OnPropertyChanged("listCABIN")
            AsignaHandlers()
        End Set
    End Property
    ''' <summary>
    ''' listCABIN for XmlSerializer, which adds to a list it finds but sets an array whole; the same
    ''' for each list the constructor fills. WCF (DataContractSerializer) keeps the list itself.
    ''' </summary>
    <XmlArray("listCABIN"), IgnoreDataMember(), EditorBrowsable(EditorBrowsableState.Never)>
    Public Property xmlCABIN() As clsZES_CAB_INPUT()
        Get
            ' ToArray gives a new array holding the same element objects. Changing an element
            ' through it changes the order, while replacing array slots does not. A Nothing list
            ' yields Nothing rather than an exception.
            Return _listCABIN?.ToArray()
        End Get
        Set(ByVal value As clsZES_CAB_INPUT())
            ' Goes through listCABIN, not the field, so handlers are moved and PropertyChanged is
            ' raised for listCABIN; a Nothing array leaves the list Nothing.
            listCABIN = value?.ToList()
        End Set
    End Property
    ''' <summary>
    ''' Output headers get no change handler anywhere in this class, so this setter, unlike
    ''' listCABIN's, has no handlers to move; the same holds for listOJOOUT.
    ''' </summary>
    Private _listCABOUT As New List(Of clsZES_CAB_OUTPUT)
    <XmlIgnore()>
    Public Property listCABOUT() As List(Of clsZES_CAB_OUTPUT)
        Get
            Return _listCABOUT
        End Get
        Set(ByVal value As List(Of clsZES_CAB_OUTPUT))
            _listCABOUT = value
            OnPropertyChanged("listCABOUT")
        End Set
    End Property
    ''' <summary>
    ''' Same array bridge as xmlCABIN; its setter goes through listCABOUT, which only announces the
    ''' change.
    ''' </summary>
    <XmlArray("listCABOUT"), IgnoreDataMember(), EditorBrowsable(EditorBrowsableState.Never)>
    Public Property xmlCABOUT() As clsZES_CAB_OUTPUT()
        Get
            Return _listCABOUT?.ToArray()
        End Get
        Set(ByVal value As clsZES_CAB_OUTPUT())
            listCABOUT = value?.ToList()
        End Set
    End Property
    Private _listCABFRM As New List(Of clsZES_CAB_FORMA)
    <XmlIgnore()>
    Public Property listCABFRM() As List(Of clsZES_CAB_FORMA)
        Get
            Return _listCABFRM
        End Get
        Set(ByVal value As List(Of clsZES_CAB_FORMA))
            ' Same detach, swap, attach order as listCABIN, here for the first frame and
            ' datosCabFrmCambiados.
            QuitaHandlers()
            _listCABFRM = value
            OnPropertyChanged("listCABFRM")
            AsignaHandlers()
        End Set
    End Property
    <XmlArray("listCABFRM"), IgnoreDataMember(), EditorBrowsable(EditorBrowsableState.Never)>
    Public Property xmlCABFRM() As clsZES_CAB_FORMA()
        Get
            Return _listCABFRM?.ToArray()
        End Get
        Set(ByVal value As clsZES_CAB_FORMA())
            listCABFRM = value?.ToList()
        End Set
    End Property
    Private _listOJOIN As New List(Of clsZES_OJO_INPUT)
    <XmlIgnore()>
    Public Property listOJOIN() As List(Of clsZES_OJO_INPUT)
        Get
            Return _listOJOIN
        End Get
        Set(ByVal value As List(Of clsZES_OJO_INPUT))
            ' QuitaHandlers reads ojoInDerecho and ojoInIzquierdo from the list still in the
            ' field, so the old eyes lose their handlers before the swap. AsignaHandlers then
            ' finds the eyes of the new list. A side the new list lacks gets its handler on a
            ' blank eye built for that one call, which nothing else holds.
            QuitaHandlers()
            _listOJOIN = value
            OnPropertyChanged("listOJOIN")
            AsignaHandlers()
        End Set
    End Property
    <XmlArray("listOJOIN"), IgnoreDataMember(), EditorBrowsable(EditorBrowsableState.Never)>
    Public Property xmlOJOIN() As clsZES_OJO_INPUT()
        Get
            Return _listOJOIN?.ToArray()
        End Get
        Set(ByVal value As clsZES_OJO_INPUT())
            listOJOIN = value?.ToList()
        End Set
    End Property
    ''' <summary>
    ''' Output eyes are looked up by ZOJO through ojoOutDerecho and ojoOutIzquierdo; a list without
    ''' one side makes that property Nothing rather than adding the eye.
    ''' </summary>
    Private _listOJOOUT As New List(Of clsZES_OJO_OUTPUT)
    <XmlIgnore()>
    Public Property listOJOOUT() As List(Of clsZES_OJO_OUTPUT)
        Get
            Return _listOJOOUT
        End Get
        Set(ByVal value As List(Of clsZES_OJO_OUTPUT))
            _listOJOOUT = value
            OnPropertyChanged("listOJOOUT")
        End Set
    End Property
    <XmlArray("listOJOOUT"), IgnoreDataMember(), EditorBrowsable(EditorBrowsableState.Never)>
    Public Property xmlOJOOUT() As clsZES_OJO_OUTPUT()
        Get
            Return _listOJOOUT?.ToArray()
        End Get
        Set(ByVal value As clsZES_OJO_OUTPUT())
            listOJOOUT = value?.ToList()
        End Set
    End Property
    ''' <summary>
    ''' preparaFormas reads the shapes from this list. Setting it does not rerun preparaFormas, so
    ''' the Forma members keep their earlier values until it is called.
    ''' </summary>
    Private _listFORMAS As New List(Of clsZFORMAS)
    Public Property listFORMAS() As List(Of clsZFORMAS)
        Get
            Return _listFORMAS
        End Get
        Set(ByVal value As List(Of clsZFORMAS))
            _listFORMAS = value
            OnPropertyChanged("listFORMAS")
        End Set
    End Property
    ''' <summary>
    ''' listTALADROS and listBASES are replaced whole by their setters and raise only their own
    ''' notification; no handler watches their elements.
    ''' </summary>
    Private _listTALADROS As New List(Of clsZES_APLT_TLDROS)
    Public Property listTALADROS() As List(Of clsZES_APLT_TLDROS)
        Get
            Return _listTALADROS
        End Get
        Set(ByVal value As List(Of clsZES_APLT_TLDROS))
            _listTALADROS = value
            OnPropertyChanged("listTALADROS")
        End Set
    End Property
    Private _listBASES As New List(Of clsZES_BASENOM)
    Public Property listBASES() As List(Of clsZES_BASENOM)
        Get
            Return _listBASES
        End Get
        Set(ByVal value As List(Of clsZES_BASENOM))
            _listBASES = value
            OnPropertyChanged("listBASES")
        End Set
    End Property
    ''' <summary>
    ''' listTRETURN is separate from oRETURN and cRETURN; filling it changes neither.
    ''' </summary>
    Private _listTRETURN As New List(Of clsBAPIRET1)
    Public Property listTRETURN() As List(Of clsBAPIRET1)
        Get
            Return _listTRETURN
        End Get
        Set(ByVal value As List(Of clsBAPIRET1))
            _listTRETURN = value
            OnPropertyChanged("listTRETURN")
        End Set
    End Property
    Private _SOLICITANTE As String = ""
    Public Property SOLICITANTE() As String
        Get
            Return _SOLICITANTE
        End Get
        Set(ByVal value As String)
            _SOLICITANTE = value
            OnPropertyChanged("SOLICITANTE")
        End Set
    End Property
    Private _BORRABLE As Boolean
    Public Property BORRABLE() As Boolean
        Get
            Return _BORRABLE
        End Get
        Set(ByVal value As Boolean)
            _BORRABLE = value
            OnPropertyChanged("BORRABLE")
        End Set
    End Property
    ''' <summary>
    ''' VBOXOriginal and HBOXOriginal are plain strings; nothing here fills them from the frame.
    ''' </summary>
    Private _VBOXOriginal As String = ""
    Public Property VBOXOriginal() As String
        Get
            Return _VBOXOriginal
        End Get
        Set(ByVal value As String)
            _VBOXOriginal = value
            OnPropertyChanged("VBOXOriginal")
        End Set
    End Property
    Private _HBOXOriginal As String = ""
    Public Property HBOXOriginal() As String
        Get
            Return _HBOXOriginal
        End Get
        Set(ByVal value As String)
            _HBOXOriginal = value
            OnPropertyChanged("HBOXOriginal")
        End Set
    End Property
    Private _listDATOSRETORNO As New List(Of clsDatosDeRetorno)
    Public Property listDATOSRETORNO() As List(Of clsDatosDeRetorno)
        Get
            Return _listDATOSRETORNO
        End Get
        Set(ByVal value As List(Of clsDatosDeRetorno))
            _listDATOSRETORNO = value
            OnPropertyChanged("listDATOSRETORNO")
        End Set
    End Property
    ''' <summary>
    ''' FOTOCROMICO, COLORACION, COLOR and TONO are the eyes' own fields, shared by the pair: read
    ''' from the right eye, or from the left when only the left has a lens (a left-only order), and
    ''' written to both, so each eye's change event follows.
    ''' </summary>
    Public Property FOTOCROMICO() As String
        Get
            Return ojoColoracion.FOTOCROMICO
        End Get
        Set(ByVal value As String)
            ' On a list missing an eye, ojoInDerecho or ojoInIzquierdo returns a blank built for
            ' that call, so the value written to it is lost and only the eye the list holds keeps
            ' it. If the held left eye names no lens, the getter reads a fresh right blank and
            ' returns its value, not the left's. With both eyes present, datosOjoInCambiados comes
            ' for the right before the left, and this property's own notification comes last.
            ojoInDerecho.FOTOCROMICO = value
            ojoInIzquierdo.FOTOCROMICO = value
            OnPropertyChanged("FOTOCROMICO")
        End Set
    End Property
    Public Property COLORACION() As String
        Get
            Return ojoColoracion.COLORACION
        End Get
        Set(ByVal value As String)
            ojoInDerecho.COLORACION = value
            ojoInIzquierdo.COLORACION = value
            OnPropertyChanged("COLORACION")
        End Set
    End Property
    Public Property COLOR() As String
        Get
            Return ojoColoracion.COLOR
        End Get
        Set(ByVal value As String)
            ojoInDerecho.COLOR = value
            ojoInIzquierdo.COLOR = value
            OnPropertyChanged("COLOR")
        End Set
    End Property
    Public Property TONO() As String
        Get
            Return ojoColoracion.TONO
        End Get
        Set(ByVal value As String)
            ojoInDerecho.TONO = value
            ojoInIzquierdo.TONO = value
            OnPropertyChanged("TONO")
        End Set
    End Property
    Private _PRECALIBRADO As String = ""
    Public Property PRECALIBRADO() As String
        Get
            Return _PRECALIBRADO
        End Get
        Set(ByVal value As String)
            _PRECALIBRADO = value
            OnPropertyChanged("PRECALIBRADO")
        End Set
    End Property
    ''' <summary>
    ''' bEsMaxima and bNOEsMaxima are separate fields: setting one never changes the other, so
    ''' keeping them opposite falls to whoever sets them.
    ''' </summary>
    Private _bEsMaxima As Boolean
    Public Property bEsMaxima() As Boolean
        Get
            Return _bEsMaxima
        End Get
        Set(ByVal value As Boolean)
            _bEsMaxima = value
            OnPropertyChanged("bEsMaxima")
        End Set
    End Property
    Private _bEsActiva As Boolean
    Public Property bEsActiva() As Boolean
        Get
            Return _bEsActiva
        End Get
        Set(ByVal value As Boolean)
            _bEsActiva = value
            OnPropertyChanged("bEsActiva")
        End Set
    End Property
    ''' <summary>
    ''' bEsActivaOD and bEsActivaOI are stored apart from bEsActiva; none is derived from the
    ''' others.
    ''' </summary>
    Private _bEsActivaOD As Boolean
    Public Property bEsActivaOD() As Boolean
        Get
            Return _bEsActivaOD
        End Get
        Set(ByVal value As Boolean)
            _bEsActivaOD = value
            OnPropertyChanged("bEsActivaOD")
        End Set
    End Property
    Private _bEsActivaOI As Boolean
    Public Property bEsActivaOI() As Boolean
        Get
            Return _bEsActivaOI
        End Get
        Set(ByVal value As Boolean)
            _bEsActivaOI = value
            OnPropertyChanged("bEsActivaOI")
        End Set
    End Property
    Private _bAlturaPasilloEnabled As Boolean
    Public Property bAlturaPasilloEnabled() As Boolean
        Get
            Return _bAlturaPasilloEnabled
        End Get
        Set(ByVal value As Boolean)
            _bAlturaPasilloEnabled = value
            OnPropertyChanged("bAlturaPasilloEnabled")
        End Set
    End Property
    Private _bNOEsMaxima As Boolean
    Public Property bNOEsMaxima() As Boolean
        Get
            Return _bNOEsMaxima
        End Get
        Set(ByVal value As Boolean)
            _bNOEsMaxima = value
            OnPropertyChanged("bNOEsMaxima")
        End Set
    End Property
    Private _bVerBotonActualizar As Boolean
    Public Property bVerBotonActualizar() As Boolean
        Get
            Return _bVerBotonActualizar
        End Get
        Set(ByVal value As Boolean)
            _bVerBotonActualizar = value
            OnPropertyChanged("bVerBotonActualizar")
        End Set
    End Property
    ''' <summary>
    ''' bVieneDeReceta, bVieneDePedido, bVieneDeJalmeNia and bVieneDeCesta are independent Booleans;
    ''' nothing here stops more than one from being True at once.
    ''' </summary>
    Private _bVieneDeReceta As Boolean
    Public Property bVieneDeReceta() As Boolean
        Get
            Return _bVieneDeReceta
        End Get
        Set(ByVal value As Boolean)
            _bVieneDeReceta = value
            OnPropertyChanged("bVieneDeReceta")
        End Set
    End Property
    Private _bVieneDePedido As Boolean
    Public Property bVieneDePedido() As Boolean
        Get
            Return _bVieneDePedido
        End Get
        Set(ByVal value As Boolean)
            _bVieneDePedido = value
            OnPropertyChanged("bVieneDePedido")
        End Set
    End Property
    Private _bEsFFS As Boolean
    Public Property bEsFFS() As Boolean
        Get
            Return _bEsFFS
        End Get
        Set(ByVal value As Boolean)
            _bEsFFS = value
            OnPropertyChanged("bEsFFS")
        End Set
    End Property
    ''' <summary>
    ''' MonturaAdicional is a clsZES_CAB_FORMA of its own, outside listCABFRM. It is not written
    ''' through xmlCABFRM and no handler is attached to it, so its changes never raise
    ''' datosCabFrmCambiados.
    ''' </summary>
    Private _MonturaAdicional As New clsZES_CAB_FORMA
    Public Property MonturaAdicional() As clsZES_CAB_FORMA
        Get
            Return _MonturaAdicional
        End Get
        Set(ByVal value As clsZES_CAB_FORMA)
            _MonturaAdicional = value
            OnPropertyChanged("MonturaAdicional")
        End Set
    End Property
    Private _bVieneDeJalmeNia As Boolean
    Public Property bVieneDeJalmeNia() As Boolean
        Get
            Return _bVieneDeJalmeNia
        End Get
        Set(ByVal value As Boolean)
            _bVieneDeJalmeNia = value
            OnPropertyChanged("bVieneDeJalmeNia")
        End Set
    End Property
    ''' <summary>
    ''' F1OD, F2OD, F1OI and F2OI are copies taken by preparaFormas from the output eyes. A later
    ''' change to an output eye's F1 or F2 is not followed until preparaFormas runs again.
    ''' </summary>
    Private _F1OD As String = ""
    Public Property F1OD() As String
        Get
            Return _F1OD
        End Get
        Set(ByVal value As String)
            _F1OD = value
            OnPropertyChanged("F1OD")
        End Set
    End Property
    Private _F2OD As String = ""
    Public Property F2OD() As String
        Get
            Return _F2OD
        End Get
        Set(ByVal value As String)
            _F2OD = value
            OnPropertyChanged("F2OD")
        End Set
    End Property
    Private _F1OI As String = ""
    Public Property F1OI() As String
        Get
            Return _F1OI
        End Get
        Set(ByVal value As String)
            _F1OI = value
            OnPropertyChanged("F1OI")
        End Set
    End Property
    Private _F2OI As String = ""
    Public Property F2OI() As String
        Get
            Return _F2OI
        End Get
        Set(ByVal value As String)
            _F2OI = value
            OnPropertyChanged("F2OI")
        End Set
    End Property
    ''' <summary>
    ''' The ten Forma members start as empty strings and are written only by their setters or by
    ''' preparaFormas; nothing clears them when listFORMAS is replaced.
    ''' </summary>
    Private _FormaSOD As String = ""
    Public Property FormaSOD() As String
        Get
            Return _FormaSOD
        End Get
        Set(ByVal value As String)
            _FormaSOD = value
            OnPropertyChanged("FormaSOD")
        End Set
    End Property
    Private _FormaSOI As String = ""
    Public Property FormaSOI() As String
        Get
            Return _FormaSOI
        End Get
        Set(ByVal value As String)
            _FormaSOI = value
            OnPropertyChanged("FormaSOI")
        End Set
    End Property
    Private _FormaROD As String = ""
    Public Property FormaROD() As String
        Get
            Return _FormaROD
        End Get
        Set(ByVal value As String)
            _FormaROD = value
            OnPropertyChanged("FormaROD")
        End Set
    End Property
    Private _FormaROI As String = ""
    Public Property FormaROI() As String
        Get
            Return _FormaROI
        End Get
        Set(ByVal value As String)
            _FormaROI = value
            OnPropertyChanged("FormaROI")
        End Set
    End Property
    Private _FormaEOD As String = ""
    Public Property FormaEOD() As String
        Get
            Return _FormaEOD
        End Get
        Set(ByVal value As String)
            _FormaEOD = value
            OnPropertyChanged("FormaEOD")
        End Set
    End Property
    Private _FormaEOI As String = ""
    Public Property FormaEOI() As String
        Get
            Return _FormaEOI
        End Get
        Set(ByVal value As String)
            _FormaEOI = value
            OnPropertyChanged("FormaEOI")
        End Set
    End Property
    Private _FormaMOD As String = ""
    Public Property FormaMOD() As String
        Get
            Return _FormaMOD
        End Get
        Set(ByVal value As String)
            _FormaMOD = value
            OnPropertyChanged("FormaMOD")
        End Set
    End Property
    Private _FormaMOI As String = ""
    Public Property FormaMOI() As String
        Get
            Return _FormaMOI
        End Get
        Set(ByVal value As String)
            _FormaMOI = value
            OnPropertyChanged("FormaMOI")
        End Set
    End Property
    Private _FormaNOD As String = ""
    Public Property FormaNOD() As String
        Get
            Return _FormaNOD
        End Get
        Set(ByVal value As String)
            _FormaNOD = value
            OnPropertyChanged("FormaNOD")
        End Set
    End Property
    Private _FormaNOI As String = ""
    Public Property FormaNOI() As String
        Get
            Return _FormaNOI
        End Get
        Set(ByVal value As String)
            _FormaNOI = value
            OnPropertyChanged("FormaNOI")
        End Set
    End Property
    Private _imageBuffer As String = ""
    Public Property imageBuffer() As String
        Get
            Return _imageBuffer
        End Get
        Set(ByVal value As String)
            _imageBuffer = value
            OnPropertyChanged("imageBuffer")
        End Set
    End Property
    Private _TOKEN As String = ""
    Public Property TOKEN() As String
        Get
            Return _TOKEN
        End Get
        Set(ByVal value As String)
            _TOKEN = value
            OnPropertyChanged("TOKEN")
        End Set
    End Property
    Private _bVieneDeCesta As Boolean
    Public Property bVieneDeCesta() As Boolean
        Get
            Return _bVieneDeCesta
        End Get
        Set(ByVal value As Boolean)
            _bVieneDeCesta = value
            OnPropertyChanged("bVieneDeCesta")
        End Set
    End Property
    ''' <summary>
    ''' bVieneDeCesta and enviadoDesdeCesta are separate flags; setting one does not set the other.
    ''' </summary>
    Private _enviadoDesdeCesta As Boolean
    Public Property enviadoDesdeCesta() As Boolean
        Get
            Return _enviadoDesdeCesta
        End Get
        Set(ByVal value As Boolean)
            _enviadoDesdeCesta = value
            OnPropertyChanged("enviadoDesdeCesta")
        End Set
    End Property
    ''' <summary>
    ''' Clips are kept apart from the eye lists, so NoHayLentes can be True while this list holds
    ''' clips.
    ''' </summary>
    Private _ListaClipsPedido As New List(Of clsClip)
    Public Property ListaClipsPedido() As List(Of clsClip)
        Get
            Return _ListaClipsPedido
        End Get
        Set(ByVal value As List(Of clsClip))
            _ListaClipsPedido = value
            OnPropertyChanged("ListaClipsPedido")
        End Set
    End Property
    ''' <summary>
    ''' AprovecharPremioConseguido is a flag kept apart from listPREMIOS_CONSEGUIDOS; setting it
    ''' neither fills nor checks the list.
    ''' </summary>
    Private _AprovecharPremioConseguido As Boolean
    Public Property AprovecharPremioConseguido() As Boolean
        Get
            Return _AprovecharPremioConseguido
        End Get
        Set(ByVal value As Boolean)
            _AprovecharPremioConseguido = value
            OnPropertyChanged("AprovecharPremioConseguido")
        End Set
    End Property
    Private _condicionesMontajeAceptadas As Boolean
    Public Property condicionesMontajeAceptadas() As Boolean
        Get
            Return _condicionesMontajeAceptadas
        End Get
        Set(ByVal value As Boolean)
            _condicionesMontajeAceptadas = value
            OnPropertyChanged("condicionesMontajeAceptadas")
        End Set
    End Property
    ''' <summary>
    ''' Kept as text, not Boolean; the class gives no meaning to its values.
    ''' </summary>
    Private _DEBE_RECALCULAR_POR_PROMOCION As String = ""
    Public Property DEBE_RECALCULAR_POR_PROMOCION() As String
        Get
            Return _DEBE_RECALCULAR_POR_PROMOCION
        End Get
        Set(ByVal value As String)
            _DEBE_RECALCULAR_POR_PROMOCION = value
            OnPropertyChanged("DEBE_RECALCULAR_POR_PROMOCION")
        End Set
    End Property
    ''' <summary>
    ''' INFOBONO_OD and INFOBONO_OI are distinct objects created with each order, so writing one
    ''' side never touches the other.
    ''' </summary>
    Private _INFOBONO_OD As New clsZES_INFOBONO
    Public Property INFOBONO_OD() As clsZES_INFOBONO
        Get
            Return _INFOBONO_OD
        End Get
        Set(ByVal value As clsZES_INFOBONO)
            _INFOBONO_OD = value
            OnPropertyChanged("INFOBONO_OD")
        End Set
    End Property
    Private _INFOBONO_OI As New clsZES_INFOBONO
    Public Property INFOBONO_OI() As clsZES_INFOBONO
        Get
            Return _INFOBONO_OI
        End Get
        Set(ByVal value As clsZES_INFOBONO)
            _INFOBONO_OI = value
            OnPropertyChanged("INFOBONO_OI")
        End Set
    End Property
    Private _listPREMIOS_CONSEGUIDOS As New List(Of clsZES_PROM_PREMIOS)
    Public Property listPREMIOS_CONSEGUIDOS() As List(Of clsZES_PROM_PREMIOS)
        Get
            Return _listPREMIOS_CONSEGUIDOS
        End Get
        Set(ByVal value As List(Of clsZES_PROM_PREMIOS))
            _listPREMIOS_CONSEGUIDOS = value
            OnPropertyChanged("listPREMIOS_CONSEGUIDOS")
        End Set
    End Property
    ''' <summary>
    ''' numPedidoRecogidaDestinatario and numPedidoRecogidaSolicitante are separate strings; neither
    ''' is derived from the other or from VBELN.
    ''' </summary>
    Private _numPedidoRecogidaDestinatario As String = ""
    Public Property numPedidoRecogidaDestinatario() As String
        Get
            Return _numPedidoRecogidaDestinatario
        End Get
        Set(ByVal value As String)
            _numPedidoRecogidaDestinatario = value
            OnPropertyChanged("numPedidoRecogidaDestinatario")
        End Set
    End Property
    ''' <summary>
    ''' paso1_bMuestraMensaje and paso1_sMensajeAMostrar are set apart; nothing clears the text when
    ''' the flag goes False.
    ''' </summary>
    Private _paso1_bMuestraBotonAceptar As Boolean
    Public Property paso1_bMuestraBotonAceptar() As Boolean
        Get
            Return _paso1_bMuestraBotonAceptar
        End Get
        Set(ByVal value As Boolean)
            _paso1_bMuestraBotonAceptar = value
            OnPropertyChanged("paso1_bMuestraBotonAceptar")
        End Set
    End Property
    Private _paso1_bMuestraMensaje As Boolean
    Public Property paso1_bMuestraMensaje() As Boolean
        Get
            Return _paso1_bMuestraMensaje
        End Get
        Set(ByVal value As Boolean)
            _paso1_bMuestraMensaje = value
            OnPropertyChanged("paso1_bMuestraMensaje")
        End Set
    End Property
    Private _paso1_sMensajeAMostrar As String = ""
    Public Property paso1_sMensajeAMostrar() As String
        Get
            Return _paso1_sMensajeAMostrar
        End Get
        Set(ByVal value As String)
            _paso1_sMensajeAMostrar = value
            OnPropertyChanged("paso1_sMensajeAMostrar")
        End Set
    End Property
    ''' <summary>
    ''' EDITAR_GRADUACION is stored apart from EDITABLE and starts False; neither follows the other.
    ''' </summary>
    Private _EDITAR_GRADUACION As Boolean
    Public Property EDITAR_GRADUACION() As Boolean
        Get
            Return _EDITAR_GRADUACION
        End Get
        Set(ByVal value As Boolean)
            _EDITAR_GRADUACION = value
            OnPropertyChanged("EDITAR_GRADUACION")
        End Set
    End Property
    Private _OpcionTonoColor As String = ""
    Public Property OpcionTonoColor() As String
        Get
            Return _OpcionTonoColor
        End Get
        Set(ByVal value As String)
            _OpcionTonoColor = value
            OnPropertyChanged("OpcionTonoColor")
        End Set
    End Property
    ''' <summary>
    ''' OpcionTonoColor is its own field and is not written to the eyes, unlike TONO and COLOR.
    ''' </summary>
    Private _OpcionAlturaGradal As String = ""
    Public Property OpcionAlturaGradal() As String
        Get
            Return _OpcionAlturaGradal
        End Get
        Set(ByVal value As String)
            _OpcionAlturaGradal = value
            OnPropertyChanged("OpcionAlturaGradal")
        End Set
    End Property
    ''' <summary>
    ''' Created with the order, so BISEL_ESPECIAL is never Nothing on a fresh object.
    ''' </summary>
    Private _BISEL_ESPECIAL As New clsBisel
    Public Property BISEL_ESPECIAL() As clsBisel
        Get
            Return _BISEL_ESPECIAL
        End Get
        Set(ByVal value As clsBisel)
            _BISEL_ESPECIAL = value
            OnPropertyChanged("BISEL_ESPECIAL")
        End Set
    End Property
    Private _numPedidoRecogidaSolicitante As String = ""
    Public Property numPedidoRecogidaSolicitante() As String
        Get
            Return _numPedidoRecogidaSolicitante
        End Get
        Set(ByVal value As String)
            _numPedidoRecogidaSolicitante = value
            OnPropertyChanged("numPedidoRecogidaSolicitante")
        End Set
    End Property

    ''' <summary>
    ''' Each raise below passes an Object sender into these typed parameters, which Visual Basic
    ''' converts at the call. A handler attached to an object of another type would fail there, so
    ''' each handler must stay on objects of its event's type.
    ''' </summary>
    Public Event datosOjoInCambiados(ByVal sender As clsZES_OJO_INPUT, ByVal e As PropertyChangedEventArgs)
    Public Event datosCabFrmCambiados(ByVal sender As clsZES_CAB_FORMA, ByVal e As PropertyChangedEventArgs)
    Public Event datosCabINCambiados(ByVal sender As clsZES_CAB_INPUT, ByVal e As PropertyChangedEventArgs)

    ''' <summary>
    ''' AsignaHandlers must run after the lists are seeded, as it attaches to the eyes and to the
    ''' first header and frame it finds in them. Called earlier, it would find empty lists and, for
    ''' the eyes, attach only to throwaway blanks.
    ''' </summary>
    Public Sub New()
        ' Right before left, the order completaOjos also keeps. Lookups go by ZOJO, not position,
        ' so the order matters only to code that reads the list by index.
        _listOJOIN.Add(New clsZES_OJO_INPUT With {.ZOJO = "D"})
        _listOJOIN.Add(New clsZES_OJO_INPUT With {.ZOJO = "I"})
        ' Output eyes get their side through their constructor and no change handler.
        _listOJOOUT.Add(New clsZES_OJO_OUTPUT("D"))
        _listOJOOUT.Add(New clsZES_OJO_OUTPUT("I"))
        ' One input header and one frame, each the first element AsignaHandlers attaches to.
        _listCABIN.Add(New clsZES_CAB_INPUT)
        _listCABFRM.Add(New clsZES_CAB_FORMA)
        ' One output header too; CABOUT adds another only if the list is later emptied.
        _listCABOUT.Add(New clsZES_CAB_OUTPUT)
        AsignaHandlers()
    End Sub

    Public ReadOnly Property ojoInDerecho() As clsZES_OJO_INPUT
        Get
            ' Find returns the first element with that ZOJO, so of two right eyes only the first
            ' is seen and given a handler. With no match, or a Nothing list, each read builds a
            ' new blank, so two reads return different objects and writes to either are lost.
            Return If(_listOJOIN?.Find(Function(o) o.ZOJO = "D"), New clsZES_OJO_INPUT With {.ZOJO = "D"})
        End Get
    End Property
    Public ReadOnly Property ojoInIzquierdo() As clsZES_OJO_INPUT
        Get
            Return If(_listOJOIN?.Find(Function(o) o.ZOJO = "I"), New clsZES_OJO_INPUT With {.ZOJO = "I"})
        End Get
    End Property
    Private ReadOnly Property ojoColoracion() As clsZES_OJO_INPUT
        Get
            ' A worked case: a right eye with empty JER_EDI_INET and a left eye naming a lens
            ' gives the left eye. Both eyes naming lenses, or both empty, gives the right eye.
            Return If(String.IsNullOrEmpty(ojoInDerecho.JER_EDI_INET) AndAlso Not String.IsNullOrEmpty(ojoInIzquierdo.JER_EDI_INET), ojoInIzquierdo, ojoInDerecho)
        End Get
    End Property
    ''' <summary>
    ''' Gives an order of one eye (one sent from the basket) the other input eye in its list with its
    ''' change handler, so what the order tab types for it is kept, shown and sent. The eye is blank but
    ''' for the pair's FOTOCROMICO, COLORACION, COLOR and TONO, taken from the eye the order holds
    ''' before it joins the list. The order tab calls it on every order it loads (ViewModelPedido.CargaPedido).
    ''' </summary>
    Public Sub completaOjos()
        ' On a Nothing list the method works on a new one, which the final assignment makes the
        ' order's list.
        Dim lista As List(Of clsZES_OJO_INPUT) = If(_listOJOIN, New List(Of clsZES_OJO_INPUT))
        ' The colouring source is taken before any eye is added: the first eye held, or a blank
        ' when the list is empty, in which case both new eyes get the blank's colouring. Example:
        ' a list holding only a left eye with COLOR set gives a new right eye with that COLOR.
        Dim oOtro As clsZES_OJO_INPUT = If(lista.FirstOrDefault(), New clsZES_OJO_INPUT)
        ' nuevo builds an eye of the given side carrying oOtro's four colouring fields and nothing
        ' else; every other field starts as the type leaves it.
        Dim nuevo = Function(sOjo As String) New clsZES_OJO_INPUT With {.ZOJO = sOjo, .FOTOCROMICO = oOtro.FOTOCROMICO, .COLORACION = oOtro.COLORACION, .COLOR = oOtro.COLOR, .TONO = oOtro.TONO}
        ' The right eye goes to the front and the left to the end, matching the constructor's
        ' right-then-left order; an eye already present is kept untouched.
        If Not lista.Exists(Function(o) o.ZOJO = "D") Then lista.Insert(0, nuevo("D"))
        If Not lista.Exists(Function(o) o.ZOJO = "I") Then lista.Add(nuevo("I"))
        ' The assignment goes through listOJOIN even when lista is the list already held, so the
        ' eyes are re-handled and listOJOIN is announced. In that case QuitaHandlers already sees
        ' the new eye, whose RemoveHandler does nothing, and AsignaHandlers then gives every eye
        ' one handler. Skipping the assignment would leave the new eye without one.
        listOJOIN = lista
    End Sub
    Public ReadOnly Property ojoOutDerecho() As clsZES_OJO_OUTPUT
        Get
            ' Unlike the input eyes, a missing output eye reads as Nothing, not a blank, so
            ' callers such as preparaFormas must test for it.
            If _listOJOOUT Is Nothing Then Return Nothing
            Return _listOJOOUT.Find(Function(o) o.ZOJO = "D")
        End Get
    End Property
    Public ReadOnly Property ojoOutIzquierdo() As clsZES_OJO_OUTPUT
        Get
            If _listOJOOUT Is Nothing Then Return Nothing
            Return _listOJOOUT.Find(Function(o) o.ZOJO = "I")
        End Get
    End Property
    Public ReadOnly Property CABIN() As clsZES_CAB_INPUT
        Get
            ' Reading CABIN has a side effect: on an empty list it adds a header and attaches its
            ' handler. That header is then written through xmlCABIN and detached by the next list
            ' setter like any first header. A Nothing list yields Nothing and is left as it is.
            If _listCABIN Is Nothing Then Return Nothing
            If _listCABIN.Count = 0 Then
                _listCABIN.Add(New clsZES_CAB_INPUT)
                AddHandler _listCABIN(0).PropertyChanged, AddressOf cabINChange
            End If
            Return _listCABIN(0)
        End Get
    End Property
    Public ReadOnly Property CABFRM() As clsZES_CAB_FORMA
        Get
            ' Same rule for the frame, with datosCabFrmCambiados.
            If _listCABFRM Is Nothing Then Return Nothing
            If _listCABFRM.Count = 0 Then
                _listCABFRM.Add(New clsZES_CAB_FORMA)
                AddHandler _listCABFRM(0).PropertyChanged, AddressOf cabfrmChange
            End If
            Return _listCABFRM(0)
        End Get
    End Property
    Public ReadOnly Property CABOUT() As clsZES_CAB_OUTPUT
        Get
            If _listCABOUT Is Nothing Then Return Nothing
            ' The output header added here gets no handler, as no output header has one.
            If _listCABOUT.Count = 0 Then _listCABOUT.Add(New clsZES_CAB_OUTPUT)
            Return _listCABOUT(0)
        End Get
    End Property

    ''' <summary>
    ''' True when neither eye names a lens, so the order carries only clips.
    ''' </summary>
    Public ReadOnly Property NoHayLentes() As Boolean
        Get
            Return String.IsNullOrEmpty(ojoInDerecho.JER_EDI_INET) AndAlso String.IsNullOrEmpty(ojoInIzquierdo.JER_EDI_INET)
        End Get
    End Property
    ''' <summary>
    ''' Same ten-digit padding as clsOferta.CLIENTESAP; keep them in step.
    ''' </summary>
    Public ReadOnly Property CLIENTESAP() As String
        Get
            ' Val reads the leading number. "12345" gives 12345, so the result is "0000012345";
            ' "12A" gives 12 and pads to "000000012A". Text with no leading digits, or "0", gives
            ' 0 and is returned unchanged. Right keeps the last ten characters, so a value longer
            ' than ten loses its leading characters.
            If Val(_CLIENTE) > 0 Then
                Return Right(StrDup(10, "0") & _CLIENTE, 10)
            Else
                Return _CLIENTE
            End If
        End Get
    End Property

    ''' <summary>
    ''' Passes the changes of the current eyes, header and frame on through the datos*Cambiados
    ''' events. A list setter detaches the elements it replaces first (QuitaHandlers). The header and
    ''' frame are read from their lists, so a serializer setting an empty list gets none added.
    ''' </summary>
    Private Sub AsignaHandlers()
        ' Adds without checking, so a second call without QuitaHandlers in between would attach
        ' twice and each change would raise its event twice. The constructor calls it once, and
        ' the listCABIN, listCABFRM and listOJOIN setters pair it with QuitaHandlers.
        AddHandler ojoInDerecho.PropertyChanged, AddressOf ojoInDChange
        AddHandler ojoInIzquierdo.PropertyChanged, AddressOf ojoInIChange
        ' With a Nothing list, ?.Count is Nothing and the comparison gives Nothing, which If
        ' treats as False, so no handler is added and nothing throws.
        If _listCABFRM?.Count > 0 Then AddHandler _listCABFRM(0).PropertyChanged, AddressOf cabfrmChange
        If _listCABIN?.Count > 0 Then AddHandler _listCABIN(0).PropertyChanged, AddressOf cabINChange
    End Sub
    Private Sub QuitaHandlers()
        ' RemoveHandler on an object that never had this handler does nothing, so detaching from a
        ' blank eye or from a first element without a handler has no effect.
        RemoveHandler ojoInDerecho.PropertyChanged, AddressOf ojoInDChange
        RemoveHandler ojoInIzquierdo.PropertyChanged, AddressOf ojoInIChange
        If _listCABFRM?.Count > 0 Then RemoveHandler _listCABFRM(0).PropertyChanged, AddressOf cabfrmChange
        If _listCABIN?.Count > 0 Then RemoveHandler _listCABIN(0).PropertyChanged, AddressOf cabINChange
    End Sub

    ''' <summary>
    ''' ojoInDChange and ojoInIChange raise the same event, so listeners tell the eyes apart only
    ''' through the sender. Both are Public, and attaching them elsewhere would forward that
    ''' object's changes too.
    ''' </summary>
    Public Sub ojoInDChange(ByVal sender As Object, ByVal e As PropertyChangedEventArgs)
        RaiseEvent datosOjoInCambiados(sender, e)
    End Sub
    Public Sub ojoInIChange(ByVal sender As Object, ByVal e As PropertyChangedEventArgs)
        RaiseEvent datosOjoInCambiados(sender, e)
    End Sub
    ''' <summary>
    ''' cabfrmChange and cabINChange forward the changes of the first frame and the first header;
    ''' nothing forwards changes of later elements in those lists.
    ''' </summary>
    Public Sub cabfrmChange(ByVal sender As Object, ByVal e As PropertyChangedEventArgs)
        RaiseEvent datosCabFrmCambiados(sender, e)
    End Sub
    Public Sub cabINChange(ByVal sender As Object, ByVal e As PropertyChangedEventArgs)
        RaiseEvent datosCabINCambiados(sender, e)
    End Sub

    ''' <summary>
    ''' Fills the shapes the lens drawing reads from listFORMAS: each shape goes to the eye its
    ''' LENTE names ("D" right, any other left) and to FormaR, S, E, M or N after its TIPOPUNTOS.
    ''' F1 and F2 come from the output eyes. Shapes the list does not hold keep their value.
    ''' </summary>
    Public Sub preparaFormas()
        ' A Nothing listFORMAS makes For Each throw; an empty one leaves every Forma member
        ' unchanged.
        For Each forma As clsZFORMAS In _listFORMAS
            ' Any LENTE other than "D", including empty or Nothing, counts as left.
            Dim bDerecho As Boolean = (forma.LENTE = "D")
            ' Two shapes with the same eye and TIPOPUNTOS leave the later one's PUNTOS, and a
            ' TIPOPUNTOS outside R, S, E, M and N is skipped. Example: rows (D, R, a) then (D, R,
            ' b) leave FormaROD as b.
            Select Case forma.TIPOPUNTOS
                Case "R"
                    If bDerecho Then FormaROD = forma.PUNTOS Else FormaROI = forma.PUNTOS
                Case "S"
                    If bDerecho Then FormaSOD = forma.PUNTOS Else FormaSOI = forma.PUNTOS
                Case "E"
                    If bDerecho Then FormaEOD = forma.PUNTOS Else FormaEOI = forma.PUNTOS
                Case "M"
                    If bDerecho Then FormaMOD = forma.PUNTOS Else FormaMOI = forma.PUNTOS
                Case "N"
                    If bDerecho Then FormaNOD = forma.PUNTOS Else FormaNOI = forma.PUNTOS
            End Select
        Next
        ' Each read of ojoOutDerecho searches the list again, and both F values are written only
        ' when that eye exists; otherwise F1OD and F2OD keep what they held.
        If ojoOutDerecho IsNot Nothing Then
            F1OD = ojoOutDerecho.F1
            F2OD = ojoOutDerecho.F2
        End If
        If ojoOutIzquierdo IsNot Nothing Then
            F1OI = ojoOutIzquierdo.F1
            F2OI = ojoOutIzquierdo.F2
        End If
    End Sub

End Class
End Namespace
