' Holds the state of a configuration screen as bindable properties: a weekly timetable of morning
' and afternoon from/to times, a set of service flags, contact and description text, and a machine
' calibration diameter. Each setter stores the value and raises a change notification named after
' its property, and most string getters return the trimmed value. Commands created on first access
' send UI actions to private handlers. One handler computes a scale factor from Diametro and saves
' it through ConfiguracionDAO, and the others copy their parameter into fields of
' Model.DatosConfig.DETALLES. The constructor loads Diametro from ConfiguracionDAO, while
' registering with Mediator and sending the lens-list reload message are separate public calls.
Imports System.Windows
Imports System.Windows.Input
Imports Cylarel.Midetec.Aplicacion.Commands
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.Aplicacion.DAO

Namespace ViewModel
''' <summary>
''' The view model is built on ViewModelBase, which supplies OnPropertyChanged, Model and the
''' Mediator used below. The class holds the timetable and contact data for the web lookup and the
''' machine calibration values.
''' </summary>
Public Class ViewModelConfiguracion
    Inherits ViewModelBase

#Region "Propiedades HorariosWeb"

    ''' <summary>
    ''' Passes this instance to Mediator.Register. The constructor does not call it, so it must be
    ''' called separately, after construction.
    ''' </summary>
    Public Sub RegisterMediator()
        Mediator.Register(Me)
    End Sub

    ''' <summary>
    ''' Every backing string in this region starts as an empty string rather than Nothing. That
    ''' gives the Trim in each getter a string to work on before any value has been assigned.
    ''' </summary>
    Private _lunes_mañana_de As String = ""
    Public Property lunes_mañana_de() As String
        Get
            ' The setter stores the value exactly as given, and only the getter trims it. For
            ' example, assigning " 9:00 " keeps the spaces in the field, but bindings and other
            ' readers see "9:00".
            Return _lunes_mañana_de.Trim
        End Get
        Set(ByVal value As String)
            _lunes_mañana_de = value
            ' The string passed here matches the property name. If the property is renamed, this
            ' string must be renamed with it, or the notification will name a property that no
            ' longer exists. The setter does not compare the old and new values, so every
            ' assignment raises a notification, including one that repeats the current value.
            OnPropertyChanged("lunes_mañana_de")
        End Set
    End Property

    Private _martes_mañana_de As String = ""
    Public Property martes_mañana_de() As String
        Get
            Return _martes_mañana_de.Trim
        End Get
        Set(ByVal value As String)
            _martes_mañana_de = value
            OnPropertyChanged("martes_mañana_de")
        End Set
    End Property

    Private _miercoles_mañana_de As String = ""
    Public Property miercoles_mañana_de() As String
        Get
            Return _miercoles_mañana_de.Trim
        End Get
        Set(ByVal value As String)
            _miercoles_mañana_de = value
            OnPropertyChanged("miercoles_mañana_de")
        End Set
    End Property

    Private _jueves_mañana_de As String = ""
    Public Property jueves_mañana_de() As String
        Get
            Return _jueves_mañana_de.Trim
        End Get
        Set(ByVal value As String)
            _jueves_mañana_de = value
            OnPropertyChanged("jueves_mañana_de")
        End Set
    End Property

    Private _viernes_mañana_de As String = ""
    Public Property viernes_mañana_de() As String
        Get
            Return _viernes_mañana_de.Trim
        End Get
        Set(ByVal value As String)
            _viernes_mañana_de = value
            OnPropertyChanged("viernes_mañana_de")
        End Set
    End Property

    Private _sabado_mañana_de As String = ""
    Public Property sabado_mañana_de() As String
        Get
            Return _sabado_mañana_de.Trim
        End Get
        Set(ByVal value As String)
            _sabado_mañana_de = value
            OnPropertyChanged("sabado_mañana_de")
        End Set
    End Property

    Private _domingo_mañana_de As String = ""
    Public Property domingo_mañana_de() As String
        Get
            Return _domingo_mañana_de.Trim
        End Get
        Set(ByVal value As String)
            _domingo_mañana_de = value
            OnPropertyChanged("domingo_mañana_de")
        End Set
    End Property

    ''' <summary>
    ''' The "_a" fields pair with the "_de" fields of the same day and part of the day. They are
    ''' plain strings, so nothing here checks their format or that one time comes before the other.
    ''' </summary>
    Private _lunes_mañana_a As String = ""
    Public Property lunes_mañana_a() As String
        Get
            Return _lunes_mañana_a.Trim
        End Get
        Set(ByVal value As String)
            _lunes_mañana_a = value
            OnPropertyChanged("lunes_mañana_a")
        End Set
    End Property

    Private _martes_mañana_a As String = ""
    Public Property martes_mañana_a() As String
        Get
            Return _martes_mañana_a.Trim
        End Get
        Set(ByVal value As String)
            _martes_mañana_a = value
            OnPropertyChanged("martes_mañana_a")
        End Set
    End Property

    Private _miercoles_mañana_a As String = ""
    Public Property miercoles_mañana_a() As String
        Get
            Return _miercoles_mañana_a.Trim
        End Get
        Set(ByVal value As String)
            _miercoles_mañana_a = value
            OnPropertyChanged("miercoles_mañana_a")
        End Set
    End Property

    Private _jueves_mañana_a As String = ""
    Public Property jueves_mañana_a() As String
        Get
            Return _jueves_mañana_a.Trim
        End Get
        Set(ByVal value As String)
            _jueves_mañana_a = value
            OnPropertyChanged("jueves_mañana_a")
        End Set
    End Property

    Private _viernes_mañana_a As String = ""
    Public Property viernes_mañana_a() As String
        Get
            Return _viernes_mañana_a.Trim
        End Get
        Set(ByVal value As String)
            _viernes_mañana_a = value
            OnPropertyChanged("viernes_mañana_a")
        End Set
    End Property

    Private _sabado_mañana_a As String = ""
    Public Property sabado_mañana_a() As String
        Get
            Return _sabado_mañana_a.Trim
        End Get
        Set(ByVal value As String)
            _sabado_mañana_a = value
            OnPropertyChanged("sabado_mañana_a")
        End Set
    End Property

    Private _domingo_mañana_a As String = ""
    Public Property domingo_mañana_a() As String
        Get
            Return _domingo_mañana_a.Trim
        End Get
        Set(ByVal value As String)
            _domingo_mañana_a = value
            OnPropertyChanged("domingo_mañana_a")
        End Set
    End Property

    ''' <summary>
    ''' The afternoon "_a" properties are declared ahead of the afternoon "_de" ones. Declaration
    ''' order has no effect on binding or on the clearing routine below.
    ''' </summary>
    Private _lunes_tarde_a As String = ""
    Public Property lunes_tarde_a() As String
        Get
            Return _lunes_tarde_a.Trim
        End Get
        Set(ByVal value As String)
            _lunes_tarde_a = value
            OnPropertyChanged("lunes_tarde_a")
        End Set
    End Property

    Private _martes_tarde_a As String = ""
    Public Property martes_tarde_a() As String
        Get
            Return _martes_tarde_a.Trim
        End Get
        Set(ByVal value As String)
            _martes_tarde_a = value
            OnPropertyChanged("martes_tarde_a")
        End Set
    End Property

    Private _miercoles_tarde_a As String = ""
    Public Property miercoles_tarde_a() As String
        Get
            Return _miercoles_tarde_a.Trim
        End Get
        Set(ByVal value As String)
            _miercoles_tarde_a = value
            OnPropertyChanged("miercoles_tarde_a")
        End Set
    End Property

    Private _jueves_tarde_a As String = ""
    Public Property jueves_tarde_a() As String
        Get
            Return _jueves_tarde_a.Trim
        End Get
        Set(ByVal value As String)
            _jueves_tarde_a = value
            OnPropertyChanged("jueves_tarde_a")
        End Set
    End Property

    Private _viernes_tarde_a As String = ""
    Public Property viernes_tarde_a() As String
        Get
            Return _viernes_tarde_a.Trim
        End Get
        Set(ByVal value As String)
            _viernes_tarde_a = value
            OnPropertyChanged("viernes_tarde_a")
        End Set
    End Property

    Private _sabado_tarde_a As String = ""
    Public Property sabado_tarde_a() As String
        Get
            Return _sabado_tarde_a.Trim
        End Get
        Set(ByVal value As String)
            _sabado_tarde_a = value
            OnPropertyChanged("sabado_tarde_a")
        End Set
    End Property

    Private _domingo_tarde_a As String = ""
    Public Property domingo_tarde_a() As String
        Get
            Return _domingo_tarde_a.Trim
        End Get
        Set(ByVal value As String)
            _domingo_tarde_a = value
            OnPropertyChanged("domingo_tarde_a")
        End Set
    End Property

    Private _lunes_tarde_de As String = ""
    Public Property lunes_tarde_de() As String
        Get
            Return _lunes_tarde_de.Trim
        End Get
        Set(ByVal value As String)
            _lunes_tarde_de = value
            OnPropertyChanged("lunes_tarde_de")
        End Set
    End Property

    Private _martes_tarde_de As String = ""
    Public Property martes_tarde_de() As String
        Get
            Return _martes_tarde_de.Trim
        End Get
        Set(ByVal value As String)
            _martes_tarde_de = value
            OnPropertyChanged("martes_tarde_de")
        End Set
    End Property

    Private _miercoles_tarde_de As String = ""
    Public Property miercoles_tarde_de() As String
        Get
            Return _miercoles_tarde_de.Trim
        End Get
        Set(ByVal value As String)
            _miercoles_tarde_de = value
            OnPropertyChanged("miercoles_tarde_de")
        End Set
    End Property

    Private _jueves_tarde_de As String = ""
    Public Property jueves_tarde_de() As String
        Get
            Return _jueves_tarde_de.Trim
        End Get
        Set(ByVal value As String)
            _jueves_tarde_de = value
            OnPropertyChanged("jueves_tarde_de")
        End Set
    End Property

    Private _viernes_tarde_de As String = ""
    Public Property viernes_tarde_de() As String
        Get
            Return _viernes_tarde_de.Trim
        End Get
        Set(ByVal value As String)
            _viernes_tarde_de = value
            OnPropertyChanged("viernes_tarde_de")
        End Set
    End Property

    Private _sabado_tarde_de As String = ""
    Public Property sabado_tarde_de() As String
        Get
            Return _sabado_tarde_de.Trim
        End Get
        Set(ByVal value As String)
            _sabado_tarde_de = value
            OnPropertyChanged("sabado_tarde_de")
        End Set
    End Property

    Private _domingo_tarde_de As String = ""
    Public Property domingo_tarde_de() As String
        Get
            Return _domingo_tarde_de.Trim
        End Get
        Set(ByVal value As String)
            _domingo_tarde_de = value
            OnPropertyChanged("domingo_tarde_de")
        End Set
    End Property

    ''' <summary>
    ''' The boolean flags start as False and follow the same pattern as the strings: store the
    ''' value, then notify under the property's own name.
    ''' </summary>
    Private _bOptometria As Boolean = False
    Public Property bOptometria() As Boolean
        Get
            Return _bOptometria
        End Get
        Set(ByVal value As Boolean)
            _bOptometria = value
            OnPropertyChanged("bOptometria")
        End Set
    End Property

    Private _bTerapia_visual As Boolean = False
    Public Property bTerapia_visual() As Boolean
        Get
            Return _bTerapia_visual
        End Get
        Set(ByVal value As Boolean)
            _bTerapia_visual = value
            OnPropertyChanged("bTerapia_visual")
        End Set
    End Property

    Private _bBaja_vision As Boolean = False
    Public Property bBaja_vision() As Boolean
        Get
            Return _bBaja_vision
        End Get
        Set(ByVal value As Boolean)
            _bBaja_vision = value
            OnPropertyChanged("bBaja_vision")
        End Set
    End Property

    Private _bAudiologia As Boolean = False
    Public Property bAudiologia() As Boolean
        Get
            Return _bAudiologia
        End Get
        Set(ByVal value As Boolean)
            _bAudiologia = value
            OnPropertyChanged("bAudiologia")
        End Set
    End Property

    Private _bTaller_montaje As Boolean = False
    Public Property bTaller_montaje() As Boolean
        Get
            Return _bTaller_montaje
        End Get
        Set(ByVal value As Boolean)
            _bTaller_montaje = value
            OnPropertyChanged("bTaller_montaje")
        End Set
    End Property

    Private _bVenta_online As Boolean = False
    Public Property bVenta_online() As Boolean
        Get
            Return _bVenta_online
        End Get
        Set(ByVal value As Boolean)
            _bVenta_online = value
            OnPropertyChanged("bVenta_online")
        End Set
    End Property

    ''' <summary>
    ''' Like the other flags, autorizo is reset to False by LimpiarBuscadorWeb.
    ''' </summary>
    Private _autorizo As Boolean = False
    Public Property autorizo() As Boolean
        Get
            Return _autorizo
        End Get
        Set(ByVal value As Boolean)
            _autorizo = value
            OnPropertyChanged("autorizo")
        End Set
    End Property

    ''' <summary>
    ''' The contact and description strings use the same stored-raw, read-trimmed pattern as the
    ''' timetable fields.
    ''' </summary>
    Private _direccion As String = ""
    Public Property direccion() As String
        Get
            Return _direccion.Trim
        End Get
        Set(ByVal value As String)
            _direccion = value
            OnPropertyChanged("direccion")
        End Set
    End Property

    Private _poblacion As String = ""
    Public Property poblacion() As String
        Get
            Return _poblacion.Trim
        End Get
        Set(ByVal value As String)
            _poblacion = value
            OnPropertyChanged("poblacion")
        End Set
    End Property

    Private _codigo_postal As String = ""
    Public Property codigo_postal() As String
        Get
            Return _codigo_postal.Trim
        End Get
        Set(ByVal value As String)
            _codigo_postal = value
            OnPropertyChanged("codigo_postal")
        End Set
    End Property

    Private _email As String = ""
    Public Property email() As String
        Get
            Return _email.Trim
        End Get
        Set(ByVal value As String)
            _email = value
            OnPropertyChanged("email")
        End Set
    End Property

    Private _telefono As String = ""
    Public Property telefono() As String
        Get
            Return _telefono.Trim
        End Get
        Set(ByVal value As String)
            _telefono = value
            OnPropertyChanged("telefono")
        End Set
    End Property

    Private _web As String = ""
    Public Property web() As String
        Get
            Return _web.Trim
        End Get
        Set(ByVal value As String)
            _web = value
            OnPropertyChanged("web")
        End Set
    End Property

    Private _descripcion As String = ""
    Public Property descripcion() As String
        Get
            Return _descripcion.Trim
        End Get
        Set(ByVal value As String)
            _descripcion = value
            OnPropertyChanged("descripcion")
        End Set
    End Property

    Private _nombre As String = ""
    Public Property nombre() As String
        Get
            Return _nombre.Trim
        End Get
        Set(ByVal value As String)
            _nombre = value
            OnPropertyChanged("nombre")
        End Set
    End Property

    ''' <summary>
    ''' Unlike every other string property in this region, the getter returns the stored value
    ''' untrimmed, so any surrounding spaces reach the binding.
    ''' </summary>
    Private _logo_cliente As String = ""
    Public Property logo_cliente() As String
        Get
            Return _logo_cliente
        End Get
        Set(ByVal value As String)
            _logo_cliente = value
            OnPropertyChanged("logo_cliente")
        End Set
    End Property

    ''' <summary>
    ''' Resets every property in this region to its initial value: 28 timetable strings, 7 flags and
    ''' 9 contact and description strings. Each reset goes through the public setter, so the call
    ''' raises 44 change notifications, one per property, even when a property already held its
    ''' default. Diametro is not part of this region and is left unchanged.
    ''' </summary>
    Public Sub LimpiarBuscadorWeb()
        lunes_mañana_de = ""
        martes_mañana_de = ""
        miercoles_mañana_de = ""
        jueves_mañana_de = ""
        viernes_mañana_de = ""
        sabado_mañana_de = ""
        domingo_mañana_de = ""
        lunes_mañana_a = ""
        martes_mañana_a = ""
        miercoles_mañana_a = ""
        jueves_mañana_a = ""
        viernes_mañana_a = ""
        sabado_mañana_a = ""
        domingo_mañana_a = ""
        lunes_tarde_a = ""
        martes_tarde_a = ""
        miercoles_tarde_a = ""
        jueves_tarde_a = ""
        viernes_tarde_a = ""
        sabado_tarde_a = ""
        domingo_tarde_a = ""
        lunes_tarde_de = ""
        martes_tarde_de = ""
        miercoles_tarde_de = ""
        jueves_tarde_de = ""
        viernes_tarde_de = ""
        sabado_tarde_de = ""
        domingo_tarde_de = ""
        ' The flags go back to False, which matches their field initializers, so a cleared
        ' instance looks the same as a freshly built one.
        bOptometria = False
        bTerapia_visual = False
        bBaja_vision = False
        bAudiologia = False
        bTaller_montaje = False
        bVenta_online = False
        autorizo = False
        direccion = ""
        poblacion = ""
        codigo_postal = ""
        email = ""
        telefono = ""
        web = ""
        descripcion = ""
        nombre = ""
        logo_cliente = ""
    End Sub

