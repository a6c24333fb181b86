Namespace Estructuras
''' <summary>
''' Every setter stores the value and then calls the inherited OnPropertyChanged with the property's
''' name as a literal string. The call is unconditional, so assigning an unchanged value still
''' notifies, and renaming a property means renaming its string too. All values are held as text;
''' none is parsed, converted or range-checked in this class.
''' </summary>
Public Class clsZES_OJO_INPUT
    Inherits Bindable

    ''' <summary>
    ''' Each backing field starts as "" rather than Nothing, so a new instance reads as empty
    ''' strings everywhere. Because of this, ConSigno returns "" for an unset sphere or cylinder
    ''' instead of Nothing.
    ''' </summary>
    Private _ZOJO As String = ""
    Public Property ZOJO() As String
        Get
            Return _ZOJO
        End Get
        Set(ByVal value As String)
            _ZOJO = value
            OnPropertyChanged("ZOJO")
        End Set
    End Property
    Private _JER_EDI_INET As String = ""
    Public Property JER_EDI_INET() As String
        Get
            Return _JER_EDI_INET
        End Get
        Set(ByVal value As String)
            _JER_EDI_INET = value
            OnPropertyChanged("JER_EDI_INET")
        End Set
    End Property
    Private _DIAMETRO As String = ""
    Public Property DIAMETRO() As String
        Get
            Return _DIAMETRO
        End Get
        Set(ByVal value As String)
            _DIAMETRO = value
            OnPropertyChanged("DIAMETRO")
        End Set
    End Property
    ''' <summary>
    ''' SIGNO_ESF and ESFERA are also written by the ESFERA_CON_SIGNO setter, which assigns these
    ''' backing fields directly. A change made that way skips these setters, so no "SIGNO_ESF" or
    ''' "ESFERA" notification is raised for it.
    ''' </summary>
    Private _SIGNO_ESF As String = ""
    Public Property SIGNO_ESF() As String
        Get
            Return _SIGNO_ESF
        End Get
        Set(ByVal value As String)
            _SIGNO_ESF = value
            OnPropertyChanged("SIGNO_ESF")
        End Set
    End Property
    ''' <summary>
    ''' Setting ESFERA here raises only "ESFERA", not "ESFERA_CON_SIGNO", even though the combined
    ''' getter reads this field.
    ''' </summary>
    Private _ESFERA As String = ""
    Public Property ESFERA() As String
        Get
            Return _ESFERA
        End Get
        Set(ByVal value As String)
            _ESFERA = value
            OnPropertyChanged("ESFERA")
        End Set
    End Property
    ''' <summary>
    ''' Same pairing as SIGNO_ESF and ESFERA: these two fields back CILINDRO_CON_SIGNO, whose setter
    ''' bypasses these setters and raises only its own name.
    ''' </summary>
    Private _SIGNO_CIL As String = ""
    Public Property SIGNO_CIL() As String
        Get
            Return _SIGNO_CIL
        End Get
        Set(ByVal value As String)
            _SIGNO_CIL = value
            OnPropertyChanged("SIGNO_CIL")
        End Set
    End Property
    Private _CILINDRO As String = ""
    Public Property CILINDRO() As String
        Get
            Return _CILINDRO
        End Get
        Set(ByVal value As String)
            _CILINDRO = value
            OnPropertyChanged("CILINDRO")
        End Set
    End Property
    ''' <summary>
    ''' EJE and ADICION have no sign companion field. Each is stored exactly as given, including any
    ''' leading "+" or "-" the caller passes.
    ''' </summary>
    Private _EJE As String = ""
    Public Property EJE() As String
        Get
            Return _EJE
        End Get
        Set(ByVal value As String)
            _EJE = value
            OnPropertyChanged("EJE")
        End Set
    End Property
    Private _ADICION As String = ""
    Public Property ADICION() As String
        Get
            Return _ADICION
        End Get
        Set(ByVal value As String)
            _ADICION = value
            OnPropertyChanged("ADICION")
        End Set
    End Property
    ''' <summary>
    ''' SOLO_INFOR, SOLO_STOCK and FOTOCROMICO are typed String like everything else. The class
    ''' accepts any text for them, so the set of meaningful values is whatever callers agree on.
    ''' </summary>
    Private _SOLO_INFOR As String = ""
    Public Property SOLO_INFOR() As String
        Get
            Return _SOLO_INFOR
        End Get
        Set(ByVal value As String)
            _SOLO_INFOR = value
            OnPropertyChanged("SOLO_INFOR")
        End Set
    End Property
    Private _SOLO_STOCK As String = ""
    Public Property SOLO_STOCK() As String
        Get
            Return _SOLO_STOCK
        End Get
        Set(ByVal value As String)
            _SOLO_STOCK = value
            OnPropertyChanged("SOLO_STOCK")
        End Set
    End Property
    Private _FOTOCROMICO As String = ""
    Public Property FOTOCROMICO() As String
        Get
            Return _FOTOCROMICO
        End Get
        Set(ByVal value As String)
            _FOTOCROMICO = value
            OnPropertyChanged("FOTOCROMICO")
        End Set
    End Property
    Private _FOCO_MATERIAL As String = ""
    Public Property FOCO_MATERIAL() As String
        Get
            Return _FOCO_MATERIAL
        End Get
        Set(ByVal value As String)
            _FOCO_MATERIAL = value
            OnPropertyChanged("FOCO_MATERIAL")
        End Set
    End Property
    Private _IND_REF As String = ""
    Public Property IND_REF() As String
        Get
            Return _IND_REF
        End Get
        Set(ByVal value As String)
            _IND_REF = value
            OnPropertyChanged("IND_REF")
        End Set
    End Property
    Private _COLORACION As String = ""
    Public Property COLORACION() As String
        Get
            Return _COLORACION
        End Get
        Set(ByVal value As String)
            _COLORACION = value
            OnPropertyChanged("COLORACION")
        End Set
    End Property
    Private _COLOR As String = ""
    Public Property COLOR() As String
        Get
            Return _COLOR
        End Get
        Set(ByVal value As String)
            _COLOR = value
            OnPropertyChanged("COLOR")
        End Set
    End Property
    Private _TONO As String = ""
    Public Property TONO() As String
        Get
            Return _TONO
        End Get
        Set(ByVal value As String)
            _TONO = value
            OnPropertyChanged("TONO")
        End Set
    End Property
    ''' <summary>
    ''' TRATAM1 and TRATAM2 are two separate slots. Nothing here orders them, requires one before
    ''' the other, or rejects the same value in both.
    ''' </summary>
    Private _TRATAM1 As String = ""
    Public Property TRATAM1() As String
        Get
            Return _TRATAM1
        End Get
        Set(ByVal value As String)
            _TRATAM1 = value
            OnPropertyChanged("TRATAM1")
        End Set
    End Property
    Private _TRATAM2 As String = ""
    Public Property TRATAM2() As String
        Get
            Return _TRATAM2
        End Get
        Set(ByVal value As String)
            _TRATAM2 = value
            OnPropertyChanged("TRATAM2")
        End Set
    End Property
    ''' <summary>
    ''' ALT_ARO, DIST_NP and the distance fields below are stored as text in whatever format the
    ''' caller supplies; no unit or decimal separator is imposed here.
    ''' </summary>
    Private _ALT_ARO As String = ""
    Public Property ALT_ARO() As String
        Get
            Return _ALT_ARO
        End Get
        Set(ByVal value As String)
            _ALT_ARO = value
            OnPropertyChanged("ALT_ARO")
        End Set
    End Property
    Private _DIST_NP As String = ""
    Public Property DIST_NP() As String
        Get
            Return _DIST_NP
        End Get
        Set(ByVal value As String)
            _DIST_NP = value
            OnPropertyChanged("DIST_NP")
        End Set
    End Property
    ''' <summary>
    ''' GARANTIA_NOM and GARANTIA_1AP are independent. Setting one neither clears nor fills the
    ''' other.
    ''' </summary>
    Private _GARANTIA_NOM As String = ""
    Public Property GARANTIA_NOM() As String
        Get
            Return _GARANTIA_NOM
        End Get
        Set(ByVal value As String)
            _GARANTIA_NOM = value
            OnPropertyChanged("GARANTIA_NOM")
        End Set
    End Property
    Private _GARANTIA_1AP As String = ""
    Public Property GARANTIA_1AP() As String
        Get
            Return _GARANTIA_1AP
        End Get
        Set(ByVal value As String)
            _GARANTIA_1AP = value
            OnPropertyChanged("GARANTIA_1AP")
        End Set
    End Property
    Private _VMAP As String = ""
    Public Property VMAP() As String
        Get
            Return _VMAP
        End Get
        Set(ByVal value As String)
            _VMAP = value
            OnPropertyChanged("VMAP")
        End Set
    End Property
    Private _INICIALES As String = ""
    Public Property INICIALES() As String
        Get
            Return _INICIALES
        End Get
        Set(ByVal value As String)
            _INICIALES = value
            OnPropertyChanged("INICIALES")
        End Set
    End Property
    ''' <summary>
    ''' FFW_MIN and FFW_MAX are stored independently. No check keeps the first at or below the
    ''' second, or requires both to be set together.
    ''' </summary>
    Private _FFW_MIN As String = ""
    Public Property FFW_MIN() As String
        Get
            Return _FFW_MIN
        End Get
        Set(ByVal value As String)
            _FFW_MIN = value
            OnPropertyChanged("FFW_MIN")
        End Set
    End Property
    Private _FFW_MAX As String = ""
    Public Property FFW_MAX() As String
        Get
            Return _FFW_MAX
        End Get
        Set(ByVal value As String)
            _FFW_MAX = value
            OnPropertyChanged("FFW_MAX")
        End Set
    End Property
    Private _GRAD_ENVOLV As String = ""
    Public Property GRAD_ENVOLV() As String
        Get
            Return _GRAD_ENVOLV
        End Get
        Set(ByVal value As String)
            _GRAD_ENVOLV = value
            OnPropertyChanged("GRAD_ENVOLV")
        End Set
    End Property
    Private _GRAD_PANTOS As String = ""
    Public Property GRAD_PANTOS() As String
        Get
            Return _GRAD_PANTOS
        End Get
        Set(ByVal value As String)
            _GRAD_PANTOS = value
            OnPropertyChanged("GRAD_PANTOS")
        End Set
    End Property
    Private _DIST_VERT As String = ""
    Public Property DIST_VERT() As String
        Get
            Return _DIST_VERT
        End Get
        Set(ByVal value As String)
            _DIST_VERT = value
            OnPropertyChanged("DIST_VERT")
        End Set
    End Property
    Private _DIST_TRAB As String = ""
    Public Property DIST_TRAB() As String
        Get
            Return _DIST_TRAB
        End Get
        Set(ByVal value As String)
            _DIST_TRAB = value
            OnPropertyChanged("DIST_TRAB")
        End Set
    End Property
    Private _COTA_DESN As String = ""
    Public Property COTA_DESN() As String
        Get
            Return _COTA_DESN
        End Get
        Set(ByVal value As String)
            _COTA_DESN = value
            OnPropertyChanged("COTA_DESN")
        End Set
    End Property
    ''' <summary>
    ''' The PR1 and PR2 groups (BASE, DIOP, GRAD) are three independent fields each. Setting one
    ''' neither clears nor validates the others in its group, and the two groups never copy into
    ''' each other.
    ''' </summary>
    Private _BASE_PR1 As String = ""
    Public Property BASE_PR1() As String
        Get
            Return _BASE_PR1
        End Get
        Set(ByVal value As String)
            _BASE_PR1 = value
            OnPropertyChanged("BASE_PR1")
        End Set
    End Property
    Private _DIOP_PR1 As String = ""
    Public Property DIOP_PR1() As String
        Get
            Return _DIOP_PR1
        End Get
        Set(ByVal value As String)
            _DIOP_PR1 = value
            OnPropertyChanged("DIOP_PR1")
        End Set
    End Property
    Private _GRAD_PR1 As String = ""
    Public Property GRAD_PR1() As String
        Get
            Return _GRAD_PR1
        End Get
        Set(ByVal value As String)
            _GRAD_PR1 = value
            OnPropertyChanged("GRAD_PR1")
        End Set
    End Property
    Private _BASE_PR2 As String = ""
    Public Property BASE_PR2() As String
        Get
            Return _BASE_PR2
        End Get
        Set(ByVal value As String)
            _BASE_PR2 = value
            OnPropertyChanged("BASE_PR2")
        End Set
    End Property
    Private _DIOP_PR2 As String = ""
    Public Property DIOP_PR2() As String
        Get
            Return _DIOP_PR2
        End Get
        Set(ByVal value As String)
            _DIOP_PR2 = value
            OnPropertyChanged("DIOP_PR2")
        End Set
    End Property
    Private _GRAD_PR2 As String = ""
    Public Property GRAD_PR2() As String
        Get
            Return _GRAD_PR2
        End Get
        Set(ByVal value As String)
            _GRAD_PR2 = value
            OnPropertyChanged("GRAD_PR2")
        End Set
    End Property
    ''' <summary>
    ''' PRECALIBRADO and the thickness fields after it are plain text with no link to DIAMETRO or
    ''' CALIBRE; no consistency between them is enforced here.
    ''' </summary>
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
    Private _ESP_BORDE As String = ""
    Public Property ESP_BORDE() As String
        Get
            Return _ESP_BORDE
        End Get
        Set(ByVal value As String)
            _ESP_BORDE = value
            OnPropertyChanged("ESP_BORDE")
        End Set
    End Property
    Private _ESP_CENTRO As String = ""
    Public Property ESP_CENTRO() As String
        Get
            Return _ESP_CENTRO
        End Get
        Set(ByVal value As String)
            _ESP_CENTRO = value
            OnPropertyChanged("ESP_CENTRO")
        End Set
    End Property
    Private _CALIBRE As String = ""
    Public Property CALIBRE() As String
        Get
            Return _CALIBRE
        End Get
        Set(ByVal value As String)
            _CALIBRE = value
            OnPropertyChanged("CALIBRE")
        End Set
    End Property
    Private _PUENTE As String = ""
    Public Property PUENTE() As String
        Get
            Return _PUENTE
        End Get
        Set(ByVal value As String)
            _PUENTE = value
            OnPropertyChanged("PUENTE")
        End Set
    End Property
    ''' <summary>
    ''' PUENTEORIG is its own field: setting PUENTE leaves it untouched, so any copy between the two
    ''' must be done by the caller.
    ''' </summary>
    Private _PUENTEORIG As String = ""
    Public Property PUENTEORIG() As String
        Get
            Return _PUENTEORIG
        End Get
        Set(ByVal value As String)
            _PUENTEORIG = value
            OnPropertyChanged("PUENTEORIG")
        End Set
    End Property
    Private _INSET0 As String = ""
    Public Property INSET0() As String
        Get
            Return _INSET0
        End Get
        Set(ByVal value As String)
            _INSET0 = value
            OnPropertyChanged("INSET0")
        End Set
    End Property
    Private _ALT_PAS As String = ""
    Public Property ALT_PAS() As String
        Get
            Return _ALT_PAS
        End Get
        Set(ByVal value As String)
            _ALT_PAS = value
            OnPropertyChanged("ALT_PAS")
        End Set
    End Property
    ''' <summary>
    ''' The ST_FFS fields and MT_FFS have no link in this class. Each setter touches only its own
    ''' field and raises only its own name.
    ''' </summary>
    Private _ST_FFS_FRNT As String = ""
    Public Property ST_FFS_FRNT() As String
        Get
            Return _ST_FFS_FRNT
        End Get
        Set(ByVal value As String)
            _ST_FFS_FRNT = value
            OnPropertyChanged("ST_FFS_FRNT")
        End Set
    End Property
    Private _ST_FFS_DIA As String = ""
    Public Property ST_FFS_DIA() As String
        Get
            Return _ST_FFS_DIA
        End Get
        Set(ByVal value As String)
            _ST_FFS_DIA = value
            OnPropertyChanged("ST_FFS_DIA")
        End Set
    End Property
    Private _ST_FFS_BCTHK As String = ""
    Public Property ST_FFS_BCTHK() As String
        Get
            Return _ST_FFS_BCTHK
        End Get
        Set(ByVal value As String)
            _ST_FFS_BCTHK = value
            OnPropertyChanged("ST_FFS_BCTHK")
        End Set
    End Property
    Private _ST_FFS_BACK As String = ""
    Public Property ST_FFS_BACK() As String
        Get
            Return _ST_FFS_BACK
        End Get
        Set(ByVal value As String)
            _ST_FFS_BACK = value
            OnPropertyChanged("ST_FFS_BACK")
        End Set
    End Property
    Private _ST_FFS As String = ""
    Public Property ST_FFS() As String
        Get
            Return _ST_FFS
        End Get
        Set(ByVal value As String)
            _ST_FFS = value
            OnPropertyChanged("ST_FFS")
        End Set
    End Property
    Private _ST_FFS_FABRICANTE As String = ""
    Public Property ST_FFS_FABRICANTE() As String
        Get
            Return _ST_FFS_FABRICANTE
        End Get
        Set(ByVal value As String)
            _ST_FFS_FABRICANTE = value
            OnPropertyChanged("ST_FFS_FABRICANTE")
        End Set
    End Property
    Private _ST_FFS_DESCRIPCION As String = ""
    Public Property ST_FFS_DESCRIPCION() As String
        Get
            Return _ST_FFS_DESCRIPCION
        End Get
        Set(ByVal value As String)
            _ST_FFS_DESCRIPCION = value
            OnPropertyChanged("ST_FFS_DESCRIPCION")
        End Set
    End Property
    Private _MT_FFS As String = ""
    Public Property MT_FFS() As String
        Get
            Return _MT_FFS
        End Get
        Set(ByVal value As String)
            _MT_FFS = value
            OnPropertyChanged("MT_FFS")
        End Set
    End Property
    Private _BASE_AD As String = ""
    Public Property BASE_AD() As String
        Get
            Return _BASE_AD
        End Get
        Set(ByVal value As String)
            _BASE_AD = value
            OnPropertyChanged("BASE_AD")
        End Set
    End Property
    Private _RAWMATERIAL As String = ""
    Public Property RAWMATERIAL() As String
        Get
            Return _RAWMATERIAL
        End Get
        Set(ByVal value As String)
            _RAWMATERIAL = value
            OnPropertyChanged("RAWMATERIAL")
        End Set
    End Property
    ''' <summary>
    ''' BASE is separate from BASE_PR1, BASE_PR2 and BASE_AD; none of the setters copies a value
    ''' between them.
    ''' </summary>
    Private _BASE As String = ""
    Public Property BASE() As String
        Get
            Return _BASE
        End Get
        Set(ByVal value As String)
            _BASE = value
            OnPropertyChanged("BASE")
        End Set
    End Property
    Private _CVITA As String = ""
    Public Property CVITA() As String
        Get
            Return _CVITA
        End Get
        Set(ByVal value As String)
            _CVITA = value
            OnPropertyChanged("CVITA")
        End Set
    End Property
    Private _ISOTIPO As String = ""
    Public Property ISOTIPO() As String
        Get
            Return _ISOTIPO
        End Get
        Set(ByVal value As String)
            _ISOTIPO = value
            OnPropertyChanged("ISOTIPO")
        End Set
    End Property
    ''' <summary>
    ''' Last stored field; like the others, it starts as "" and notifies under its own name on every
    ''' assignment.
    ''' </summary>
    Private _CALURA As String = ""
    Public Property CALURA() As String
        Get
            Return _CALURA
        End Get
        Set(ByVal value As String)
            _CALURA = value
            OnPropertyChanged("CALURA")
        End Set
    End Property
    ''' <summary>
    ''' Sphere as one signed text, e.g. "-1.25": SIGNO_ESF followed by ESFERA. Setting it splits a
    ''' leading "+" or "-" into SIGNO_ESF ("+" when the text has none) and the rest into ESFERA.
    ''' </summary>
    Public Property ESFERA_CON_SIGNO() As String
        Get
            ' Returns SIGNO_ESF followed by ESFERA, or ESFERA unchanged when it is empty or
            ' Nothing. For example, "-" and "1.25" give "-1.25", while "-" with "" gives "".
            Return ConSigno(_SIGNO_ESF, _ESFERA)
        End Get
        Set(ByVal value As String)
            ' Passes the backing fields ByRef so that SeparaSigno writes both in one call. Because
            ' the property setters are skipped, only the notification on the next line is raised.
            SeparaSigno(value, _SIGNO_ESF, _ESFERA)
            ' Only "ESFERA_CON_SIGNO" is raised, so anything watching SIGNO_ESF or ESFERA
            ' separately is not told about this change.
            OnPropertyChanged("ESFERA_CON_SIGNO")
        End Set
    End Property
    ''' <summary>
    ''' Cylinder as one signed text: SIGNO_CIL followed by CILINDRO, split the same way.
    ''' </summary>
    Public Property CILINDRO_CON_SIGNO() As String
        Get
            ' Follows the same rule as the sphere getter: an empty CILINDRO hides SIGNO_CIL, so
            ' "+" with "" reads as "".
            Return ConSigno(_SIGNO_CIL, _CILINDRO)
        End Get
        Set(ByVal value As String)
            ' Writes _SIGNO_CIL and _CILINDRO directly, so neither SIGNO_CIL nor CILINDRO raises
            ' its own notification here.
            SeparaSigno(value, _SIGNO_CIL, _CILINDRO)
            OnPropertyChanged("CILINDRO_CON_SIGNO")
        End Set
    End Property

    ''' <summary>
    ''' Shared by both combined getters. The sign is prepended only when there is a value, so a
    ''' leftover sign never appears on its own; a Nothing value is returned as Nothing.
    ''' </summary>
    Private Shared Function ConSigno(ByVal sSigno As String, ByVal sValor As String) As String
        If String.IsNullOrEmpty(sValor) Then Return sValor
        Return sSigno & sValor
    End Function

    ''' <summary>
    ''' Splits typed text into sign and value and writes both through ByRef, so the caller's two
    ''' fields always change together, even on empty input.
    ''' </summary>
    Private Shared Sub SeparaSigno(ByVal sTexto As String, ByRef sSigno As String, ByRef sValor As String)
        ' Concatenating with "" turns Nothing into "" before Trim, so Nothing input is handled
        ' like an empty string instead of throwing.
        sTexto = ("" & sTexto).Trim
        ' Empty or all-space input clears both sign and value, which makes the combined getter
        ' return "".
        If sTexto = "" Then
            sSigno = ""
            sValor = ""
        ElseIf sTexto.StartsWith("-") Or sTexto.StartsWith("+") Then
            sSigno = sTexto.Substring(0, 1)
            sValor = sTexto.Substring(1).Trim
        Else
            ' Unsigned text gets "+", so setting "1.25" reads back as "+1.25". The text is not
            ' checked as a number, so "abc" becomes "+" and "abc".
            sSigno = "+"
            sValor = sTexto
        End If
    End Sub

End Class
End Namespace
