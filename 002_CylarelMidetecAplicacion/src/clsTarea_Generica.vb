''' <summary>
''' Base for scheduled tasks; subclasses supply only procesoDeLaTarea. run logs a line, then checks
''' two things: that startMode is "S" and that esMomentoDeEjecutarse allows a run. If both hold, it
''' stamps the last-run time in configuration and calls the subclass. Most properties read or write
''' iConfiguracion keyed by taskName, so MiConfiguracion, taskName and logger must be set before run
''' or those properties are used. Three schedule kinds can fire: a latency counter, a minutes
''' interval and a daily time window. The weekly kind never fires.
''' </summary>
Public MustInherit Class clsTarea_Generica
    Implements Aplicacion.iTarea

    Friend _logger As iLogger3Vistas
    Friend _taskName As String
    Friend _MiConfiguracion As iConfiguracion
    ''' <summary>
    ''' Holds weekday digits matched as substrings against today's DayOfWeek number (0 is Sunday),
    ''' so "12345" allows Monday to Friday.
    ''' </summary>
    Friend _DiasPermitidos As String
    Friend _Intervalo As TimeSpan
    Friend _HoraEjecucion As String
    ''' <summary>
    ''' Set only through the UltimaEjecucion setter. While it stays Nothing, the minutos schedule
    ''' runs on every call.
    ''' </summary>
    Friend _UltimaEjecucion As String
    Friend _tipoSchedule As iTarea.eTipoSchedule
    Friend _limiteMinutosPasadaHoraEjec As TimeSpan


    Protected MustOverride Function procesoDeLaTarea() As Boolean

    Public Sub New()
    End Sub

    Public Property DiasPermitidos As String Implements Aplicacion.iTarea.DiasPermitidos
        Get
            Return _DiasPermitidos
        End Get
        Set(value As String)
            _DiasPermitidos = value
        End Set
    End Property

    Public Property Intervalo As TimeSpan Implements Aplicacion.iTarea.Intervalo
        Get
            Return _Intervalo
        End Get
        Set(value As TimeSpan)
            _Intervalo = value
        End Set
    End Property

    Public Property HoraEjecucion As String Implements Aplicacion.iTarea.HoraEjecucion
        Get
            Return _HoraEjecucion
        End Get
        Set(value As String)
            _HoraEjecucion = value
        End Set
    End Property
    Public Property UltimaEjecucion As String Implements Aplicacion.iTarea.UltimaEjecucion
        Get
            ' When the key is missing, the default is yesterday as text, so the daily check can
            ' pass on the first day.
            Return (MiConfiguracion.getTaskValue(taskName, "", "UltimaEjecucion", "" & DateAdd(DateInterval.Day, -1, Now)))
        End Get
        Set(ByVal value As String)
            _UltimaEjecucion = value
            MiConfiguracion.setTaskValue(taskName, "", "UltimaEjecucion", UCase(value))
        End Set
    End Property

    Public Property tipoSchedule As iTarea.eTipoSchedule Implements Aplicacion.iTarea.tipoSchedule
        Get
            Return _tipoSchedule
        End Get
        Set(value As iTarea.eTipoSchedule)
            _tipoSchedule = value
        End Set
    End Property

    Public Property limiteMinutosPasadaHoraEjec As TimeSpan Implements Aplicacion.iTarea.limiteMinutosPasadaHoraEjec
        Get
            Return _limiteMinutosPasadaHoraEjec
        End Get
        Set(value As TimeSpan)
            _limiteMinutosPasadaHoraEjec = value
        End Set
    End Property

    Public Function run() As Boolean Implements Aplicacion.iTarea.run
        Dim res As Boolean = True
        Try
            _logger.addLogEntry(iLogger3Vistas.ePrioridad.MayorFrecuencia_AlgoMasInteresante, "     >>> >>>     " & _taskName & "  " & _MiConfiguracion.getTaskValue(_taskName, "", "startMode", "?") & " (" & [Enum].GetName(GetType(iTarea.eTipoSchedule), _tipoSchedule) & ") " & Now.ToString & " >>>  " & _MiConfiguracion.getTaskValue(_taskName, "", "ultimaEjecucion", "--"))

            ' And, not AndAlso, so esMomentoDeEjecutarse still runs when startMode is not "S", and
            ' the latency counter keeps advancing. When the key is missing, the default here is
            ' "S", while the startMode property defaults to "N".
            If UCase(_MiConfiguracion.getTaskValue(taskName, "", "startMode", "S")) = "S" And esMomentoDeEjecutarse() = True Then
                ' The time is stored before processing, so a failed run still counts as the last
                ' execution.
                MiConfiguracion.setTaskValue(taskName, "", "ultimaEjecucion", Now.ToString())
                res = procesoDeLaTarea()
            End If

        Catch ex As Exception
            logger.addLogEntry(iLogger3Vistas.ePrioridad.eError, "Fallo al ejecutar la tarea: " & _taskName & ". " & ex.Message)
            ' An exception returns at once and skips the failure log below.
            Return False
        End Try
        If res = False Then
            logger.addLogEntry(iLogger3Vistas.ePrioridad.eError, "Fallo al ejecutar la tarea: " & _taskName)
        End If
        Return res

    End Function


    Private Function esMomentoDeEjecutarse() As Boolean
        Dim res As Boolean = False

        Dim hoy As Date = Now

        Dim fecha_A As DateTime
        Dim fecha_B As DateTime
        Dim fecha_C As DateTime

        Dim difEnSegundos As Long

        Dim DiaSemanaHoy As String = hoy.DayOfWeek()

        ' A Nothing _DiasPermitidos throws here, and run catches it and returns False.
        If Not _DiasPermitidos.Contains(Trim(DiaSemanaHoy)) Then
            Return False
        End If

        Select Case tipoSchedule
            Case iTarea.eTipoSchedule.latencia
                ' The counter grows on every call. With latencia 3, calls one and two return False
                ' (3 > 1, 3 > 2), and call three returns True and resets the counter, so the task
                ' runs every third call.
                MiConfiguracion.setTaskValue(taskName, "", "iteracionesEnEspera", Format(CInt(Val(MiConfiguracion.getTaskValue(taskName, "", "iteracionesEnEspera", "0"))) + 1, "0"))
                If latencia > CInt(Val(MiConfiguracion.getTaskValue(taskName, "", "iteracionesEnEspera", "0"))) Then
                    Return False
                Else
                    MiConfiguracion.setTaskValue(taskName, "", "iteracionesEnEspera", "0")
                    Return True
                End If


            Case iTarea.eTipoSchedule.minutos
                If _UltimaEjecucion Is Nothing Then Return True
                fecha_A = Now
                fecha_B = DateTime.Parse(UltimaEjecucion)
                difEnSegundos = DateDiff(DateInterval.Second, fecha_B, fecha_A)
                ' Seconds are divided by 60 so partial minutes count. With Intervalo 15 and a last
                ' run 1200 s ago, 20 > 15 gives True.
                If ((difEnSegundos / 60) > _Intervalo.TotalMinutes) Then
                    Return True
                End If

            Case iTarea.eTipoSchedule.diario
                fecha_A = Now
                fecha_B = DateTime.Parse(UltimaEjecucion)
                ' A time-only text such as "08:00" parses as today at that time.
                fecha_C = DateTime.Parse(_HoraEjecucion)
                difEnSegundos = DateDiff(DateInterval.Second, fecha_C, fecha_A)

                ' Needs a last run on an earlier day, the current time at or past the hour, and no
                ' more than the limit elapsed. With 08:00 and a 30-minute limit, 08:20 gives 1200
                ' s and runs; 08:40 does not, so that day is skipped.
                If fecha_B.Date.Ticks < Today.Date.Ticks And fecha_A.TimeOfDay >= fecha_C.TimeOfDay And TimeSpan.FromSeconds(difEnSegundos) < limiteMinutosPasadaHoraEjec Then
                    Return True
                End If

            Case iTarea.eTipoSchedule.semanal
                ' The weekly kind always yields False.
                res = False
        End Select
        Return res
    End Function

    Public Property MiConfiguracion As iConfiguracion Implements Aplicacion.iTarea.MiConfiguracion
        Get
            Return _MiConfiguracion
        End Get
        Set(value As iConfiguracion)
            _MiConfiguracion = value
        End Set
    End Property

    Public Property taskName As String Implements Aplicacion.iTarea.taskName
        Get
            Return _taskName
        End Get
        Set(value As String)
            _taskName = value
        End Set
    End Property

    Public Property descripcion As String Implements Aplicacion.iTarea.descripcion
        Get
            ' Looks up the text in the "TiposTareas" section keyed by tipo. The setter discards
            ' its value.
            Return MiConfiguracion.getTaskValue("TiposTareas", "", tipo, "???")
        End Get
        Set(value As String)
        End Set
    End Property

    Public Property latencia As Integer Implements iTarea.latencia
        Get
            ' Defaults to 1, which makes the latencia schedule fire on every call.
            Return Val(MiConfiguracion.getTaskValue(taskName, "", "latencia", 1))
        End Get
        Set(value As Integer)
            MiConfiguracion.setTaskValue(taskName, "", "latencia", value)
        End Set
    End Property

    Public Property logger As iLogger3Vistas Implements Aplicacion.iTarea.logger
        Get
            Return _logger
        End Get
        Set(ByVal value As iLogger3Vistas)
            _logger = value
        End Set
    End Property

    Public Property startMode As String Implements Aplicacion.iTarea.startMode
        Get
            Return (MiConfiguracion.getTaskValue(taskName, "", "startMode", "N"))
        End Get
        Set(ByVal value As String)
            MiConfiguracion.setTaskValue(taskName, "", "startMode", UCase(value))
        End Set
    End Property

    Public Property tipo As String Implements Aplicacion.iTarea.tipo
        Get
            Return MiConfiguracion.getTaskValue(taskName, "", "tipo", "")
        End Get
        Set(value As String)
            MiConfiguracion.setTaskValue(taskName, "", "tipo", UCase(value))
        End Set
    End Property


End Class