#End Region

#Region "Calibrado maquina"

    ''' <summary>
    ''' The field has no initializer, so it holds Nothing until the constructor fills it from
    ''' ConfiguracionDAO.getDiametroEscala. The value is kept as text and only converted to a number
    ''' inside guardarEscala.
    ''' </summary>
    Private _diametro As String
    Public Property Diametro() As String
        Get
            Return _diametro
        End Get
        Set(ByVal value As String)
            _diametro = value
            OnPropertyChanged("Diametro")
        End Set
    End Property

    ''' <summary>
    ''' Each read of this property runs the query again and builds a new list, so a binding that
    ''' re-reads it gets fresh rows rather than a cached list.
    ''' </summary>
    Public ReadOnly Property Taladros() As List(Of ValuePair)
        Get
            Dim lista As New List(Of ValuePair)
            ' The list created on the line above is replaced by the result of
            ' OfertaDAO.getTaladros for the "TL" argument.
            lista = OfertaDAO.getTaladros("TL")
            ' The list and the localized "selecciona" text are passed to SetValorPrompt only when
            ' the query returned rows. An empty result is returned as an empty list.
            If lista.Count > 0 Then
                Modulos.Utilidades.SetValorPrompt(lista, Resources.Strings.selecciona)
            End If
            Return lista
        End Get
    End Property

#Region "Comandos"

    ''' <summary>
    ''' Each command is created on the first read of its property and then reused, so bindings share
    ''' one instance. Every command's can-execute function returns True, so the buttons are never
    ''' disabled by the command itself.
    ''' </summary>
    Private _guardarEscalaCommand As RelayCommand
    Public ReadOnly Property GuardarEscalaCommand() As ICommand
        Get
            If _guardarEscalaCommand Is Nothing Then
                ' The lambda ignores any command parameter: guardarEscala takes its input from the
                ' Diametro property instead.
                _guardarEscalaCommand = New RelayCommand(Sub() guardarEscala(), Function([params]) True)
            End If
            Return _guardarEscalaCommand
        End Get
    End Property

    Private _tipoAlturaCommand As RelayCommand
    Public ReadOnly Property TipoAlturaCommand() As ICommand
        Get
            If _tipoAlturaCommand Is Nothing Then
                ' The command parameter is converted with CStr, and the resulting text is the
                ' selection handed to the matching select method.
                _tipoAlturaCommand = New RelayCommand(Sub(seleccion) selectTipoAltura(CStr(seleccion)), Function([params]) True)
            End If
            Return _tipoAlturaCommand
        End Get
    End Property

    Private _nombreLentesCommand As RelayCommand
    Public ReadOnly Property NombreLentesCommand() As ICommand
        Get
            If _nombreLentesCommand Is Nothing Then
                ' Follows the same pattern as TipoAlturaCommand, but writes to a different
                ' DETALLES field.
                _nombreLentesCommand = New RelayCommand(Sub(seleccion) selectNombreLentes(CStr(seleccion)), Function([params]) True)
            End If
            Return _nombreLentesCommand
        End Get
    End Property

    Private _precalibradoCommand As RelayCommand
    Public ReadOnly Property PrecalibradoCommand() As ICommand
        Get
            If _precalibradoCommand Is Nothing Then
                _precalibradoCommand = New RelayCommand(Sub(seleccion) selectPrecalibrado(CStr(seleccion)), Function([params]) True)
            End If
            Return _precalibradoCommand
        End Get
    End Property

    Private _IsotipoEnMaxVitaCommand As RelayCommand
    Public ReadOnly Property IsotipoEnMaxVitaCommand() As ICommand
        Get
            If _IsotipoEnMaxVitaCommand Is Nothing Then
                _IsotipoEnMaxVitaCommand = New RelayCommand(Sub(seleccion) selectIsotipoEnMaxVita(CStr(seleccion)), Function([params]) True)
            End If
            Return _IsotipoEnMaxVitaCommand
        End Get
    End Property

