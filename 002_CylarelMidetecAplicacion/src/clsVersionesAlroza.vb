Imports System.Net
Imports System.Data.SqlClient
Imports System.IO
Imports ClassLibraryAlroza.Utilidades
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Model

''' <summary>
''' Reads version.txt under the base URL and compares its version to sVersion. When the server
''' version is newer, it downloads the installer file named by that text into the local mode folder,
''' and Instalar can later run it.
''' </summary>
Public Class clsVersionesAlroza

    Public sVersion As String = ""
    Public url As String = ""

    ''' <summary>
    ''' Set to True only after a newer installer has been downloaded successfully.
    ''' </summary>
    Public VersionPendiente As Boolean = False
    Public Event ExisteVersionNueva()

    ''' <summary>
    ''' Strips ".EXE" from the new version in any case, then appends "....." so each split yields at
    ''' least four fields. Fields are compared numerically with Val from left to right, and the
    ''' first difference decides. For example, "1.2.3" against "1.2.10" compares 3 with 10 and
    ''' returns True. Empty fields count as 0, so "1.2" equals "1.2.0", and any fifth field is
    ''' ignored.
    ''' </summary>
    Private Function EsVersionSuperior(ByVal vActual As String, ByVal vNueva As String) As Boolean

        vNueva = vNueva.ToString().ToUpper().Replace(".EXE", "")
        Dim s1 As String = vActual.ToString().Trim + "....."
        Dim sSplit1 As Array = s1.Split(".")

        Dim s2 As String = vNueva.ToString().Trim + "....."
        Dim sSplit2 As Array = s2.Split(".")

        EsVersionSuperior = False
        If Val(sSplit2(0)) > Val(sSplit1(0)) Then
            EsVersionSuperior = True
            Exit Function
        ElseIf Val(sSplit2(0)) = Val(sSplit1(0)) Then
            If Val(sSplit2(1)) > Val(sSplit1(1)) Then
                EsVersionSuperior = True
                Exit Function
            ElseIf Val(sSplit2(1)) = Val(sSplit1(1)) Then
                If Val(sSplit2(2)) > Val(sSplit1(2)) Then
                    EsVersionSuperior = True
                    Exit Function
                ElseIf Val(sSplit2(2)) = Val(sSplit1(2)) Then
                    If Val(sSplit2(3)) > Val(sSplit1(3)) Then
                        EsVersionSuperior = True
                        Exit Function
                    End If
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' Accepts a non-empty name other than "." or "..". It must contain no invalid file-name
    ''' characters, so a name with a directory separator is rejected.
    ''' </summary>
    Private Function EsNombreArchivo(ByVal nombre As String) As Boolean
        If String.IsNullOrEmpty(nombre) Then Return False
        If nombre.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0 Then Return False
        Return nombre <> "." AndAlso nombre <> ".."
    End Function

    ''' <summary>
    ''' Downloads with empty credentials, the progress UI shown, a 300000 ms timeout and overwrite
    ''' enabled. Any exception makes it return False.
    ''' </summary>
    Private Function CopiarArchivoUrl(ByVal unaURL As String, ByVal Destino As String) As Boolean
        CopiarArchivoUrl = False
        Try
            Dim comp As Object = New Microsoft.VisualBasic.Devices.Computer
            comp.Network.DownloadFile(unaURL, Destino, "", "", True, 300000, True)
            CopiarArchivoUrl = True
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Returns 1 when the server version is newer, and 0 when it is not or when url or sVersion is
    ''' empty. It returns -1 on any error, with the message and the URL in sMensajeError.
    ''' VersionNueva receives the trimmed server text.
    ''' </summary>
    Function ComprovarCambioVersion(ByRef VersionNueva As String, Optional ByRef sMensajeError As String = "") As Integer
        sMensajeError = ""
        ComprovarCambioVersion = 0
        If url & "" = "" Then Exit Function
        If sVersion & "" = "" Then Exit Function

        Dim Destino As String

        Dim surl As String = url + "/version.txt"
        Try
            Try
                ' The folder is created if it is missing. If building or creating the path fails,
                ' the folder falls back to the application base directory without its trailing
                ' separator.
                Destino = Modulos.Utilidades.FolderAlroza() + "\" + Model.ModelLocator.GetInstance.Mode
                If Not Directory.Exists(Destino) Then
                    Dim dirInfo As DirectoryInfo = New DirectoryInfo(Destino)
                    dirInfo.Create()
                End If
            Catch e As Exception
                Destino = AppDomain.CurrentDomain.BaseDirectory
                Destino = Left(Destino, Destino.Length - 1)
            End Try

            Dim nfichero As Byte() = Nothing  ' Declaramos la variable
            nfichero = New WebClient().DownloadData(surl) ' Leemos en bytes

            ' Decodes as UTF-8, then drops a leading byte-order mark and surrounding whitespace.
            VersionNueva = System.Text.Encoding.UTF8.GetString(nfichero).TrimStart(ChrW(&HFEFF)).Trim() ' Convertimos los bytes a texto

            Dim sVersAPI As String = ""
            VersionNueva = "" & VersionNueva
            ' When "WISE-" appears in any case, only the text after it is compared. For example,
            ' "Setup-WISE-2.1.0.5.exe" gives "2.1.0.5.exe", and the comparison strips the ".EXE".
            If VersionNueva.ToUpper.IndexOf("WISE-") < 0 Then
                sVersAPI = VersionNueva
            Else
                sVersAPI = VersionNueva.Substring(VersionNueva.ToUpper.IndexOf("WISE-") + 5)
            End If

            Return IIf(EsVersionSuperior(sVersion, sVersAPI), 1, 0)

        Catch ex As Exception
            sMensajeError = ex.Message + "." + vbCrLf + surl
            ComprovarCambioVersion = -1
        End Try

    End Function

    ''' <summary>
    ''' The message box offers only OK and res is then forced to Yes, so the download always follows
    ''' once the user acknowledges the message.
    ''' </summary>
    Sub ActualizarVersion(Optional ByVal quiet As Boolean = False)
        Dim Destino As String
        Dim sVersionNueva As String = ""
        Dim r As Integer = Me.ComprovarCambioVersion(sVersionNueva)
        If r = 1 Then
            Dim res As MsgBoxResult = MsgBox("Se ha encontrado una nueva versión " + sVersionNueva + ".", MsgBoxStyle.OkOnly, "Nueva Versión")
            res = MsgBoxResult.Yes
            If res = MsgBoxResult.Yes Then
                ' The server text is also the installer's file name, so it is checked before being
                ' used in the URL and the local path.
                If Not EsNombreArchivo(sVersionNueva) Then
                    MsgBox("Ha habido un error en la descarga de la nueva versión")
                    Exit Sub
                End If
                Dim UrlDescarga As String = url + "/" + sVersionNueva
                Try
                    ' Removes any earlier copy of the installer first. Failures here, such as a
                    ' missing folder, are ignored.
                    File.Delete(Modulos.Utilidades.FolderAlroza() + "\" + Model.ModelLocator.GetInstance.Mode + "\" + sVersionNueva)
                Catch ex As Exception

                End Try

                Try
                    Destino = Modulos.Utilidades.FolderAlroza() + "\" + Model.ModelLocator.GetInstance.Mode

                Catch e As Exception
                    Destino = AppDomain.CurrentDomain.BaseDirectory
                End Try

                ' On success, the update is marked pending and ExisteVersionNueva is raised for
                ' listeners.
                If (CopiarArchivoUrl(UrlDescarga, Destino + "\" + sVersionNueva)) Then
                    VersionPendiente = True
                    RaiseEvent ExisteVersionNueva()
                Else
                    res = MsgBox("Ha habido un error en la descarga de la nueva versión")
                    If res = MsgBoxResult.Yes Then
                    End If
                End If

            End If
        ElseIf r = 0 Then
            ' quiet suppresses only the "no new version" message. A server error is always
            ' reported.
            If Not quiet Then
                MsgBox("No se ha encontrado una version nueva.")
            End If
        Else
            MsgBox("No es posible contactar con el Servidor. Por favor, Intentelo más tarde.")
        End If

    End Sub

    ''' <summary>
    ''' Starts the installer from the mode folder; the default file name is "NewVersionSetup.exe".
    ''' With Sincrono it waits for the installer to exit before removing shortcuts. Errors are
    ''' logged rather than thrown, and if the installer fails to start, shortcut removal is skipped.
    ''' </summary>
    Sub Instalar(Optional ByVal Sincrono As Boolean = False, Optional ByVal FicheroNuevaVersion As String = "NewVersionSetup.exe")

        Dim Destino As String = Modulos.Utilidades.FolderAlroza() + "\" + Model.ModelLocator.GetInstance.Mode + "\" + FicheroNuevaVersion

        Destino = Destino.Trim
        Dim PATH As String = Destino

        Dim p1 As New System.Diagnostics.Process()
        Modulos.LogAlroza.EscribirEventLog("Ruta instalador:" + Destino, "")
        Try
            p1.StartInfo.FileName = Destino
            p1.Start()
            If Sincrono Then p1.WaitForExit()
            Try
                Try
                    Modulos.LogAlroza.EscribirEventLog("Elimina los accesos directos e ClickOnce", "")
                    Modulos.Utilidades.EliminaAccesosDirectos()
                Catch ex As Exception
                    ' The rethrow sends the failure to the enclosing handler, which logs it as a
                    ' shortcut-removal error.
                    Throw
                End Try

            Catch ex As Exception
                Modulos.LogAlroza.EscribirEventLog("Error al eliminar accesos directos:" + ex.Message, "")
            End Try
        Catch ex As Exception
            Modulos.LogAlroza.EscribirEventLog("Error al iniciar instalador:" + ex.Message, "")
        End Try

    End Sub

    ''' <summary>
    ''' Trailing slashes are removed so that "/version.txt" can be appended with exactly one slash.
    ''' For example, "srv/app//" becomes "srv/app". An empty url leaves the loop at once.
    ''' </summary>
    Sub New(ByVal unaVersion As String, ByVal unaUrl As String)
        sVersion = unaVersion
        url = unaUrl
        Do Until Right(url, 1) <> "/"
            url = Left(url, url.Length - 1)
        Loop
    End Sub
End Class
