' Checks that a loaded case has every diagnosis field filled before it can be signed, stamps a
' logo on each page of the case PDF, produces detached CMS signatures over text, and fetches the
' diagnosis files for a case from the oWS service into the application's temp folder. All of these
' work on the shared miCaso object, which CargaCaso refills from a "RecargarCaso" mediator
' message. RegisterMediator must run first for that message to arrive. Firmar validates miCaso
' through VerificaDiagnostico and saves the doctor's name and registration number under
' configuration keys that CargaCaso later reads back as defaults. Both diagnosis fetchers show a
' wait window on a separate thread, abort it once the service call ends, and build file paths
' through RutaEnTemp.
Imports Cylarel.Midetec.Aplicacion.MediatorLib
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.IO
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.View.LorsaRex
Imports Cylarel.Midetec.Aplicacion.ViewModel
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography.Pkcs
Imports System.Windows.Forms
Imports System.Configuration
Imports System.Web
Imports System.Windows
Imports System.Threading

Namespace ViewModel
Partial Public Class ViewModelLorsaRexMainView

    Inherits ViewModelBase
    ''' <summary>
    ''' Validation runs in a fixed order and stops at the first incomplete group, showing one
    ''' message box for that group: results, then alterations, then recommendations, then doctor
    ''' name and registration number. Which result fields count depends on the client: for
    ''' EsVALTELOR "S" the ten fields 20 to 24 of both eyes, otherwise the twelve fields 1 to 6 of
    ''' both eyes. An empty string and Nothing both count as missing.
    ''' </summary>
    Private Function VerificaDiagnostico() As Boolean
        Select Case Me.Model.Cliente.EsVALTELOR
            Case "S" 'VALTELOR
                If String.IsNullOrEmpty(miCaso.sResultado_20_OD) Or String.IsNullOrEmpty(miCaso.sResultado_21_OD) Or String.IsNullOrEmpty(miCaso.sResultado_22_OD) Or String.IsNullOrEmpty(miCaso.sResultado_23_OD) Or String.IsNullOrEmpty(miCaso.sResultado_24_OD) Or String.IsNullOrEmpty(miCaso.sResultado_20_OI) Or String.IsNullOrEmpty(miCaso.sResultado_21_OI) Or String.IsNullOrEmpty(miCaso.sResultado_22_OI) Or String.IsNullOrEmpty(miCaso.sResultado_23_OI) Or String.IsNullOrEmpty(miCaso.sResultado_24_OI) Then
                    MsgBox("Debe indicar todos los resultados de cada ojo." & vbNewLine & "No se ha podido firmar el documento")
                    Return False
                End If
            Case Else
                If String.IsNullOrEmpty(miCaso.sResultado1OD) Or String.IsNullOrEmpty(miCaso.sResultado2OD) Or String.IsNullOrEmpty(miCaso.sResultado3OD) Or String.IsNullOrEmpty(miCaso.sResultado4OD) Or String.IsNullOrEmpty(miCaso.sResultado5OD) Or String.IsNullOrEmpty(miCaso.sResultado6OD) Or String.IsNullOrEmpty(miCaso.sResultado1OI) Or String.IsNullOrEmpty(miCaso.sResultado2OI) Or String.IsNullOrEmpty(miCaso.sResultado3OI) Or String.IsNullOrEmpty(miCaso.sResultado4OI) Or String.IsNullOrEmpty(miCaso.sResultado5OI) Or String.IsNullOrEmpty(miCaso.sResultado6OI) Then
                    MsgBox("Debe indicar todos los resultados de cada ojo." & vbNewLine & "No se ha podido firmar el documento")
                    Return False
                End If
        End Select

        ' Alterations 1 to 4 are required for both eyes, whichever result set applied above.
        If String.IsNullOrEmpty(miCaso.sAlteracion1OD) Or String.IsNullOrEmpty(miCaso.sAlteracion2OD) Or String.IsNullOrEmpty(miCaso.sAlteracion3OD) Or String.IsNullOrEmpty(miCaso.sAlteracion4OD) Or String.IsNullOrEmpty(miCaso.sAlteracion1OI) Or String.IsNullOrEmpty(miCaso.sAlteracion2OI) Or String.IsNullOrEmpty(miCaso.sAlteracion3OI) Or String.IsNullOrEmpty(miCaso.sAlteracion4OI) Then
            MsgBox("Debe indicar todas las alteraciones de cada ojo." & vbNewLine & "No se ha podido firmar el documento")
            Return False
        End If


        ' All four recommendation slots must be filled; sOtrasRecomendaciones is not checked.
        If String.IsNullOrEmpty(miCaso.sRecomendacion1) Or String.IsNullOrEmpty(miCaso.sRecomendacion2) Or String.IsNullOrEmpty(miCaso.sRecomendacion3) Or String.IsNullOrEmpty(miCaso.sRecomendacion4) Then
            MsgBox("Debe indicar todas las recomendaciones." & vbNewLine & "No se ha podido firmar el documento")
            Return False
        End If

        ' These two values are also what Firmar saves as defaults for later cases.
        If String.IsNullOrEmpty(miCaso.sNombreFacultativo) Or String.IsNullOrEmpty(miCaso.sNumeroColegiado) Then
            MsgBox("Debe indicar el nombre del facultativo y número de colegiado." & vbNewLine & "No se ha podido firmar el documento")
            Return False
        End If

        ' Reached only when every required field in the groups above holds text.
        Return True
    End Function
    ''' <summary>
    ''' Copies temp\&lt;case code&gt;.pdf into temp\&lt;case code&gt;_2.pdf with the logo drawn on
    ''' every page, leaving the source file as it was. Every output page takes the size and rotation
    ''' of page 1 of the source. The result is always True and sMensajeRetorno is never set; a
    ''' missing source PDF or logo image surfaces to the caller as an exception.
    ''' </summary>
    Public Function AnyadeLogoOptica(ByRef sMensajeRetorno As String) As Boolean
        Dim ArchivoOrigen As String
        With miCaso
            ' The case code names both the input and the output file, so sCODIGO_EXPEDIENTE must
            ' be loaded before this runs.
            ArchivoOrigen = Utilidades.FolderAlroza() & "\temp\" & .sCODIGO_EXPEDIENTE & ".pdf"

            Using reader As New PdfReader(ArchivoOrigen) ' //Pdf oringen a tratar
                Using NewFile As New FileStream(Utilidades.FolderAlroza() & "\Temp\" & .sCODIGO_EXPEDIENTE & "_2.pdf", FileMode.Create, FileAccess.Write) ' //Nombre Archivo a generar
                    ' // Creamos nuestro documento
                    Dim oDoc As New Document(reader.GetPageSizeWithRotation(1))
                    ' // Creamos un escritor que escriba a un documento
                    Dim writer As PdfWriter = PdfWriter.GetInstance(oDoc, NewFile)
                    'Abre el documento
                    oDoc.Open() '// abrimos el documento
                    Dim cb As PdfContentByte = writer.DirectContent
                    Dim page As Integer


                    ' iText page numbers start at 1, and the loop takes each source page in turn.
                    For page = 1 To reader.NumberOfPages
                        Dim incrustadoImagen As iTextSharp.text.Image
                        Dim rutaImagen As String

                        ' Starts the output page that this source page and its logo are drawn on.
                        oDoc.NewPage()

                        Dim pagina As PdfImportedPage = writer.GetImportedPage(reader, page)

                        ' The logo is read again for each page, from the application folder rather
                        ' than from temp.
                        rutaImagen = Utilidades.FolderAlroza() & "\logoOptica.jpg"
                        incrustadoImagen = iTextSharp.text.Image.GetInstance(rutaImagen)
                        incrustadoImagen.BorderWidth = 0
                        ' Shrinks the logo, keeping its proportions, so neither side exceeds 60
                        ' points; its lower-left corner is then fixed at x=500, y=750 from the
                        ' page's bottom-left, which on an A4 page (595 x 842 points) puts it near
                        ' the top right corner.
                        incrustadoImagen.ScaleToFit(60.0F, 60.0F)
                        incrustadoImagen.Alignment = Element.ALIGN_RIGHT
                        incrustadoImagen.SetAbsolutePosition(500, 750)
                        ' The imported page is drawn first at the origin and the logo after it, so
                        ' the logo lies on top of the page content.
                        cb.AddTemplate(pagina, 0, 0)
                        cb.AddImage(incrustadoImagen)

                    Next
                    ' Closing the document writes out the last page and ends the PDF before the
                    ' Using blocks release the reader and the file stream.
                    writer.Flush()
                    oDoc.Close()
                    writer.Close()
                End Using
            End Using
        End With
        Return True
    End Function
    ''' <summary>
    ''' Validation is skipped when sTipo is "R". The result is False only when validation fails and
    ''' True otherwise; sFirma is not touched. On success the doctor's name and registration number
    ''' are stored as DoctorDefault and ColegiadoDefault, the keys CargaCaso reads for cases not in
    ''' state "2".
    ''' </summary>
    Private Function Firmar(ByRef sFirma As String, Optional ByVal sTipo As String = "") As Boolean
        Dim bFirmado As Boolean = False

        If Not sTipo = "R" AndAlso Not VerificaDiagnostico() Then
            Return bFirmado
        End If

        ' A failure to save the defaults is ignored and does not change the True result.
        Try
            Utilidades.GuardaValorEnConfig("DoctorDefault", miCaso.sNombreFacultativo)
            Utilidades.GuardaValorEnConfig("ColegiadoDefault", miCaso.sNumeroColegiado)

        Catch ex As Exception

        End Try

        Return True
    End Function

    ''' <summary>
    ''' Builds a CMS signature over the ASCII bytes of the text, signed with objCert. A verifier
    ''' needs the same text encoded the same way. Characters outside ASCII become '?' before
    ''' signing, so "año" is signed as "a?o".
    ''' </summary>
    Function SoloLaFirmaDelTexto(ByVal sTextoAFirmar As String, ByVal objCert As X509Certificate2) As Byte()
        Dim sMensaje = ""
        Dim cInfoPDF As New ContentInfo(System.Text.Encoding.ASCII.GetBytes(sTextoAFirmar))

        ' True marks the content as detached, so the encoded result leaves out the text and
        ' VerificaFirma has to be given the original bytes again.
        Dim signedCms As New SignedCms(cInfoPDF, True)
        Dim CmsFirmante As New CmsSigner(objCert)

        ' A signing failure, such as a certificate without an accessible private key, is shown in
        ' a message box and execution still continues to Encode.
        Try
            signedCms.ComputeSignature(CmsFirmante)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Dim arrfirmarpdf As Byte()
        arrfirmarpdf = signedCms.Encode()

        ' The verification outcome is not used; the encoded signature is returned either way.
        VerificaFirma(System.Text.Encoding.ASCII.GetBytes(sTextoAFirmar), arrfirmarpdf) 'Verifica firma
        Return arrfirmarpdf
    End Function
    ''' <summary>
    ''' Rebuilds the detached content from bytDoc, decodes the signature and checks it with True,
    ''' meaning only the signature itself is checked and the signer's certificate chain is not
    ''' validated. Any failure is caught and discarded, and the function returns no value.
    ''' </summary>
    Private Function VerificaFirma(ByVal bytDoc() As Byte, ByVal bytFirma() As Byte)
        Dim cInfo As New ContentInfo(bytDoc)
        Dim signedCms As New SignedCms(cInfo, True)
        Try
            signedCms.Decode(bytFirma)
            signedCms.CheckSignature(True)
        Catch ex As Exception
        End Try

    End Function
    ''' <summary>
    ''' Fetches the diagnosis files of the current case and opens them. Element 0 is written to the
    ''' temp folder first; if its name ends in "pdf" it is opened with its associated program and
    ''' the method ends. Otherwise element 0 is shown in an ImagenView window, element 1 is written
    ''' beside it, and both files are opened with their associated programs. Each failure path just
    ''' leaves the function.
    ''' </summary>
    Public Function recuperaCertificado()
        ' The wait window runs on its own STA thread, which WPF windows require; as a background
        ' thread it does not keep the process alive.
        Dim t As New System.Threading.Thread(AddressOf CreaVentanaEspera)
        Try

            ' Start the thread 
            With t
                .SetApartmentState(ApartmentState.STA)
                .IsBackground = True
                .Start()
            End With
        Catch ex As Exception
            LogAlroza.EscribirEventLog("Error al abrir ventanaEspera_2", "Login")
        End Try

        Dim imgEcografia As System.Windows.Controls.Image

        ' Declared with one element and passed to the service call; the code below reads elements
        ' 0 and 1 from it afterwards.
        Dim cFicheros(0) As ValriRia.clsFicheroFactura

        'Recupero la imagen de la ecografía
        Dim contador As Integer
        Dim sResW As String
        Try
            ' Arguments are the client's SAP code, "122", "ES" and the case code; an empty reply
            ' means success and any other text is treated as an error.
            sResW = oWS.ObtieneDiagnosticoLorsaRex(Me.Model.Cliente.CLIENTESAP, "122", "ES", Me.miCaso.sCODIGO_EXPEDIENTE, cFicheros)

        Catch ex As Exception
            Exit Function
        Finally
            ' The wait thread is aborted whether the call returned or threw, so the window closes
            ' before the file work below.
            t.Abort()
        End Try

        If sResW <> "" Then
            MsgBox("Error recuperando diagnóstico")
            Exit Function
        End If

        Dim winecografia As View.LorsaRex.ImagenView
        imgEcografia = New System.Windows.Controls.Image

        Dim myBitmapImage As System.Windows.Media.Imaging.BitmapImage

        Dim sRutaDiagnostico As String

        ' RutaEnTemp keeps only the file-name part of the name sent by the service, so the file is
        ' written directly into the temp folder.
        sRutaDiagnostico = RutaEnTemp(cFicheros(0).Mensaje)
        contador = 0
        GC.Collect(100)
        ' Writing is tried up to 10 times: each failure forces a collection, counts one and waits
        ' 1 second, so the tenth failure ends the method after about 9 seconds of waiting. The
        ' forced collection gives objects that still hold the file a chance to be released.
        Do

            Try
                'write your file here
                System.IO.File.WriteAllBytes(sRutaDiagnostico, cFicheros(0).contenido)
                Exit Do
            Catch ex As Exception
                'do nothing here; unable to read from file, most probably due to file being locked
                GC.Collect(100)
                contador = contador + 1
                If contador >= 10 Then
                    'No ha podido escribir la imagen, no mostrarla
                    myBitmapImage = Nothing
                    imgEcografia = Nothing

                    Exit Function
                End If
                System.Threading.Thread.Sleep(1000)
            End Try
        Loop

        'Compruebo si es pdf
        Try
            ' The test takes the last three characters of the name and is case-sensitive, so
            ' "informe.pdf" opens as a PDF while "INFORME.PDF" goes on to the image viewer. A name
            ' shorter than three characters, or Nothing, raises an exception that is caught here,
            ' and the file is then treated as an image.
            If cFicheros(0).Mensaje.ToString.Substring(cFicheros(0).Mensaje.ToString.Length - 3) = "pdf" Then
                GC.Collect(100)

                Dim oPDF As New Process
                With oPDF
                    .StartInfo.FileName = RutaEnTemp(cFicheros(0).Mensaje)
                    ' Process.Start with a file name opens the file in the program associated with
                    ' its extension.
                    .Start()
                End With
                Exit Function
            End If

        Catch ex As Exception
            'no hay nombre?
        End Try

        ' The bitmap is loaded from the file just written, so the write loop above must have
        ' succeeded before this point.
        myBitmapImage = New System.Windows.Media.Imaging.BitmapImage()
        myBitmapImage.BeginInit()
        myBitmapImage.UriSource = New Uri(sRutaDiagnostico)
        myBitmapImage.EndInit()


        imgEcografia = New System.Windows.Controls.Image
        imgEcografia.Source = myBitmapImage

        Dim th As New Thickness
        th.Bottom = 15

        imgEcografia.Margin = th
        ' The file path kept in Tag is reused as the tooltip and as the window title.
        imgEcografia.Tag = sRutaDiagnostico
        imgEcografia.Stretch = System.Windows.Media.Stretch.Uniform
        ' This margin replaces the one taken from th just above, so the final margin is 5, 5, 5,
        ' 0.
        imgEcografia.Margin = New System.Windows.Thickness(5, 5, 5, 0)
        imgEcografia.ToolTip = imgEcografia.Tag


        winecografia = New View.LorsaRex.ImagenView
        winecografia.Imatge.Source = imgEcografia.Source
        winecografia.Visibility = Visibility.Visible
        winecografia.txtTitolImatge.Content = imgEcografia.Tag


        ' Show does not block, so the method goes on to the second file while the window stays
        ' open.
        winecografia.Show()

        sRutaDiagnostico = RutaEnTemp(cFicheros(1).Mensaje)
        contador = 0
        ' Element 1 gets the same ten-attempt write; the tenth failure leaves the method from
        ' inside the Catch.
        Do While contador <= 10
            Try
                'write your file here
                System.IO.File.WriteAllBytes(sRutaDiagnostico, cFicheros(1).contenido)
                Exit Do
            Catch ex As Exception
                'do nothing here; unable to read from file, most probably due to file being locked
                contador = contador + 1
                If contador >= 10 Then
                    'No ha podido escribir la imagen, no mostrarla
                    myBitmapImage = Nothing
                    imgEcografia = Nothing

                    Exit Function
                End If
                System.Threading.Thread.Sleep(1000)
            End Try
        Loop


        myBitmapImage = New System.Windows.Media.Imaging.BitmapImage()
        myBitmapImage.BeginInit()
        myBitmapImage.UriSource = New Uri(sRutaDiagnostico)
        myBitmapImage.EndInit()

        ' The second image is prepared like the first but not placed in a window; the files are
        ' opened by the processes below.
        imgEcografia = New System.Windows.Controls.Image
        imgEcografia.Source = myBitmapImage

        imgEcografia.Margin = th
        imgEcografia.Tag = sRutaDiagnostico
        imgEcografia.Stretch = System.Windows.Media.Stretch.Uniform
        imgEcografia.Margin = New System.Windows.Thickness(5, 5, 5, 0)
        imgEcografia.ToolTip = imgEcografia.Tag
        myBitmapImage = Nothing
        GC.Collect(100)
        GC.Collect(100)

        ' Both files are opened with their associated programs, the first one again although it is
        ' already shown in the ImagenView window.
        Dim opPrimerFichero As New Process
        opPrimerFichero.StartInfo.FileName = RutaEnTemp(cFicheros(0).Mensaje)
        opPrimerFichero.Start()

        sRutaDiagnostico = RutaEnTemp(cFicheros(1).Mensaje)

        Dim op As New Process
        op.StartInfo.FileName = sRutaDiagnostico

        op.Start()

        'cambio para que se borren las imágenes
        GC.Collect(100)

    End Function


    ''' <summary>
    ''' Returns a copy scaled by factor on both sides; CInt rounds halves to even, so an 801 x 600
    ''' image with factor 0.5 becomes 400 x 300.
    ''' </summary>
    Public Function redimensionaImagen(ByVal imagenInicial As System.Drawing.Image, ByVal factor As Double) As System.Drawing.Image
        Dim abortCallback As New System.Drawing.Image.GetThumbnailImageAbort(AddressOf MycallBack)

        Return imagenInicial.GetThumbnailImage(CInt(imagenInicial.Width * factor), CInt(imagenInicial.Height * factor), abortCallback, IntPtr.Zero)
    End Function

    ''' <summary>
    ''' Abort callback passed to GetThumbnailImage; returning False means the thumbnail is never
    ''' aborted.
    ''' </summary>
    Public Function MycallBack() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Reduces any name to its last path component inside the temp folder, so "C:\x\foto.jpg" and
    ''' "a/b/foto.jpg" both become &lt;FolderAlroza&gt;\temp\foto.jpg. A name without separators is
    ''' kept whole, because LastIndexOfAny gives -1 and the substring starts at 0. Nothing, "." and
    ''' ".." become empty, giving the temp folder path itself.
    ''' </summary>
    Private Function RutaEnTemp(ByVal sNombre As String) As String
        Dim sFichero As String = If(sNombre, "")
        sFichero = sFichero.Substring(sFichero.LastIndexOfAny(New Char() {Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar}) + 1)
        If sFichero = "." OrElse sFichero = ".." Then
            sFichero = ""
        End If
        Return Utilidades.FolderAlroza & "\temp\" & sFichero
    End Function

    ''' <summary>
    ''' Returns the PDF path when the first file is a PDF, an empty string once both image files are
    ''' written, or an error text. An exception from the service call also returns an error text.
    ''' Callers must tell a path from a message.
    ''' </summary>
    Public Function RecuperaDiagnosticoParaOptico() As String
        Dim sres As String = ""

        'Recuperamos diagnóstico
        Dim t As New System.Threading.Thread(AddressOf CreaVentanaEspera)
        ' Same wait window handling as recuperaCertificado: an STA background thread that the
        ' Finally below aborts.
        Try

            ' Start the thread 
            With t
                .SetApartmentState(ApartmentState.STA)
                .IsBackground = True
                .Start()
            End With
        Catch ex As Exception
            LogAlroza.EscribirEventLog("Error al abrir ventanaEspera_2", "Login")
        End Try


        Dim cFicheros(0) As ValriRia.clsFicheroFactura


        'Recupero la imagen del diagnóstico
        Dim contador As Integer
        Dim sRutaDiagnostico As String
        Dim sResW As String = ""
        Try
            ' An exception from the call gives a fixed error text, while a non-empty reply is
            ' shown in a message box and returned as it came from the service.
            sResW = oWS.ObtieneDiagnosticoLorsaRex(Me.Model.Cliente.CLIENTESAP, "122", "ES", miCaso.sCODIGO_EXPEDIENTE, cFicheros)

        Catch ex As Exception
            sres = "Error recuperando diagnóstico"
            Return sres
        Finally
            t.Abort()
        End Try

        If sResW <> "" Then
            MsgBox("Error recuperando diagnóstico")
            Return sResW
        End If

        ' Only the file-name part of the service's name is used, so the file is written directly
        ' into the temp folder.
        sRutaDiagnostico = RutaEnTemp(cFicheros(0).Mensaje)


        contador = 0

        GC.Collect(100)


        ' Up to 10 attempts, with a forced collection and a 1 second pause after each failure; the
        ' tenth failure returns the save error text instead of a path.
        Do
            Try
                'write your file here
                System.IO.File.WriteAllBytes(sRutaDiagnostico, cFicheros(0).contenido)
                Exit Do
            Catch ex As Exception
                'do nothing here; unable to read from file, most probably due to file being locked
                GC.Collect(100)
                contador = contador + 1
                If contador >= 10 Then
                    'No ha podido escribir la imagen, no mostrarla
                    sres = "No ha podido guardar el diagnóstico"

                    Return sres
                End If

                System.Threading.Thread.Sleep(1000)
            End Try

        Loop

        'Compruebo si es pdf
        If Right(sRutaDiagnostico.Trim, 4) = ".pdf" Then
            ' The PDF test runs on the trimmed full path and is case-sensitive: "...\informe.pdf"
            ' matches, "...\INFORME.PDF" does not and is then handled as an image with a second
            ' file. Right does not fail on short names.
            Return sRutaDiagnostico
        End If


        ' Element 1 is needed only when element 0 is not a PDF, and it gets the same ten-attempt
        ' write.
        sRutaDiagnostico = RutaEnTemp(cFicheros(1).Mensaje)

        contador = 0
        Do While contador <= 10
            Try
                'write your file here
                System.IO.File.WriteAllBytes(sRutaDiagnostico, cFicheros(1).contenido)
                Exit Do
            Catch ex As Exception
                'do nothing here; unable to read from file, most probably due to file being locked
                contador = contador + 1
                If contador >= 10 Then
                    'No ha podido escribir la imagen, no mostrarla
                    sres = "No ha podido guardar el diagnóstico"

                    Return sres
                End If
                System.Threading.Thread.Sleep(1000)
            End Try
        Loop

        GC.Collect(100)

        ' Returns empty here; the paths of the two image files are not part of the result.
        Return sres

    End Function

    ''' <summary>
    ''' Registers this instance with Mediator so that methods marked with MediatorMessageSink, such
    ''' as CargaCaso for "RecargarCaso", can receive messages.
    ''' </summary>
    Public Sub RegisterMediator()
        Mediator.Register(Me)
    End Sub

    ''' <summary>
    ''' Handles "RecargarCaso" by rebuilding miCaso from casoToLoad field by field, after replacing
    ''' the image list with an empty one. Patient code and images file name are cleared and the
    ''' download button is enabled. When the model's OFT flag is set, images are fetched from the
    ''' service, the case is reported through ModificaCasoLorsaRex, and the doctor fields may be
    ''' filled from saved defaults.
    ''' </summary>
    <MediatorMessageSink("RecargarCaso", parameterType:=GetType(ClassLibraryAlroza.EntidadesAlroza.clsCASOMedCare))> _
    Public Sub CargaCaso(casoToLoad As ClassLibraryAlroza.EntidadesAlroza.clsCASOMedCare)
        Dim listCasos As New List(Of Object)

        ListaImagenes = New List(Of Object)
        ' The case is reset first, so any field not copied below keeps its reset value. Results 20
        ' to 24, checked for "S" clients, are copied too.
        miCaso.InicializaCaso()
        miCaso.sComentarios = casoToLoad.sComentarios
        miCaso.condicion_previa = casoToLoad.condicion_previa

        miCaso.sEdad = casoToLoad.sEdad
        miCaso.sGenero = casoToLoad.sGenero


        ' The later assignment wins, so the loaded value replaces "P" even when it is empty or
        ' Nothing; the same holds for sTipoServicio and "1".
        miCaso.sTipoDiagnostico = "P"
        miCaso.sTipoDiagnostico = casoToLoad.sTipoDiagnostico
        miCaso.sTipoServicio = "1"
        miCaso.sTipoServicio = casoToLoad.sTipoServicio
        miCaso.sCODIGO_PACIENTE = ""
        miCaso.sFicheroImagenes = ""
        miCaso.bVerBotonBajarImagenes = True
        miCaso.sRutaFicheroCaso = casoToLoad.sRutaFicheroCaso
        miCaso.sCODIGO_EXPEDIENTE = casoToLoad.sCODIGO_EXPEDIENTE
        miCaso.sEstadoExpediente = casoToLoad.sEstadoExpediente

        miCaso.sReferenciaOFT = casoToLoad.sReferenciaOFT
        miCaso.sReferenciaOPT = casoToLoad.sReferenciaOPT

        miCaso.sAlteracion1OD = casoToLoad.sAlteracion1OD
        miCaso.sAlteracion2OD = casoToLoad.sAlteracion2OD
        miCaso.sAlteracion3OD = casoToLoad.sAlteracion3OD
        miCaso.sAlteracion4OD = casoToLoad.sAlteracion4OD

        miCaso.sAlteracion1OI = casoToLoad.sAlteracion1OI
        miCaso.sAlteracion2OI = casoToLoad.sAlteracion2OI
        miCaso.sAlteracion3OI = casoToLoad.sAlteracion3OI
        miCaso.sAlteracion4OI = casoToLoad.sAlteracion4OI

        miCaso.sOtrosHallazgosOD = casoToLoad.sOtrosHallazgosOD
        miCaso.sOtrosHallazgosOI = casoToLoad.sOtrosHallazgosOI

        miCaso.sRecomendacion1 = casoToLoad.sRecomendacion1
        miCaso.sRecomendacion2 = casoToLoad.sRecomendacion2
        miCaso.sRecomendacion3 = casoToLoad.sRecomendacion3
        miCaso.sRecomendacion4 = casoToLoad.sRecomendacion4

        miCaso.sOtrasRecomendaciones = casoToLoad.sOtrasRecomendaciones

        miCaso.sResultado1OD = casoToLoad.sResultado1OD
        miCaso.sResultado2OD = casoToLoad.sResultado2OD
        miCaso.sResultado3OD = casoToLoad.sResultado3OD
        miCaso.sResultado4OD = casoToLoad.sResultado4OD
        miCaso.sResultado5OD = casoToLoad.sResultado5OD
        miCaso.sResultado6OD = casoToLoad.sResultado6OD

        miCaso.sResultado1OI = casoToLoad.sResultado1OI
        miCaso.sResultado2OI = casoToLoad.sResultado2OI
        miCaso.sResultado3OI = casoToLoad.sResultado3OI
        miCaso.sResultado4OI = casoToLoad.sResultado4OI
        miCaso.sResultado5OI = casoToLoad.sResultado5OI
        miCaso.sResultado6OI = casoToLoad.sResultado6OI

        miCaso.sResultado_20_OD = casoToLoad.sResultado_20_OD
        miCaso.sResultado_21_OD = casoToLoad.sResultado_21_OD
        miCaso.sResultado_22_OD = casoToLoad.sResultado_22_OD
        miCaso.sResultado_23_OD = casoToLoad.sResultado_23_OD
        miCaso.sResultado_24_OD = casoToLoad.sResultado_24_OD

        miCaso.sResultado_20_OI = casoToLoad.sResultado_20_OI
        miCaso.sResultado_21_OI = casoToLoad.sResultado_21_OI
        miCaso.sResultado_22_OI = casoToLoad.sResultado_22_OI
        miCaso.sResultado_23_OI = casoToLoad.sResultado_23_OI
        miCaso.sResultado_24_OI = casoToLoad.sResultado_24_OI

        miCaso.sOtrosResultadosOD = casoToLoad.sOtrosResultadosOD
        miCaso.sOtrosResultadosOI = casoToLoad.sOtrosResultadosOI

        miCaso.sMotivoConsulta = casoToLoad.sMotivoConsulta
        miCaso.sDiabetes = casoToLoad.sDiabetes

        miCaso.sEsferaOD = casoToLoad.sEsferaOD
        miCaso.sCilindroOD = casoToLoad.sCilindroOD
        miCaso.sEjeOD = casoToLoad.sEjeOD
        miCaso.sAdicionOD = casoToLoad.sAdicionOD
        miCaso.sAgudezaVisualOD = casoToLoad.sAgudezaVisualOD
        miCaso.sPIOD = casoToLoad.sPIOD

        miCaso.sEsferaOI = casoToLoad.sEsferaOI
        miCaso.sCilindroOI = casoToLoad.sCilindroOI
        miCaso.sEjeOI = casoToLoad.sEjeOI
        miCaso.sAdicionOI = casoToLoad.sAdicionOI
        miCaso.sAgudezaVisualOI = casoToLoad.sAgudezaVisualOI
        miCaso.sPIOI = casoToLoad.sPIOI

        miCaso.sModel = casoToLoad.sModel
        miCaso.sNombreOptico = casoToLoad.sNombreOptico
        miCaso.sCodigoEspecialistaAsignado = casoToLoad.sCodigoEspecialistaAsignado
        miCaso.sCODIGO_CLIENTE = casoToLoad.sCODIGO_CLIENTE
        miCaso.HoraPIO_OD = casoToLoad.HoraPIO_OD
        miCaso.HoraPIO_OI = casoToLoad.HoraPIO_OI
        sMensajeNuevo = ""

        ' Without the OFT flag the doctor fields stay as InicializaCaso left them, since they are
        ' not copied from casoToLoad.
        If Me.Model.bParamEsCylarelMediCareOFT Then
            RecuperaImagenesDelWS(True)

            Try
                Dim oCaso As New ValriRia.cls_ZES_FO_EXPED
                oCaso.NUM_EXP = miCaso.sCODIGO_EXPEDIENTE

                ' Only NUM_EXP is set on the record sent with "M" and "F"; the reply and any
                ' exception are ignored, so loading continues either way.
                Dim ResW As String = oWS.ModificaCasoLorsaRex(miCaso.sCODIGO_CLIENTE, _
                                         oCaso, "M", "F", "122", "ES")
            Catch ex As Exception

            End Try

            ' Cases in state "2" keep the doctor fields as reset; any other state takes
            ' DoctorDefault and ColegiadoDefault, the keys Firmar saves to. RefreshSection makes
            ' ConfigurationManager reread appSettings from the file instead of its cached copy.
            If Not (miCaso.sEstadoExpediente = "2") Then
                Dim sDr = ""
                Dim sCo = ""
                System.Configuration.ConfigurationManager.RefreshSection("appSettings")

                sDr = ConfigurationManager.AppSettings("DoctorDefault")
                sCo = ConfigurationManager.AppSettings("ColegiadoDefault")

                miCaso.sNombreFacultativo = sDr
                miCaso.sNumeroColegiado = sCo
            End If

        End If

    End Sub



End Class
End Namespace
