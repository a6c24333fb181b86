Namespace EntidadesAlroza
''' <summary>
''' Holds one returned line. Every value is a String, including the control values, so nothing in it
''' is parsed or range-checked here, and each setter notifies with its own name after storing.
''' </summary>
Public Class clsDatosDeRetorno
    Inherits Bindable

    ''' <summary>
    ''' ojo is the only field the second constructor fills; every other field starts as Nothing.
    ''' </summary>
    Private _ojo As String
    Public Property ojo() As String
        Get
            Return _ojo
        End Get
        Set(ByVal value As String)
            _ojo = value
            OnPropertyChanged("ojo")
        End Set
    End Property
    Private _lente As String
    Public Property lente() As String
        Get
            Return _lente
        End Get
        Set(ByVal value As String)
            _lente = value
            OnPropertyChanged("lente")
        End Set
    End Property
    Private _tratamiento As String
    Public Property tratamiento() As String
        Get
            Return _tratamiento
        End Get
        Set(ByVal value As String)
            _tratamiento = value
            OnPropertyChanged("tratamiento")
        End Set
    End Property
    Private _coloracion As String
    Public Property coloracion() As String
        Get
            Return _coloracion
        End Get
        Set(ByVal value As String)
            _coloracion = value
            OnPropertyChanged("coloracion")
        End Set
    End Property
    ''' <summary>
    ''' fotocromatico and prisma are free text, so whatever the source sends, including "" or
    ''' Nothing, is kept unchanged.
    ''' </summary>
    Private _fotocromatico As String
    Public Property fotocromatico() As String
        Get
            Return _fotocromatico
        End Get
        Set(ByVal value As String)
            _fotocromatico = value
            OnPropertyChanged("fotocromatico")
        End Set
    End Property
    Private _prisma As String
    Public Property prisma() As String
        Get
            Return _prisma
        End Get
        Set(ByVal value As String)
            _prisma = value
            OnPropertyChanged("prisma")
        End Set
    End Property
    Private _tipoDeLente As String
    Public Property tipoDeLente() As String
        Get
            Return _tipoDeLente
        End Get
        Set(ByVal value As String)
            _tipoDeLente = value
            OnPropertyChanged("tipoDeLente")
        End Set
    End Property
    Private _biseladoRemotoOMontaje As String
    Public Property biseladoRemotoOMontaje() As String
        Get
            Return _biseladoRemotoOMontaje
        End Get
        Set(ByVal value As String)
            _biseladoRemotoOMontaje = value
            OnPropertyChanged("biseladoRemotoOMontaje")
        End Set
    End Property
    Private _precalibradoOEspesorEspecial As String
    Public Property precalibradoOEspesorEspecial() As String
        Get
            Return _precalibradoOEspesorEspecial
        End Get
        Set(ByVal value As String)
            _precalibradoOEspesorEspecial = value
            OnPropertyChanged("precalibradoOEspesorEspecial")
        End Set
    End Property
    Private _forma As String
    Public Property forma() As String
        Get
            Return _forma
        End Get
        Set(ByVal value As String)
            _forma = value
            OnPropertyChanged("forma")
        End Set
    End Property
    ''' <summary>
    ''' graduacion_resultante is stored separately from esf_ctrl, cil_ctrl, eje_ctrl and adi_ctrl.
    ''' Nothing here computes one from the others, so updating the four control values leaves it
    ''' unchanged.
    ''' </summary>
    Private _graduacion_resultante As String
    Public Property graduacion_resultante() As String
        Get
            Return _graduacion_resultante
        End Get
        Set(ByVal value As String)
            _graduacion_resultante = value
            OnPropertyChanged("graduacion_resultante")
        End Set
    End Property
    Private _esf_ctrl As String
    Public Property esf_ctrl() As String
        Get
            Return _esf_ctrl
        End Get
        Set(ByVal value As String)
            _esf_ctrl = value
            OnPropertyChanged("esf_ctrl")
        End Set
    End Property
    Private _cil_ctrl As String
    Public Property cil_ctrl() As String
        Get
            Return _cil_ctrl
        End Get
        Set(ByVal value As String)
            _cil_ctrl = value
            OnPropertyChanged("cil_ctrl")
        End Set
    End Property
    ''' <summary>
    ''' eje_ctrl is text like the rest, so a value such as "180" or "0" is kept as written and no
    ''' bounds apply.
    ''' </summary>
    Private _eje_ctrl As String
    Public Property eje_ctrl() As String
        Get
            Return _eje_ctrl
        End Get
        Set(ByVal value As String)
            _eje_ctrl = value
            OnPropertyChanged("eje_ctrl")
        End Set
    End Property
    Private _adi_ctrl As String
    Public Property adi_ctrl() As String
        Get
            Return _adi_ctrl
        End Get
        Set(ByVal value As String)
            _adi_ctrl = value
            OnPropertyChanged("adi_ctrl")
        End Set
    End Property
    ''' <summary>
    ''' Declaring New(ZOJO) removes the parameterless constructor VB would otherwise supply, so this
    ''' empty one keeps New clsDatosDeRetorno() compiling. It leaves ojo as Nothing.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' An empty return line for one eye ("D" right, "I" left).
    ''' </summary>
    Public Sub New(ByVal ZOJO As String)
        ' Assigns the backing field directly, so no PropertyChanged is raised for ojo during
        ' construction, when no handler can be attached yet. Later changes to ojo go through its
        ' setter and do notify.
        _ojo = ZOJO
    End Sub

End Class
End Namespace
