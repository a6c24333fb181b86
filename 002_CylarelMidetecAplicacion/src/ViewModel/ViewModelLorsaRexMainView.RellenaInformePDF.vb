' Builds a patient eye-examination report as a PDF by stamping one case's data onto each page of a
' PDF template with iTextSharp. Every text field follows the same pattern: create a ColumnText,
' give it a Phrase and a box in page points measured from the bottom-left corner, then call Go.
' Images are placed at absolute positions: an optician logo, four retina photos, a signature and a
' generated QR code. The page number alone decides which fields are drawn. Data comes from the
' clsCasoBririNor case, the class's Model and miCaso members and the app settings, and all of it
' is drawn onto the writer's single direct-content canvas. On pages one to three the template is
' drawn before the overlays, so the stamped text and images lie on top of it.
Imports System.IO
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Imports System.Configuration
Imports System
Imports System.Text
Imports System.Xml.Serialization
Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.Practices.Unity
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.View
Imports Cylarel.Midetec.Aplicacion.wsContratos
Imports Cylarel.Midetec.Aplicacion.ValriRia
Imports System.ServiceModel
Imports Cylarel.Midetec.Aplicacion.Auxiliares
Imports System.Web
Imports System.Security.Cryptography
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Windows
Imports Microsoft.Reporting.WinForms
Imports System.Windows.Controls
Imports Cylarel.Midetec.Aplicacion.Enumeracion
Imports Cylarel.Midetec.Aplicacion.CApacitacion
Imports System.Threading.Thread
Imports System.Deployment.Application
Imports Cylarel.AlrozaExcepciones
Imports Cylarel.BoxCliente.Facade
Imports Cylarel.BoxCliente.Dto
Imports Cylarel.BoxProveedor.Facade
Imports Cylarel.BoxProveedor.Dto
Imports Cylarel.Midetec.Aplicacion.Modulos.Convertidor
Imports MessagingToolkit.Barcode

