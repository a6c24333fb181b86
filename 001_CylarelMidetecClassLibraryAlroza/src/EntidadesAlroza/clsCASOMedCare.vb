Imports System.ComponentModel

Namespace EntidadesAlroza

    ''' <summary>
    ''' Bindable record of one screening case. Every setter raises PropertyChanged with its own
    ''' name, so bound views refresh on any assignment, even when the value is unchanged.
    ''' </summary>
    Public Class clsCASOMedCare
        Inherits Bindable

        ' 22/2/2012 Variables para los resultados del informe medCare Visión Control VC_XA
        Private _sCODIGO_PACIENTE As String
        ''' <summary>
        ''' Like the other case codes, this is plain text with no format or length check.
        ''' InicializaCaso sets it to an empty string during construction, so an unset client code
        ''' reads as "" and not Nothing.
        ''' </summary>
        Private _sCODIGO_CLIENTE As String
        ''' <summary>
        ''' The patient, client and file codes are independent fields. No setter checks one against
        ''' another or derives one from another, so callers must keep the three consistent
        ''' themselves.
        ''' </summary>
        Private _sCODIGO_EXPEDIENTE As String

        ''' <summary>
        ''' The field starts as Nothing. The constructor then calls InicializaCaso, which stores
        ''' "H", so a new case reads "H" until a caller assigns something else. No setter restricts
        ''' it to particular letters.
        ''' </summary>
        Private _sGenero As String
        ''' <summary>
        ''' Age is kept as a string, so comparing or sorting these values works on text. For
        ''' example, "9" sorts after "10" because "9" is greater than "1". Convert the value before
        ''' doing arithmetic or range checks.
        ''' </summary>
        Private _sEdad As String

        ''' <summary>
        ''' The four OD results and the four OI results below mirror each other one for one, paired
        ''' by their number. InicializaCaso resets all eight to empty strings.
        ''' </summary>
        Private _sResultado1OD As String '/es la redondez ,
        Private _sResultado2OD As String '/ limite de tolerancia ,
        Private _sResultado3OD As String '/ Modo de corrección (Optometria ) ,
        Private _sResultado4OD As String '/ Limite de corrección (Optometria ) ,

        ''' <summary>
        ''' Same layout as the OD block above. Keep the two blocks in step when adding a result,
        ''' because InicializaCaso lists each eye's fields by name.
        ''' </summary>
        Private _sResultado1OI As String '/es la redondez ,
        Private _sResultado2OI As String '/ limite de tolerancia ,
        Private _sResultado3OI As String '/ Modo de corrección (Optometria ) ,
        Private _sResultado4OI As String '/ Limite de corrección (Optometria ) ,

        ' Otros hallazgos
        Private _sOtrosHallazgosOD As String '/ si o no
        ''' <summary>
        ''' The yes-or-no values noted beside these two fields are not enforced. Any string,
        ''' including Nothing, can be stored and is read back unchanged.
        ''' </summary>
        Private _sOtrosHallazgosOI As String '/ si o no

        ''' <summary>
        ''' This single free-text field is separate from sRecomendacion1 to sRecomendacion4 and
        ''' sOtrasRecomendaciones further down. InicializaCaso clears this one and leaves those
        ''' others untouched.
        ''' </summary>
        Private _sRecomendaciones As String

        ''' <summary>
        ''' These initialisers repeat the defaults that InicializaCaso sets, so the two must be
        ''' changed together.
        ''' </summary>
        Private _sTipoDiagnostico As String = "P" 'G=General ,P=Patologico

        ''' <summary>
        ''' The service codes are stored as strings, not numbers, and no setter checks them. A value
        ''' such as "01" or "6" is kept exactly as given and will not equal "1".
        ''' </summary>
        Private _sTipoServicio As String = "1" ' 1.esencial, 2.avanzada, 3.premium, 4.VS1, 5.Mydriatic3

        ''' <summary>
        ''' Stored as given; the getter turns Nothing into "". Nothing in this class opens, checks
        ''' or lists the file it may name.
        ''' </summary>
        Private _sFicheroImagenes As String

        ''' <summary>
        ''' Held as free text with no lookup or validation. InicializaCaso sets it to "", so an
        ''' unassigned case reads as an empty code.
        ''' </summary>
        Private _sCodigoEspecialistaAsignado As String
        ''' <summary>
        ''' As a Date value type this can never be Nothing. Without the constructor it would hold
        ''' Date's default of midnight on 1 January of year 1; InicializaCaso replaces that with the
        ''' time of the call.
        ''' </summary>
        Private _dFechaCreacion As Date
        ''' <summary>
        ''' Free text whose getter never returns Nothing. InicializaCaso clears it to "".
        ''' </summary>
        Private _sComentarios As String
        ''' <summary>
        ''' The only field here named without the leading type letter, and its property carries the
        ''' same name. InicializaCaso clears it like the other texts.
        ''' </summary>
        Private _condicion_previa As String

        ''' <summary>
        ''' Initialised to False here and not touched by InicializaCaso, so a reset case keeps
        ''' whatever value this flag already had.
        ''' </summary>
        Private _bVerBotonBajarImagenes As Boolean = False

        ''' <summary>
        ''' Not reset to Nothing: InicializaCaso stores "". Only a later explicit assignment of
        ''' Nothing makes its getter return Nothing.
        ''' </summary>
        Private _sRutaFicheroCaso As String

        ''' <summary>
        ''' Handled like sRutaFicheroCaso: the getter returns what is stored, and the constructor's
        ''' reset makes that "" at first.
        ''' </summary>
        Private _sSerial As String

        ''' <summary>
        ''' The array is held by reference and is never reset. A case built by the constructor
        ''' therefore starts with Nothing here.
        ''' </summary>
        Private _ImatgeBytes1 As Byte()

        ''' <summary>
        ''' Every value is reset through its setter, so construction raises one PropertyChanged per
        ''' property, before anyone can subscribe.
        ''' </summary>
        Public Sub New()
            ' Running InicializaCaso here gives the properties their starting values. Without it,
            ' sGenero would read "" through its "" prefix, sResultado1OD would return Nothing, and
            ' dFechaCreacion would stay at Date's default; sTipoServicio would still read "1" from
            ' its field initialiser.
            InicializaCaso()
        End Sub

        ''' <summary>
        ''' Not reset by InicializaCaso and raises no PropertyChanged, so bound views do not see
        ''' changes to it.
        ''' </summary>
        Public Property ImatgeBytes1() As Byte()
            Get
                ' Returns the stored array itself, not a copy. Writing into the returned array
                ' changes this case's bytes directly, and no notification is raised.
                Return _ImatgeBytes1
            End Get
            Set(ByVal value As Byte())
                ' Keeps the caller's array reference, so later changes the caller makes to that
                ' array are seen through this property too. Nothing is accepted and stored as is.
                _ImatgeBytes1 = value
            End Set
        End Property


        ''' <summary>
        ''' Assigning Nothing stores Nothing, but reading returns "", so testing this getter for
        ''' Nothing never succeeds; test for an empty string instead.
        ''' </summary>
        Public Property sCODIGO_PACIENTE() As String
            Get
                ' Concatenating with "" turns Nothing into an empty string, so this getter never
                ' returns Nothing.
                Return "" & _sCODIGO_PACIENTE
            End Get
            Set(ByVal value As String)
                ' The field is written before the notification so that a handler reading
                ' sCODIGO_PACIENTE inside the event sees the new value. Swapping these two lines
                ' would hand it the old one.
                _sCODIGO_PACIENTE = value
                ' The name passed here is a literal and must match the property name exactly.
                ' Renaming the property without changing this string leaves bindings on the new
                ' name without updates. The same holds for every setter below.
                OnPropertyChanged("sCODIGO_PACIENTE")
            End Set
        End Property
        ''' <summary>
        ''' Reads as "" when unset, like sCODIGO_PACIENTE. The value is not trimmed or case-folded,
        ''' so " A1" and "a1" stay distinct from "A1".
        ''' </summary>
        Public Property sCODIGO_CLIENTE() As String
            Get
                Return "" & _sCODIGO_CLIENTE
            End Get
            Set(ByVal value As String)
                _sCODIGO_CLIENTE = value
                OnPropertyChanged("sCODIGO_CLIENTE")
            End Set
        End Property
        ''' <summary>
        ''' Same Nothing-to-"" rule as the other code properties. A file code of Nothing and one of
        ''' "" cannot be told apart by reading.
        ''' </summary>
        Public Property sCODIGO_EXPEDIENTE() As String
            Get
                Return "" & _sCODIGO_EXPEDIENTE
            End Get
            Set(ByVal value As String)
                _sCODIGO_EXPEDIENTE = value
                OnPropertyChanged("sCODIGO_EXPEDIENTE")
            End Set
        End Property
        ''' <summary>
        ''' The default "H" comes from InicializaCaso, not from the field. A caller that later
        ''' assigns Nothing reads back "", not "H".
        ''' </summary>
        Public Property sGenero() As String
            Get
                Return "" & _sGenero
            End Get
            Set(ByVal value As String)
                _sGenero = value
                OnPropertyChanged("sGenero")
            End Set
        End Property
        ''' <summary>
        ''' InicializaCaso sets this to "", so to readers an unknown age and an empty one look the
        ''' same.
        ''' </summary>
        Public Property sEdad() As String
            Get
                Return "" & _sEdad
            End Get
            Set(ByVal value As String)
                _sEdad = value
                OnPropertyChanged("sEdad")
            End Set
        End Property
        ''' <summary>
        ''' InicializaCaso sets all eight numbered results to "". So after construction Nothing only
        ''' appears here when a caller assigns it.
        ''' </summary>
        Public Property sResultado1OD() As String
            Get
                ' Returned as stored, so this can be Nothing if set so, unlike the getters that
                ' prefix "". The same holds for sOtrosHallazgos, sRecomendaciones,
                ' sRutaFicheroCaso and sSerial.
                Return _sResultado1OD
            End Get
            Set(ByVal value As String)
                _sResultado1OD = value
                OnPropertyChanged("sResultado1OD")
            End Set
        End Property
        ''' <summary>
        ''' Second OD result; same pass-through getter as the first, with no "" prefix.
        ''' </summary>
        Public Property sResultado2OD() As String
            Get
                Return _sResultado2OD
            End Get
            Set(ByVal value As String)
                _sResultado2OD = value
                OnPropertyChanged("sResultado2OD")
            End Set
        End Property
        ''' <summary>
        ''' Third OD result. The note beside the field is the only hint of its content; nothing
        ''' checks the text stored.
        ''' </summary>
        Public Property sResultado3OD() As String
            Get
                Return _sResultado3OD
            End Get
            Set(ByVal value As String)
                _sResultado3OD = value
                OnPropertyChanged("sResultado3OD")
            End Set
        End Property
        ''' <summary>
        ''' Fourth OD result, paired with sResultado4OI. Both are reset together by InicializaCaso.
        ''' </summary>
        Public Property sResultado4OD() As String
            Get
                Return _sResultado4OD
            End Get
            Set(ByVal value As String)
                _sResultado4OD = value
                OnPropertyChanged("sResultado4OD")
            End Set
        End Property

        ''' <summary>
        ''' The OI set has the same getter and setter shape as the OD set above, including returning
        ''' Nothing when Nothing was assigned.
        ''' </summary>
        Public Property sResultado1OI() As String
            Get
                Return _sResultado1OI
            End Get
            Set(ByVal value As String)
                _sResultado1OI = value
                OnPropertyChanged("sResultado1OI")
            End Set
        End Property
        ''' <summary>
        ''' Mirrors sResultado2OD for the other eye.
        ''' </summary>
        Public Property sResultado2OI() As String
            Get
                Return _sResultado2OI
            End Get
            Set(ByVal value As String)
                _sResultado2OI = value
                OnPropertyChanged("sResultado2OI")
            End Set
        End Property
        ''' <summary>
        ''' Mirrors sResultado3OD for the other eye.
        ''' </summary>
        Public Property sResultado3OI() As String
            Get
                Return _sResultado3OI
            End Get
            Set(ByVal value As String)
                _sResultado3OI = value
                OnPropertyChanged("sResultado3OI")
            End Set
        End Property
        ''' <summary>
        ''' Mirrors sResultado4OD for the other eye.
        ''' </summary>
        Public Property sResultado4OI() As String
            Get
                Return _sResultado4OI
            End Get
            Set(ByVal value As String)
                _sResultado4OI = value
                OnPropertyChanged("sResultado4OI")
            End Set
        End Property

        '-------

        Public Property sOtrosHallazgosOD() As String
            Get
                Return _sOtrosHallazgosOD
            End Get
            Set(ByVal value As String)
                _sOtrosHallazgosOD = value
                OnPropertyChanged("sOtrosHallazgosOD")
            End Set
        End Property
        Public Property sOtrosHallazgosOI() As String
            Get
                Return _sOtrosHallazgosOI
            End Get
            Set(ByVal value As String)
                _sOtrosHallazgosOI = value
                OnPropertyChanged("sOtrosHallazgosOI")
            End Set
        End Property

        ''' <summary>
        ''' Pass-through getter, so unlike sOtrasRecomendaciones it can return Nothing after Nothing
        ''' is assigned.
        ''' </summary>
        Public Property sRecomendaciones() As String
            Get
                Return _sRecomendaciones
            End Get
            Set(ByVal value As String)
                _sRecomendaciones = value
                OnPropertyChanged("sRecomendaciones")
            End Set
        End Property

        ''' <summary>
        ''' The field initialiser and InicializaCaso both give "P", but after Nothing is assigned
        ''' the getter reads "", not "P". Values other than G or P are stored as given.
        ''' </summary>
        Public Property sTipoDiagnostico() As String
            Get
                Return "" & _sTipoDiagnostico
            End Get
            Set(ByVal value As String)
                _sTipoDiagnostico = value
                OnPropertyChanged("sTipoDiagnostico")
            End Set
        End Property

        ''' <summary>
        ''' Assigning Nothing makes the getter return "", which matches none of the listed codes 1
        ''' to 5. Callers branching on the code should expect that case.
        ''' </summary>
        Public Property sTipoServicio() As String
            Get
                Return "" & _sTipoServicio
            End Get
            Set(ByVal value As String)
                _sTipoServicio = value
                OnPropertyChanged("sTipoServicio")
            End Set
        End Property
        ''' <summary>
        ''' The "" prefix means a missing file name reads as an empty string, never Nothing.
        ''' </summary>
        Public Property sFicheroImagenes() As String
            Get
                Return "" & _sFicheroImagenes
            End Get
            Set(ByVal value As String)
                _sFicheroImagenes = value
                OnPropertyChanged("sFicheroImagenes")
            End Set
        End Property

        ''' <summary>
        ''' Reads "" until assigned. The value is not checked against any list of specialists.
        ''' </summary>
        Public Property sCodigoEspecialistaAsignado() As String
            Get
                Return "" & _sCodigoEspecialistaAsignado
            End Get
            Set(ByVal value As String)
                _sCodigoEspecialistaAsignado = value
                OnPropertyChanged("sCodigoEspecialistaAsignado")
            End Set
        End Property
        ''' <summary>
        ''' Set once by InicializaCaso at construction. A caller may overwrite it with any date, and
        ''' calling InicializaCaso again replaces it with the time of that new call.
        ''' </summary>
        Public Property dFechaCreacion() As Date
            Get
                Return _dFechaCreacion
            End Get
            Set(ByVal value As Date)
                _dFechaCreacion = value
                OnPropertyChanged("dFechaCreacion")
            End Set
        End Property
        ''' <summary>
        ''' Free text; the getter turns Nothing into "".
        ''' </summary>
        Public Property sComentarios() As String
            Get
                Return "" & _sComentarios
            End Get
            Set(ByVal value As String)
                _sComentarios = value
                OnPropertyChanged("sComentarios")
            End Set
        End Property
        ''' <summary>
        ''' Notifies under its own underscore name, which must be kept if the property is renamed,
        ''' as for the others.
        ''' </summary>
        Public Property condicion_previa() As String
            Get
                Return "" & _condicion_previa
            End Get
            Set(ByVal value As String)
                _condicion_previa = value
                OnPropertyChanged("condicion_previa")
            End Set
        End Property


        ''' <summary>
        ''' Unlike ImatgeBytes1, this flag does raise PropertyChanged, so bound views are notified
        ''' each time it is set.
        ''' </summary>
        Public Property bVerBotonBajarImagenes() As Boolean
            Get
                Return _bVerBotonBajarImagenes
            End Get
            Set(ByVal value As Boolean)
                _bVerBotonBajarImagenes = value
                OnPropertyChanged("bVerBotonBajarImagenes")
            End Set
        End Property


        ''' <summary>
        ''' Stored as given, with no check that the path exists or is well formed.
        ''' </summary>
        Public Property sRutaFicheroCaso() As String
            Get
                Return _sRutaFicheroCaso
            End Get
            Set(ByVal value As String)
                _sRutaFicheroCaso = value
                OnPropertyChanged("sRutaFicheroCaso")
            End Set
        End Property

        ''' <summary>
        ''' Free text passed through unchanged. Nothing in this class compares or checks it.
        ''' </summary>
        Public Property sSerial() As String
            Get
                Return _sSerial
            End Get
            Set(ByVal value As String)
                _sSerial = value
                OnPropertyChanged("sSerial")
            End Set
        End Property


        ' Resultados, alteraciones y recomendaciones ampliados, datos clínicos y de la consulta.
        ' Their getters never return Nothing.
        Private _sResultado5OD As String
        ''' <summary>
        ''' Like every extended field in this block, this one stays Nothing until assigned, because
        ''' InicializaCaso never touches it. Its getter still reads "".
        ''' </summary>
        Private _sResultado6OD As String
        Private _sResultado5OI As String
        Private _sResultado6OI As String
        ''' <summary>
        ''' The _20_ to _24_ numbering is part of the names only; nothing in the class relates these
        ''' fields to results 1 to 6.
        ''' </summary>
        Private _sResultado_20_OD As String
        Private _sResultado_21_OD As String
        Private _sResultado_22_OD As String
        Private _sResultado_23_OD As String
        Private _sResultado_24_OD As String
        Private _sResultado_20_OI As String
        Private _sResultado_21_OI As String
        Private _sResultado_22_OI As String
        Private _sResultado_23_OI As String
        Private _sResultado_24_OI As String
        ''' <summary>
        ''' Four alteration slots per eye, OD then OI. Like the rest of this block, they are not
        ''' cleared by InicializaCaso.
        ''' </summary>
        Private _sAlteracion1OD As String
        Private _sAlteracion2OD As String
        Private _sAlteracion3OD As String
        Private _sAlteracion4OD As String
        Private _sAlteracion1OI As String
        Private _sAlteracion2OI As String
        Private _sAlteracion3OI As String
        Private _sAlteracion4OI As String
        ''' <summary>
        ''' Four numbered recommendation slots, separate from the single sRecomendaciones field
        ''' declared earlier.
        ''' </summary>
        Private _sRecomendacion1 As String
        Private _sRecomendacion2 As String
        Private _sRecomendacion3 As String
        Private _sRecomendacion4 As String
        Private _sOtrasRecomendaciones As String
        Private _sOtrosResultadosOD As String
        Private _sOtrosResultadosOI As String
        ''' <summary>
        ''' Name and number of the professional are two unrelated strings; nothing checks that they
        ''' match.
        ''' </summary>
        Private _sNombreFacultativo As String
        Private _sNumeroColegiado As String
        ''' <summary>
        ''' Held as text, so any yes/no or coded value is kept exactly as the caller gives it.
        ''' </summary>
        Private _sDiabetes As String
        Private _sMotivoConsulta As String
        ''' <summary>
        ''' Refraction values are kept as text, so a reading such as "-1.25" keeps its sign and
        ''' decimal point exactly as entered, and no parsing or culture rules apply here.
        ''' </summary>
        Private _sEsferaOD As String
        Private _sCilindroOD As String
        Private _sEjeOD As String
        Private _sAdicionOD As String
        Private _sAgudezaVisualOD As String
        ''' <summary>
        ''' Pressure value is text, and its time is held separately in _HoraPIO_OD.
        ''' </summary>
        Private _sPIOD As String
        ''' <summary>
        ''' The time is a string, not a Date, so it has no link to dFechaCreacion and no time-zone
        ''' handling.
        ''' </summary>
        Private _HoraPIO_OD As String
        Private _sEsferaOI As String
        Private _sCilindroOI As String
        Private _sEjeOI As String
        Private _sAdicionOI As String
        Private _sAgudezaVisualOI As String
        Private _sPIOI As String
        Private _HoraPIO_OI As String
        ''' <summary>
        ''' Plain text with no relation to sSerial enforced in this class.
        ''' </summary>
        Private _sModel As String
        Private _sNombreOptico As String
        ''' <summary>
        ''' Five numbered OCT slots per eye, plus one free-text field per eye further down.
        ''' </summary>
        Private _sOCT1OD As String
        Private _sOCT2OD As String
        Private _sOCT3OD As String
        Private _sOCT4OD As String
        Private _sOCT5OD As String
        Private _sOCT1OI As String
        Private _sOCT2OI As String
        Private _sOCT3OI As String
        Private _sOCT4OI As String
        Private _sOCT5OI As String
        Private _sOtrosOCTOD As String
        Private _sOtrosOCTOI As String
        ''' <summary>
        ''' Two reference strings that this class treats as independent of each other and of the
        ''' case codes.
        ''' </summary>
        Private _sReferenciaOPT As String
        Private _sReferenciaOFT As String
        ''' <summary>
        ''' The status is free text; no transitions between values are checked here.
        ''' </summary>
        Private _sEstadoExpediente As String
        ''' <summary>
        ''' Four image entries held as strings, separate from ImatgeBytes1 and sFicheroImagenes;
        ''' nothing in the class links them.
        ''' </summary>
        Private _sImagen1 As String
        Private _sImagen2 As String
        Private _sImagen3 As String
        Private _sImagen4 As String

        ''' <summary>
        ''' From here on every getter prefixes "", unlike sResultado1OD to sResultado4OD. After
        ''' assigning Nothing, sResultado5OD reads "" while sResultado1OD reads Nothing.
        ''' </summary>
        Public Property sResultado5OD() As String
            Get
                Return "" & _sResultado5OD
            End Get
            Set(ByVal value As String)
                _sResultado5OD = value
                OnPropertyChanged("sResultado5OD")
            End Set
        End Property
        Public Property sResultado6OD() As String
            Get
                Return "" & _sResultado6OD
            End Get
            Set(ByVal value As String)
                _sResultado6OD = value
                OnPropertyChanged("sResultado6OD")
            End Set
        End Property
        Public Property sResultado5OI() As String
            Get
                Return "" & _sResultado5OI
            End Get
            Set(ByVal value As String)
                _sResultado5OI = value
                OnPropertyChanged("sResultado5OI")
            End Set
        End Property
        Public Property sResultado6OI() As String
            Get
                Return "" & _sResultado6OI
            End Get
            Set(ByVal value As String)
                _sResultado6OI = value
                OnPropertyChanged("sResultado6OI")
            End Set
        End Property
        ''' <summary>
        ''' First of five extra numbered results for OD. Its getter and setter follow the same
        ''' pattern as sResultado5OD.
        ''' </summary>
        Public Property sResultado_20_OD() As String
            Get
                Return "" & _sResultado_20_OD
            End Get
            Set(ByVal value As String)
                _sResultado_20_OD = value
                OnPropertyChanged("sResultado_20_OD")
            End Set
        End Property
        Public Property sResultado_21_OD() As String
            Get
                Return "" & _sResultado_21_OD
            End Get
            Set(ByVal value As String)
                _sResultado_21_OD = value
                OnPropertyChanged("sResultado_21_OD")
            End Set
        End Property
        Public Property sResultado_22_OD() As String
            Get
                Return "" & _sResultado_22_OD
            End Get
            Set(ByVal value As String)
                _sResultado_22_OD = value
                OnPropertyChanged("sResultado_22_OD")
            End Set
        End Property
        Public Property sResultado_23_OD() As String
            Get
                Return "" & _sResultado_23_OD
            End Get
            Set(ByVal value As String)
                _sResultado_23_OD = value
                OnPropertyChanged("sResultado_23_OD")
            End Set
        End Property
        Public Property sResultado_24_OD() As String
            Get
                Return "" & _sResultado_24_OD
            End Get
            Set(ByVal value As String)
                _sResultado_24_OD = value
                OnPropertyChanged("sResultado_24_OD")
            End Set
        End Property
        Public Property sResultado_20_OI() As String
            Get
                Return "" & _sResultado_20_OI
            End Get
            Set(ByVal value As String)
                _sResultado_20_OI = value
                OnPropertyChanged("sResultado_20_OI")
            End Set
        End Property
        Public Property sResultado_21_OI() As String
            Get
                Return "" & _sResultado_21_OI
            End Get
            Set(ByVal value As String)
                _sResultado_21_OI = value
                OnPropertyChanged("sResultado_21_OI")
            End Set
        End Property
        Public Property sResultado_22_OI() As String
            Get
                Return "" & _sResultado_22_OI
            End Get
            Set(ByVal value As String)
                _sResultado_22_OI = value
                OnPropertyChanged("sResultado_22_OI")
            End Set
        End Property
        Public Property sResultado_23_OI() As String
            Get
                Return "" & _sResultado_23_OI
            End Get
            Set(ByVal value As String)
                _sResultado_23_OI = value
                OnPropertyChanged("sResultado_23_OI")
            End Set
        End Property
        Public Property sResultado_24_OI() As String
            Get
                Return "" & _sResultado_24_OI
            End Get
            Set(ByVal value As String)
                _sResultado_24_OI = value
                OnPropertyChanged("sResultado_24_OI")
            End Set
        End Property
        ''' <summary>
        ''' Reads "" until set, even on a fresh case, because the field starts as Nothing and the
        ''' getter converts it.
        ''' </summary>
        Public Property sAlteracion1OD() As String
            Get
                Return "" & _sAlteracion1OD
            End Get
            Set(ByVal value As String)
                _sAlteracion1OD = value
                OnPropertyChanged("sAlteracion1OD")
            End Set
        End Property
        Public Property sAlteracion2OD() As String
            Get
                Return "" & _sAlteracion2OD
            End Get
            Set(ByVal value As String)
                _sAlteracion2OD = value
                OnPropertyChanged("sAlteracion2OD")
            End Set
        End Property
        Public Property sAlteracion3OD() As String
            Get
                Return "" & _sAlteracion3OD
            End Get
            Set(ByVal value As String)
                _sAlteracion3OD = value
                OnPropertyChanged("sAlteracion3OD")
            End Set
        End Property
        Public Property sAlteracion4OD() As String
            Get
                Return "" & _sAlteracion4OD
            End Get
            Set(ByVal value As String)
                _sAlteracion4OD = value
                OnPropertyChanged("sAlteracion4OD")
            End Set
        End Property
        Public Property sAlteracion1OI() As String
            Get
                Return "" & _sAlteracion1OI
            End Get
            Set(ByVal value As String)
                _sAlteracion1OI = value
                OnPropertyChanged("sAlteracion1OI")
            End Set
        End Property
        Public Property sAlteracion2OI() As String
            Get
                Return "" & _sAlteracion2OI
            End Get
            Set(ByVal value As String)
                _sAlteracion2OI = value
                OnPropertyChanged("sAlteracion2OI")
            End Set
        End Property
        Public Property sAlteracion3OI() As String
            Get
                Return "" & _sAlteracion3OI
            End Get
            Set(ByVal value As String)
                _sAlteracion3OI = value
                OnPropertyChanged("sAlteracion3OI")
            End Set
        End Property
        Public Property sAlteracion4OI() As String
            Get
                Return "" & _sAlteracion4OI
            End Get
            Set(ByVal value As String)
                _sAlteracion4OI = value
                OnPropertyChanged("sAlteracion4OI")
            End Set
        End Property
        ''' <summary>
        ''' Independent of sRecomendaciones; setting one does not change or notify the other.
        ''' </summary>
        Public Property sRecomendacion1() As String
            Get
                Return "" & _sRecomendacion1
            End Get
            Set(ByVal value As String)
                _sRecomendacion1 = value
                OnPropertyChanged("sRecomendacion1")
            End Set
        End Property
        Public Property sRecomendacion2() As String
            Get
                Return "" & _sRecomendacion2
            End Get
            Set(ByVal value As String)
                _sRecomendacion2 = value
                OnPropertyChanged("sRecomendacion2")
            End Set
        End Property
        Public Property sRecomendacion3() As String
            Get
                Return "" & _sRecomendacion3
            End Get
            Set(ByVal value As String)
                _sRecomendacion3 = value
                OnPropertyChanged("sRecomendacion3")
            End Set
        End Property
        Public Property sRecomendacion4() As String
            Get
                Return "" & _sRecomendacion4
            End Get
            Set(ByVal value As String)
                _sRecomendacion4 = value
                OnPropertyChanged("sRecomendacion4")
            End Set
        End Property
        ''' <summary>
        ''' Free-text counterpart to the numbered recommendations, read through the Nothing-to-""
        ''' prefix.
        ''' </summary>
        Public Property sOtrasRecomendaciones() As String
            Get
                Return "" & _sOtrasRecomendaciones
            End Get
            Set(ByVal value As String)
                _sOtrasRecomendaciones = value
                OnPropertyChanged("sOtrasRecomendaciones")
            End Set
        End Property
        Public Property sOtrosResultadosOD() As String
            Get
                Return "" & _sOtrosResultadosOD
            End Get
            Set(ByVal value As String)
                _sOtrosResultadosOD = value
                OnPropertyChanged("sOtrosResultadosOD")
            End Set
        End Property
        Public Property sOtrosResultadosOI() As String
            Get
                Return "" & _sOtrosResultadosOI
            End Get
            Set(ByVal value As String)
                _sOtrosResultadosOI = value
                OnPropertyChanged("sOtrosResultadosOI")
            End Set
        End Property
        ''' <summary>
        ''' Notifies under its own name only, so views showing sNumeroColegiado are not refreshed by
        ''' this setter.
        ''' </summary>
        Public Property sNombreFacultativo() As String
            Get
                Return "" & _sNombreFacultativo
            End Get
            Set(ByVal value As String)
                _sNombreFacultativo = value
                OnPropertyChanged("sNombreFacultativo")
            End Set
        End Property
        Public Property sNumeroColegiado() As String
            Get
                Return "" & _sNumeroColegiado
            End Get
            Set(ByVal value As String)
                _sNumeroColegiado = value
                OnPropertyChanged("sNumeroColegiado")
            End Set
        End Property
        Public Property sDiabetes() As String
            Get
                Return "" & _sDiabetes
            End Get
            Set(ByVal value As String)
                _sDiabetes = value
                OnPropertyChanged("sDiabetes")
            End Set
        End Property
        Public Property sMotivoConsulta() As String
            Get
                Return "" & _sMotivoConsulta
            End Get
            Set(ByVal value As String)
                _sMotivoConsulta = value
                OnPropertyChanged("sMotivoConsulta")
            End Set
        End Property
        ''' <summary>
        ''' Values are text, so a sum or a comparison needs parsing first. For example, "+0.50" and
        ''' "0.5" are different strings.
        ''' </summary>
        Public Property sEsferaOD() As String
            Get
                Return "" & _sEsferaOD
            End Get
            Set(ByVal value As String)
                _sEsferaOD = value
                OnPropertyChanged("sEsferaOD")
            End Set
        End Property
        Public Property sCilindroOD() As String
            Get
                Return "" & _sCilindroOD
            End Get
            Set(ByVal value As String)
                _sCilindroOD = value
                OnPropertyChanged("sCilindroOD")
            End Set
        End Property
        Public Property sEjeOD() As String
            Get
                Return "" & _sEjeOD
            End Get
            Set(ByVal value As String)
                _sEjeOD = value
                OnPropertyChanged("sEjeOD")
            End Set
        End Property
        Public Property sAdicionOD() As String
            Get
                Return "" & _sAdicionOD
            End Get
            Set(ByVal value As String)
                _sAdicionOD = value
                OnPropertyChanged("sAdicionOD")
            End Set
        End Property
        Public Property sAgudezaVisualOD() As String
            Get
                Return "" & _sAgudezaVisualOD
            End Get
            Set(ByVal value As String)
                _sAgudezaVisualOD = value
                OnPropertyChanged("sAgudezaVisualOD")
            End Set
        End Property
        ''' <summary>
        ''' Same text rule as the refraction fields: no unit or range check.
        ''' </summary>
        Public Property sPIOD() As String
            Get
                Return "" & _sPIOD
            End Get
            Set(ByVal value As String)
                _sPIOD = value
                OnPropertyChanged("sPIOD")
            End Set
        End Property
        ''' <summary>
        ''' Named without the leading s; the literal passed to OnPropertyChanged repeats that exact
        ''' spelling.
        ''' </summary>
        Public Property HoraPIO_OD() As String
            Get
                Return "" & _HoraPIO_OD
            End Get
            Set(ByVal value As String)
                _HoraPIO_OD = value
                OnPropertyChanged("HoraPIO_OD")
            End Set
        End Property
        Public Property sEsferaOI() As String
            Get
                Return "" & _sEsferaOI
            End Get
            Set(ByVal value As String)
                _sEsferaOI = value
                OnPropertyChanged("sEsferaOI")
            End Set
        End Property
        Public Property sCilindroOI() As String
            Get
                Return "" & _sCilindroOI
            End Get
            Set(ByVal value As String)
                _sCilindroOI = value
                OnPropertyChanged("sCilindroOI")
            End Set
        End Property
        Public Property sEjeOI() As String
            Get
                Return "" & _sEjeOI
            End Get
            Set(ByVal value As String)
                _sEjeOI = value
                OnPropertyChanged("sEjeOI")
            End Set
        End Property
        Public Property sAdicionOI() As String
            Get
                Return "" & _sAdicionOI
            End Get
            Set(ByVal value As String)
                _sAdicionOI = value
                OnPropertyChanged("sAdicionOI")
            End Set
        End Property
        Public Property sAgudezaVisualOI() As String
            Get
                Return "" & _sAgudezaVisualOI
            End Get
            Set(ByVal value As String)
                _sAgudezaVisualOI = value
                OnPropertyChanged("sAgudezaVisualOI")
            End Set
        End Property
        Public Property sPIOI() As String
            Get
                Return "" & _sPIOI
            End Get
            Set(ByVal value As String)
                _sPIOI = value
                OnPropertyChanged("sPIOI")
            End Set
        End Property
        Public Property HoraPIO_OI() As String
            Get
                Return "" & _HoraPIO_OI
            End Get
            Set(ByVal value As String)
                _HoraPIO_OI = value
                OnPropertyChanged("HoraPIO_OI")
            End Set
        End Property
        ''' <summary>
        ''' Read through the "" prefix, so an unset value reads as an empty string.
        ''' </summary>
        Public Property sModel() As String
            Get
                Return "" & _sModel
            End Get
            Set(ByVal value As String)
                _sModel = value
                OnPropertyChanged("sModel")
            End Set
        End Property
        Public Property sNombreOptico() As String
            Get
                Return "" & _sNombreOptico
            End Get
            Set(ByVal value As String)
                _sNombreOptico = value
                OnPropertyChanged("sNombreOptico")
            End Set
        End Property
        ''' <summary>
        ''' OCT slots per eye are numbered 1 to 5 and mirror the OI set below one for one.
        ''' </summary>
        Public Property sOCT1OD() As String
            Get
                Return "" & _sOCT1OD
            End Get
            Set(ByVal value As String)
                _sOCT1OD = value
                OnPropertyChanged("sOCT1OD")
            End Set
        End Property
        Public Property sOCT2OD() As String
            Get
                Return "" & _sOCT2OD
            End Get
            Set(ByVal value As String)
                _sOCT2OD = value
                OnPropertyChanged("sOCT2OD")
            End Set
        End Property
        Public Property sOCT3OD() As String
            Get
                Return "" & _sOCT3OD
            End Get
            Set(ByVal value As String)
                _sOCT3OD = value
                OnPropertyChanged("sOCT3OD")
            End Set
        End Property
        Public Property sOCT4OD() As String
            Get
                Return "" & _sOCT4OD
            End Get
            Set(ByVal value As String)
                _sOCT4OD = value
                OnPropertyChanged("sOCT4OD")
            End Set
        End Property
        Public Property sOCT5OD() As String
            Get
                Return "" & _sOCT5OD
            End Get
            Set(ByVal value As String)
                _sOCT5OD = value
                OnPropertyChanged("sOCT5OD")
            End Set
        End Property
        Public Property sOCT1OI() As String
            Get
                Return "" & _sOCT1OI
            End Get
            Set(ByVal value As String)
                _sOCT1OI = value
                OnPropertyChanged("sOCT1OI")
            End Set
        End Property
        Public Property sOCT2OI() As String
            Get
                Return "" & _sOCT2OI
            End Get
            Set(ByVal value As String)
                _sOCT2OI = value
                OnPropertyChanged("sOCT2OI")
            End Set
        End Property
        Public Property sOCT3OI() As String
            Get
                Return "" & _sOCT3OI
            End Get
            Set(ByVal value As String)
                _sOCT3OI = value
                OnPropertyChanged("sOCT3OI")
            End Set
        End Property
        Public Property sOCT4OI() As String
            Get
                Return "" & _sOCT4OI
            End Get
            Set(ByVal value As String)
                _sOCT4OI = value
                OnPropertyChanged("sOCT4OI")
            End Set
        End Property
        Public Property sOCT5OI() As String
            Get
                Return "" & _sOCT5OI
            End Get
            Set(ByVal value As String)
                _sOCT5OI = value
                OnPropertyChanged("sOCT5OI")
            End Set
        End Property
        ''' <summary>
        ''' One free-text OCT field per eye, alongside the numbered slots.
        ''' </summary>
        Public Property sOtrosOCTOD() As String
            Get
                Return "" & _sOtrosOCTOD
            End Get
            Set(ByVal value As String)
                _sOtrosOCTOD = value
                OnPropertyChanged("sOtrosOCTOD")
            End Set
        End Property
        Public Property sOtrosOCTOI() As String
            Get
                Return "" & _sOtrosOCTOI
            End Get
            Set(ByVal value As String)
                _sOtrosOCTOI = value
                OnPropertyChanged("sOtrosOCTOI")
            End Set
        End Property
        ''' <summary>
        ''' Reads "" until set. sReferenciaOFT is a separate field and notifies separately.
        ''' </summary>
        Public Property sReferenciaOPT() As String
            Get
                Return "" & _sReferenciaOPT
            End Get
            Set(ByVal value As String)
                _sReferenciaOPT = value
                OnPropertyChanged("sReferenciaOPT")
            End Set
        End Property
        Public Property sReferenciaOFT() As String
            Get
                Return "" & _sReferenciaOFT
            End Get
            Set(ByVal value As String)
                _sReferenciaOFT = value
                OnPropertyChanged("sReferenciaOFT")
            End Set
        End Property
        ''' <summary>
        ''' Reads "" on a new case, since InicializaCaso does not set it.
        ''' </summary>
        Public Property sEstadoExpediente() As String
            Get
                Return "" & _sEstadoExpediente
            End Get
            Set(ByVal value As String)
                _sEstadoExpediente = value
                OnPropertyChanged("sEstadoExpediente")
            End Set
        End Property
        ''' <summary>
        ''' Each image string has its own notification. Setting sImagen1 does not refresh views
        ''' bound to sImagen2 to sImagen4.
        ''' </summary>
        Public Property sImagen1() As String
            Get
                Return "" & _sImagen1
            End Get
            Set(ByVal value As String)
                _sImagen1 = value
                OnPropertyChanged("sImagen1")
            End Set
        End Property
        Public Property sImagen2() As String
            Get
                Return "" & _sImagen2
            End Get
            Set(ByVal value As String)
                _sImagen2 = value
                OnPropertyChanged("sImagen2")
            End Set
        End Property
        Public Property sImagen3() As String
            Get
                Return "" & _sImagen3
            End Get
            Set(ByVal value As String)
                _sImagen3 = value
                OnPropertyChanged("sImagen3")
            End Set
        End Property
        Public Property sImagen4() As String
            Get
                Return "" & _sImagen4
            End Get
            Set(ByVal value As String)
                _sImagen4 = value
                OnPropertyChanged("sImagen4")
            End Set
        End Property

        ''' <summary>
        ''' Restores the defaults: empty strings, gender "H", diagnosis type "P", service "1" and
        ''' the current local time. bVerBotonBajarImagenes and ImatgeBytes1 keep their values.
        ''' </summary>
        Sub InicializaCaso()

            ' Every assignment goes through the public property rather than the field, so each one
            ' raises its PropertyChanged; at construction that is one notification per assignment
            ' below.
            With Me
                .sCODIGO_PACIENTE = ""
                .sCODIGO_CLIENTE = ""
                .sCODIGO_EXPEDIENTE = ""
                ' This is the only place the "H" default exists; the field itself has no
                ' initialiser.
                .sGenero = "H"
                .sEdad = ""

                .sResultado1OD = ""
                .sResultado1OD = ""
                .sResultado1OI = ""
                .sResultado2OD = ""
                .sResultado2OI = ""
                .sResultado3OD = ""
                .sResultado3OI = ""
                .sResultado4OD = ""
                .sResultado4OI = ""

                ' These two repeat the field initialisers, so a second call to InicializaCaso on a
                ' used case also restores them.
                .sTipoDiagnostico = "P"
                .sTipoServicio = "1"

                .sFicheroImagenes = ""
                .sCodigoEspecialistaAsignado = ""
                ' Now() is local time, not UTC.
                .dFechaCreacion = Now()
                ' From here to sSerial, each text becomes "" rather than Nothing.
                .sComentarios = ""
                .condicion_previa = ""
                ' Path and serial become "" here, so right after construction or a reset their
                ' getters return "" even though they add no "" prefix.
                .sRutaFicheroCaso = ""
                .sSerial = ""

                ' Both findings are reset together, so neither eye keeps an earlier value.
                .sOtrosHallazgosOD = ""
                .sOtrosHallazgosOI = ""

                ' Only the single sRecomendaciones is cleared. sRecomendacion1 to sRecomendacion4,
                ' sOtrasRecomendaciones and the other extended fields declared after sSerial are
                ' left as they were, so reusing an instance carries those values over.
                .sRecomendaciones = ""

            End With

        End Sub

    End Class

End Namespace
