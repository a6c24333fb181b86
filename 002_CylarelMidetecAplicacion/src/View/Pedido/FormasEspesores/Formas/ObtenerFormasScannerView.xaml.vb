Imports System.IO
Imports System.IO.Compression
Imports System.Environment
Imports Cylarel.Midetec.Aplicacion.Componentes

Namespace View.Pedido.FormasEspesores.Formas
Partial Public Class ObtenerFormasScannerView

    Inherits Window
    '--> Lectura de ficheros por carpetas 
    Private rutaEntradasRegistro As String = "Software\Cylarel\AlroZa\ZaldaNix"
    ''' <summary>
    ''' Registry value, under the key in rutaEntradasRegistro, that holds the path of the scanner
    ''' executable; both selectScan and comprobarPrerequisitos read it.
    ''' </summary>
    Private regPathScanAndSave As String = "pathToScanAndSave_V1.0"
    Private regDefaultScreen As String = "DefaultImage"
    Private WSIScan As New WSZaldaNix.Service1

    ''' <summary>
    ''' Click mode for Image1; only SITUAR_ROMBOS records points, and _estado starts at INICIAL, the
    ''' enum's default.
    ''' </summary>
    Private Enum estado
        INICIAL
        SITUAR_ROMBOS
        OTRO
    End Enum

    Private _estado As estado
    ''' <summary>
    ''' Four slots, indices 0 to 3, filled in turn by clicks, each as a percentage of the image's
    ''' displayed size.
    ''' </summary>
    Private posicionRombo(3) As System.Windows.Point
    Private pToPosicionRombo As Integer = 0

    ''' <summary>
    ''' Both image paths join the user's application-data folder with a file name taken from the app
    ''' settings; a missing setting makes ToString throw while the window is being constructed.
    ''' </summary>
    Private _imagenScaneadaComprimida As String = _
        getFolderPath(Environment.SpecialFolder.ApplicationData) & "\" & _
        System.Configuration.ConfigurationManager.AppSettings("fileNameImagenScaneadaComprimida").ToString

    Private _imagenScaneada As String = _
        getFolderPath(Environment.SpecialFolder.ApplicationData) & "\" & _
        System.Configuration.ConfigurationManager.AppSettings("fileNameImagenScaneada").ToString

    Private Sub Anular(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        ' The chosen shape is cleared before closing, so the caller finds no shape selected after
        ' a cancel.
        DataContext.selectedforma = Nothing
        Close()
    End Sub

    Private Sub MoverVentana(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        DragMove()
    End Sub

    Public Sub selectScan()
        ' An empty result covers both a missing registry value and a failed read, and in either
        ' case nothing is launched.
        Dim rutaScannerEx As String = getValueFromRegistry(rutaEntradasRegistro, regPathScanAndSave)
        If String.IsNullOrEmpty(rutaScannerEx) Then Exit Sub
        ' Runs the scanner with -ss and blocks this thread, and with it the window, until the
        ' scanner exits; Start can return Nothing when no new process is started.
        Using proceso As Process = Process.Start(New ProcessStartInfo(rutaScannerEx, "-ss"))
            If proceso IsNot Nothing Then proceso.WaitForExit()
        End Using
    End Sub

    ''' <summary>
    ''' Runs the scanner program, which saves its image to _imagenScaneada, and analyses that
    ''' image. Returns -3 when no image was saved (the scan was cancelled), 0 otherwise.
    ''' </summary>
    Public Function commitScann() As Integer
        selectScan()
        If Not File.Exists(_imagenScaneada) Then Return -3
        obtenerFormaDesdeImagen(_imagenScaneada)
        Return 0
    End Function

    Public Sub reProcessImage()

    End Sub

    Private Shared contador As Integer = 0

    ''' <summary>
    ''' Returns an empty string instead of throwing: a missing key leaves regKey Nothing, a missing
    ''' value makes GetValue return Nothing, and both errors end in the catch.
    ''' </summary>
    Private Function getValueFromRegistry(ByVal ruta As String, ByVal nombre As String) As String
        Dim res As String = ""
        Try
            Using regKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(ruta, False)
                res = regKey.GetValue(nombre).ToString
            End Using
        Catch ex As Exception
            res = ""
        End Try
        Return res
    End Function

    Private Function comprobarPrerequisitos() As Boolean
        Dim wc As New System.Net.WebClient
        Dim instalarPrerrequisitos As Boolean = True
        Dim HayPrerrequisitos As Boolean = False

        Try
            Dim rutaScannerEx As String = getValueFromRegistry(rutaEntradasRegistro, regPathScanAndSave)
            ' FileLen throws for an empty or missing path, and the catch treats that the same as
            ' an empty file, so the installer is needed.
            If FileLen(rutaScannerEx) > 0 Then
                instalarPrerrequisitos = False
            Else
                instalarPrerrequisitos = True
            End If

        Catch ex As Exception
            instalarPrerrequisitos = True
        End Try

        If instalarPrerrequisitos Then
            Try
                ' The notice is modal, so the download starts only after the user closes it.
                Dim avInsPrerrequisitos As New AvisoInstalacionPrerequisitos
                avInsPrerrequisitos.ShowDialog()
                ' The installer is saved in the temp folder, overwriting any earlier copy, and
                ' this waits for it to finish; any failure in these steps is shown and marks the
                ' prerequisites as missing.
                Dim rutaScanOCX As String = IO.Path.Combine(IO.Path.GetTempPath, "instaladorPrerrequisitosAlroZa.exe")
                wc.DownloadFile("http://descargas.example/scanner/scanocx.exe", rutaScanOCX)
                Using proceso As Process = Process.Start(rutaScanOCX)
                    If proceso IsNot Nothing Then proceso.WaitForExit()
                End Using
                ' Success here only means the installer ran and exited; the scanner path is not
                ' checked again.
                HayPrerrequisitos = True
            Catch ex As Exception
                HayPrerrequisitos = False
                MsgBox(ex.Message)
            End Try
        Else
            HayPrerrequisitos = True
        End If

        ' A False result makes obtenerFormaDesdeImagen stop before it touches any file.
        If Not HayPrerrequisitos Then
            MsgBox("Se produjo un error al intentar instalar los prerrequisitos necesarios." & vbCrLf & _
                   "Los puede descargar manualmente desde: " & vbCrLf & _
                   "http://descargas.example/scanner/scanocx.exe")
        End If

        Return HayPrerrequisitos
    End Function

    Public Sub obtenerFormaDesdeImagen(ByVal RutaImagen As String)
        '-->Comprobamos prerrequisitos para Scaneo
        If Not comprobarPrerequisitos() Then
            Exit Sub
        End If

        '--> Comprimimos fichero para enviar al servidor
        Try
            ' Leftovers from an earlier run are removed first, so old output cannot be taken for
            ' this scan's result; delete errors are ignored.
            File.Delete(RutaImagen & ".gzip")
        Catch ex As FileNotFoundException
        Catch ex As Exception
        End Try
        Try
            File.Delete(RutaImagen & "_OUT_.gzip")
        Catch ex As FileNotFoundException
        Catch ex As Exception
        End Try
        Try
            File.Delete(RutaImagen & "_OUT_.jpg")
        Catch ex As FileNotFoundException
        Catch ex As Exception
        End Try
        Try
            File.Delete(RutaImagen & "_OUT_.xml")
        Catch ex As FileNotFoundException
        Catch ex As Exception
        End Try

        ' The whole image is gzipped next to the original as RutaImagen.gzip.
        ComprimeImagen(RutaImagen, RutaImagen & ".gzip")

        ' The data context receives the compressed file and the _OUT_ prefix; the steps below then
        ' look for RutaImagen_OUT_.gzip as its output.
        DataContext.actualizarFormaDesdeXML(RutaImagen & ".gzip", RutaImagen & "_OUT_")
        Try
            File.Delete(RutaImagen & ".gzip")
        Catch ex As Exception
        End Try

        '--> Descomprimimos el bmp recibido y obtenemos el jpg
        Try
            ' Unpacks the returned image to the application-data path and shows it in Image1; any
            ' failure here, including a missing _OUT_.gzip, closes the window, yet this call still
            ' goes on to the cleanup below.
            Cylarel.Midetec.Aplicacion.Modulos.Utilidades.DescomprimeImagen(RutaImagen & "_OUT_.gzip", _imagenScaneadaComprimida & "_OUT_.jpg")
            '--> Se borra el bmp GZIP recibido
            Try
                File.Delete(RutaImagen & "_OUT_.gzip")
            Catch ex As Exception
            End Try
            Dim imagenNet As New BitmapImage(New Uri(_imagenScaneadaComprimida & "_OUT_.jpg"))
            Me.Image1.Source = imagenNet.Clone
            imagenNet = Nothing
        Catch ex As Exception
            Close()
        End Try

        ' The final cleanup removes every intermediate file and then the scanned image itself, so
        ' a later commitScann returns -3 unless the scanner saves a new image.
        Try
            File.Delete(RutaImagen & ".gzip")
        Catch ex As FileNotFoundException
        Catch ex As Exception
        End Try
        Try
            File.Delete(RutaImagen & "_OUT_.gzip")
        Catch ex As FileNotFoundException
        Catch ex As Exception
        End Try
        Try
            File.Delete(RutaImagen & "_OUT_.jpg")
        Catch ex As FileNotFoundException
        Catch ex As Exception
        End Try
        Try
            File.Delete(RutaImagen & "_OUT_.xml")
        Catch ex As FileNotFoundException
        Catch ex As Exception
        End Try

        Try
            File.Delete(RutaImagen & "_OUT_.bmp")
        Catch ex As Exception
        End Try

        Try
            File.Delete(RutaImagen)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Reads the file fully into memory and writes it out as a single gzip member; returns False
    ''' without creating the output if one Read call returns fewer bytes than the file length.
    ''' </summary>
    Private Function ComprimeImagen(ByVal rutaEntrada As String, ByVal rutaSalida As String) As Boolean
        Dim bytesR() As Byte = Nothing
        Using fis As New FileStream(rutaEntrada, FileMode.Open, FileAccess.Read, FileShare.Read)
            ' An upper bound of Length - 1 gives an array of exactly Length bytes, for example
            ' indices 0 to 2047 for a 2048-byte file.
            ReDim bytesR(fis.Length - 1)
            Dim numBytes As Integer = fis.Read(bytesR, 0, bytesR.Length)
            If numBytes <> bytesR.Length Then
                fis.Close()
                Return False
            End If
            fis.Close()
        End Using

        Using fos As New FileStream(rutaSalida, FileMode.Create, FileAccess.Write, FileShare.Write)
            ' With leaveOpen set to True, fos stays open after the gzip stream closes, so its own
            ' Using can still flush and close it.
            Using gzs As New Compression.GZipStream(fos, CompressionMode.Compress, True)
                gzs.Write(bytesR, 0, bytesR.Length)
                gzs.Flush()
                gzs.Close()
            End Using
            fos.Flush()
            fos.Close()
        End Using
        Return True
    End Function

    Private Sub btnEscanear_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnEscanear.Click
        ' Runs the full path of scan and then analysis; the -3 result for a cancelled scan is
        ' ignored here.
        Me.commitScann()

    End Sub

    ''' <summary>
    ''' Looks for a RESULT element in any case and takes its CodError attribute and the text node
    ''' right after its start tag; if there are several RESULT elements, the last one wins.
    ''' </summary>
    Private Function interpretaResultado(ByVal rutaXML As String, ByRef Descripcion As String) As String
        Dim resError As String = "KO"
        Dim errorSrv As String = "-1"
        Dim resultadoSrv As String = "Fail"
        Descripcion = " *** "
        Try
            Dim xmlrs As Xml.XmlTextReader
            xmlrs = New Xml.XmlTextReader(rutaXML)
            xmlrs.XmlResolver = Nothing
            xmlrs.WhitespaceHandling = Xml.WhitespaceHandling.None
            While xmlrs.Read()
                If xmlrs.IsStartElement Then
                    Select Case UCase(xmlrs.Name)
                        Case "RESULT"
                            errorSrv = xmlrs.GetAttribute("CodError")
                            xmlrs.Read()
                            resultadoSrv = xmlrs.Value
                            Descripcion = resultadoSrv
                    End Select
                End If
            End While
            xmlrs.Close()
        Catch ex As Exception
        End Try
        ' The result is OK only for CodError 0 with a text of SUCCESS in any case, bare or in
        ' quotes. For example, CodError 0 with success gives OK, and CodError 3 with Timeout gives
        ' Timeout. No RESULT element, or a read error before one, gives Fail with Descripcion left
        ' as " *** ".
        If errorSrv = "0" And (UCase(resultadoSrv) = "SUCCESS" Or UCase(resultadoSrv) = """SUCCESS""") Then
            resError = "OK"
        Else
            resError = resultadoSrv
        End If
        Return resError
    End Function

    Private Sub btnMaximize_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnMaximize.Click
        If WindowState = Windows.WindowState.Normal Then
            WindowState = Windows.WindowState.Maximized
        Else
            WindowState = Windows.WindowState.Normal
        End If
    End Sub

    ''' <summary>
    ''' Percentage coordinates keep the points valid at any display size: a click at (150, 50) on an
    ''' image shown at 600 by 200 gives (25, 25).
    ''' </summary>
    Private Sub Image1_MouseLeftButtonDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles Image1.MouseLeftButtonDown

        '-- Obtiene las cooordenadas del elemento de usuario en los px donde ha pulsado el mouse
        Dim coorPIEnPX As System.Windows.Point = e.GetPosition(sender)

        '-- Convertimos la posición a Porcentaje de la imagen, ya que no tenemos dimensión 
        '-- definida para las imagenes que obtiene el scanner
        Dim coorPIEnPC As New System.Windows.Point( _
            ((coorPIEnPX.X * 100) / Image1.ActualWidth), _
            ((coorPIEnPX.Y * 100) / Image1.ActualHeight))

        Select Case _estado
            Case ObtenerFormasScannerView.estado.INICIAL
            Case ObtenerFormasScannerView.estado.SITUAR_ROMBOS
                posicionRombo(pToPosicionRombo) = coorPIEnPC
                ' The ring index wraps from 3 back to 0, so a fifth click overwrites the first
                ' point.
                pToPosicionRombo = (pToPosicionRombo + 1) Mod 4
            Case ObtenerFormasScannerView.estado.OTRO

        End Select

    End Sub

    Private Sub btnLeerFichero_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnLeerFichero.Click
        ' Only runs the scanner; unlike btnEscanear, it does not analyse the saved image.
        Me.selectScan()
    End Sub

    Private Sub btnReProcess_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Me.reProcessImage()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

    End Sub

End Class
End Namespace