Namespace ViewModel
Partial Public Class ViewModelLorsaRexMainView
    Inherits ViewModelBase
    ''' <summary>
    ''' Fills the four-page template page by page and writes the result to a fixed file in the
    ''' Alroza folder. Returns True unless a retina photo that exists cannot be placed. Most other
    ''' drawing failures are shown in a message box or ignored, which leaves that field or image
    ''' blank. A missing template or font, or a locked output file, throws to the caller.
    ''' </summary>
    Private Function RellenaInformePDF(oCaso As clsCasoBririNor, ByRef sMensajeRetorno As String) As Boolean
        ' Cleared at the start so the caller always receives an empty message; nothing later in
        ' the method assigns it again.
        sMensajeRetorno = ""
        ' Set to False only just before an Exit Function. Any run that reaches the final Return
        ' therefore returns True.
        Dim bOK As Boolean = True
        Dim iPagina As Integer
        Dim iFilaEscritura As Integer
        Dim sTextoligero As String
        Dim document As Document
        Dim writer As PdfWriter
        Dim baseFont As BaseFont
        Dim cb As PdfContentByte
        Dim column As ColumnText
        Dim estiloTexto As Font

        Dim sTexto As String
        Dim iY As Integer
        Dim oImage As iTextSharp.text.Image = Nothing
        Dim colorBackgroundTable As BaseColor
        Dim colorTextTable As BaseColor

        ' The template is read from the Alroza folder; a missing or unreadable file throws here
        ' before any output exists. The Using disposes the reader on every way out, including the
        ' Exit Function paths.
        Using oPdfReader = New PdfReader(Utilidades.FolderAlroza() & "\PlantillaInformeMedCare_5.pdf")

            ' FileMode.Create truncates an existing file, so each call replaces the previous
            ' report at this fixed path. The file only becomes a complete PDF once document.Close
            ' runs below.
            Using fs As FileStream = New FileStream(Utilidades.FolderAlroza() & "\provaResultatMedCare.pdf", FileMode.Create, FileAccess.Write)
                ' Every output page takes the size and rotation of template page 1, so all the
                ' fixed coordinates below assume every template page shares that size.
                document = New Document(oPdfReader.GetPageSizeWithRotation(1))
                ' The writer must be bound to the document before Open; it then streams each
                ' finished page into fs.
                writer = PdfWriter.GetInstance(document, fs)
                document.Open()

                ' CP1252 with EMBEDDED covers the accented Spanish letters and the º sign used in
                ' the labels and puts the glyphs into the file. The final True caches the font.
                ' This font is only set on the canvas; the visible text uses estiloTexto.
                baseFont = BaseFont.CreateFont(Utilidades.FolderAlroza() & "\DIN-Regular.otf", _
                                                   BaseFont.CP1252, BaseFont.EMBEDDED, True)
                'RGB (0, 138, 171)
                colorBackgroundTable = New BaseColor(0, 138, 171)
                ' Mid-grey (110, 110, 110), used as the canvas fill colour in the page-one text
                ' object.
                colorTextTable = New BaseColor(110, 110, 110)

                ' One canvas shared by every page. Templates, images and columns are drawn onto it
                ' in call order, and whatever is drawn later appears on top.
                cb = writer.DirectContent

                ' Size-10 font carried by every Phrase below; ColumnText renders each Phrase with
                ' its own font, not the font set on the canvas.
                estiloTexto = New Font(BaseFont.CreateFont(Utilidades.FolderAlroza() & "\DIN-Regular.otf", _
                                           BaseFont.CP1252, BaseFont.EMBEDDED), 10)

                sTextoligero = ""
                column = New iTextSharp.text.pdf.ColumnText(cb)

                sTexto = ""
                iFilaEscritura = 0
                oImage = Nothing
                Try
                    ' The logo comes from the Temp subfolder under the case code. If it is
                    ' missing, GetInstance throws and oImage stays Nothing, so every later
                    ' AddImage(oImage) fails inside its empty Catch and the logo is absent from
                    ' every page.
                    oImage = iTextSharp.text.Image.GetInstance(Utilidades.FolderAlroza() & "\Temp\" & oCaso.sCODIGO_EXPEDIENTE & "-LogoOptica.jpg")
                    oImage.Border = iTextSharp.text.Image.NO_BORDER
                    oImage.BorderWidth = 0.0F
                    ' ScaleToFit keeps the aspect ratio. For example, a 600 by 200 image scales by
                    ' min(180/600, 75/200) = 0.3 and becomes 180 by 60.
                    oImage.ScaleToFit(180.0F, 75.0F)
                    oImage.Alignment = Element.ALIGN_RIGHT
                    ' PlainWidth is the scaled width, so the right edge sits 30 points from the
                    ' page edge. On a 595-point-wide page with a 180-wide logo, x = 595 - 180 - 30
                    ' = 385; y 750 is the logo's bottom edge.
                    oImage.SetAbsolutePosition(((document.PageSize.Width) - oImage.PlainWidth - 30), 750)
                Catch ex As Exception

                End Try


                ' One pass per template page. Each If block below handles one page number and ends
                ' with Continue For, so template pages past the fourth get no template and no
                ' overlays.
                For iPagina = 1 To oPdfReader.NumberOfPages

                    ' iText ignores NewPage on a page that has no content yet, so this first call
                    ' does not produce a blank leading page.
                    document.NewPage()
                    sTextoligero = ""

                    'GESTION DE CONTENIDO LIGERO (textos formularios)
                    Dim page As PdfImportedPage
                    Dim fs_width As Integer
                    Dim fs_height As Integer
                    Dim textoo As String

                    textoo = "Lorem ipsum dolor sit amet, consectetur adipiscing elit. Maecenas eu dignissim urna. Proin sed massa convallis, rhoncus sapien vitae, lacinia risus. Integer lacus mauris, bibendum sed tempor in, efficitur quis purus. Aenean commodo in dolor eget efficitur. Vivamus hendrerit neque magna, et tristique nunc viverra id. Pellentesque eu ultrices massa. Mauris condimentum erat arcu, a tincidunt tellus rutrum at. Praesent at nulla ultrices, aliquet nisl a, aliquet purus. "

                    ' Only their difference matters below. fs_height - fs_width = 5, so a page-one
                    ' box written as fs_height + 616 + 15 - fs_width has its top at 636.
                    fs_width = 21
                    fs_height = 26

                    ' Imports this iteration's template page from the same reader, so it can be
                    ' stamped as a form onto the output page.
                    page = writer.GetImportedPage(oPdfReader, iPagina)
                    ' Sets the canvas font state for this page's text objects; the ColumnText
                    ' output below still uses estiloTexto.
                    cb.SetFontAndSize(baseFont, 10)

                    'APARTADO III
                    If iPagina = 1 Then
                        ' Drawing the template at (0, 0) reproduces the page in its own coordinate
                        ' space, so the fixed boxes below line up with its printed fields and the
                        ' text lands on top of it.
                        cb.AddTemplate(page, 0.0F, 0.0F)
                        cb.BeginText()
                        cb.SetColorFill(colorTextTable)

                        'nombre del evaluado
                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        ' The arguments are phrase, left x, one y, right x, other y, leading 15
                        ' and alignment. ColumnText uses the larger y (636) as the top and the
                        ' smaller (36) as the bottom, so text starts just under 636 between x 156
                        ' and 530 and wraps downward.
                        column.SetSimpleColumn(New Phrase(oCaso.sCODIGO_EXPEDIENTE, estiloTexto), 156, fs_height + 616 + 15 - fs_width, 530, 36, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        'fecha
                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        ' The date is taken from the machine clock when the report is generated,
                        ' formatted as two-digit day, two-digit month and four-digit year. It
                        ' shares the name's top edge at x 375.
                        column.SetSimpleColumn(New Phrase(Format(Now, "dd/MM/yyyy"), estiloTexto), 375, fs_height + 616 + 15 - fs_width, 530, 36, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        'Tiene enfermedad cronica Diabates
                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        ' In Visual Basic & binds tighter than =, so this compares ("" &
                        ' sDiabetes) with "X". Nothing or any other value prints NO. The top is 26
                        ' + 595 + 15 + 1 - 21 - 1 = 615.
                        column.SetSimpleColumn(New Phrase(IIf("" & oCaso.sDiabetes = "X", "Sí", "NO"), estiloTexto), 90, fs_height + 595 + 15 + 1 - fs_width - 1, 530, 36, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        'Edad
                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        ' Prefixing "" turns a Nothing field into an empty string before it
                        ' reaches Phrase. The same idiom is used for every free-text field in this
                        ' method.
                        column.SetSimpleColumn(New Phrase("" & oCaso.sEdad, estiloTexto), 350, fs_height + 595 + 15 + 1 - fs_width - 1, 530, 36, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        'Genero
                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        ' Only "H" prints Hombre; every other value, including an empty one,
                        ' prints Mujer. The top is 26 + 573 + 16 - 21 = 594.
                        column.SetSimpleColumn(New Phrase(IIf("" & oCaso.sGenero = "H", "Hombre", "Mujer"), estiloTexto), 350, fs_height + 573 + 15 + 1 - fs_width, 530, 36, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()


                        'Condición previa
                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        ' The box runs from y 515 to 574 and from x 40 to 550, which is room for
                        ' about three lines at leading 15. The return value of Go is not checked,
                        ' so text that does not fit is simply not written.
                        column.SetSimpleColumn(New Phrase("" & oCaso.condicion_previa, estiloTexto), 40, fs_height + 553 + 15 + 1 - fs_width, 550, 515, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        'Motivo de la consulta
                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        ' The box runs from 475 up to 26 + 510 + 16 - 21 - 1 = 530 and starts at x
                        ' 128.
                        column.SetSimpleColumn(New Phrase("" & oCaso.sMotivoConsulta, estiloTexto), 128, fs_height + 510 + 15 + 1 - fs_width - 1, 550, 475, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()


                        'Refracción OD
                        Dim sMotivoTextCaso As String
                        sMotivoTextCaso = ""
                        ' If the concatenation throws, the Catch keeps whatever part of the string
                        ' was built, and that partial text is still drawn.
                        Try
                            With oCaso
                                ' Each part is added only when its field is non-empty. For
                                ' example, axis "90", cylinder "-0.75", sphere "+1.00" and empty
                                ' addition give "90º Cil -0.75 Esf +1.00". An empty axis leaves a
                                ' leading space, as in " Cil -0.75".
                                sMotivoTextCaso = IIf("" & .sEjeOD <> "", .sEjeOD & "º", "")
                                sMotivoTextCaso = sMotivoTextCaso & IIf("" & .sCilindroOD <> "", " Cil " & .sCilindroOD, "")
                                sMotivoTextCaso = sMotivoTextCaso & IIf("" & .sEsferaOD <> "", " Esf " & .sEsferaOD, "")
                                sMotivoTextCaso = sMotivoTextCaso & IIf("" & .sAdicionOD <> "", " ADD " & .sAdicionOD, "")
                            End With
                        Catch exM As Exception

                        End Try
                        ' Raises both edges of the refraction, acuity, pressure and comments boxes
                        ' by 4 points.
                        Dim iCorreccionYECaso As Integer = 4

                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        ' The right-eye value starts at x 140 in a box from 244 up to 26 + 395 +
                        ' 15 + 4 = 440; the left-eye value uses the same row at x 397.
                        column.SetSimpleColumn(New Phrase(sMotivoTextCaso, estiloTexto), 140, fs_height + 395 + 15 + iCorreccionYECaso, 550, 240 + iCorreccionYECaso, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        'Refracción OI
                        sMotivoTextCaso = ""
                        Try
                            With oCaso
                                ' Same assembly as for the right eye, built from the OI fields
                                ' into the same variable, which was reset to empty just before.
                                sMotivoTextCaso = IIf("" & .sEjeOI <> "", .sEjeOI & "º", "")
                                sMotivoTextCaso = sMotivoTextCaso & IIf("" & .sCilindroOI <> "", " Cil " & .sCilindroOI, "")
                                sMotivoTextCaso = sMotivoTextCaso & IIf("" & .sEsferaOI <> "", " Esf " & .sEsferaOI, "")
                                sMotivoTextCaso = sMotivoTextCaso & IIf("" & .sAdicionOI <> "", " ADD " & .sAdicionOI, "")
                            End With
                        Catch exMI As Exception

                        End Try

                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        ' Same height as the right-eye refraction, shifted to the right-hand half
                        ' of the page.
                        column.SetSimpleColumn(New Phrase(sMotivoTextCaso, estiloTexto), 397, fs_height + 395 + 15 + iCorreccionYECaso, 550, 240 + iCorreccionYECaso, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        'Agudeza OD
                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        ' Acuity row: the box spans 376 to 418, the right eye at x 96 and the left
                        ' eye at x 362.
                        column.SetSimpleColumn(New Phrase("" & oCaso.sAgudezaVisualOD, estiloTexto), 96, fs_height + 373 + 15 + iCorreccionYECaso, 550, 372 + iCorreccionYECaso, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        'Agudeza OI
                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        column.SetSimpleColumn(New Phrase("" & oCaso.sAgudezaVisualOI, estiloTexto), 362, fs_height + 373 + 15 + iCorreccionYECaso, 550, 372 + iCorreccionYECaso, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        'PIO OD
                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        ' Intraocular pressure row with its top at 26 + 351 + 15 + 4 = 396; the
                        ' right eye is at x 160 and the left eye at x 427.
                        column.SetSimpleColumn(New Phrase("" & oCaso.sPIOD, estiloTexto), 160, fs_height + 351 + 15 + iCorreccionYECaso, 550, 272 + iCorreccionYECaso, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        'PIO OI
                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        column.SetSimpleColumn(New Phrase("" & oCaso.sPIOI, estiloTexto), 427, fs_height + 351 + 15 + iCorreccionYECaso, 550, 272 + iCorreccionYECaso, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        'COMENTARIOS
                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        ' Comments get the tallest box on the page, from 146 up to 282 and x 42 to
                        ' 550, so several wrapped lines fit.
                        column.SetSimpleColumn(New Phrase("" & oCaso.sComentarios, estiloTexto), 42, fs_height + 237 + 15 + iCorreccionYECaso, 550, 142 + iCorreccionYECaso, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        ' The text object is closed before the logo, because images are drawn with
                        ' graphics operators outside a text object.
                        cb.EndText()
                        Try
                            ' The logo is drawn last, so it sits above both the template and the
                            ' text. A Nothing logo makes this call throw, and the empty Catch
                            ' swallows it.
                            cb.AddImage(oImage)
                        Catch exImageError As Exception

                        End Try
                        ' Page one is finished, so the remaining page-number tests are skipped.
                        Continue For
                    End If

                    'APARTADO IV
                    If iPagina = 2 Then

                        cb.AddTemplate(page, 0.0F, 0.0F)
                        'x e y son 0.0 si comienza esquina inferior izquierda página. Probar con los valores de la esquina superior izquierda. Puede depender del documento.

                        Dim oImageCaso As iTextSharp.text.Image = Nothing
                        Dim oImageQR As String

                        Try
                            ' The four retina photos form a two-by-two grid: left column x 45,
                            ' right column x 315, top row y 450 and bottom row y 260, each point
                            ' being the photo's lower-left corner. This one goes top right.
                            oImageCaso = iTextSharp.text.Image.GetInstance(Utilidades.FolderAlroza() & "\Temp\" & oCaso.sCODIGO_EXPEDIENTE & "imagen2.jpg")
                            ' Border 15 is the sum of the TOP (1), BOTTOM (2), LEFT (4) and RIGHT
                            ' (8) flags, which gives a 20-point grey frame on all four sides.
                            oImageCaso.Border = 15
                            oImageCaso.BorderWidth = 20.0F
                            oImageCaso.BorderColor = BaseColor.GRAY
                            ' Each photo fits within a 180 by 180 square with its aspect ratio
                            ' kept, so the grid cells do not overlap at these offsets.
                            oImageCaso.ScaleToFit(180.0F, 180.0F)
                            oImageCaso.Alignment = Element.ALIGN_RIGHT
                            oImageCaso.SetAbsolutePosition(315, 450)
                            cb.AddImage(oImageCaso)
                        Catch ex As Exception
                            Try
                                ' A photo that is simply absent is skipped without a message, so
                                ' cases with fewer photos still produce a report. Only a file that
                                ' exists but cannot be loaded or placed aborts the report.
                                If File.Exists(Utilidades.FolderAlroza() & "\Temp\" & oCaso.sCODIGO_EXPEDIENTE & "imagen2.jpg") Then
                                    MsgBox("Ha ocurrido un error al tratar la imagen " & Utilidades.FolderAlroza() & "\Temp\" & oCaso.sCODIGO_EXPEDIENTE & "imagen2.jpg")
                                    bOK = False
                                    ' Exit Function returns the function's own return value, which
                                    ' is never assigned and so is False; bOK is not what is
                                    ' returned on this path. The Using blocks still dispose the
                                    ' reader and the stream.
                                    Exit Function
                                End If
                            Catch ex0 As Exception

                            End Try

                        End Try

                        Try
                            ' Bottom-right photo at (315, 260), handled the same way as the first.
                            oImageCaso = iTextSharp.text.Image.GetInstance(Utilidades.FolderAlroza() & "\Temp\" & oCaso.sCODIGO_EXPEDIENTE & "imagen4.jpg")
                            oImageCaso.Border = 15
                            oImageCaso.BorderWidth = 20.0F
                            oImageCaso.BorderColor = BaseColor.GRAY
                            oImageCaso.ScaleToFit(180.0F, 180.0F)
                            oImageCaso.Alignment = Element.ALIGN_RIGHT
                            oImageCaso.SetAbsolutePosition(315, 260)
                            cb.AddImage(oImageCaso)
                        Catch ex As Exception

                            Try
                                If File.Exists(Utilidades.FolderAlroza() & "\Temp\" & oCaso.sCODIGO_EXPEDIENTE & "imagen4.jpg") Then
                                    MsgBox("Ha ocurrido un error al tratar la imagen " & Utilidades.FolderAlroza() & "\Temp\" & oCaso.sCODIGO_EXPEDIENTE & "imagen4.jpg")
                                    bOK = False
                                    Exit Function
                                End If
                            Catch ex0 As Exception

                            End Try


                        End Try

                        Try
                            ' Top-left photo at (45, 450), handled the same way.
                            oImageCaso = iTextSharp.text.Image.GetInstance(Utilidades.FolderAlroza() & "\Temp\" & oCaso.sCODIGO_EXPEDIENTE & "imagen1.jpg")
                            oImageCaso.Border = 15
                            oImageCaso.BorderWidth = 20.0F
                            oImageCaso.BorderColor = BaseColor.GRAY
                            oImageCaso.ScaleToFit(180.0F, 180.0F)
                            oImageCaso.Alignment = Element.ALIGN_RIGHT
                            oImageCaso.SetAbsolutePosition(45, 450)
                            cb.AddImage(oImageCaso)
                        Catch ex As Exception

                            Try
                                If File.Exists(Utilidades.FolderAlroza() & "\Temp\" & oCaso.sCODIGO_EXPEDIENTE & "imagen1.jpg") Then
                                    MsgBox("Ha ocurrido un error al tratar la imagen " & Utilidades.FolderAlroza() & "\Temp\" & oCaso.sCODIGO_EXPEDIENTE & "imagen1.jpg")
                                    bOK = False
                                    Exit Function
                                End If
                            Catch ex0 As Exception

                            End Try

                        End Try

                        Try
                            ' Bottom-left photo at (45, 260), handled the same way.
                            oImageCaso = iTextSharp.text.Image.GetInstance(Utilidades.FolderAlroza() & "\Temp\" & oCaso.sCODIGO_EXPEDIENTE & "imagen3.jpg")
                            oImageCaso.Border = 15
                            oImageCaso.BorderWidth = 20.0F
                            oImageCaso.BorderColor = BaseColor.GRAY
                            oImageCaso.ScaleToFit(180.0F, 180.0F)
                            oImageCaso.Alignment = Element.ALIGN_RIGHT
                            oImageCaso.SetAbsolutePosition(45, 260)
                            cb.AddImage(oImageCaso)
                        Catch ex As Exception

                            Try
                                If File.Exists(Utilidades.FolderAlroza() & "\Temp\" & oCaso.sCODIGO_EXPEDIENTE & "imagen3.jpg") Then
                                    MsgBox("Ha ocurrido un error al tratar la imagen " & Utilidades.FolderAlroza() & "\Temp\" & oCaso.sCODIGO_EXPEDIENTE & "imagen3.jpg")
                                    bOK = False
                                    Exit Function
                                End If
                            Catch ex0 As Exception

                            End Try

                        End Try

                        ' Shared vertical offset for this page's labels. The box tops are 384 -
                        ' 152 = 232 and 337 - 152 = 185, and the other edge is fixed at 142.
                        Dim iH As Integer = -152

                        cb.BeginText()
                        'Marca NombreOptico
                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        ' The optician's name starts at x 383 on the upper of the two label rows.
                        column.SetSimpleColumn(New Phrase("" & oCaso.sNombreOptico, estiloTexto), 383, 384 + iH, 550, 142, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        'nombre del modelo
                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        ' The device model is printed after a fixed prefix word on the lower label
                        ' row, starting at x 170.
                        column.SetSimpleColumn(New Phrase("Retinógrafo " & oCaso.sModel, estiloTexto), 170, 337 + iH, 550, 142, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        cb.EndText()

                        Try
                            ' The logo again goes on top of this page, with the same silent
                            ' failure when it is missing.
                            cb.AddImage(oImage)
                        Catch ex As Exception

                        End Try

                        'GENERAR QR
                        Try
                            Dim encoder As BarcodeEncoder = New BarcodeEncoder()
                            ' ISO-8859-1 sets the character set used for encoding the text. Level
                            ' L is the lowest QR error correction, leaving the most room for data.
                            encoder.CharacterSet = "ISO-8859-1"
                            encoder.ErrorCorrectionLevel = MessagingToolkit.Barcode.QRCode.Decoder.ErrorCorrectionLevel.L
                            encoder.ForeColor = System.Drawing.Color.Black
                            encoder.BackColor = System.Drawing.Color.White
                            ' Produces a 100 by 100 pixel bitmap with a one-module quiet zone.
                            encoder.Margin = 1
                            encoder.Width = 100
                            encoder.Height = 100

                            Dim sStringCodigoQR As String
                            sStringCodigoQR = ""

                            ' The hash input is the client code left-padded to 10 digits, then the
                            ' case number left-padded to 5, then miCaso.sRutaFicheroCaso. For
                            ' example, client "4521" and case "123" give "0000004521" and "00123".
                            ' Val reads only leading digits, so "12A" becomes 12 and a non-numeric
                            ' code becomes 0. PadLeft never truncates, and a Nothing client code
                            ' throws into the outer Catch.
                            sStringCodigoQR = oCaso.sCODIGO_CLIENTE.PadLeft(10, "0"c) & Val(oCaso.sCODIGO_EXPEDIENTE).ToString.PadLeft(5, "0"c) & miCaso.sRutaFicheroCaso

                            Dim hash As Byte() = Nothing
                            Dim base64 As String = ""
                            Try
                                Dim encodingne As New UTF8Encoding()
                                ' The hash is taken over the UTF-8 bytes of the composed string.
                                Dim messageBytes As Byte() = encodingne.GetBytes(sStringCodigoQR)

                                Dim hashstring As New SHA1CryptoServiceProvider()
                                hash = hashstring.ComputeHash(messageBytes)

                                ' SHA-1 yields 20 bytes, which Base64 renders as 28 characters
                                ' ending in "=". If anything in this block fails, the hash
                                ' parameter is left empty.
                                base64 = Convert.ToBase64String(hash)
                            Catch exQR As Exception
                                base64 = ""
                            End Try

                            ' The query carries the unpadded client code, the case number as Val
                            ' parsed it and the Base64 hash.
                            oImageQR = "http://www.informes.example/php/ImagenesLorsarex.php?cliente=" & oCaso.sCODIGO_CLIENTE & "&caso=" & Val(oCaso.sCODIGO_EXPEDIENTE).ToString & "&hash=" & base64
                            ' Any setting value other than exactly "PRODUCCION", including a
                            ' missing key that reads as Nothing, switches the URL to the test
                            ' page.
                            If Not ConfigurationManager.AppSettings("EntornoAppConfig") = "PRODUCCION" Then
                                oImageQR = oImageQR.Replace("ImagenesLorsarex.php", "ImagenesLorsarex_test.php")
                            End If
                            ' UriBuilder parses the composed URL; a malformed one throws into the
                            ' Catch below before anything is drawn.
                            Dim uriImagenes As UriBuilder = New UriBuilder(oImageQR)


                            Dim textoQR As String
                            ' Whatever BuscaURLShort returns for the full URL is both printed
                            ' under the labels and encoded in the QR image. The full URL itself is
                            ' never drawn.
                            textoQR = BuscaURLShort(oImageQR)
                            'Escritura de la url short con linea sobre el codigo
                            column = New iTextSharp.text.pdf.ColumnText(cb)
                            ' The text is placed 22 points below the model label, with its top at
                            ' 185 - 22 = 163 and starting at x 218.
                            column.SetSimpleColumn(New Phrase(textoQR, estiloTexto), 218, 337 + iH - 22, 550, 142, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                            column.Go()

                            Dim options As New Dictionary(Of EncodeOptions, Object)()
                            ' An empty options dictionary leaves the encoder's own defaults in
                            ' force for anything not set above.
                            Dim bm As System.Drawing.Image = encoder.Encode(BarcodeFormat.QRCode, textoQR, options)
                            ' The bitmap is saved as PNG into memory, because iText loads the
                            ' image from that byte array.
                            Dim qrPng As New IO.MemoryStream() : bm.Save(qrPng, System.Drawing.Imaging.ImageFormat.Png)
                            Dim oImage_QRCode As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(qrPng.ToArray())
                            oImage_QRCode.Alignment = Element.ALIGN_MIDDLE
                            ' The QR image's lower-left corner is fixed at (250, 40), near the
                            ' bottom centre of the page.
                            oImage_QRCode.SetAbsolutePosition(250, 40)
                            cb.AddImage(oImage_QRCode)

                        Catch exQR As Exception
                            ' Any failure in the QR block, whether from a Nothing client code,
                            ' BuscaURLShort, UriBuilder or the encoder, only shows a message box.
                            ' The page continues without the QR code, and possibly without its
                            ' text, and the function can still return True.
                            System.Windows.Forms.MessageBox.Show(exQR.Message, "LorsaRex", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                        End Try


                        ' Page two is finished, so the remaining page-number tests are skipped.
                        Continue For
                    End If

                    'APARTADO V
                    If iPagina = 3 Then
                        ' Page three stamps the per-eye findings, with the template drawn
                        ' underneath first.
                        cb.AddTemplate(page, 0.0F, 0.0F)
                        cb.BeginText()

                        ' Raises every box top on this page by 52 points.
                        Dim iHByAvero As Integer = 52

                        sTexto = ""
                        ' Rows step down 20 points from iY = 580. The box tops are 647, 627, 607,
                        ' 587, 567 and 547 for the quality, findings, diabetic, AMD, hypertensive
                        ' and normality rows, and the free-text row sits at 525.
                        iY = 580
                        ' Each coded field maps "S" and "N" to fixed sentences and "N/A" to
                        ' nothing. Any other value also prints nothing, because sTexto was reset
                        ' before the test.
                        If oCaso.sResultado6OI = "S" Then
                            sTexto = "Calidad de la imagen no evaluable"
                        ElseIf oCaso.sResultado6OI = "N" Then
                            sTexto = ""
                        ElseIf oCaso.sResultado6OI = "N/A" Then
                            sTexto = ""
                        End If

                        'Resultado 6
                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        ' Left-eye results use the right-hand column, x 300 to 550. The bottom
                        ' edge is fixed at 142, so long text would wrap down over the following
                        ' rows.
                        column.SetSimpleColumn(New Phrase(sTexto, estiloTexto), 300, iY + 15 + iHByAvero, 550, 142, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        'Resultado 5
                        sTexto = ""
                        If oCaso.sResultado5OI = "S" Then
                            sTexto = "Hallazgos patológicos en la retinografía"
                        ElseIf oCaso.sResultado5OI = "N" Then
                            sTexto = "Sin hallazgos patológicos en la retinografía"
                        ElseIf oCaso.sResultado5OI = "N/A" Then
                            sTexto = ""
                        End If

                        ' Moves the next row 20 points lower.
                        iY = iY - 20

                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        column.SetSimpleColumn(New Phrase(sTexto, estiloTexto), 300, iY + 15 + iHByAvero, 550, 142, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        'Resultado 1
                        sTexto = ""
                        If oCaso.sResultado1OI = "S" Then
                            sTexto = "El paciente presenta signos de retinopatía diabética."
                        ElseIf oCaso.sResultado1OI = "N" Then
                            sTexto = "El paciente no presenta signos de retinopatía diabética."
                        ElseIf oCaso.sResultado1OI = "N/A" Then
                            sTexto = ""
                        End If

                        iY = iY - 20

                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        column.SetSimpleColumn(New Phrase(sTexto, estiloTexto), 300, iY + 15 + iHByAvero, 550, 142, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        'Resultado 3
                        sTexto = ""
                        If oCaso.sResultado3OI = "S" Then
                            sTexto = "El paciente presenta signos de DMAE."
                        ElseIf oCaso.sResultado3OI = "N" Then
                            sTexto = "El paciente no presenta signos de DMAE."
                        ElseIf oCaso.sResultado3OI = "N/A" Then
                            sTexto = ""
                        End If

                        iY = iY - 20

                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        column.SetSimpleColumn(New Phrase(sTexto, estiloTexto), 300, iY + 15 + iHByAvero, 550, 142, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        'Resultado 2
                        sTexto = ""
                        If oCaso.sResultado2OI = "S" Then
                            sTexto = "El paciente presenta signos retinopatía hipertensiva."
                        ElseIf oCaso.sResultado2OI = "N" Then
                            sTexto = "El paciente no presenta signos retinopatía hipertensiva."
                        ElseIf oCaso.sResultado2OI = "N/A" Then
                            sTexto = ""
                        End If

                        iY = iY - 20

                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        column.SetSimpleColumn(New Phrase(sTexto, estiloTexto), 300, iY + 15 + iHByAvero, 550, 142, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        'Resultado 4
                        sTexto = ""
                        If oCaso.sResultado4OI = "S" Then
                            sTexto = "Exploración dentro de la normalidad."
                        ElseIf oCaso.sResultado4OI = "N" Then
                            sTexto = ""
                        ElseIf oCaso.sResultado4OI = "N/A" Then
                            sTexto = ""
                        End If

                        iY = iY - 20

                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        column.SetSimpleColumn(New Phrase(sTexto, estiloTexto), 300, iY + 15 + iHByAvero, 550, 142, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        'Otros resultados:
                        If ("" & oCaso.sOtrosResultadosOI).Trim <> "" Then
                            ' Free-text findings are trimmed. A value that is all spaces counts as
                            ' empty.
                            sTexto = ("" & oCaso.sOtrosResultadosOI).Trim
                        Else
                            sTexto = ""
                        End If

                        ' After six rows iY is 460. The free-text row below uses +13 instead of
                        ' +15, so its top is 525.
                        iY = iY - 20

                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        column.SetSimpleColumn(New Phrase(sTexto, estiloTexto), 300, iY + 13 + iHByAvero, 550, 142, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        'OD
                        sTexto = ""
                        ' The right-eye results restart at the same heights in the left-hand
                        ' column, x 42 to 290.
                        iY = 580
                        If oCaso.sResultado6OD = "S" Then
                            sTexto = "Calidad de la imagen no evaluable"
                        ElseIf oCaso.sResultado6OD = "N" Then
                            sTexto = ""
                        ElseIf oCaso.sResultado6OD = "N/A" Then
                            sTexto = ""
                        End If

                        'Resultado 6
                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        ' Same top (647) as the left-eye quality row, so both eyes read side by
                        ' side.
                        column.SetSimpleColumn(New Phrase(sTexto, estiloTexto), 42, iY + 15 + iHByAvero, 290, 142, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        'Resultado 5
                        sTexto = ""
                        If oCaso.sResultado5OD = "S" Then
                            sTexto = "Hallazgos patológicos en la retinografía"
                        ElseIf oCaso.sResultado5OD = "N" Then
                            sTexto = "Sin hallazgos patológicos en la retinografía"
                        ElseIf oCaso.sResultado5OD = "N/A" Then
                            sTexto = ""
                        End If

                        iY = iY - 20

                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        column.SetSimpleColumn(New Phrase(sTexto, estiloTexto), 42, iY + 15 + iHByAvero, 290, 142, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        'Resultado 1
                        sTexto = ""
                        If oCaso.sResultado1OD = "S" Then
                            sTexto = "El paciente presenta signos de retinopatía diabética."
                        ElseIf oCaso.sResultado1OD = "N" Then
                            sTexto = "El paciente no presenta signos de retinopatía diabética."
                        ElseIf oCaso.sResultado1OD = "N/A" Then
                            sTexto = ""
                        End If

                        iY = iY - 20

                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        column.SetSimpleColumn(New Phrase(sTexto, estiloTexto), 42, iY + 15 + iHByAvero, 290, 142, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        'Resultado 3
                        sTexto = ""
                        If oCaso.sResultado3OD = "S" Then
                            sTexto = "El paciente presenta signos de DMAE."
                        ElseIf oCaso.sResultado3OD = "N" Then
                            sTexto = "El paciente no presenta signos de DMAE."
                        ElseIf oCaso.sResultado3OD = "N/A" Then
                            sTexto = ""
                        End If

                        iY = iY - 20

                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        column.SetSimpleColumn(New Phrase(sTexto, estiloTexto), 42, iY + 15 + iHByAvero, 290, 142, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        'Resultado 2
                        sTexto = ""
                        If oCaso.sResultado2OD = "S" Then
                            sTexto = "El paciente presenta signos retinopatía hipertensiva."
                        ElseIf oCaso.sResultado2OD = "N" Then
                            sTexto = "El paciente no presenta signos retinopatía hipertensiva."
                        ElseIf oCaso.sResultado2OD = "N/A" Then
                            sTexto = ""
                        End If

                        iY = iY - 20

                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        column.SetSimpleColumn(New Phrase(sTexto, estiloTexto), 42, iY + 15 + iHByAvero, 290, 142, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        'Resultado 4
                        sTexto = ""
                        If oCaso.sResultado4OD = "S" Then
                            sTexto = "Exploración dentro de la normalidad."
                        ElseIf oCaso.sResultado4OD = "N" Then
                            sTexto = ""
                        ElseIf oCaso.sResultado4OD = "N/A" Then
                            sTexto = ""
                        End If

                        iY = iY - 20

                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        column.SetSimpleColumn(New Phrase(sTexto, estiloTexto), 42, iY + 15 + iHByAvero, 290, 142, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        'Otros resultados:
                        If ("" & oCaso.sOtrosResultadosOD).Trim <> "" Then
                            sTexto = ("" & oCaso.sOtrosResultadosOD).Trim
                        Else
                            sTexto = ""
                        End If

                        iY = iY - 20

                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        ' The right eye's free-text findings row, with its top at 460 + 13 + 52 =
                        ' 525.
                        column.SetSimpleColumn(New Phrase(sTexto, estiloTexto), 42, iY + 13 + iHByAvero, 290, 142, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        sTexto = ""
                        'Alteraciones OI
                        iY = 300

                        If oCaso.sAlteracion1OI = "S" Then
                            sTexto = "Discos ópticos excavados"
                        ElseIf oCaso.sAlteracion1OI = "N" Then
                            sTexto = "Discos ópticos no excavados"
                        ElseIf oCaso.sAlteracion1OI = "N/A" Then
                            sTexto = ""
                        End If

                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        ' Left-eye alterations use x 315 to 570. The fourth row widens to 590 to
                        ' fit its longer sentence.
                        column.SetSimpleColumn(New Phrase(sTexto, estiloTexto), 315, iY + 15 + iHByAvero, 570, 142, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        'Alteraciones OI
                        sTexto = ""
                        If oCaso.sAlteracion2OI = "S" Then
                            sTexto = "Discos ópticos asimétricos"
                        ElseIf oCaso.sAlteracion2OI = "N" Then
                            sTexto = "Discos ópticos no asimétricos"
                        ElseIf oCaso.sAlteracion2OI = "N/A" Then
                            sTexto = ""
                        End If

                        iY = iY - 20

                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        column.SetSimpleColumn(New Phrase(sTexto, estiloTexto), 315, iY + 15 + iHByAvero, 570, 142, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        'Alteraciones OI
                        sTexto = ""
                        If oCaso.sAlteracion3OI = "S" Then
                            sTexto = "Signos de arterioesclerosis retinal"
                        ElseIf oCaso.sAlteracion3OI = "N" Then
                            sTexto = "Sin signos de arterioesclerosis retinal"
                        ElseIf oCaso.sAlteracion3OI = "N/A" Then
                            sTexto = ""
                        End If

                        iY = iY - 20

                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        column.SetSimpleColumn(New Phrase(sTexto, estiloTexto), 315, iY + 15 + iHByAvero, 570, 142, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        'Alteraciones OI
                        sTexto = ""
                        If oCaso.sAlteracion4OI = "S" Then
                            sTexto = "Irregularidad epitelio pigmentario de la retina macular."
                        ElseIf oCaso.sAlteracion4OI = "N" Then
                            sTexto = "Sin irregularidad epitelio pigmentario de la retina macular."
                        ElseIf oCaso.sAlteracion4OI = "N/A" Then
                            sTexto = ""
                        End If

                        iY = iY - 20

                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        ' The wider right edge (590) lets the longest alteration sentence fit on
                        ' one line.
                        column.SetSimpleColumn(New Phrase(sTexto, estiloTexto), 315, iY + 15 + iHByAvero, 590, 142, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        If ("" & oCaso.sOtrosHallazgosOI).Trim <> "" Then
                            sTexto = ("" & oCaso.sOtrosHallazgosOI).Trim
                        Else
                            sTexto = ""
                        End If

                        iY = iY - 20

                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        ' Other left-eye findings, trimmed the same way as the result notes, with
                        ' their top at 285.
                        column.SetSimpleColumn(New Phrase(sTexto, estiloTexto), 315, iY + 13 + iHByAvero, 570, 142, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        'Alteraciones OD
                        iY = 300

                        sTexto = ""
                        If oCaso.sAlteracion1OD = "S" Then
                            sTexto = "Discos ópticos excavados"
                        ElseIf oCaso.sAlteracion1OD = "N" Then
                            sTexto = "Discos ópticos no excavados"
                        ElseIf oCaso.sAlteracion1OD = "N/A" Then
                            sTexto = ""
                        End If

                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        ' Right-eye alterations restart at iY 300 in the left-hand column,
                        ' starting at x 42.
                        column.SetSimpleColumn(New Phrase(sTexto, estiloTexto), 42, iY + 15 + iHByAvero, 300, 142, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        'Alteraciones OD
                        sTexto = ""
                        If oCaso.sAlteracion2OD = "S" Then
                            sTexto = "Discos ópticos asimétricos"
                        ElseIf oCaso.sAlteracion2OD = "N" Then
                            sTexto = "Discos ópticos no asimétricos"
                        ElseIf oCaso.sAlteracion2OD = "N/A" Then
                            sTexto = ""
                        End If

                        iY = iY - 20

                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        column.SetSimpleColumn(New Phrase(sTexto, estiloTexto), 42, iY + 15 + iHByAvero, 300, 142, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        'Alteraciones OD
                        sTexto = ""
                        If oCaso.sAlteracion3OD = "S" Then
                            sTexto = "Signos de arterioesclerosis retinal"
                        ElseIf oCaso.sAlteracion3OD = "N" Then
                            sTexto = "Sin signos de arterioesclerosis retinal"
                        ElseIf oCaso.sAlteracion3OD = "N/A" Then
                            sTexto = ""
                        End If

                        iY = iY - 20

                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        column.SetSimpleColumn(New Phrase(sTexto, estiloTexto), 42, iY + 15 + iHByAvero, 300 + iHByAvero, 142, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        'Alteraciones OD
                        sTexto = ""
                        If oCaso.sAlteracion4OD = "S" Then
                            sTexto = "Irregularidad epitelio pigmentario de la retina macular."
                        ElseIf oCaso.sAlteracion4OD = "N" Then
                            sTexto = "Sin irregularidad epitelio pigmentario de la retina macular."
                        ElseIf oCaso.sAlteracion4OD = "N/A" Then
                            sTexto = ""
                        End If

                        iY = iY - 20

                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        column.SetSimpleColumn(New Phrase(sTexto, estiloTexto), 42, iY + 15 + iHByAvero, 305, 142, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        If ("" & oCaso.sOtrosHallazgosOD).Trim <> "" Then
                            sTexto = ("" & oCaso.sOtrosHallazgosOD).Trim
                        Else
                            sTexto = ""
                        End If

                        iY = iY - 20

                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        ' Other right-eye findings, with their top at 285.
                        column.SetSimpleColumn(New Phrase(sTexto, estiloTexto), 42, iY + 13 + iHByAvero, 300, 142, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        ' The text object is closed before the logo is added, as on the other
                        ' pages.
                        cb.EndText()
                        Try
                            cb.AddImage(oImage)
                        Catch ex As Exception

                        End Try

                        Continue For
                    End If

                    'APARTADO VI
                    If iPagina = 4 Then

                        ' Page four carries the OCT findings, recommendations, signature and
                        ' practitioner details.
                        Dim oImageFirma As iTextSharp.text.Image = Nothing

                        Dim rectangleFirms As Rectangle

                        Try
                            ' A missing or unreadable signature file is swallowed, and the page is
                            ' produced without a signature.
                            oImageFirma = iTextSharp.text.Image.GetInstance(Utilidades.FolderAlroza() & "\FirmaOftalmoleg.JPG")
                            oImageFirma.BorderWidth = 0.0F
                            rectangleFirms = New Rectangle(50, 100, 250, 400)
                            ' The signature fits within 250 by 250 with its lower-left corner at
                            ' (250, 200).
                            oImageFirma.ScaleToFit(250.0F, 250.0F)
                            oImageFirma.Alignment = Element.ALIGN_RIGHT
                            oImageFirma.SetAbsolutePosition(250, 200)
                            ' It is added before AddTemplate, so the template is painted over the
                            ' signature on this page.
                            cb.AddImage(oImageFirma)

                        Catch ex As Exception

                        End Try

                        cb.AddTemplate(page, 0.0F, 0.0F)
                        cb.BeginText()
                        'OCT OI
                        sTexto = ""
                        ' OCT rows step down 20 points from 652, giving tops 667, 647, 627, 607
                        ' and 587. The free-text row drops 22 instead, to a top of 565.
                        iY = 652

                        ' "S" and "N" pick fixed sentences, while "N/A" and any other value leave
                        ' the row empty.
                        If oCaso.sOCT1OI = "S" Then
                            sTexto = "Se observa alteración prerretiniana"
                        ElseIf oCaso.sOCT1OI = "N" Then
                            sTexto = "No se observa alteración prerretiniana"
                        ElseIf oCaso.sOCT1OI = "N/A" Then
                            sTexto = ""
                        End If

                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        ' Left-eye OCT findings occupy the right-hand column, starting at x 315.
                        column.SetSimpleColumn(New Phrase(sTexto, estiloTexto), 315, iY + 15, 570, 142, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        sTexto = ""
                        If oCaso.sOCT2OI = "S" Then
                            sTexto = "Se observa alteración epirretiniana"
                        ElseIf oCaso.sOCT2OI = "N" Then
                            sTexto = "No se observa alteración epirretiniana"
                        ElseIf oCaso.sOCT2OI = "N/A" Then
                            sTexto = ""
                        End If

                        iY = iY - 20

                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        column.SetSimpleColumn(New Phrase(sTexto, estiloTexto), 315, iY + 15, 570, 142, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        sTexto = ""
                        If oCaso.sOCT3OI = "S" Then
                            sTexto = "Se observa alteración intrarretiniana"
                        ElseIf oCaso.sOCT3OI = "N" Then
                            sTexto = "No se observa alteración intrarretiniana"
                        ElseIf oCaso.sOCT3OI = "N/A" Then
                            sTexto = ""
                        End If

                        iY = iY - 20

                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        column.SetSimpleColumn(New Phrase(sTexto, estiloTexto), 315, iY + 15, 570, 142, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        sTexto = ""
                        If oCaso.sOCT4OI = "S" Then
                            sTexto = "Se observa alteración subretiniana."
                        ElseIf oCaso.sOCT4OI = "N" Then
                            sTexto = "No se observa alteración subretiniana."
                        ElseIf oCaso.sOCT4OI = "N/A" Then
                            sTexto = ""
                        End If

                        iY = iY - 20

                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        ' The last two coded rows widen to x 590 to fit their sentences.
                        column.SetSimpleColumn(New Phrase(sTexto, estiloTexto), 315, iY + 15, 590, 142, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        sTexto = ""
                        If oCaso.sOCT5OI = "S" Then
                            sTexto = "Se observa alteración subEPR."
                        ElseIf oCaso.sOCT5OI = "N" Then
                            sTexto = "No se observa alteración subEPR."
                        ElseIf oCaso.sOCT5OI = "N/A" Then
                            sTexto = ""
                        End If

                        iY = iY - 20

                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        column.SetSimpleColumn(New Phrase(sTexto, estiloTexto), 315, iY + 15, 590, 142, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        sTexto = ""
                        If ("" & oCaso.sOtrosOCTOI).Trim <> "" Then
                            sTexto = ("" & oCaso.sOtrosOCTOI).Trim
                        Else
                            sTexto = ""
                        End If

                        ' The extra two points separate the free-text row from the coded rows
                        ' above it.
                        iY = iY - 22

                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        column.SetSimpleColumn(New Phrase(sTexto, estiloTexto), 315, iY + 15, 570, 142, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        'OCT OD
                        iY = 652
                        sTexto = ""
                        If oCaso.sOCT1OD = "S" Then
                            sTexto = "Se observa alteración prerretiniana"
                        ElseIf oCaso.sOCT1OD = "N" Then
                            sTexto = "No se observa alteración prerretiniana"
                        ElseIf oCaso.sOCT1OD = "N/A" Then
                            sTexto = ""
                        End If

                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        column.SetSimpleColumn(New Phrase(sTexto, estiloTexto), 42, iY + 15, 300, 142, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        sTexto = ""
                        If oCaso.sOCT2OD = "S" Then
                            sTexto = "Se observa alteración epirretiniana"
                        ElseIf oCaso.sOCT2OD = "N" Then
                            sTexto = "No se observa alteración epirretiniana"
                        ElseIf oCaso.sOCT2OD = "N/A" Then
                            sTexto = ""
                        End If

                        iY = iY - 20

                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        column.SetSimpleColumn(New Phrase(sTexto, estiloTexto), 42, iY + 15, 300, 142, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        sTexto = ""
                        If oCaso.sOCT3OD = "S" Then
                            sTexto = "Se observa alteración intrarretiniana"
                        ElseIf oCaso.sOCT3OD = "N" Then
                            sTexto = "No se observa alteración intrarretiniana"
                        ElseIf oCaso.sOCT3OD = "N/A" Then
                            sTexto = ""
                        End If

                        iY = iY - 20

                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        column.SetSimpleColumn(New Phrase(sTexto, estiloTexto), 42, iY + 15, 300, 142, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        sTexto = ""
                        If oCaso.sOCT4OD = "S" Then
                            sTexto = "Se observa alteración subrretiniana."
                        ElseIf oCaso.sOCT4OD = "N" Then
                            sTexto = "No se observa alteración subrretiniana."
                        ElseIf oCaso.sOCT4OD = "N/A" Then
                            sTexto = ""
                        End If

                        iY = iY - 20

                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        column.SetSimpleColumn(New Phrase(sTexto, estiloTexto), 42, iY + 15, 300, 142, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        sTexto = ""
                        If oCaso.sOCT5OD = "S" Then
                            sTexto = "Se observa alteración subEPR."
                        ElseIf oCaso.sOCT5OD = "N" Then
                            sTexto = "No se observa alteración subEPR."
                        ElseIf oCaso.sOCT5OD = "N/A" Then
                            sTexto = ""
                        End If

                        iY = iY - 20

                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        column.SetSimpleColumn(New Phrase(sTexto, estiloTexto), 42, iY + 15, 300, 142, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        sTexto = ""
                        If ("" & oCaso.sOtrosOCTOD).Trim <> "" Then
                            sTexto = ("" & oCaso.sOtrosOCTOD).Trim
                        Else
                            sTexto = ""
                        End If

                        iY = iY - 22

                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        column.SetSimpleColumn(New Phrase(sTexto, estiloTexto), 42, iY + 15, 300, 142, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        'APARTADO: RECOMENDACIONES
                        Dim iHByAvero As Integer
                        ' This offset places the recommendations box top at 625 - 180 = 445.
                        iHByAvero = -180

                        Dim sTextoRecomendaciones As String
                        sTextoRecomendaciones = ""

                        ' Each flag set to "S" appends its fixed sentence and a line break, in
                        ' flag order. For example, flags 1 and 3 give two lines. Free-text
                        ' recommendations are appended last, without a trailing break and
                        ' untrimmed.
                        If oCaso.sRecomendacion1 = "S" Then
                            sTextoRecomendaciones = sTextoRecomendaciones & "Se recomienda visita a su oftalmólogo de forma urgente." & vbCrLf
                        End If
                        If oCaso.sRecomendacion2 = "S" Then
                            sTextoRecomendaciones = sTextoRecomendaciones & "Se recomienda visita a su neurólogo." & vbCrLf
                        End If
                        If oCaso.sRecomendacion3 = "S" Then
                            sTextoRecomendaciones = sTextoRecomendaciones & "Se recomienda control anual del fondo de ojo." & vbCrLf
                        End If
                        If oCaso.sRecomendacion4 = "S" Then
                            sTextoRecomendaciones = sTextoRecomendaciones & "Se recomienda control anual de la presión intraocular." & vbCrLf
                        End If

                        If ("" & oCaso.sOtrasRecomendaciones).Trim <> "" Then
                            sTextoRecomendaciones = sTextoRecomendaciones & oCaso.sOtrasRecomendaciones
                        End If

                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        ' The box runs from 142 up to 445 and from x 46 to 570, room for about 20
                        ' lines at leading 15. The line breaks in the text start new lines.
                        column.SetSimpleColumn(New Phrase(sTextoRecomendaciones, estiloTexto), 46, 625 + iHByAvero, 570, 142, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        'APARTADO: Optica:
                        Dim iMargenOpticaRecos As Integer = 126

                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        sTexto = ""
                        ' The clinic description depends on an exact match of the current client
                        ' code in Model, not on the case. Any other code leaves this box empty.
                        If Me.Model.Cliente.CLIENTESAP = "0000018116" Then
                            sTexto = "Asistencia Oftalmológica, dedicado al estudio, diagnóstico y tratamiento de todas las enfermedades oculares."
                        ElseIf Me.Model.Cliente.CLIENTESAP = "0000015651" Or Me.Model.Cliente.CLIENTESAP = "0000018651" Then
                            sTexto = "Centro de Salud Visual Ejemplo"
                        End If

                        ' Top at 477 - 180 = 297.
                        column.SetSimpleColumn(New Phrase(sTexto, estiloTexto), 44, 477 + iHByAvero, 570, 142, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        'APARTADO: OFTALMOLEG:
                        iHByAvero = -172

                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        column.SetSimpleColumn(New Phrase("" & oCaso.sNombreFacultativo, estiloTexto), 161, 445 + iHByAvero, 570, 142, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        column = New iTextSharp.text.pdf.ColumnText(cb)
                        ' The registration number's top is 418 - 172 = 246, and its box bottom is
                        ' 202 instead of 142.
                        column.SetSimpleColumn(New Phrase("" & oCaso.sNumeroColegiado, estiloTexto), 100, 418 + iHByAvero, 570, 202, 15, Element.ALIGN_LEFT Or Element.ALIGN_BOTTOM)
                        column.Go()

                        cb.EndText()

                        Try
                            ' The logo goes on top of the last page, as on the other pages.
                            cb.AddImage(oImage)
                        Catch ex As Exception

                        End Try

                    End If

                Next

                ' Close finishes the last page and writes the rest of the PDF into fs. It must run
                ' before the Using blocks dispose the stream.
                document.Close()
                writer.Close()

            End Using

        End Using
        ' Only reached when no retina photo aborted the method, so the value returned here is
        ' True.
        Return bOK
    End Function


End Class
End Namespace