#End Region

#Region "Functions"

    ''' <summary>
    ''' Converts the diameter text to a number and divides 199.2 by it. The text and the resulting
    ''' factor are both passed to ConfiguracionDAO.updateDiametroEscala, and a success or error
    ''' message is then shown.
    ''' </summary>
    Private Sub guardarEscala()
        Try
            ' For example, a Diametro of "49.8" gives 199.2 / 49.8 = 4. If CDbl cannot read the
            ' text, for instance with letters, it throws before the check below runs, and the
            ' Catch block handles the error.
            Dim diamescala As Double = 199.2 / CDbl(Diametro)
            ' The entered text is stored as typed, beside the computed factor. CStr also formats
            ' the factor with the current culture. An entry of 0 or less gives no finite positive
            ' factor, so nothing is stored and the error message is shown.
            If Double.IsInfinity(diamescala) OrElse Not (diamescala > 0) Then
                MessageBox.Show(Resources.Strings.error_calibracion, Resources.Strings.advertencia, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                Exit Sub
            End If
            ' The factor is only stored after it has passed the check above. The success message
            ' on the next line is shown only if this call returns without an exception.
            ConfiguracionDAO.updateDiametroEscala(Diametro, CStr(diamescala))

            MessageBox.Show(Resources.Strings.calibracion_correctamente, Resources.Strings.alroza, MessageBoxButton.OK, MessageBoxImage.None)
        Catch ex As Exception
            ' This path shows the same warning as the range check above, and also writes the
            ' exception text, tagged with the method name, to the event log. The range check exits
            ' without logging.
            MessageBox.Show(Resources.Strings.error_calibracion, Resources.Strings.advertencia, MessageBoxButton.OK, MessageBoxImage.Exclamation)
            Modulos.LogAlroza.EscribirEventLog(ex.ToString + " || guardarEscala ", "")
        End Try

    End Sub

    ''' <summary>
    ''' This handler and the three below write the selection straight into
    ''' Model.DatosConfig.DETALLES. They do not validate the value and raise no notification of
    ''' their own.
    ''' </summary>
    Private Sub selectTipoAltura(ByVal seleccion As String)
        Me.Model.DatosConfig.DETALLES.TIPO_ALT = seleccion
    End Sub

    Private Sub selectNombreLentes(ByVal seleccion As String)
        ' Stores the selection from NombreLentesCommand in ENTRA_JERGA.
        Me.Model.DatosConfig.DETALLES.ENTRA_JERGA = seleccion
    End Sub

    Private Sub selectPrecalibrado(ByVal seleccion As String)
        ' Stores the selection from PrecalibradoCommand in PRECAL_COTAS.
        Me.Model.DatosConfig.DETALLES.PRECAL_COTAS = seleccion
    End Sub

    Private Sub selectIsotipoEnMaxVita(ByVal seleccion As String)
        ' Stores the selection from IsotipoEnMaxVitaCommand in ISOTIPO.
        Me.Model.DatosConfig.DETALLES.ISOTIPO = seleccion
    End Sub

#End Region

    ''' <summary>
    ''' Sends the "RecargaListaLentes" message through Mediator.NotifyColleagues with an Integer
    ''' payload of 0. Any colleague listening for that key is reached only after it has registered
    ''' with the Mediator.
    ''' </summary>
    Public Sub RecargaListaLentes()
        Mediator.NotifyColleagues(Of Integer)("RecargaListaLentes", 0)
    End Sub
#End Region

    ''' <summary>
    ''' Loads the stored diameter when the object is created, so the calibration field shows the
    ''' saved value when the screen opens.
    ''' </summary>
    Public Sub New()
        ' The value is assigned to the field directly, bypassing the Diametro setter, so no change
        ' notification is raised during construction.
        _diametro = ConfiguracionDAO.getDiametroEscala()
    End Sub
End Class
End Namespace
