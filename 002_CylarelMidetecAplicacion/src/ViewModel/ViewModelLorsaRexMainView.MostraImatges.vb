' Builds the image gallery for a session folder and unpacks packed session files. MostraImatges
' reads the folder's CSV lists and loads each listed image as a WPF Image. It reads the matching
' XML file for the eye and follows each image with a CheckBox or TextBlock caption, then replaces
' ListaImagenes with the result. BuscaEtiquetaEnFitxer and BuscaSerialEnFitxer scan an XML file
' for the first element with a given name. DescomprimeixFitxers splits one GZip stream into files
' using a schema, and RutaDentroDeCarpeta keeps written files and created folders inside the
' destination.
Imports System.Windows
Imports System.Windows.Media.Imaging
Imports System.IO
Imports System.Xml
Imports System.IO.Compression
Imports System.Security
Imports System.Security.Permissions


Namespace ViewModel
Partial Public Class ViewModelLorsaRexMainView
    Inherits ViewModelBase

    ''' <summary>
    ''' sFileName is the session folder, and bCbx picks CheckBox captions over TextBlock captions.
    ''' The PatientData.CSV parser is created outside any Try, so a missing file throws out of this
    ''' method.
    ''' </summary>
    Public Sub MostraImatges(ByVal sFileName As String, ByVal bCbx As Boolean)

        Dim bmi As BitmapImage

        Dim MiImage As System.Windows.Controls.Image

        Dim NewMargin As Thickness
        Dim chk1 As System.Windows.Controls.CheckBox
        Dim txt1 As System.Windows.Controls.TextBlock

        'ahora, colocarnos en el directorio de la misma sesión, y listar las imágenes disponibles (PatientData, DataFileList e imágenes)
        Dim csvFile = sFileName & System.IO.Path.DirectorySeparatorChar & "PatientData.CSV"

        Dim csv_header_line As String() = Nothing
        Dim csv_line As String() = Nothing

        Dim sDelimiter As String = ","

        Dim FileEncoding As Object = System.Text.Encoding.UTF8
        Using csvParser As New Microsoft.VisualBasic.FileIO.TextFieldParser(csvFile, FileEncoding)

            csvParser.SetDelimiters(sDelimiter)

            ' Only the header row and the first data row are read. A read error leaves both arrays
            ' as Nothing.
            Try
                csv_header_line = csvParser.ReadFields
                csv_line = csvParser.ReadFields
            Catch ex As Exception
            End Try

        End Using

        ' This index is never used, because the variable is reassigned below to the FILEPATH
        ' column before any use.
        Dim iPacientID As Integer = Array.IndexOf(csv_header_line, "PATIENTID")

        csvFile = sFileName & System.IO.Path.DirectorySeparatorChar & "DataFileList.CSV"

        Dim sCabecera As String
        Dim sCabeceraimpresiones As String
        Dim sBaseImpresiones As String
        Dim sOjo As Object
        Dim sNombreFichero As String
        Using document As New Microsoft.VisualBasic.FileIO.TextFieldParser(csvFile, FileEncoding)
            document.SetDelimiters(sDelimiter)

            Try
                Dim LST As New List(Of Object)
                csv_header_line = document.ReadFields ' get header
                sNombreFichero = ""
                sCabeceraimpresiones = ""
                sCabecera = ""
                ' miCaso.sSerial is cleared on every listing, although no serial is read here.
                miCaso.sSerial = ""
                While Not document.EndOfData
                    csv_line = document.ReadFields
                    ' Rows too short to contain the FILEPATH column are skipped without an image
                    ' or caption.
                    iPacientID = Array.IndexOf(csv_header_line, "FILEPATH")
                    If iPacientID >= 0 And csv_line.Length > iPacientID Then
                        ' Takes the folder part before the first backslash, e.g. S01\IMG001.JPG
                        ' gives S01. A path with no backslash makes IndexOf return -1 and Left
                        ' throw. The outer Catch then ends the whole listing without updating
                        ' ListaImagenes.
                        sCabecera = Microsoft.VisualBasic.Left(csv_line(iPacientID), csv_line(iPacientID).IndexOf("\"))
                        sNombreFichero = sFileName & System.IO.Path.DirectorySeparatorChar & csv_line(iPacientID)

                        'veamos si el fichero existe FÍSICAMENTE --creamos una nueva imagen
                        bmi = New BitmapImage()

                        ' If creating or initialising the bitmap throws, the row is skipped and
                        ' gets neither an image nor a caption.
                        Try
                            bmi.BeginInit()
                            bmi.UriSource = New Uri(sNombreFichero)
                            bmi.EndInit()

                        Catch ex As Exception
                            bmi.UriSource = Nothing
                            bmi = Nothing
                            Continue While
                        End Try

                        'si ha llegado aquí, es que el fichero sí que existe físicamente

                        MiImage = New System.Windows.Controls.Image()
                        MiImage.Source = bmi
                        NewMargin.Bottom = 15
                        MiImage.Margin = NewMargin
                        MiImage.Tag = csv_line(iPacientID)
                        ' This overwrites the relative path stored one line above, so the tooltip
                        ' and captions use the full path.
                        MiImage.Tag = sNombreFichero
                        MiImage.Stretch = Media.Stretch.Uniform
                        ' Replaces the margin taken from NewMargin, so every image ends up with
                        ' 5,5,5,0.
                        MiImage.Margin = New Thickness(5, 5, 5, 0)
                        MiImage.MaxWidth = 200
                        LST.Add(MiImage)
                        MiImage.ToolTip = MiImage.Tag
                        bmi = Nothing

                        'aquí, leer siempre la X.XML para saber si fue OD u OI
                        sCabeceraimpresiones = sFileName & System.IO.Path.DirectorySeparatorChar & csv_line(iPacientID)
                        ' The companion XML path comes from the upper-cased image path, e.g.
                        ' C:\S\img1.jpg becomes C:\S\IMG1x.xml. Only .JPG is replaced, so other
                        ' extensions leave the path pointing at the image itself.
                        sCabeceraimpresiones = sCabeceraimpresiones.ToUpper.Replace(".JPG", "x.xml")
                        sOjo = "" & BuscaEtiquetaEnFitxer(sCabeceraimpresiones, "EYE")
                        ' BuscaEtiquetaEnFitxer returns an empty string when the XML is missing,
                        ' unreadable or has no EYE element, so the eye falls back to R.
                        If String.IsNullOrEmpty(sOjo) Then
                            sOjo = "R"
                        End If
                        sBaseImpresiones = "Ojo: " & sOjo & ". Carpeta: " & sCabecera


                        If (bCbx) Then
                            chk1 = New System.Windows.Controls.CheckBox
                            chk1.Tag = MiImage.Tag
                            ' The caption is the last six characters of the full path plus the eye
                            ' and folder text. For example, C:\S01\IMG001.JPG with R gives
                            ' 01.JPGOjo: R. Carpeta: S01, with no space, unlike the TextBlock
                            ' caption.
                            chk1.Content = Microsoft.VisualBasic.Right(chk1.Tag.ToString, 6) & sBaseImpresiones
                            chk1.Margin = New System.Windows.Thickness(5, 0, 5, 20)
                            chk1.Visibility = System.Windows.Visibility.Visible
                            LST.Add(chk1)
                        Else
                            txt1 = New System.Windows.Controls.TextBlock
                            txt1.Text = Microsoft.VisualBasic.Right(MiImage.Tag.ToString, 6) & " " & sBaseImpresiones
                            txt1.Margin = New System.Windows.Thickness(5, 0, 5, 20)
                            txt1.Visibility = System.Windows.Visibility.Visible
                            LST.Add(txt1)
                        End If
                    End If
                End While

                ' A new list is assigned instead of clearing the old one. Items keep the order
                ' image, caption, image, caption.
                ListaImagenes = Nothing
                ListaImagenes = New List(Of Object)
                For Each item In LST
                    ListaImagenes.Add(item)
                Next
                LST = Nothing


            Catch ex As Exception
            End Try
        End Using

    End Sub
#Region "Imágenes patrón grafos"
    ''' <summary>
    ''' Same scan as BuscaEtiquetaEnFitxer with the element name fixed to Serial. With no declared
    ''' return type, it returns Object.
    ''' </summary>
    Private Function BuscaSerialEnFitxer(ByVal sRutaFitxer As String)
        'sacar el serial del fichero xml
        BuscaSerialEnFitxer = ""

        Dim xmlReader As New XmlTextReader(sRutaFitxer)
        ' With no resolver, external resources referenced by the document are not fetched.
        xmlReader.XmlResolver = Nothing

        Try
            xmlReader.MoveToContent()

            Do While xmlReader.Read()

                ' The name match ignores case and the first match wins. The value of the node
                ' after the start tag is returned, so <Serial>X1</Serial> gives X1.
                If xmlReader.NodeType = XmlNodeType.Element And UCase(xmlReader.Name) = UCase("Serial") Then
                    xmlReader.Read()
                    BuscaSerialEnFitxer = xmlReader.Value
                    Exit Do
                End If

            Loop

        Catch ex As System.Exception
        Finally
            xmlReader.Close()
        End Try


    End Function
    Private Function BuscaEtiquetaEnFitxer(ByVal sRutaFitxer As String, ByVal sEtiqueta As String)
        'sacar el valor de la etiqueta del fichero xml
        BuscaEtiquetaEnFitxer = ""

        Dim xmlReader As New XmlTextReader(sRutaFitxer)
        xmlReader.XmlResolver = Nothing

        ' Any parse or read error leaves the empty-string result, and Finally still closes the
        ' reader.
        Try
            xmlReader.MoveToContent()

            Do While xmlReader.Read()

                ' Same rules as BuscaSerialEnFitxer: the first element whose name matches ignoring
                ' case supplies the value of the node after it, e.g. <EYE>L</EYE> gives L.
                If xmlReader.NodeType = XmlNodeType.Element And UCase(xmlReader.Name) = UCase(sEtiqueta) Then
                    xmlReader.Read()
                    BuscaEtiquetaEnFitxer = xmlReader.Value
                    Exit Do
                End If

            Loop

        Catch ex As System.Exception
        Finally
            xmlReader.Close()
        End Try


    End Function

    ''' <summary>
    ''' path is the GZip file, and sEsquema lists each entry as a byte-length line followed by a
    ''' relative-name line. It returns False when both output arguments are empty, or when the
    ''' schema is empty after showing a message box. Otherwise it returns True even if entries fail.
    ''' sOuputFile is only checked, never written.
    ''' </summary>
    Public Function DescomprimeixFitxers(ByVal path As String, Optional ByVal sOuputFile As String = "", Optional ByVal sDestinationPath As String = "", Optional ByVal sEsquema As String = "") As Boolean
        DescomprimeixFitxers = False
        If String.IsNullOrEmpty(sOuputFile) And String.IsNullOrEmpty(sDestinationPath) Then
            Exit Function
        End If


        If (String.IsNullOrEmpty(sEsquema)) Then
            MsgBox("No se ha cargado ninguna carpeta")
            Exit Function
        End If

        Dim infile As FileStream = File.OpenRead(path)
        Dim vArr As Array = Nothing

        If Not String.IsNullOrEmpty(sEsquema) Then
            sEsquema = sEsquema.Replace(vbCrLf, Chr(10))
            sEsquema = sEsquema.Replace(vbCr, Chr(10))

            ' CRLF and CR become LF and trailing LFs are dropped. For example, 120, CRLF, A\b.jpg,
            ' CRLF gives vArr = {"120", "A\b.jpg"}.
            vArr = sEsquema.TrimEnd(Chr(10)).Split(Chr(10))
        End If

        Dim sArchivo As String = ""
        Dim fsFicheroDestino As FileStream = Nothing
        Dim iLength As Integer = 0
        Dim iPosicio As Integer = 0
        Dim bufferRead As Byte() = New [Byte](0) {}
        Dim iBytesLlegits As Integer = 0
        Dim iPos As Integer = 0
        Dim sCarpeta As String = ""
        Using decompressed As New GZipStream(infile, CompressionMode.Decompress, False)
            ' Entries are read in pairs. An odd line count makes the name read run past the end of
            ' vArr, which throws out of the method because this loop is outside any Try.
            While iPosicio < vArr.Length
                ' The length text is converted to Integer implicitly, so non-numeric text throws
                ' here.
                iLength = vArr(iPosicio)

                iPosicio += 1
                sArchivo = vArr(iPosicio)
                iPosicio += 1

                'si el archivo está en un subdirectorio no existente, hay que crearlo
                iPos = sArchivo.IndexOf(System.IO.Path.DirectorySeparatorChar, iPos + 1)

                While iPos >= 0
                    sCarpeta = Microsoft.VisualBasic.Left(sArchivo, iPos)
                    ' Each ancestor folder, e.g. A and then A\B for A\B\c.jpg, is created only if
                    ' it is missing and resolves inside sDestinationPath.
                    If (Not System.IO.Directory.Exists(sDestinationPath & System.IO.Path.DirectorySeparatorChar + sCarpeta.Trim)) AndAlso RutaDentroDeCarpeta(sDestinationPath, sDestinationPath & System.IO.Path.DirectorySeparatorChar + sCarpeta.Trim) Then

                        Dim sDir As String = "" & sDestinationPath & System.IO.Path.DirectorySeparatorChar + sCarpeta.Trim
                        System.IO.Directory.CreateDirectory(sDir)
                    End If
                    iPos = sArchivo.IndexOf(System.IO.Path.DirectorySeparatorChar, iPos + 1)
                End While


                'ahora, el siguiente bloque es el que hay que descomprimir
                Try
                    ' A length of 0 gives an empty buffer. A length below 0 throws here, which
                    ' skips the entry without consuming its bytes from the stream.
                    bufferRead = New [Byte](iLength - 1) {}

                    Dim sRutaFicheroDestino As String = "" & sDestinationPath & System.IO.Path.DirectorySeparatorChar & sArchivo.Trim

                    Try
                        ' A SecurityException from this demand is ignored, so it never stops the
                        ' write.
                        Dim fic As New FileIOPermission(FileIOPermissionAccess.Read Or FileIOPermissionAccess.Write, sRutaFicheroDestino)

                        fic.Demand()
                    Catch ex As SecurityException
                    End Try


                    Try

                        iBytesLlegits = 0
                        Dim iLlegits As Integer
                        ' GZipStream.Read can return fewer bytes than requested, so the loop runs
                        ' until the buffer is full or the stream ends. A short stream writes only
                        ' iBytesLlegits bytes.
                        Do
                            iLlegits = decompressed.Read(bufferRead, iBytesLlegits, bufferRead.Length - iBytesLlegits)
                            iBytesLlegits += iLlegits
                        Loop While iLlegits > 0 AndAlso iBytesLlegits < bufferRead.Length

                        ' Entries that resolve outside the destination are still read, which keeps
                        ' the stream aligned with the next entry, but they are not written.
                        If RutaDentroDeCarpeta(sDestinationPath, sRutaFicheroDestino) Then
                            fsFicheroDestino = File.Create(sRutaFicheroDestino)
                            Try
                                fsFicheroDestino.Write(bufferRead, 0, iBytesLlegits)
                            Catch ex As Exception
                            End Try

                            fsFicheroDestino.Flush()
                        End If
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                Finally
                    ' fsFicheroDestino keeps the last stream created; closing it again for a later skipped
                    ' entry has no effect.
                    If fsFicheroDestino IsNot Nothing Then
                        fsFicheroDestino.Close()
                        fsFicheroDestino.Dispose()
                    End If
                End Try
            End While

            infile.Close()
            infile = Nothing

        End Using

        Return True

    End Function

    ''' <summary>
    ''' Both paths are made absolute, and the base gets a trailing separator so a sibling such as
    ''' C:\outX does not match C:\out. The prefix check ignores case, and paths that cannot be
    ''' resolved return False.
    ''' </summary>
    Private Function RutaDentroDeCarpeta(ByVal sCarpetaBase As String, ByVal sRuta As String) As Boolean
        Try
            Dim sBase As String = System.IO.Path.GetFullPath(sCarpetaBase & System.IO.Path.DirectorySeparatorChar)
            If Not sBase.EndsWith(System.IO.Path.DirectorySeparatorChar.ToString()) Then
                sBase &= System.IO.Path.DirectorySeparatorChar
            End If
            Dim sCompleta As String = System.IO.Path.GetFullPath(sRuta)
            Return sCompleta.StartsWith(sBase, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

End Class
End Namespace
