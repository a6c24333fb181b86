Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.IO
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports iTextSharp.text.pdf.security
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography
Imports Org.BouncyCastle.X509
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.Aplicacion.Modulos

Namespace ViewModel

    Partial Public Class ViewModelLorsaRexMainView
        Inherits ViewModelBase

#Region "Imprimir"

        ''' <summary>
        ''' Runs one of three actions chosen by sTipo. "R" rejects the case through the web service.
        ''' "V" stores a valuation of the selected images. Any other value, such as "D", builds the
        ''' PDF report, signs it with a certificate the user picks, and uploads it as the diagnosis.
        ''' Every path except rejection first validates the image selection and then requires Firmar
        ''' to return True.
        ''' </summary>
        Public Sub ImprimirPedido(ByVal sTipo As String)

            ' Both the expedient record and the case object are filled from miCaso before
            ' branching, so even the rejection path sends the current state of the case.
            Dim oFicheroExpedienteFO As New ValriRia.cls_ZES_FO_EXPED
            Utilidades.TraduceCasoAZES_FO_EXPED(Me.miCaso, oFicheroExpedienteFO)

            Dim Caso As New ValriRia.clsCasoBririNor
            Utilidades.TraduceCaso(Me.miCaso, Caso)

            If sTipo = "R" Then
                Try

                    Dim oRespuesta As New ValriRia.clsRespuesta
                    ' Rejection needs no image selection and no signing. Only an exception stops
                    ' the success message, because the response object is not read here.
                    oWS.RechazarDiagnostico(Me.Model.Cliente.CLIENTESAP, oFicheroExpedienteFO, "122", "ES", oRespuesta)
                    MsgBox("Caso Rechazado")

                Catch ex As Exception
                    MsgBox("Error:" + ex.Message)
                End Try
            Else


                '------ Contamos cuantas imagenes hemos escogido------------------------------------
                Dim cuantasImagenes As Integer = 0

                ' Slots 1 and 3 of each eye receive paths trimmed relative to the case folder,
                ' which are stored in the valuation. Slots 2 and 4 keep the full tag path, which
                ' is used to load the files and build the diagnosed-image list. Slots 1 and 2 hold
                ' the first checked image of that eye, and slots 3 and 4 hold the second.
                Dim imagenDerecha1 As String = ""
                Dim imagenDerecha2 As String = ""
                Dim imagenDerecha3 As String = ""
                Dim imagenDerecha4 As String = ""

                ' ListaImagenes mixes Image controls with late-bound checkable controls, and only
                ' the checkable ones are counted. More than four checked entries across both eyes
                ' stops the method before any further work.
                For Each oControl As Object In Me.ListaImagenes
                    If TypeOf oControl Is System.Windows.Controls.Image Then
                    ElseIf oControl.isChecked Then
                        cuantasImagenes = (cuantasImagenes + 1)
                    End If
                Next
                If cuantasImagenes > 4 Then
                    MsgBox("Ha escogido más de 4 imágenes")
                    Exit Sub
                End If

                cuantasImagenes = 0


                Dim imagenIzquierda1 As String = ""
                Dim imagenIzquierda2 As String = ""
                Dim imagenIzquierda3 As String = ""
                Dim imagenIzquierda4 As String = ""


                ' hayDR and hayDL record whether the case shows any image of that eye at all,
                ' checked or not. The checks after the loop use them to demand a selection for
                ' every eye that is present.
                Dim hayDR As Boolean = False
                Dim hayDL As Boolean = False
                Dim numeroOjosD As Integer = 0
                Dim numeroOjosI As Integer = 0

                ' Second pass over the list: each checkable entry is assigned to an eye by
                ' searching its content text for "Ojo: R." or "Ojo: L.". The right-eye test runs
                ' first, so an entry containing both markers counts as right.
                For Each oControl As Object In Me.ListaImagenes
                    If TypeOf oControl Is System.Windows.Controls.Image Then
                    Else
                        'miramos si el ojo que lleva es el R o el L (DERECHO o IZQUIERDO)
                        If oControl.content.indexof("Ojo: R.") >= 0 Then
                            hayDR = True
                            If oControl.isChecked Then
                                'es imagen del ojo derecho
                                numeroOjosD = numeroOjosD + 1
                                ' Only the first two checked images per eye are kept. A third one
                                ' still raises the counter but is skipped through Continue For.
                                If numeroOjosD > 2 Then
                                    Continue For
                                End If
                                If numeroOjosD = 1 Then
                                    imagenDerecha1 = oControl.tag
                                    imagenDerecha2 = oControl.tag
                                    ' Trimming example: tag "C:\a\EXP7\sub\f.jpg" with CARPETA
                                    ' "EXP7" first becomes "EXP7\sub\f.jpg" and then "sub\f.jpg",
                                    ' everything after the first backslash. If CARPETA is not
                                    ' found, the full path stays. If no backslash follows,
                                    ' Substring(0) leaves the text unchanged.
                                    Dim itam1 As Integer = imagenDerecha1.IndexOf(oFicheroExpedienteFO.CARPETA)
                                    If itam1 >= 0 Then
                                        imagenDerecha1 = imagenDerecha1.Substring(itam1)
                                        itam1 = imagenDerecha1.IndexOf("\")
                                        imagenDerecha1 = imagenDerecha1.Substring(itam1 + 1)
                                    End If
                                Else
                                    imagenDerecha3 = oControl.tag
                                    imagenDerecha4 = oControl.tag
                                    ' Same trimming as above, applied to the second checked
                                    ' right-eye image.
                                    Dim itam1 As Integer = imagenDerecha3.IndexOf(oFicheroExpedienteFO.CARPETA)
                                    If itam1 >= 0 Then
                                        imagenDerecha3 = imagenDerecha3.Substring(itam1)
                                        itam1 = imagenDerecha3.IndexOf("\")
                                        imagenDerecha3 = imagenDerecha3.Substring(itam1 + 1)
                                    End If
                                End If
                            End If
                        Else
                            ' The left-eye test is reached only for entries whose content lacks
                            ' the right-eye marker.
                            If oControl.content.indexof("Ojo: L.") >= 0 Then
                                hayDL = True
                                If oControl.isChecked Then
                                    'es imagen del ojo Izquierdo
                                    numeroOjosI = numeroOjosI + 1
                                    If numeroOjosI > 2 Then
                                        Continue For
                                    End If
                                    If numeroOjosI = 1 Then
                                        imagenIzquierda1 = oControl.tag
                                        imagenIzquierda2 = oControl.tag
                                        ' Same folder-relative trimming as for the right eye,
                                        ' applied to the first checked left-eye image.
                                        Dim itam1 As Integer = imagenIzquierda1.IndexOf(oFicheroExpedienteFO.CARPETA)
                                        If itam1 >= 0 Then
                                            imagenIzquierda1 = imagenIzquierda1.Substring(itam1)
                                            itam1 = imagenIzquierda1.IndexOf("\")
                                            imagenIzquierda1 = imagenIzquierda1.Substring(itam1 + 1)
                                        End If
                                    Else
                                        imagenIzquierda3 = oControl.tag
                                        imagenIzquierda4 = oControl.tag
                                        ' Same trimming, applied to the second checked left-eye
                                        ' image.
                                        Dim itam1 As Integer = imagenIzquierda3.IndexOf(oFicheroExpedienteFO.CARPETA)
                                        If itam1 >= 0 Then
                                            imagenIzquierda3 = imagenIzquierda3.Substring(itam1)
                                            itam1 = imagenIzquierda3.IndexOf("\")
                                            imagenIzquierda3 = imagenIzquierda3.Substring(itam1 + 1)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                        ' The loop can stop early once both eyes have two checked images. Any
                        ' further entries would be ignored anyway by the Continue For guards.
                        If numeroOjosD = 2 And numeroOjosI = 2 And hayDR And hayDL Then
                            Exit For
                        End If
                    End If
                Next

                ' At least one image overall is required. The next two checks then require a
                ' selection for each eye that appears in the list, so a case showing only one eye
                ' needs images for that eye alone.
                If String.IsNullOrEmpty(imagenDerecha1) And String.IsNullOrEmpty(imagenIzquierda1) And sTipo <> "R" Then
                    MsgBox("No ha escogido ninguna imagen para el diagnóstico")
                    Exit Sub
                End If
                If String.IsNullOrEmpty(imagenDerecha1) And hayDR And sTipo <> "R" Then
                    MsgBox("No ha escogido ninguna imagen para el ojo Derecho")
                    Exit Sub
                End If
                If String.IsNullOrEmpty(imagenIzquierda1) And hayDL And sTipo <> "R" Then
                    MsgBox("No ha escogido ninguna imagen para el ojo Izquierdo")
                    Exit Sub
                End If

                ' Firmar receives an empty password and the action type. A False result ends the
                ' method silently, before anything is uploaded or written.
                Dim password As String = ""
                Dim Vuelta As Boolean = Firmar(password, sTipo)
                If Not Vuelta = True Then
                    Exit Sub
                End If

                ' The V branch reports errors only through oResp.Mensaje, so this initial Result
                ' value matters only if the later paths read it.
                Dim Result As String = "Error-100"
                Dim oResp As New ValriRia.clsRespuesta
                If sTipo = "V" Then
                    'Accion de valoracion
                    Try
                        ' The slot order interleaves the eyes: image1 and image3 are right, image2
                        ' and image4 are left. Concatenating with "" turns an unset value into an
                        ' empty string.
                        miCaso.sImagen1 = "" & imagenDerecha1
                        miCaso.sImagen2 = "" & imagenIzquierda1
                        miCaso.sImagen3 = "" & imagenDerecha3
                        miCaso.sImagen4 = "" & imagenIzquierda3

                        ' The whole case is serialized to XML, encoded as UTF-16 through
                        ' Encoding.Unicode, and uploaded with the trimmed expedient code as the
                        ' message.
                        Dim Xml As String = Utilidades.SerializaObjeto(miCaso)
                        Dim oByte As Byte() = System.Text.Encoding.Unicode.GetBytes(Xml)

                        Dim oFicheroFactura As New ValriRia.clsFicheroFactura
                        oFicheroFactura.contenido = oByte
                        oFicheroFactura.Mensaje = Caso.sCODIGO_EXPEDIENTE.ToString.Trim

                        Result = oWS.SubeValoracion(Me.Model.Cliente.CLIENTESAP, oFicheroFactura, "122", "ES", oResp)

                    Catch exvv As Exception
                        ' Local exceptions are routed into oResp.Mensaje, so one check reports
                        ' both service errors and local failures. An empty message is treated as
                        ' success.
                        oResp.Mensaje = exvv.Message
                    End Try

                    If Not oResp.Mensaje = "" Then
                        MsgBox(oResp.Mensaje)
                        Exit Sub
                    End If
                    MsgBox("Valoración guardada")
                    Exit Sub
                End If


                'OBTENEMOS LA PLANTILLA PDF DE DESTINO Y RENOMBRAMOS LAS IMÁGENES

                Dim Imagenes As String = ""
                ' Builds a '#'-separated list of image names in the order R1, L1, R2, L2. Example:
                ' "D:\x\FicheroNavisDesComprimit\EXP7\f.jpg" reduces to "EXP7\f.jpg" and then to
                ' "f.jpg". Each path must contain the marker folder, otherwise Substring(-1)
                ' throws. If no right image was chosen, the list starts with "#".
                If Not String.IsNullOrEmpty(imagenDerecha2) Then
                    Dim itam1 As Integer = imagenDerecha2.IndexOf("FicheroNavisDesComprimit\")
                    Dim arxiu As String = imagenDerecha2.Substring(itam1)
                    arxiu = arxiu.Replace("FicheroNavisDesComprimit\", "")
                    arxiu = arxiu.Substring(arxiu.IndexOf("\") + 1)
                    Imagenes = Imagenes + arxiu
                End If
                If Not String.IsNullOrEmpty(imagenIzquierda2) Then
                    Dim itam2 As Integer = imagenIzquierda2.IndexOf("FicheroNavisDesComprimit\")
                    Dim arxiu As String = imagenIzquierda2.Substring(itam2)
                    arxiu = arxiu.Replace("FicheroNavisDesComprimit\", "")
                    arxiu = arxiu.Substring(arxiu.IndexOf("\") + 1)
                    Imagenes = Imagenes + "#" + arxiu
                End If


                ' Second picks for each eye are appended only when present, so the list holds from
                ' one to four names.
                If Not String.IsNullOrEmpty(imagenDerecha4) Then
                    Dim itam1 As Integer = imagenDerecha4.IndexOf("FicheroNavisDesComprimit\")
                    Dim arxiu As String = imagenDerecha4.Substring(itam1)
                    arxiu = arxiu.Replace("FicheroNavisDesComprimit\", "")
                    arxiu = arxiu.Substring(arxiu.IndexOf("\") + 1)
                    Imagenes = Imagenes + "#" + arxiu
                End If
                If Not String.IsNullOrEmpty(imagenIzquierda4) Then
                    Dim itam2 As Integer = imagenIzquierda4.IndexOf("FicheroNavisDesComprimit\")
                    Dim arxiu As String = imagenIzquierda4.Substring(itam2)
                    arxiu = arxiu.Replace("FicheroNavisDesComprimit\", "")
                    arxiu = arxiu.Substring(arxiu.IndexOf("\") + 1)
                    Imagenes = Imagenes + "#" + arxiu
                End If


                Caso.sImagenesDiagnosticadas = Imagenes

                ' Downloads the report template files and writes each one under FolderAlroza. Both
                ' paths are normalized with GetFullPath, so a name that resolves outside that
                ' folder, for example through "..\", is skipped. Any write error aborts the
                ' method.
                Dim plantillapdf() As ValriRia.clsFicheroFactura = Nothing
                oWS.ObtienePlantillaLorsaRex(Me.Model.Cliente.CLIENTESAP, "122", "ES", plantillapdf)
                For Each oFichero In plantillapdf
                    Try
                        Dim carpetaBase As String = IO.Path.GetFullPath(Utilidades.FolderAlroza & "\")
                        Dim rutaPlantilla As String = IO.Path.GetFullPath(Utilidades.FolderAlroza & "\" & oFichero.Mensaje)
                        If Not rutaPlantilla.StartsWith(carpetaBase, StringComparison.OrdinalIgnoreCase) Then
                            Continue For
                        End If
                        IO.File.WriteAllBytes(rutaPlantilla, oFichero.contenido)
                    Catch exjh As Exception
                        MsgBox("Error:" + exjh.Message)
                        Exit Sub
                    End Try
                Next

                ' The user picks one certificate from the current user's personal store through
                ' the system dialog. Cancelling shows a message, closes the store and ends the
                ' method. With SingleSelection, the first enumerated item is the only choice.
                Dim oStore As New X509Store(StoreName.My, StoreLocation.CurrentUser)
                oStore.Open(OpenFlags.ReadOnly)
                Dim scollection As X509Certificate2Collection = oStore.Certificates
                Dim certificadoSelecionado As X509Certificate2 = Nothing

                Dim coleccionFiltrada As X509Certificate2Collection = X509Certificate2UI.SelectFromCollection(scollection, "Certificados", "Seleccione un certificado", X509SelectionFlag.SingleSelection)
                If (coleccionFiltrada.Count > 0) Then
                    Dim certificateEnumerator As X509Certificate2Enumerator = coleccionFiltrada.GetEnumerator
                    certificateEnumerator.MoveNext()
                    certificadoSelecionado = certificateEnumerator.Current
                Else
                    MsgBox("Debe escoger un certificado")
                    oStore.Close()
                    Exit Sub
                End If
                oStore.Close()

                ' Temporary image names are prefixed with the expedient code and deleted first, so
                ' files from an earlier run cannot reach the report. Errors such as a missing file
                ' are ignored.
                Dim imagen01 As String = Utilidades.FolderAlroza & "\Temp\" & Caso.sCODIGO_EXPEDIENTE & "imagen1.jpg"
                Dim imagen02 As String = Utilidades.FolderAlroza & "\Temp\" & Caso.sCODIGO_EXPEDIENTE & "imagen2.jpg"
                Dim imagen03 As String = Utilidades.FolderAlroza & "\Temp\" & Caso.sCODIGO_EXPEDIENTE & "imagen3.jpg"
                Dim imagen04 As String = Utilidades.FolderAlroza & "\Temp\" & Caso.sCODIGO_EXPEDIENTE & "imagen4.jpg"

                Try
                    IO.File.Delete(imagen01)
                Catch ex1 As Exception
                End Try
                Try
                    IO.File.Delete(imagen02)
                Catch ex2 As Exception
                End Try
                Try
                    IO.File.Delete(imagen03)
                Catch ex3 As Exception
                End Try
                Try
                    IO.File.Delete(imagen04)
                Catch ex4 As Exception
                End Try
                Try

                    ' Each selected image is loaded, scaled by 0.5 through redimensionaImagen, and
                    ' saved as JPEG. An empty slot makes FromFile throw, and the catch swallows
                    ' that error. Only a failure on a real path shows a message and aborts.
                    Using ImagenRecor As System.Drawing.Image = System.Drawing.Image.FromFile(imagenDerecha2)
                        Using RedimensionDer1 As System.Drawing.Image = redimensionaImagen(ImagenRecor, 0.5)
                            RedimensionDer1.Save(imagen01, System.Drawing.Imaging.ImageFormat.Jpeg)
                        End Using
                    End Using

                Catch ex As Exception
                    If Not String.IsNullOrEmpty(imagenDerecha2) Then
                        MsgBox("Error al tratar imagen1: " + imagenDerecha2)
                        Exit Sub
                    End If
                End Try

                Try

                    ' Same processing for the first left-eye image, written to imagen02.
                    Using ImagenRecor As System.Drawing.Image = System.Drawing.Image.FromFile(imagenIzquierda2)
                        Using RedimensionDer1 As System.Drawing.Image = redimensionaImagen(ImagenRecor, 0.5)
                            RedimensionDer1.Save(imagen02, System.Drawing.Imaging.ImageFormat.Jpeg)
                        End Using
                    End Using

                Catch ex As Exception
                    If Not String.IsNullOrEmpty(imagenIzquierda2) Then
                        MsgBox("Error al tratar imagen2: " + imagenIzquierda2)
                        Exit Sub
                    End If
                End Try
                Try
                    ' Second right-eye pick, written to imagen03. The same rule applies: an empty
                    ' slot is skipped and a real failure aborts.
                    Using ImagenRecor As System.Drawing.Image = System.Drawing.Image.FromFile(imagenDerecha4)
                        Using RedimensionDer2 As System.Drawing.Image = redimensionaImagen(ImagenRecor, 0.5)
                            RedimensionDer2.Save(imagen03, System.Drawing.Imaging.ImageFormat.Jpeg)
                        End Using
                    End Using
                Catch ex As Exception
                    If Not String.IsNullOrEmpty(imagenDerecha4) Then
                        MsgBox("Error al tratar imagen3: " + imagenDerecha4)
                        Exit Sub
                    End If
                End Try
                Try
                    ' Second left-eye pick, written to imagen04.
                    Using ImagenRecor As System.Drawing.Image = System.Drawing.Image.FromFile(imagenIzquierda4)
                        Using RedimensionDer2 As System.Drawing.Image = redimensionaImagen(ImagenRecor, 0.5)
                            RedimensionDer2.Save(imagen04, System.Drawing.Imaging.ImageFormat.Jpeg)
                        End Using
                    End Using
                Catch ex As Exception
                    If Not String.IsNullOrEmpty(imagenIzquierda4) Then
                        MsgBox("Error al tratar imagen4: " + imagenIzquierda4)
                        Exit Sub
                    End If
                End Try


                ' Customers flagged EsVALTELOR = "S" use a separate report filler. A False return
                ' from either filler ends the method before signing.
                Result = ""
                If Me.Model.Cliente.EsVALTELOR = "S" Then
                    If Not RellenaInformePDF_VALTELOR(Caso, Result) Then
                        Exit Sub
                    End If
                Else
                    If Not RellenaInformePDF(Caso, Result) Then
                        Exit Sub
                    End If
                End If


                Try
                    If IO.Directory.Exists(Utilidades.FolderAlroza & "\Temp") = False Then
                        IO.Directory.CreateDirectory(Utilidades.FolderAlroza & "\Temp")
                        Exit Sub
                    End If
                Catch ex1 As Exception
                End Try
                ' The signing step reads provaResultatMedCare.pdf, which this method does not
                ' write itself. It writes the signed copy to Temp under the expedient code.
                Dim Archivo As String = Utilidades.FolderAlroza & "\provaResultatMedCare.pdf"
                Dim DestinoCarpeta As String = Utilidades.FolderAlroza & "\temp\" & Caso.sCODIGO_EXPEDIENTE & ".pdf"

                Dim sReason As String = "Firma de informe"
                Dim sLocation As String = ""
                Dim Origen As String = Archivo
                Dim ArchivoTemporal As String = DestinoCarpeta

                ' The signature chain holds only the selected certificate, converted to its
                ' BouncyCastle form. Signing uses SHA-256 through X509Certificate2Signature, so
                ' the certificate must give access to its private key.
                Dim objReader As New Org.BouncyCastle.X509.X509CertificateParser
                Dim _signature As IExternalSignature = New X509Certificate2Signature(certificadoSelecionado, "SHA-256")

                Dim _objCertificate As System.Collections.Generic.ICollection(Of Org.BouncyCastle.X509.X509Certificate) = New System.Collections.Generic.List(Of Org.BouncyCastle.X509.X509Certificate)()

                _objCertificate.Add(objReader.ReadCertificate(certificadoSelecionado.RawData))


                ' CreateSignature with '0' keeps the source PDF version and streams the signed
                ' result straight into DestinoCarpeta. A text field using the embedded DIN font is
                ' placed on page 1, and the form is flattened.
                Using reader As New PdfReader(Archivo)
                    Using fsArchivoTemporal As New FileStream(DestinoCarpeta, FileMode.Create, FileAccess.Write)
                        Using stamper As PdfStamper = PdfStamper.CreateSignature(reader, fsArchivoTemporal, "0"c)
                            Dim nfield As New TextField(stamper.Writer, New Rectangle(90, 614, 500, 598), "some_text")
                            Dim myColor As New BaseColor(110, 110, 110)
                            Dim myFont As BaseFont = BaseFont.CreateFont(Utilidades.FolderAlroza + "\DIN-Regular.otf", BaseFont.CP1252, BaseFont.EMBEDDED, True)
                            nfield.Font = myFont
                            nfield.TextColor = myColor
                            stamper.AddAnnotation(nfield.GetTextField(), 1)
                            stamper.FormFlattening = True

                            Dim InformacionRellenada As New Document(reader.GetPageSizeWithRotation(1))

                            Dim Apariencia As PdfSignatureAppearance = stamper.SignatureAppearance
                            ' The certification level still allows form filling and annotations
                            ' after signing. The visible signature box is 250 by 140 points (335
                            ' to 585, 200 to 340) on the last page.
                            Apariencia.CertificationLevel = PdfSignatureAppearance.CERTIFIED_FORM_FILLING_AND_ANNOTATIONS
                            Apariencia.Reason = sReason
                            Apariencia.Location = sLocation
                            ' SignDetached produces a CAdES signature with no CRL, OCSP or
                            ' timestamp. An estimated size of 0 lets iTextSharp reserve the space
                            ' itself.
                            Apariencia.SetVisibleSignature(New Rectangle(335, 200, 585, 340), reader.NumberOfPages, "Firma Digital")
                            ' SignDetached sets the certificate chain on the appearance itself.

                            MakeSignature.SignDetached(Apariencia, _signature, _objCertificate, Nothing, Nothing, Nothing, 0, CryptoStandard.CADES)

                        End Using
                    End Using
                End Using

                ' Result is reset to a non-OK value, so an exception while reading the file or
                ' calling the service can never be reported as success.
                Result = "ERROR-99"
                Try
                    Dim Bytes As Byte() = File.ReadAllBytes(DestinoCarpeta)

                    ' The signed PDF bytes are uploaded together with the expedient record and the
                    ' case, including the list of diagnosed images.
                    Result = oWS.SubeDiagnosticoDesdeOftalm(Me.Model.Cliente.CLIENTESAP, oFicheroExpedienteFO, Caso, Bytes, "122", "ES", oResp)

                Catch ex11 As Exception
                    oResp.Mensaje = ex11.Message
                End Try
                ' Only the exact string "OK" counts as success. On success the case is reset and
                ' the image list cleared, so the view starts empty. Any other result shows the
                ' service message.
                If Result = "OK" Then
                    If sTipo = "D" Then
                        MsgBox("Caso Diagnosticado")
                    Else
                        If sTipo = "R" Then
                            MsgBox("Caso Rechazado")
                        End If
                    End If

                    Me.miCaso.InicializaCaso()
                    Me.ListaImagenes = Nothing
                Else
                    MsgBox(oResp.Mensaje)
                End If


            End If

        End Sub

#End Region

        ''' <summary>
        ''' Asks a public link-shortening API for a short form of sURL and extracts it by splitting
        ''' text rather than parsing JSON. The response is split on "{" and the second piece is
        ''' taken. That piece is split on "," and the first part is taken. The text is cut from
        ''' "http" onward, and double quotes are stripped. Any failure returns sURL unchanged.
        ''' </summary>
        Private Function BuscaURLShort(ByVal sURL As String) As String

            Dim sResult As String
            Try
                Dim shorter As New System.Web.HttpUtility
                Dim textURL = System.Web.HttpUtility.UrlEncode(sURL)
                Dim _bitlyHandshakeURL As String = "https://api-ssl.bit.ly/v3/shorten?access_token=YOUR_BITLY_ACCESS_TOKEN&longUrl=" + textURL

                ' The long URL is URL-encoded before being appended as the longUrl query parameter
                ' of a GET request.
                Dim requestHandle As System.Net.WebRequest = System.Net.WebRequest.Create(_bitlyHandshakeURL)
                requestHandle.Method = "GET"
                requestHandle.ContentType = "application/json"
                Dim streamResponse As System.IO.Stream = Nothing
                Dim responseHandle As System.Net.WebResponse = Nothing
                Try
                    responseHandle = requestHandle.GetResponse
                    ' If the request fails, streamResponse stays Nothing. The StreamReader
                    ' constructor then throws, and the outer handler returns the original URL.
                    streamResponse = responseHandle.GetResponseStream            ' read the return
                Catch ex As Exception

                End Try

                Dim _readResponse As System.IO.StreamReader = New System.IO.StreamReader(streamResponse)

                Dim result As String = _readResponse.ReadToEnd         ' response stream  read
                _readResponse.Close()               ' close stream
                streamResponse.Close()              ' close streaming
                responseHandle.Close()              ' close response
                sResult = result
                Try
                    Dim cap As String = Chr(34)
                    ' Example: a body with a "data" object whose first field is "url" gives
                    ' matriz1(1) starting with that field. Its first comma-separated part, cut
                    ' from "http" onward, becomes the short link once the quotes are removed.
                    Dim matriz1() As String = result.Split(New Char() {CChar("{")}, StringSplitOptions.RemoveEmptyEntries)
                    Dim matriz2() As String = matriz1(1).ToString.Split(New Char() {CChar(",")}, StringSplitOptions.RemoveEmptyEntries)
                    sResult = matriz2(0).ToString.Substring(matriz2(0).ToString.IndexOf("http")).Replace(cap, "")
                Catch exp As Exception
                    sResult = sURL
                End Try
            Catch ew As Exception
                sResult = sURL
            End Try
            Return sResult

        End Function


    End Class
End Namespace
