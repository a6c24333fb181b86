' Appends text lines to a daily log file, one file per day, inside a configurable directory.
' WriteLog goes through EscribirLog, which first runs CheckPath and then WriteToFile. CheckPath
' makes sure the directory exists and may replace it with the current directory plus "\log\".
' WriteToFile builds the file name from _path and today's date and appends under a mutex. WriteLog
' returns CheckPath's trace text or a fixed error text. ThrowInternalExceptions decides whether
' failures reach the caller or are swallowed.
Imports System
Imports System.IO

Namespace AlroZa_Real

Public Class MensajeLog

    Private _filepath As String
    Private _path As String
    Private _throwexceptions As Boolean
    ''' <summary>
    ''' Each exception object is created once per instance, and that same object is thrown every
    ''' time the check fails.
    ''' </summary>
    Private InvalidFilePath As New Exception("No existe path de archivo")
    Private InvalidFileName As New Exception("Fichero incorrecto. Debe ser un archivo de texto (ejemplo ""C:\log.txt"")")
    Private InvalidPath As New Exception("No existe el directorio")
    ''' <summary>
    ''' The mutex is unnamed, so it only serializes threads that write through this same instance.
    ''' </summary>
    Private mMutex As New System.Threading.Mutex

    Public Function WriteLog(ByVal e As String) As String
        Dim AdditionalInfo As String = ""
        Return Me.EscribirLog(e, AdditionalInfo)
    End Function

    ''' <summary>
    ''' The part up to the last backslash must be an existing directory. The part after it must be
    ''' at least four characters, so "C:\a.tx" passes. A path with no backslash gives
    ''' Directory.Exists("") and throws InvalidFilePath.
    ''' </summary>
    Private Sub CheckFilePath()
        If _filepath <> "" Then
            If Directory.Exists(_filepath.Substring(0, _filepath.LastIndexOf("\") + 1)) = False Then
                Throw InvalidFilePath
            End If

            Dim fileName As String = _filepath.Substring(_filepath.LastIndexOf("\") + 1)
            If fileName = "" Then
                Throw InvalidFileName
            End If
            If fileName.Length < 4 Then
                Throw InvalidFileName
            End If
        Else
            Throw InvalidFilePath
        End If
    End Sub

    ''' <summary>
    ''' The returned text is only a trace of the steps taken. When _path is set but does not exist,
    ''' it is replaced by the current directory plus "\log\" rather than created as given.
    ''' </summary>
    Private Function CheckPath() As String
        Dim ss As String

        If _path <> "" Then
            ss = "Hay Algo." & _path
            Dim Path As String = Directory.GetCurrentDirectory()
            ss += "Vamos a Revisar Path." & Directory.GetCurrentDirectory()
            If Directory.Exists(_path) = False Then
                Try
                    ss += "Vamos a Crear Path."
                    _path = Directory.GetCurrentDirectory() & "\log\"
                    ss += "Creamos Path." & _path
                    Directory.CreateDirectory(_path)
                    ss += "Ya está creado."
                Catch ex As Exception
                    ss += "Da error al crear."
                    ' The original exception is dropped, and only InvalidPath reaches the caller.
                    Throw InvalidPath
                End Try
            Else
                ss += "Dice que ya existe."
            End If
        Else
            ss = "No Hay Path."
            Try
                ss += "Vamos a Crear Path."
                ' With no path set, it defaults to the current directory plus "\log\".
                ' CreateDirectory does nothing if that directory already exists.
                _path = Directory.GetCurrentDirectory() & "\log\"
                ss += "Creamos Path." & _path
                Directory.CreateDirectory(_path)
                ss += "Ya está creado."
            Catch ex As Exception
                ss += "Da error1."
                Throw InvalidPath
            End Try
        End If
        Return ss
    End Function

    ''' <summary>
    ''' An error from either step replaces the trace with a fixed text. It is rethrown only when
    ''' ThrowInternalExceptions is True. WriteToFile swallows its own errors under the same rule.
    ''' </summary>
    Private Function EscribirLog(ByRef e As String, ByRef AdditionalInfo As String) As String
        Dim s As String

        Try
            s = CheckPath()
            Me.WriteToFile(e, AdditionalInfo)
        Catch ex As Exception
            s = "Da error en EscribirLog."
            If ThrowInternalExceptions = True Then
                Throw ex
            End If
        End Try
        Return s
    End Function

    Private Sub WriteToFile(ByVal e As String, Optional ByVal Info As String = "")
        Try
            mMutex.WaitOne()
            Try
                ' The name is rebuilt on every write, so entries roll into a new file when the
                ' date changes. A value set through FilePath is overwritten here.
                _filepath = _path & DateTime.Now.ToString("yyyy-MM-dd") & ".log"

                ' True opens the file in append mode and creates it if it is missing.
                Using sw As New StreamWriter(_filepath, True)
                    sw.WriteLine(e.ToString())
                    sw.Flush()
                    sw.Close()
                End Using
            Finally
                ' Releasing in Finally keeps a failed write from leaving the mutex held.
                mMutex.ReleaseMutex()
            End Try
        Catch ex As Exception
            If ThrowInternalExceptions = True Then
                Throw ex
            End If
        End Try
    End Sub

    ' Properties
    Public Property [FilePath]() As String
        Get
            Return _filepath
        End Get
        Set(ByVal value As String)
            _filepath = value
        End Set
    End Property

    Public Property Path() As String
        Get
            Return _path
        End Get
        Set(ByVal value As String)
            ' Ensures a trailing backslash so the date name lands inside the directory, e.g.
            ' "C:\logs" becomes "C:\logs\". A Nothing value throws a NullReferenceException here.
            If value.EndsWith("\") = False Then
                _path = value & "\"
            Else
                _path = value
            End If
            ' Validates at once. Exceptions from CheckPath escape the setter whatever
            ' ThrowInternalExceptions is set to.
            CheckPath()
        End Set
    End Property

    Public Property [ThrowInternalExceptions]() As Boolean
        Get
            Return _throwexceptions
        End Get
        Set(ByVal value As Boolean)
            _throwexceptions = value
        End Set
    End Property
End Class

End Namespace
