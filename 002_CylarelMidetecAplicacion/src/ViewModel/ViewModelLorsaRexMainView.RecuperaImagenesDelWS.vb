' Downloads a case's compressed image archive from the web service in oWS, unpacks it under the
' temp folder returned by FolderAlroza(), and turns the unpacked files into patient data on miCaso
' and a list of image controls in ListaImagenes. RecuperaImagenesDelWS and
' RecuperaImagenesDelWS_old follow the same sequence. Each builds a cls_ZES_FO_EXPED from miCaso,
' clears earlier temp output, and shows a wait dialog on its own STA thread through
' CreaVentanaEspera. Each then calls the service, ends that thread, writes and decompresses the
' .gz, passes the first subfolder of the case folder on, and deletes every other unpacked case
' folder. BuscaDadesPacient reads PatientData.CSV and DataFileList.CSV from such a folder. All
' temp paths are fixed names, so each run overwrites the files of the one before.
Imports Cylarel.Midetec.Aplicacion.ValriRia
Imports System.Text
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media.Imaging
Imports Cylarel.Midetec.Aplicacion.View.ProgressBar
Imports System.Windows.Shapes
Imports Cylarel.Midetec.Aplicacion.Modulos.Utilidades
Imports Cylarel.Midetec.Aplicacion.Modulos.LogAlroza
Namespace ViewModel

    Partial Public Class ViewModelLorsaRexMainView
        Inherits ViewModelBase

        ''' <summary>
        ''' Fetches both the case archive and the optician logo before touching disk. Any failure in
        ''' either service call closes the wait window, shows the generic read error and returns
        ''' before anything is written. bMuestraCbx is passed through unchanged to decide whether
        ''' images get check boxes.
        ''' </summary>
        Public Sub RecuperaImagenesDelWS(Optional bMuestraCbx As Boolean = True)
            Dim aCarpetas As Array

            Dim folder As String = FolderAlroza() & "\Temp"
            Dim sFileNameTemp As String = "FicheroTempMedicare.gz"
            Dim aMyFileBytesRx(0) As Byte

            Dim myCASO As New ValriRia.cls_ZES_FO_EXPED
            myCASO.CARPETA = miCaso.sRutaFicheroCaso
            TraduceCasoAZES_FO_EXPED(miCaso, myCASO)

            'Vaciamos las carpetas
            Try
                'Nos cargamos los ficheros antiguos
                aCarpetas = System.IO.Directory.GetDirectories(FolderAlroza() & "\temp")
                ' Deletes every subfolder of temp, FicheroNavisDesComprimit included. Each delete
                ' has its own Try, so a locked folder is skipped and the loop goes on to the next
                ' one.
                For j = 0 To aCarpetas.Length - 1
                    Try
                        System.IO.Directory.Delete(aCarpetas(j).ToString, True)
                    Catch ex As Exception

                    End Try
                Next

                Try
                    IO.File.Delete(FolderAlroza() & "\temp\FicheroNavisComprimit.gz")
                Catch ex As Exception

                End Try
                ' Recreated here because the loop above normally removes it, and the decompression
                ' target below sits inside it.
                If Not IO.Directory.Exists(FolderAlroza() & "\temp\FicheroNavisDesComprimit") Then
                    IO.Directory.CreateDirectory(FolderAlroza() & "\temp\FicheroNavisDesComprimit")
                End If
            Catch ex As Exception

            End Try
            Dim sMensaje As String = ""
            ' WPF windows need an STA thread with their own dispatcher. The dialog therefore runs
            ' on a second thread, so ShowDialog blocks only that thread while this one calls the
            ' service. IsBackground keeps that thread from holding the process open.
            Dim thread As New System.Threading.Thread(AddressOf CreaVentanaEspera)

            Try
                With thread
                    .SetApartmentState(System.Threading.ApartmentState.STA)
                    .IsBackground = True
                    .Start()
                End With
            Catch ex As Exception
                EscribirEventLog("Error al abrir ventanaEspera_2", "Login")
            End Try

            Try

                ' aMyFileBytesRx and sMensaje are read after this call. aMyFileBytesRx was
                ' declared with one element, so it stays at length 1 unless the call hands back a
                ' different array.
                oWS.RecuperaCaso(Me.Model.Cliente.CLIENTE, myCASO, "122", "ES", aMyFileBytesRx, sMensaje)
            Catch ex As Exception
                System.Threading.Thread.Sleep(1000)
                thread.Abort()
                MsgBox(Resources.Strings.error_al_leer_fichero)
                Exit Sub
            End Try
            Dim aLogoRx(0) As Byte

            Try

                oWS.RecuperaLogoOptico(Me.Model.Cliente.CLIENTE, myCASO, "122", "ES", aLogoRx)
            Catch ex As Exception
                System.Threading.Thread.Sleep(1000)
                thread.Abort()
                MsgBox(Resources.Strings.error_al_leer_fichero)
                Exit Sub
            End Try

            ' On the success path the wait thread is ended here, after a one-second pause, in the
            ' same way as in the two error branches above.
            Try
                System.Threading.Thread.Sleep(1000)
                thread.Abort()
            Catch ex As Exception
            End Try

            ' A length below 2 means the one-element array from the declaration came back
            ' unchanged or nearly empty, so there is no archive to unpack.
            If aMyFileBytesRx.Length < 2 Then
                MsgBox("No se han recuperado imágenes de este caso")
                Exit Sub
            End If
            'Chequeamos si es una recuperacion de rutas

            Dim stFitxerNavis As String = ""
            ' The received bytes go to a fixed file name. The earlier copy is deleted first, and a
            ' failed delete is ignored.
            stFitxerNavis = FolderAlroza() & "\temp\FicheroNavisComprimit.gz"
            Try
                If System.IO.File.Exists(stFitxerNavis) Then
                    System.IO.File.Delete(stFitxerNavis)
                End If
            Catch ex As Exception
            End Try

            Try
                System.IO.File.WriteAllBytes(stFitxerNavis, aMyFileBytesRx)
                ' Writing and unpacking share one Try, so a failure in either shows the read error
                ' but still continues to the logo write and the folder scan. The unpacked files
                ' land in a folder named by myCASO.CARPETA.
                DescomprimeixFitxers(FolderAlroza() & "\temp\FicheroNavisComprimit.gz", "", FolderAlroza() & "\temp\FicheroNavisDesComprimit\" & myCASO.CARPETA, sMensaje)
            Catch ex As Exception
                MsgBox(Resources.Strings.error_al_leer_fichero)
            End Try

            ' Unlike the steps around it, this write has no Try, so an IO error here goes to the
            ' caller. For example, NUM_EXP "123" gives temp\123-LogoOptica.jpg.
            System.IO.File.WriteAllBytes(FolderAlroza() & "\temp\" & myCASO.NUM_EXP & "-" & "LogoOptica.jpg", aLogoRx)

            Dim stCarpeta As String
            Dim sRaiz As String


            Try

                ' Only the first entry returned for the case folder is used. If the folder is
                ' missing or empty, the resulting exception skips straight to the Finally.
                aCarpetas = System.IO.Directory.GetDirectories(FolderAlroza() & "\temp\FicheroNavisDesComprimit\" & myCASO.CARPETA)
                sRaiz = aCarpetas(0).ToString
                Dim iLen As Integer = aCarpetas(0).ToString.Length
                ' Keeps the text after the last backslash. For example, "D:\t\C1\P7" has length 10
                ' and its last "\" at index 7, so Right takes 10-7-1=2 characters, giving "P7".
                stCarpeta = Right(sRaiz, iLen - aCarpetas(0).ToString.LastIndexOf("\") - 1)
                MostraImatges(aCarpetas(0).ToString, bMuestraCbx)
            Catch ex As Exception
            Finally
                ' Runs whether display succeeded or not. It removes every unpacked case folder
                ' except the one just read, comparing full paths by exact string equality.
                aCarpetas = System.IO.Directory.GetDirectories(FolderAlroza() & "\temp\FicheroNavisDesComprimit")

                For j = 0 To aCarpetas.Length - 1
                    If FolderAlroza() & "\temp\FicheroNavisDesComprimit\" & myCASO.CARPETA = aCarpetas(j).ToString Then
                        'no borrem perque li pertoqui el que volem llegir
                    Else
                        Try
                            System.IO.Directory.Delete(aCarpetas(j).ToString, True)
                        Catch ex As Exception

                        End Try
                    End If
                Next
                aCarpetas = Nothing
            End Try

        End Sub

        ''' <summary>
        ''' Same flow as RecuperaImagenesDelWS, with these differences. It clears only the
        ''' subfolders of FicheroNavisDesComprimit, fetches no logo, and sends the unpacked folder
        ''' to BuscaDadesPacient.
        ''' </summary>
        Public Sub RecuperaImagenesDelWS_old(Optional bMuestraCbx As Boolean = True)
            Dim aCarpetas As Array

            Dim folder As String = FolderAlroza() & "\Temp"
            Dim sFileNameTemp As String = "FicheroTempMedicare.gz"
            Dim aMyFileBytesRx(0) As Byte

            Dim myCASO As New ValriRia.cls_ZES_FO_EXPED
            myCASO.CARPETA = miCaso.sRutaFicheroCaso
            TraduceCasoAZES_FO_EXPED(miCaso, myCASO)

            'Vaciamos las carpetas
            Try
                If Not IO.Directory.Exists(FolderAlroza() & "\temp\FicheroNavisDesComprimit") Then
                    IO.Directory.CreateDirectory(FolderAlroza() & "\temp\FicheroNavisDesComprimit")
                End If
                aCarpetas = System.IO.Directory.GetDirectories(FolderAlroza() & "\temp\FicheroNavisDesComprimit")

                For j = 0 To aCarpetas.Length - 1
                    Try
                        System.IO.Directory.Delete(aCarpetas(j).ToString, True)
                    Catch ex As Exception

                    End Try
                Next


            Catch ex As Exception

            End Try
            Dim sMensaje As String = ""
            Dim thread As New System.Threading.Thread(AddressOf CreaVentanaEspera)

            Try
                With thread
                    .SetApartmentState(System.Threading.ApartmentState.STA)
                    .IsBackground = True
                    .Start()
                End With
            Catch ex As Exception
                EscribirEventLog("Error al abrir ventanaEspera_2", "Login")
            End Try

            Try

                oWS.RecuperaCaso(Me.Model.Cliente.CLIENTE, myCASO, "122", "ES", aMyFileBytesRx, sMensaje)
            Catch ex As Exception
                System.Threading.Thread.Sleep(1000)
                thread.Abort()
                MsgBox(Resources.Strings.error_al_leer_fichero)
                Exit Sub
            End Try

            ' Ends the wait thread after a one-second pause once the service call returns
            ' normally.
            Try
                System.Threading.Thread.Sleep(1000)
                thread.Abort()
            Catch ex As Exception
            End Try

            If aMyFileBytesRx.Length < 2 Then
                MsgBox("No se han recuperado imágenes de este caso")
                Exit Sub
            End If
            'Chequeamos si es una recuperacion de rutas
            System.IO.File.WriteAllBytes(FolderAlroza() & "\temp\FicheroNavisComprimit.gz", aMyFileBytesRx)

            ' The write above and this decompression are outside any Try, so a failure in either
            ' one propagates to the caller.
            DescomprimeixFitxers(FolderAlroza() & "\temp\FicheroNavisComprimit.gz", "", FolderAlroza() & "\temp\FicheroNavisDesComprimit\" & myCASO.CARPETA, sMensaje)
            'Llegim les dades de la carperta mes interna
            Dim stCarpeta As String
            Dim sRaiz As String


            Try

                ' Takes the first subfolder of the unpacked case folder. The Finally below cleans
                ' up the other case folders even if this step throws.
                aCarpetas = System.IO.Directory.GetDirectories(FolderAlroza() & "\temp\FicheroNavisDesComprimit\" & myCASO.CARPETA)
                sRaiz = aCarpetas(0).ToString
                Dim iLen As Integer = aCarpetas(0).ToString.Length
                stCarpeta = Right(sRaiz, iLen - aCarpetas(0).ToString.LastIndexOf("\") - 1)
                BuscaDadesPacient(aCarpetas(0).ToString, bMuestraCbx)
            Catch ex As Exception
            Finally
                aCarpetas = System.IO.Directory.GetDirectories(FolderAlroza() & "\temp\FicheroNavisDesComprimit")

                For j = 0 To aCarpetas.Length - 1
                    If FolderAlroza() & "\temp\FicheroNavisDesComprimit\" & myCASO.CARPETA = aCarpetas(j).ToString Then
                        'no borrem perque li pertoqui el que volem llegir
                    Else
                        Try
                            System.IO.Directory.Delete(aCarpetas(j).ToString, True)
                        Catch ex As Exception

                        End Try
                    End If
                Next
                aCarpetas = Nothing
            End Try
        End Sub

        ''' <summary>
        ''' Copies the model's culture to the new thread so the resource lookup and the upper-casing
        ''' of the wait message use the user's culture. Every exception, including one from
        ''' ShowDialog, is swallowed, so a dialog failure never reaches the calling thread.
        ''' </summary>
        Private Sub CreaVentanaEspera()

            System.Threading.Thread.CurrentThread.CurrentCulture = Me.Model.ci
            System.Threading.Thread.CurrentThread.CurrentUICulture = Me.Model.ci
            Try
                Dim sMensaje As String = Resources.Strings.aviso_espera
                Dim ventanaEspera As New ProgressDialogEspera(80, sMensaje.ToUpper)
                Try
                    ventanaEspera.ShowDialog()

                Catch ex As System.InvalidOperationException

                Catch ex As Exception


                End Try

            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' sFileName is a folder path, not a file. The first CSV gives a header row and one data
        ''' row whose columns are found by header name; missing columns leave the matching miCaso
        ''' field unchanged. The second CSV gives one image per row. When bCbx is true, each image
        ''' is paired with a CheckBox; otherwise it gets a TextBlock.
        ''' </summary>
        Public Sub BuscaDadesPacient(sFileName As String, bCbx As Boolean)

            'Creem llista Imagens
            Dim sFile As String = sFileName & IO.Path.DirectorySeparatorChar & "PatientData.CSV"

            Dim sHeaderFields As String() = Nothing
            Dim sFields As String() = Nothing

            Dim sdelimiter As String = ","
            ' Encoding.Default is the system's default code page. The second parser below is built
            ' without an encoding argument, so it uses the parser's own default.
            Dim encoding As Object = System.Text.Encoding.Default

            Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(sFile, encoding)
                With MyReader
                    .SetDelimiters(sdelimiter)
                    Try
                        ' A read failure is swallowed and leaves sHeaderFields or sFields as
                        ' Nothing. The Array.IndexOf calls below have no Try, so a Nothing header
                        ' array makes them throw to the caller.
                        sHeaderFields = MyReader.ReadFields
                        sFields = MyReader.ReadFields

                    Catch ex As Exception
                    End Try
                End With
            End Using
            Dim i As Integer

            i = Array.IndexOf(sHeaderFields, "PATIENTID")
            If i >= 0 Then
                miCaso.sCODIGO_PACIENTE = sFields(i)
            End If

            i = Array.IndexOf(sHeaderFields, "SEX")
            If i >= 0 Then
                ' Only the codes "1" and "2" are mapped. Any other value leaves sGenero as it was.
                If sFields(i) = "1" Then
                    miCaso.sGenero = "H"
                End If
                If sFields(i) = "2" Then
                    miCaso.sGenero = "M"
                End If
            End If


            Dim sBirthId As String

            i = Array.IndexOf(sHeaderFields, "BIRTHDAY")
            If i >= 0 Then
                Dim Fecha As DateTime
                Dim iEdad As String
                sBirthId = sFields(i)

                ' Val returns 0 for empty or non-numeric text, so such a birthday leaves the age
                ' blank.
                If Val(sBirthId) = 0 Then
                    iEdad = ""
                Else
                    Try
                        Dim sFechaBase As String = "01/01/1900"
                        Dim EngDate As DateTime = DateTime.ParseExact(sFechaBase, "dd/MM/yyyy", System.Globalization.DateTimeFormatInfo.InvariantInfo)
                        ' BIRTHDAY is treated as a day count added to 1 Jan 1900.
                        Fecha = DateAdd(DateInterval.Day, Val(sBirthId), EngDate)
                        Dim Anys As Long
                        ' Counts whole years up to the last birthday: 36524 days is 1 Jan 2000, and a
                        ' date of 31 Dec 2000 gives 0 on 1 Jan 2001.
                        Anys = DateDiff(DateInterval.Year, Fecha, Now())
                        ' Corrects DateDiff, which counts calendar-year boundaries crossed rather
                        ' than whole years lived.
                        If Fecha.AddYears(CInt(Anys)) > Now() Then
                            Anys = Anys - 1
                        End If
                        iEdad = Anys.ToString
                    Catch ex As Exception
                        iEdad = ""
                    End Try

                End If
                miCaso.sEdad = iEdad
            End If

            i = Array.IndexOf(sHeaderFields, "DESCRIPTION")
            If i >= 0 Then
                miCaso.sComentarios = sFields(i)
            End If

            i = Array.IndexOf(sHeaderFields, "HISTORY")
            If i >= 0 Then
                miCaso.condicion_previa = sFields(i)
            End If

            'Buscamos fitxers de imatge del xml

            'Creem llista Imagens
            sHeaderFields = Nothing
            ' The header row is read once, and every following row describes one image file
            ' relative to sFileName.
            sFile = sFileName & IO.Path.DirectorySeparatorChar & "DataFileList.CSV"


            Using MyReaderImgs As New Microsoft.VisualBasic.FileIO.TextFieldParser(sFile)

                With MyReaderImgs
                    .SetDelimiters(sdelimiter)
                    Try
                        Dim TextBoxesImgs As New List(Of Object)
                        sHeaderFields = MyReaderImgs.ReadFields
                        Dim stFitxerImatge As String = ""
                        Dim stFitxerImXML As String = ""
                        Dim stCarpetaImg As String = ""
                        miCaso.sSerial = ""
                        Dim stSerial As String = ""
                        Dim sEye As String
                        ' Every failure inside this loop that is not caught locally lands in the
                        ' outer Catch. That ends the loop and leaves ListaImagenes as it was.
                        While Not MyReaderImgs.EndOfData
                            sFields = MyReaderImgs.ReadFields

                            Dim img As Image
                            Dim bmiBitmapImage As BitmapImage
                            i = Array.IndexOf(sHeaderFields, "FILEPATH")
                            If i >= 0 And sFields.Length > i Then
                                ' Takes the text before the first backslash as the image's
                                ' subfolder. For example, "IMG01\a01.jpg" gives "IMG01". A path
                                ' with no backslash makes IndexOf return -1, and Left then throws.
                                stCarpetaImg = Left(sFields(i), sFields(i).IndexOf("\"))
                                stFitxerImatge = sFileName & IO.Path.DirectorySeparatorChar & sFields(i)

                                bmiBitmapImage = New BitmapImage()

                                Try
                                    bmiBitmapImage.BeginInit()
                                    bmiBitmapImage.UriSource = New Uri(stFitxerImatge)
                                    bmiBitmapImage.EndInit()
                                Catch ex As Exception
                                    ' A row whose bitmap cannot be built is skipped entirely,
                                    ' including the serial and model lookups further down.
                                    Continue While
                                End Try

                                img = New Image()
                                img.Source = bmiBitmapImage
                                Dim margin As Thickness
                                margin.Bottom = 15
                                img.Margin = margin
                                img.Tag = sFields(i)
                                img.Tag = stFitxerImatge
                                img.Stretch = System.Windows.Media.Stretch.Uniform
                                img.Margin = New Thickness(5, 5, 5, 0)
                                img.MaxWidth = 200
                                TextBoxesImgs.Add(img)
                                img.ToolTip = img.Tag
                                bmiBitmapImage = Nothing

                                stFitxerImXML = sFileName & IO.Path.DirectorySeparatorChar & sFields(i)
                                ' The whole path is upper-cased before the replacement, so only
                                ' the extension becomes lower case. For example,
                                ' "...\IMG01\a01.jpg" becomes "...\IMG01\A01x.xml".
                                stFitxerImXML = stFitxerImXML.ToUpper.Replace(".JPG", "x.xml")

                                sEye = "Ojo: " & BuscaEtiquetaEnFitxer(stFitxerImXML, "EYE") & ". Carpeta: " & stCarpetaImg
                                If bCbx = True Then
                                    Dim checkbox As New CheckBox()
                                    checkbox.Tag = img.Tag
                                    ' Shows the last six characters of the image path, for example
                                    ' "01.jpg", joined to the eye text with no space. The
                                    ' TextBlock branch inserts one.
                                    checkbox.Content = Right(checkbox.Tag.ToString, 6) & sEye
                                    checkbox.Margin = New Thickness(5, 0, 5, 20)
                                    checkbox.Visibility = Windows.Visibility.Visible
                                    TextBoxesImgs.Add(checkbox)
                                Else
                                    Dim campoTexto As New TextBlock()
                                    campoTexto.Text = Right(img.Tag.ToString, 6) & " " & sEye
                                    campoTexto.Margin = New Thickness(5, 0, 5, 20)
                                    campoTexto.Visibility = Windows.Visibility.Visible
                                    TextBoxesImgs.Add(campoTexto)
                                End If

                            End If

                            ' When a row has no FILEPATH column, stFitxerImXML still holds the
                            ' previous row's XML path, or "" on the first row. Only the first
                            ' serial found is kept on miCaso.
                            stSerial = BuscaSerialEnFitxer(stFitxerImXML)
                            If String.IsNullOrEmpty(miCaso.sSerial) Then
                                miCaso.sSerial = stSerial
                            End If
                            Dim sModel As String = ""
                            Try

                                stSerial = ""
                                stSerial = BuscaEtiquetaEnFitxer(stFitxerImXML, "Model")
                                If Not String.IsNullOrEmpty(stSerial) Then
                                    sModel = stSerial
                                    miCaso.sModel = sModel
                                End If
                            Catch ex As Exception
                            End Try

                            Try

                                stSerial = ""
                                stSerial = BuscaEtiquetaEnFitxer(stFitxerImXML, "Manufacture")
                                If Not String.IsNullOrEmpty(stSerial) Then
                                    ' Appends the manufacturer to the model. For example, Model
                                    ' "X1" and Manufacture "Acme" give "X1 de Acme", and a missing
                                    ' model gives " de Acme".
                                    sModel = sModel & " de " & stSerial
                                End If
                                ' sModel starts empty on each row and is assigned on every row
                                ' that reaches this line, so the last such row decides
                                ' miCaso.sModel.
                                miCaso.sModel = sModel
                            Catch ex As Exception
                            End Try

                        End While
                        ListaImagenes = Nothing
                        ' The controls are published only after every row has been read, so the
                        ' list is replaced in a single assignment.
                        ListaImagenes = TextBoxesImgs

                    Catch ex As Exception
                    End Try
                End With
            End Using

        End Sub

    End Class
End Namespace
