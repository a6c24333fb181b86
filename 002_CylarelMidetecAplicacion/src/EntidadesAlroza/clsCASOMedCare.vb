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
        Private _sCODIGO_CLIENTE As String
        Private _sCODIGO_EXPEDIENTE As String

        Private _sGenero As String
        Private _sEdad As String

        Private _sResultado1OD As String '/es la redondez ,
        Private _sResultado2OD As String '/ limite de tolerancia ,
        Private _sResultado3OD As String '/ Modo de corrección (Optometria ) ,
        Private _sResultado4OD As String '/ Limite de corrección (Optometria ) ,

        Private _sResultado1OI As String '/es la redondez ,
        Private _sResultado2OI As String '/ limite de tolerancia ,
        Private _sResultado3OI As String '/ Modo de corrección (Optometria ) ,
        Private _sResultado4OI As String '/ Limite de corrección (Optometria ) ,

        ' Otros hallazgos
        Private _sOtrosHallazgosOD As String '/ si o no
        Private _sOtrosHallazgosOI As String '/ si o no

        Private _sRecomendaciones As String

        ''' <summary>
        ''' These initialisers repeat the defaults that InicializaCaso sets, so the two must be
        ''' changed together.
        ''' </summary>
        Private _sTipoDiagnostico As String = "P" 'G=General ,P=Patologico

        Private _sTipoServicio As String = "1" ' 1.esencial, 2.avanzada, 3.premium, 4.VS1, 5.Mydriatic3

        Private _sFicheroImagenes As String

        Private _sCodigoEspecialistaAsignado As String
        Private _dFechaCreacion As Date
        Private _sComentarios As String
        Private _condicion_previa As String

        Private _bVerBotonBajarImagenes As Boolean = False

        Private _sRutaFicheroCaso As String

        Private _sSerial As String

        Private _ImatgeBytes1 As Byte()

        ''' <summary>
        ''' Every value is reset through its setter, so construction raises one PropertyChanged per
        ''' property, before anyone can subscribe.
        ''' </summary>
        Public Sub New()
            InicializaCaso()
        End Sub

        ''' <summary>
        ''' Not reset by InicializaCaso and raises no PropertyChanged, so bound views do not see
        ''' changes to it.
        ''' </summary>
        Public Property ImatgeBytes1() As Byte()
            Get
                Return _ImatgeBytes1
            End Get
            Set(ByVal value As Byte())
                _ImatgeBytes1 = value
            End Set
        End Property


        Public Property sCODIGO_PACIENTE() As String
            Get
                ' Concatenating with "" turns Nothing into an empty string, so this getter never
                ' returns Nothing.
                Return "" & _sCODIGO_PACIENTE
            End Get
            Set(ByVal value As String)
                _sCODIGO_PACIENTE = value
                OnPropertyChanged("sCODIGO_PACIENTE")
            End Set
        End Property
        Public Property sCODIGO_CLIENTE() As String
            Get
                Return "" & _sCODIGO_CLIENTE
            End Get
            Set(ByVal value As String)
                _sCODIGO_CLIENTE = value
                OnPropertyChanged("sCODIGO_CLIENTE")
            End Set
        End Property
        Public Property sCODIGO_EXPEDIENTE() As String
            Get
                Return "" & _sCODIGO_EXPEDIENTE
            End Get
            Set(ByVal value As String)
                _sCODIGO_EXPEDIENTE = value
                OnPropertyChanged("sCODIGO_EXPEDIENTE")
            End Set
        End Property
        Public Property sGenero() As String
            Get
                Return "" & _sGenero
            End Get
            Set(ByVal value As String)
                _sGenero = value
                OnPropertyChanged("sGenero")
            End Set
        End Property
        Public Property sEdad() As String
            Get
                Return "" & _sEdad
            End Get
            Set(ByVal value As String)
                _sEdad = value
                OnPropertyChanged("sEdad")
            End Set
        End Property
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
        Public Property sResultado2OD() As String
            Get
                Return _sResultado2OD
            End Get
            Set(ByVal value As String)
                _sResultado2OD = value
                OnPropertyChanged("sResultado2OD")
            End Set
        End Property
        Public Property sResultado3OD() As String
            Get
                Return _sResultado3OD
            End Get
            Set(ByVal value As String)
                _sResultado3OD = value
                OnPropertyChanged("sResultado3OD")
            End Set
        End Property
        Public Property sResultado4OD() As String
            Get
                Return _sResultado4OD
            End Get
            Set(ByVal value As String)
                _sResultado4OD = value
                OnPropertyChanged("sResultado4OD")
            End Set
        End Property

        Public Property sResultado1OI() As String
            Get
                Return _sResultado1OI
            End Get
            Set(ByVal value As String)
                _sResultado1OI = value
                OnPropertyChanged("sResultado1OI")
            End Set
        End Property
        Public Property sResultado2OI() As String
            Get
                Return _sResultado2OI
            End Get
            Set(ByVal value As String)
                _sResultado2OI = value
                OnPropertyChanged("sResultado2OI")
            End Set
        End Property
        Public Property sResultado3OI() As String
            Get
                Return _sResultado3OI
            End Get
            Set(ByVal value As String)
                _sResultado3OI = value
                OnPropertyChanged("sResultado3OI")
            End Set
        End Property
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

        Public Property sRecomendaciones() As String
            Get
                Return _sRecomendaciones
            End Get
            Set(ByVal value As String)
                _sRecomendaciones = value
                OnPropertyChanged("sRecomendaciones")
            End Set
        End Property

        Public Property sTipoDiagnostico() As String
            Get
                Return "" & _sTipoDiagnostico
            End Get
            Set(ByVal value As String)
                _sTipoDiagnostico = value
                OnPropertyChanged("sTipoDiagnostico")
            End Set
        End Property

        Public Property sTipoServicio() As String
            Get
                Return "" & _sTipoServicio
            End Get
            Set(ByVal value As String)
                _sTipoServicio = value
                OnPropertyChanged("sTipoServicio")
            End Set
        End Property
        Public Property sFicheroImagenes() As String
            Get
                Return "" & _sFicheroImagenes
            End Get
            Set(ByVal value As String)
                _sFicheroImagenes = value
                OnPropertyChanged("sFicheroImagenes")
            End Set
        End Property

        Public Property sCodigoEspecialistaAsignado() As String
            Get
                Return "" & _sCodigoEspecialistaAsignado
            End Get
            Set(ByVal value As String)
                _sCodigoEspecialistaAsignado = value
                OnPropertyChanged("sCodigoEspecialistaAsignado")
            End Set
        End Property
        Public Property dFechaCreacion() As Date
            Get
                Return _dFechaCreacion
            End Get
            Set(ByVal value As Date)
                _dFechaCreacion = value
                OnPropertyChanged("dFechaCreacion")
            End Set
        End Property
        Public Property sComentarios() As String
            Get
                Return "" & _sComentarios
            End Get
            Set(ByVal value As String)
                _sComentarios = value
                OnPropertyChanged("sComentarios")
            End Set
        End Property
        Public Property condicion_previa() As String
            Get
                Return "" & _condicion_previa
            End Get
            Set(ByVal value As String)
                _condicion_previa = value
                OnPropertyChanged("condicion_previa")
            End Set
        End Property


        Public Property bVerBotonBajarImagenes() As Boolean
            Get
                Return _bVerBotonBajarImagenes
            End Get
            Set(ByVal value As Boolean)
                _bVerBotonBajarImagenes = value
                OnPropertyChanged("bVerBotonBajarImagenes")
            End Set
        End Property


        Public Property sRutaFicheroCaso() As String
            Get
                Return _sRutaFicheroCaso
            End Get
            Set(ByVal value As String)
                _sRutaFicheroCaso = value
                OnPropertyChanged("sRutaFicheroCaso")
            End Set
        End Property

        Public Property sSerial() As String
            Get
                Return _sSerial
            End Get
            Set(ByVal value As String)
                _sSerial = value
                OnPropertyChanged("sSerial")
            End Set
        End Property

        ''' <summary>
        ''' Restores the defaults: empty strings, gender "H", diagnosis type "P", service "1" and
        ''' the current local time. bVerBotonBajarImagenes and ImatgeBytes1 keep their values.
        ''' </summary>
        Sub InicializaCaso()

            With Me
                .sCODIGO_PACIENTE = ""
                .sCODIGO_CLIENTE = ""
                .sCODIGO_EXPEDIENTE = ""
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

                .sTipoDiagnostico = "P"
                .sTipoServicio = "1"

                .sFicheroImagenes = ""
                .sCodigoEspecialistaAsignado = ""
                ' Now() is local time, not UTC.
                .dFechaCreacion = Now()
                .sComentarios = ""
                .condicion_previa = ""
                .sRutaFicheroCaso = ""
                .sSerial = ""

                .sOtrosHallazgosOD = ""
                .sOtrosHallazgosOI = ""

                .sRecomendaciones = ""

            End With

        End Sub

    End Class

End Namespace
