' Builds a four-page eye-examination report by drawing case data over a PDF template with
' iTextSharp. RellenaInformePDF_VALTELOR opens the template and imports each of its pages in turn
' onto a new output page. On each page it draws fixed-position text columns, fundus images, a QR
' link and a signature image, then closes the document to produce the output file. Values come
' from the oCaso argument and from the class's miCaso and Model.Cliente members. The template,
' font, images and signature are read from Utilidades.FolderAlroza. The document must be opened
' before the first page is drawn and closed after the last one, inside the two Using blocks that
' own the input reader and the output stream.
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports ClassLibraryAlroza
Imports System.Text
Imports System.Runtime.Serialization.Json
Imports System.IO
Imports Cylarel.Midetec.Aplicacion.AccesoAPI
Imports System.Xml.Serialization
Imports System.Configuration
Imports iTextSharp.text

Namespace ViewModel
    Partial Public Class ViewModelLorsaRexMainView
        Inherits ViewModelBase

#Region "Informe"

        ''' <summary>
        ''' Fills the four pages of PlantillaInformeVALTELOR_1.pdf with the case data and writes the
        ''' result to provaResultatMedCare.pdf in Utilidades.FolderAlroza, replacing any earlier
        ''' file. Field values come from oCaso, except the file number, the pressure times and the
        ''' file path in the hash, which come from miCaso. Returns False only when one of the page-2
        ''' images exists but cannot be loaded. sMensajeRetorno is always returned empty. All
        ''' positions below are PDF points measured from the lower-left corner of the page.
        ''' </summary>
        Private Function RellenaInformePDF_VALTELOR(oCaso As ValriRia.clsCasoBririNor, ByRef sMensajeRetorno As String) As Boolean
            sMensajeRetorno = ""
            ' bRetorno starts True and is set False only just before an early Exit Function on
            ' page 2, so at the final Return it is always True.
            Dim bRetorno As Boolean = True
            Dim oFechaNacimiento As Object = Nothing

            ' The template is prepared through this helper before PdfReader opens the same path on
            ' the next line; if the file still cannot be read, the reader throws and, with no
            ' handler here, the exception leaves the function.
            Utilidades.CargarPantillaMedCare(Utilidades.FolderAlroza, "PlantillaInformeVALTELOR_1.pdf")

            ' The reader and the output stream each sit in a Using block, so both are disposed on
            ' every way out of the function, including the Exit Function paths on page 2 and any
            ' unhandled exception.
            Using reader As New iTextSharp.text.pdf.PdfReader(Utilidades.FolderAlroza & "\PlantillaInformeVALTELOR_1.pdf")
                ' FileMode.Create truncates an existing output file; if another program holds that
                ' file open, this constructor throws before anything is drawn and the exception
                ' leaves the function.
                Using fileStream As New FileStream(Utilidades.FolderAlroza & "\provaResultatMedCare.pdf", FileMode.Create, FileAccess.Write)
                    'Se crea el documento
                    Dim document As New iTextSharp.text.Document(reader.GetPageSizeWithRotation(1))

                    'Se crea un writer que va a escuchar el documento y va
                    'a escribir en fichero
                    Dim writer As iTextSharp.text.pdf.PdfWriter = iTextSharp.text.pdf.PdfWriter.GetInstance(document, fileStream)

                    'Se abre el documento
                    document.Open()

                    ' bf is set as the canvas font at the start of every page, while the fields
                    ' themselves are drawn through Phrase objects that carry helv20.
                    Dim bf As iTextSharp.text.pdf.BaseFont
                    ' CP1252 with an embedded font is what lets accented Spanish text such as "Sí"
                    ' or "ó" print. If DIN-Regular.otf is missing from FolderAlroza, CreateFont
                    ' throws, and with no handler here the exception leaves the function.
                    bf = iTextSharp.text.pdf.BaseFont.CreateFont(Utilidades.FolderAlroza & "\DIN-Regular.otf", iTextSharp.text.pdf.BaseFont.CP1252, iTextSharp.text.pdf.BaseFont.EMBEDDED, True)

                    Dim minegro = New iTextSharp.text.BaseColor(0, 138, 171)
                    ' Colours are RGB triples from 0 to 255; migris is set as the canvas fill
                    ' colour on page 1 just before that page's fields are drawn.
                    Dim migris = New iTextSharp.text.BaseColor(110, 110, 110)

                    Dim over As iTextSharp.text.pdf.PdfContentByte
                    ' over is the writer's direct content, a single canvas that follows the
                    ' current page: after each NewPage, whatever is drawn through it lands on the
                    ' new page, so one reference serves all four pages.
                    over = writer.DirectContent

                    ' helv20 is a 10-point font built from the same DIN file and encoding as bf;
                    ' every Phrase below uses it, so changing its size changes every field, while
                    ' the 15-point leading passed to each column keeps the wrapped lines of one
                    ' field 15 points apart.
                    Dim helv20 As iTextSharp.text.Font = New iTextSharp.text.Font(iTextSharp.text.pdf.BaseFont.CreateFont(Utilidades.FolderAlroza & "\DIN-Regular.otf", iTextSharp.text.pdf.BaseFont.CP1252, iTextSharp.text.pdf.BaseFont.EMBEDDED), 10)


                    Dim cont As Integer
                    ' texto_Provisional is one scratch string reused for every composed field;
                    ' each block either clears it first or assigns it in every branch, so an
                    ' unmatched flag value prints nothing rather than the previous field's text.
                    Dim texto_Provisional As String = ""

                    'Se crea el columnText
                    Dim ct As iTextSharp.text.pdf.ColumnText = New iTextSharp.text.pdf.ColumnText(over)
                    Dim line As String
                    line = ""
                    cont = 0

                    'Se hace pagina por pagina
                    For i As Integer = 1 To reader.NumberOfPages
                        'Se crea una nueva pagina
                        document.NewPage()
                        texto_Provisional = ""

                        'Se obtiene la pagina del pdf incrustado a partir del fichero (reader)
                        Dim page As iTextSharp.text.pdf.PdfImportedPage = writer.GetImportedPage(reader, i)

                        'Se obtiene el getDirect content del writer que es la misma actual
                        '(la page en curso del document que crea writer)
                        over.SetFontAndSize(bf, 10)

                        Dim Linea = "Lorem ipsum dolor sit amet, consectetur adipiscing elit. Maecenas eu dignissim urna. Proin sed massa convallis, rhoncus sapien vitae, lacinia risus. Integer lacus mauris, bibendum sed tempor in, efficitur quis purus. Aenean commodo in dolor eget efficitur. Vivamus hendrerit neque magna, et tristique nunc viverra id. Pellentesque eu ultrices massa. Mauris condimentum erat arcu, a tincidunt tellus rutrum at. Praesent at nulla ultrices, aliquet nisl a, aliquet purus. "
                        ' deltaAltoF shifts every page-1 row and altoF shifts the rows from the
                        ' reference down to the consultation reason; with 21 and -14 the reference
                        ' row's top edge is -14 + 616 + 15 - 21 = 596, and changing either value
                        ' moves those rows together.
                        Dim altoF As Integer = 21
                        Dim deltaAltoF As Integer = -14

                        ' Each page index has its own block; a template page after the fourth
                        ' matches no branch, so no template or text is drawn for it.
                        If i = 1 Then
                            'Se añade la pagina al PdfContentByte, en una posición x, y
                            over.AddTemplate(page, 0, 0)

                            'Se escribe la cadena de texto
                            over.BeginText()
                            over.SetColorFill(migris)

                            'Se crea el columnText
                            ct = New iTextSharp.text.pdf.ColumnText(over)

                            ' The case code gets a "0" in front and then every leading zero is
                            ' stripped, so "00123" becomes "123". A Nothing or empty code becomes
                            ' "0" and then "", because Left of an empty string is "" and the loop
                            ' stops there. An all-zero code likewise prints as an empty number.
                            Dim NumExp = "0" & miCaso.sCODIGO_EXPEDIENTE
                            While Left(NumExp, 1) = "0"
                                NumExp = NumExp.Substring(1)
                            End While

                            'CUADRO REFERENCIA LORSAREX
                            ct.SetSimpleColumn(New Phrase(miCaso.sReferenciaOPT, helv20), 110, deltaAltoF + 616 + 15 - altoF, 530, 36, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ' Go lays the text out from the top edge downward, wrapping at the
                            ' right edge, and draws it on the current page through over; text that
                            ' does not fit stays in this ColumnText and is not drawn.
                            ct.Go()

                            'Nº Expediente
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ' The file number shares the reference row's top edge of 596 and
                            ' starts at x 375 on that row.
                            ct.SetSimpleColumn(New Phrase(NumExp, helv20), 375, deltaAltoF + 616 + 15 - altoF, 530, 36, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'FECHA EXPLORACION
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ' The exploration date is the moment the report is generated, not a
                            ' case value, written with the dd/MM/yyyy pattern; its row top is -14
                            ' + 595 + 16 - 21 = 576, from x 470 to 630.
                            ct.SetSimpleColumn(New Phrase(Format(Now, "dd/MM/yyyy"), helv20), 470, deltaAltoF + 595 + 16 - altoF, 630, 36, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'DIABETES
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ' Only an exact "X" prints "Sí"; Nothing, empty or any other mark
                            ' prints "NO". This row's top is 575, one point below the date row.
                            ct.SetSimpleColumn(New Phrase(IIf(("" & oCaso.sDiabetes) = "X", "Sí", "NO"), helv20), 90, deltaAltoF + 595 + 16 - altoF - 1, 530, 36, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'EDAD
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ' Prefixing "" turns a Nothing value into an empty string, so the
                            ' Phrase always gets text; the same idiom is used for every case field
                            ' below.
                            ct.SetSimpleColumn(New Phrase("" & oCaso.sEdad, helv20), 350, deltaAltoF + 595 + 16 - altoF - 1, 530, 36, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'SEXO
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ' Only "H" prints "Hombre"; every other value, including an empty or
                            ' missing gender, prints "Mujer". The row top is -14 + 573 + 16 - 21 =
                            ' 554.
                            ct.SetSimpleColumn(New Phrase(IIf(("" & oCaso.sGenero) = "H", "Hombre", "Mujer"), helv20), 350, deltaAltoF + 573 + 16 - altoF, 530, 36, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'MOTIVO EXPLORACION
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ' This column is wider and taller than the ones above, x 40 to 550
                            ' with its top at 534 and bottom at 475, so a long exploration reason
                            ' wraps over up to four 15-point lines inside it.
                            ct.SetSimpleColumn(New Phrase("" & oCaso.condicion_previa, helv20), 40, deltaAltoF + 553 + 16 - altoF, 550, 475, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'MOTIVO CONSULTA
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ' The consultation reason starts at x 128 with its top at -14 + 510 +
                            ' 16 - 21 - 1 = 490; its bottom edge is the same 475 as the
                            ' exploration reason above it.
                            ct.SetSimpleColumn(New Phrase("" & oCaso.sMotivoConsulta, helv20), 128, deltaAltoF + 510 + 16 - altoF - 1, 550, 475, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()


                            'AutorefOD
                            texto_Provisional = ""
                            ' The right-eye refraction joins axis, cylinder, sphere and addition,
                            ' each added only when non-empty. Axis "90", cylinder "-0.75", sphere
                            ' "+1.00" and no addition give "90º Cil -0.75 Esf +1.00"; without an
                            ' axis the text starts with a space. Any exception in this block is
                            ' swallowed, keeping whatever had been built so far.
                            Try
                                With oCaso
                                    texto_Provisional = IIf(("" & .sEjeOD) <> "", .sEjeOD & "º", "")
                                    texto_Provisional &= IIf(("" & .sCilindroOD) <> "", " Cil " & .sCilindroOD, "")
                                    texto_Provisional &= IIf(("" & .sEsferaOD) <> "", " Esf " & .sEsferaOD, "")
                                    texto_Provisional &= IIf(("" & .sAdicionOD) <> "", " ADD " & .sAdicionOD, "")
                                End With
                            Catch ex As Exception

                            End Try

                            ' altoExtra raises both edges of the refraction, acuity, pressure and
                            ' comment columns by 4 points; the refraction row's top is -14 + 395 +
                            ' 15 + 4 = 400 and its bottom 244.
                            Dim altoExtra As Integer = 4

                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ct.SetSimpleColumn(New Phrase(texto_Provisional, helv20), 140, deltaAltoF + 395 + 15 + altoExtra, 550, 240 + altoExtra, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'AutorefOI
                            texto_Provisional = ""
                            ' The left-eye refraction is composed with the same rules from the OI
                            ' fields and printed on the same row at x 397.
                            Try
                                With oCaso
                                    texto_Provisional = IIf(("" & .sEjeOI) <> "", .sEjeOI & "º", "")
                                    texto_Provisional &= IIf(("" & .sCilindroOI) <> "", " Cil " & .sCilindroOI, "")
                                    texto_Provisional &= IIf(("" & .sEsferaOI) <> "", " Esf " & .sEsferaOI, "")
                                    texto_Provisional &= IIf(("" & .sAdicionOI) <> "", " ADD " & .sAdicionOI, "")
                                End With
                            Catch ex As Exception

                            End Try

                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ct.SetSimpleColumn(New Phrase(texto_Provisional, helv20), 397, deltaAltoF + 395 + 15 + altoExtra, 550, 240 + altoExtra, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'Agudeza Visual OD
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ' Acuity is printed as stored; the row top is -14 + 373 + 15 + 4 =
                            ' 378, with the right eye at x 96 and the left eye at x 362.
                            ct.SetSimpleColumn(New Phrase("" & oCaso.sAgudezaVisualOD, helv20), 96, deltaAltoF + 373 + 15 + altoExtra, 550, 372 + altoExtra, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'Agudeza Visual OI
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ct.SetSimpleColumn(New Phrase("" & oCaso.sAgudezaVisualOI, helv20), 362, deltaAltoF + 373 + 15 + altoExtra, 550, 372 + altoExtra, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'PIO OD
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ' The pressure gets the measurement time from miCaso appended in
                            ' brackets when one is set: "18" with time "10:30" becomes "18
                            ' (10:30)", and an empty pressure with a time gives " (10:30)". The
                            ' row top is -14 + 351 + 15 + 4 = 356.
                            Dim mihorapioOD = "" & oCaso.sPIOD
                            If Not String.IsNullOrEmpty(miCaso.HoraPIO_OD) Then
                                mihorapioOD = mihorapioOD & " (" & miCaso.HoraPIO_OD & ")"
                            End If
                            ct.SetSimpleColumn(New Phrase("" & mihorapioOD, helv20), 160, deltaAltoF + 351 + 15 + altoExtra, 550, 272 + altoExtra, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'PIO OI 
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ' The left-eye pressure follows the same rule with miCaso.HoraPIO_OI
                            ' and is printed at x 427 on the same row as the right eye at x 160.
                            Dim mihorapioOI = "" & oCaso.sPIOI
                            If Not String.IsNullOrEmpty(miCaso.HoraPIO_OI) Then
                                mihorapioOI = mihorapioOI & " (" & miCaso.HoraPIO_OI & ")"
                            End If
                            ct.SetSimpleColumn(New Phrase("" & mihorapioOI, helv20), 427, deltaAltoF + 351 + 15 + altoExtra, 550, 272 + altoExtra, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'Comentarios
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ' Comments get the largest page-1 box, x 42 to 550 between y 146 and
                            ' 242 (-14 + 237 + 15 + 4), room for six lines at 15-point leading;
                            ' text beyond that is not drawn.
                            ct.SetSimpleColumn(New Phrase("" & oCaso.sComentarios, helv20), 42, deltaAltoF + 237 + 15 + altoExtra, 550, 142 + altoExtra, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'Fin de la cadena de texto
                            over.EndText()

                        ElseIf i = 2 Then

                            'Se añade la pagina al PdfContentByte, en una posición x, y
                            over.AddTemplate(page, 0, 0)

                            ' Page 2 holds four fundus images in a two-by-two grid, loaded from
                            ' FolderAlroza\Temp\ with the unstripped case code as prefix. imagen1
                            ' goes top left at (45, 425), imagen2 top right at (315, 425), imagen3
                            ' bottom left at (45, 235) and imagen4 bottom right at (315, 235).
                            ' Each position is the image's lower-left corner.
                            Dim ImagFondo As iTextSharp.text.Image
                            ' Each image is loaded in its own Try. On failure, File.Exists decides
                            ' the outcome: a missing file is skipped silently and its cell stays
                            ' empty, while a file that exists but cannot be loaded shows a message
                            ' box and ends the function at once. The blocks run in the order
                            ' imagen2, imagen4, imagen1, imagen3, so a bad file stops every image
                            ' after it, the QR code and pages 3 and 4.
                            Try
                                ' The case code is joined to the file name with no separator, so
                                ' code "00123" reads Temp\00123imagen2.jpg.
                                ImagFondo = iTextSharp.text.Image.GetInstance(Utilidades.FolderAlroza & "\Temp\" & oCaso.sCODIGO_EXPEDIENTE & "imagen2.jpg")

                                ' Border 15 combines the top, bottom, left and right border flags,
                                ' so a 20-point gray frame is drawn on all four sides of the
                                ' image.
                                ImagFondo.Border = 15
                                ImagFondo.BorderWidth = 20
                                ImagFondo.BorderColor = BaseColor.GRAY
                                ' ScaleToFit keeps the aspect ratio within a 180 by 180 box, so a
                                ' 4:3 landscape photo becomes 180 by 135 points and a portrait one
                                ' 135 by 180.
                                ImagFondo.ScaleToFit(180, 180)
                                ImagFondo.Alignment = iTextSharp.text.Image.ALIGN_RIGHT

                                ImagFondo.SetAbsolutePosition(315, 425)
                                over.AddImage(ImagFondo)
                            Catch ex As Exception
                                ' The inner Try swallows any error raised while checking the file
                                ' or showing the message, so only the existing-file case leads to
                                ' the early return.
                                Try
                                    If System.IO.File.Exists(Utilidades.FolderAlroza & "\Temp\" & oCaso.sCODIGO_EXPEDIENTE & "imagen2.jpg") Then
                                        MsgBox("Ha ocurrido un error al tratar la imagen " & Utilidades.FolderAlroza & "\Temp\" & oCaso.sCODIGO_EXPEDIENTE & "imagen2.jpg")
                                        bRetorno = False
                                        ' Exit Function leaves through both Using blocks, which
                                        ' dispose the reader and the output stream; document.Close
                                        ' is not reached, and the caller receives the function's
                                        ' implicit result, False by default.
                                        Exit Function
                                    End If
                                Catch

                                End Try
                            End Try

                            Try
                                ' imagen4 takes the bottom-right cell, 190 points below the
                                ' top-right one (425 - 235).
                                ImagFondo = iTextSharp.text.Image.GetInstance(Utilidades.FolderAlroza & "\Temp\" & oCaso.sCODIGO_EXPEDIENTE & "imagen4.jpg")

                                ImagFondo.Border = 15
                                ImagFondo.BorderWidth = 20
                                ImagFondo.BorderColor = BaseColor.GRAY
                                ImagFondo.ScaleToFit(180, 180)
                                ImagFondo.Alignment = iTextSharp.text.Image.ALIGN_RIGHT

                                ImagFondo.SetAbsolutePosition(315, 235)
                                over.AddImage(ImagFondo)
                            Catch ex As Exception
                                Try
                                    If System.IO.File.Exists(Utilidades.FolderAlroza & "\Temp\" & oCaso.sCODIGO_EXPEDIENTE & "imagen4.jpg") Then
                                        MsgBox("Ha ocurrido un error al tratar la imagen " & Utilidades.FolderAlroza & "\Temp\" & oCaso.sCODIGO_EXPEDIENTE & "imagen4.jpg")
                                        bRetorno = False
                                        Exit Function
                                    End If
                                Catch

                                End Try
                            End Try

                            'Izquierda
                            Try
                                ' imagen1 takes the top-left cell, at x 45, 270 points left of the
                                ' right column at x 315.
                                ImagFondo = iTextSharp.text.Image.GetInstance(Utilidades.FolderAlroza & "\Temp\" & oCaso.sCODIGO_EXPEDIENTE & "imagen1.jpg")

                                ImagFondo.Border = 15
                                ImagFondo.BorderWidth = 20
                                ImagFondo.BorderColor = BaseColor.GRAY
                                ImagFondo.ScaleToFit(180, 180)
                                ImagFondo.Alignment = iTextSharp.text.Image.ALIGN_RIGHT

                                ImagFondo.SetAbsolutePosition(45, 425)
                                over.AddImage(ImagFondo)
                            Catch ex As Exception
                                Try
                                    If System.IO.File.Exists(Utilidades.FolderAlroza & "\Temp\" & oCaso.sCODIGO_EXPEDIENTE & "imagen1.jpg") Then
                                        MsgBox("Ha ocurrido un error al tratar la imagen " & Utilidades.FolderAlroza & "\Temp\" & oCaso.sCODIGO_EXPEDIENTE & "imagen1.jpg")
                                        bRetorno = False
                                        Exit Function
                                    End If
                                Catch

                                End Try
                            End Try

                            Try
                                ' imagen3 takes the bottom-left cell, completing the grid below
                                ' imagen1.
                                ImagFondo = iTextSharp.text.Image.GetInstance(Utilidades.FolderAlroza & "\Temp\" & oCaso.sCODIGO_EXPEDIENTE & "imagen3.jpg")

                                ImagFondo.Border = 15
                                ImagFondo.BorderWidth = 20
                                ImagFondo.BorderColor = BaseColor.GRAY
                                ImagFondo.ScaleToFit(180, 180)
                                ImagFondo.Alignment = iTextSharp.text.Image.ALIGN_RIGHT

                                ImagFondo.SetAbsolutePosition(45, 235)
                                over.AddImage(ImagFondo)
                            Catch ex As Exception
                                Try
                                    If System.IO.File.Exists(Utilidades.FolderAlroza & "\Temp\" & oCaso.sCODIGO_EXPEDIENTE & "imagen3.jpg") Then
                                        MsgBox("Ha ocurrido un error al tratar la imagen " & Utilidades.FolderAlroza & "\Temp\" & oCaso.sCODIGO_EXPEDIENTE & "imagen3.jpg")
                                        bRetorno = False
                                        Exit Function
                                    End If
                                Catch

                                End Try
                            End Try

                            'Código de barras
                            Dim deltaAltoQR As Integer = -197
                            ' Everything from here to the QR image sits in one Try. Any failure
                            ' shows the exception message and skips the link text and the QR code,
                            ' while the rest of the report is still written and the result stays
                            ' True. Such failures include a Nothing client code in PadLeft, a
                            ' malformed link and an error from BuscaURLShort.
                            Try

                                Dim oBarcodeCreator As New MessagingToolkit.Barcode.BarcodeEncoder()

                                ' ISO-8859-1 is the character set used for the QR payload; error
                                ' correction level L is the lowest of the four QR levels and
                                ' leaves the most room for data in a symbol.
                                oBarcodeCreator.CharacterSet = "ISO-8859-1"
                                oBarcodeCreator.ErrorCorrectionLevel = MessagingToolkit.Barcode.QRCode.Decoder.ErrorCorrectionLevel.L
                                oBarcodeCreator.ForeColor = System.Drawing.Color.Black
                                oBarcodeCreator.BackColor = System.Drawing.Color.White
                                oBarcodeCreator.Margin = 1
                                ' Width and Height are the requested bitmap size in pixels; the
                                ' bitmap is placed at its natural size further down.
                                oBarcodeCreator.Width = 100
                                oBarcodeCreator.Height = 100

                                Dim codigo As String = ""
                                ' The hash input is the client code left-padded with zeros to 10
                                ' characters, then the numeric case code padded to 5, then the
                                ' case file path from miCaso. Client "4711" and case "00123" give
                                ' "0000004711" & "00123" & path. Val stops at the first
                                ' non-numeric character, so "12A" gives "00012". PadLeft never
                                ' truncates, so a case number above 99999 just makes that part
                                ' longer.
                                codigo = oCaso.sCODIGO_CLIENTE.PadLeft(10, "0") & Val(oCaso.sCODIGO_EXPEDIENTE).ToString.PadLeft(5, "0") & miCaso.sRutaFicheroCaso

                                Dim data() As Byte = Nothing
                                Dim txtCodigoHashing As String = ""

                                ' SHA-1 over the UTF-8 bytes gives 20 bytes, which Base64 turns
                                ' into a 28-character string ending in "="; if anything here
                                ' throws, the hash stays empty and the link is still built with an
                                ' empty hash parameter.
                                Try
                                    Dim UTF8Encoder As New UTF8Encoding()
                                    Dim byteSource() As Byte = UTF8Encoder.GetBytes(codigo)
                                    Dim provider As New System.Security.Cryptography.SHA1CryptoServiceProvider()
                                    data = provider.ComputeHash(byteSource)
                                    txtCodigoHashing = Convert.ToBase64String(data)
                                Catch ex As Exception
                                    txtCodigoHashing = ""
                                End Try

                                ' The padded codes exist only inside the hashed string; the query
                                ' carries the client code as stored and the case number without
                                ' padding, so case "00123" appears as caso=123.
                                codigo = "http://www.informes-vision.example/php/ImagenesMedcare.php?cliente=" & oCaso.sCODIGO_CLIENTE & "&caso=" & Val(oCaso.sCODIGO_EXPEDIENTE).ToString & "&hash=" & txtCodigoHashing
                                ' Any setting other than exactly "PRODUCCION" points the link at
                                ' the test script instead. This includes a missing key, because
                                ' Visual Basic compares Nothing as an empty string.
                                If ConfigurationManager.AppSettings("EntornoAppConfig") <> "PRODUCCION" Then
                                    codigo = codigo.Replace("ImagenesMedcare.php", "ImagenesMedcare_test.php")
                                End If


                                ' Building a UriBuilder makes a malformed link throw here, so the
                                ' outer handler reports it before any shortening is attempted.
                                Dim oBuilder As New System.UriBuilder(codigo)

                                ' Whatever BuscaURLShort returns is both printed as text and
                                ' encoded in the QR code, so the printed link and the scanned one
                                ' always match.
                                Dim short_url As String = BuscaURLShort(codigo)


                                ct = New iTextSharp.text.pdf.ColumnText(over)
                                ' The link text column runs from x 143 to 550 between y 102 and
                                ' 160 (337 - 197 + 20), beside the code.
                                ct.SetSimpleColumn(New Phrase(short_url, helv20), 143, 337 + deltaAltoQR + 20, 550, 102, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                                ct.Go()


                                Dim QrCodeEncodingOptions As System.Collections.Generic.Dictionary(Of MessagingToolkit.Barcode.EncodeOptions, Object) =
                                            New System.Collections.Generic.Dictionary(Of MessagingToolkit.Barcode.EncodeOptions, Object)
                                Dim bm As System.Drawing.Image = oBarcodeCreator.Encode(MessagingToolkit.Barcode.BarcodeFormat.QRCode,
                                            short_url, QrCodeEncodingOptions)

                                ' The bitmap is saved as PNG into memory and handed to iTextSharp
                                ' as bytes, so no temporary file is written.
                                Dim qrPng As New IO.MemoryStream() : bm.Save(qrPng, System.Drawing.Imaging.ImageFormat.Png)
                                Dim oImagenQRPorFirmar As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(qrPng.ToArray())
                                oImagenQRPorFirmar.Alignment = iTextSharp.text.Element.ALIGN_MIDDLE
                                ' For an image the absolute position is its lower-left corner, so
                                ' the code extends upward and to the right from (250, 25).
                                oImagenQRPorFirmar.SetAbsolutePosition(250, 25)
                                over.AddImage(oImagenQRPorFirmar)
                            Catch ex As Exception
                                ' After the message box, drawing continues; page 2 keeps its
                                ' template and any images already added.
                                System.Windows.Forms.MessageBox.Show(ex.Message, "LorsaRex", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                            End Try
                        ElseIf i = 3 Then
                            ' Page 3 lists the findings in two columns, left eye (OI) at x 300 and
                            ' right eye (OD) at x 42, with rows 20 points apart.
                            over.AddTemplate(page, 0, 0)

                            'Se escribe la cadena de texto
                            over.BeginText()
                            texto_Provisional = ""

                            ' despla2 lifts every page-3 row by 52 points. Each result row's top
                            ' is alto_F + 15 + despla2, taken after alto_F is lowered by 20: the
                            ' first is 560 + 67 = 627, then 607, 587, 567 and 547. The free-text
                            ' row adds 13 instead of 15, giving 460 + 65 = 525. All page-3 columns
                            ' share a bottom edge of 142.
                            Dim despla2 As Integer = 52
                            Dim alto_F As Integer = 580


                            'Resultado20OI
                            If oCaso.sResultado_20_OI = "S" Then
                                texto_Provisional = "Se observan alteraciones en la retinografía."
                            ElseIf oCaso.sResultado_20_OI = "N" Then
                                texto_Provisional = "No se observan alteraciones en la retinografía."
                            ElseIf oCaso.sResultado_20_OI = "N/A" Then
                                texto_Provisional = ""
                            End If

                            alto_F = alto_F - 20
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ct.SetSimpleColumn(New Phrase(texto_Provisional, helv20), 300, alto_F + 15 + despla2, 550, 142, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'Resultado21OI
                            texto_Provisional = ""
                            If oCaso.sResultado_21_OI = "S" Then
                                texto_Provisional = "Se observan microaneurismas."
                            ElseIf oCaso.sResultado_21_OI = "N" Then
                                texto_Provisional = "No se observan microaneurismas"
                            ElseIf oCaso.sResultado_21_OI = "N/A" Then
                                texto_Provisional = ""
                            End If
                            alto_F = alto_F - 20
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ct.SetSimpleColumn(New Phrase(texto_Provisional, helv20), 300, alto_F + 15 + despla2, 550, 142, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()


                            'Resultado22OI
                            texto_Provisional = ""
                            If oCaso.sResultado_22_OI = "S" Then
                                texto_Provisional = "Se observan drusas."
                            ElseIf oCaso.sResultado_22_OI = "N" Then
                                texto_Provisional = "No se observan drusas."
                            ElseIf oCaso.sResultado_22_OI = "N/A" Then
                                texto_Provisional = ""
                            End If

                            alto_F = alto_F - 20
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ct.SetSimpleColumn(New Phrase(texto_Provisional, helv20), 300, alto_F + 15 + despla2, 550, 142, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'Resultado23OI
                            texto_Provisional = ""
                            If oCaso.sResultado_23_OI = "S" Then
                                texto_Provisional = "Cruces arterio-venosos fuera de la normalidad."
                            ElseIf oCaso.sResultado_23_OI = "N" Then
                                texto_Provisional = "Cruces arterio-venosos dentro de la normalidad."
                            ElseIf oCaso.sResultado_23_OI = "N/A" Then
                                texto_Provisional = ""
                            End If
                            alto_F = alto_F - 20
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ct.SetSimpleColumn(New Phrase(texto_Provisional, helv20), 300, alto_F + 15 + despla2, 550, 142, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'Resultado24OI
                            texto_Provisional = ""
                            ' For the normal-exploration flag only "S" prints a sentence; "N"
                            ' prints nothing, exactly like "N/A".
                            If oCaso.sResultado_24_OI = "S" Then
                                texto_Provisional = "Exploración dentro de la normalidad."
                            ElseIf oCaso.sResultado_24_OI = "N" Then
                                texto_Provisional = ""
                            ElseIf oCaso.sResultado_24_OI = "N/A" Then
                                texto_Provisional = ""
                            End If
                            alto_F = alto_F - 20
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ct.SetSimpleColumn(New Phrase(texto_Provisional, helv20), 300, alto_F + 15 + despla2, 550, 142, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'Resultado25OI
                            If ("" & oCaso.sOtrosResultadosOI).Trim <> "" Then
                                texto_Provisional = ("" & oCaso.sOtrosResultadosOI).Trim
                            Else
                                texto_Provisional = ""
                            End If
                            alto_F = alto_F - 20
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ct.SetSimpleColumn(New Phrase(texto_Provisional, helv20), 300, alto_F + 13 + despla2, 550, 142, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'Resultado20OD
                            texto_Provisional = ""
                            ' alto_F goes back to 580 so the right-eye column uses the same rows
                            ' as the left-eye one, between x 42 and 290.
                            alto_F = 580
                            If oCaso.sResultado_20_OD = "S" Then
                                texto_Provisional = "Se observan alteraciones en la retinografía."
                            ElseIf oCaso.sResultado_20_OD = "N" Then
                                texto_Provisional = "No se observan alteraciones en la retinografía."
                            ElseIf oCaso.sResultado_20_OD = "N/A" Then
                                texto_Provisional = ""
                            End If
                            alto_F = alto_F - 20
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ct.SetSimpleColumn(New Phrase(texto_Provisional, helv20), 42, alto_F + 15 + despla2, 290, 142, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()


                            'Resultado21OD
                            texto_Provisional = ""
                            If oCaso.sResultado_21_OD = "S" Then
                                texto_Provisional = "Se observan micro aneurismas."
                            ElseIf oCaso.sResultado_21_OD = "N" Then
                                texto_Provisional = "No se observan micro aneurismas."
                            ElseIf oCaso.sResultado_21_OD = "N/A" Then
                                texto_Provisional = ""
                            End If
                            alto_F = alto_F - 20
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ct.SetSimpleColumn(New Phrase(texto_Provisional, helv20), 42, alto_F + 15 + despla2, 290, 142, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'Resultado22OD
                            texto_Provisional = ""
                            If oCaso.sResultado_22_OD = "S" Then
                                texto_Provisional = "Se observan drusas."
                            ElseIf oCaso.sResultado_22_OD = "N" Then
                                texto_Provisional = "No se observan drusas."
                            ElseIf oCaso.sResultado_22_OD = "N/A" Then
                                texto_Provisional = ""
                            End If
                            alto_F = alto_F - 20
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ct.SetSimpleColumn(New Phrase(texto_Provisional, helv20), 42, alto_F + 15 + despla2, 290, 142, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'Resultado23OD
                            texto_Provisional = ""
                            If oCaso.sResultado_23_OD = "S" Then
                                texto_Provisional = "Cruces artero-venosos fuera de la normalidad."
                            ElseIf oCaso.sResultado_23_OD = "N" Then
                                texto_Provisional = "Sin cruces artero-venosos fuera de la normalidad"
                            ElseIf oCaso.sResultado_23_OD = "N/A" Then
                                texto_Provisional = ""
                            End If
                            alto_F = alto_F - 20
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ct.SetSimpleColumn(New Phrase(texto_Provisional, helv20), 42, alto_F + 15 + despla2, 290, 142, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'Resultado24OD
                            texto_Provisional = ""
                            If oCaso.sResultado_24_OD = "S" Then
                                texto_Provisional = "Exploración dentro de la normalidad."
                            ElseIf oCaso.sResultado_24_OD = "N" Then
                                texto_Provisional = ""
                            ElseIf oCaso.sResultado_24_OD = "N/A" Then
                                texto_Provisional = ""
                            End If
                            alto_F = alto_F - 20
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ct.SetSimpleColumn(New Phrase(texto_Provisional, helv20), 42, alto_F + 15 + despla2, 290, 142, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'Resultado25OD
                            If ("" & oCaso.sOtrosResultadosOD).Trim <> "" Then
                                texto_Provisional = ("" & oCaso.sOtrosResultadosOD).Trim
                            Else
                                texto_Provisional = ""
                            End If
                            alto_F = alto_F - 20
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ct.SetSimpleColumn(New Phrase(texto_Provisional, helv20), 42, alto_F + 13 + despla2, 290, 142, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'Alteración1OI	
                            texto_Provisional = ""
                            ' The alteration block restarts at alto_F 280 and, unlike the result
                            ' rows, prints its first line before lowering alto_F. The tops are
                            ' therefore 280 + 67 = 347, then 327, 307 and 287, and the free-text
                            ' row sits at 200 + 65 = 265.
                            alto_F = 280
                            If oCaso.sAlteracion1OI = "S" Then
                                texto_Provisional = "Discos ópticos excavados"
                            ElseIf oCaso.sAlteracion1OI = "N" Then
                                texto_Provisional = "Discos ópticos no excavados"
                            ElseIf oCaso.sAlteracion1OI = "N/A" Then
                                texto_Provisional = ""
                            End If
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ct.SetSimpleColumn(New Phrase(texto_Provisional, helv20), 315, alto_F + 15 + despla2, 570, 142, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'Alteración2OI	
                            texto_Provisional = ""
                            If oCaso.sAlteracion2OI = "S" Then
                                texto_Provisional = "Discos ópticos asimétricos"
                            ElseIf oCaso.sAlteracion2OI = "N" Then
                                texto_Provisional = "Discos ópticos no asimétricos"
                            ElseIf oCaso.sAlteracion2OI = "N/A" Then
                                texto_Provisional = ""
                            End If
                            alto_F = alto_F - 20
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ct.SetSimpleColumn(New Phrase(texto_Provisional, helv20), 315, alto_F + 15 + despla2, 570, 142, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'Alteración3OI
                            texto_Provisional = ""
                            If oCaso.sAlteracion3OI = "S" Then
                                texto_Provisional = "Signos de arterioesclerosis retinal"
                            ElseIf oCaso.sAlteracion3OI = "N" Then
                                texto_Provisional = "Sin signos de arterioesclerosis retinal"
                            ElseIf oCaso.sAlteracion3OI = "N/A" Then
                                texto_Provisional = ""
                            End If
                            alto_F = alto_F - 20
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ct.SetSimpleColumn(New Phrase(texto_Provisional, helv20), 315, alto_F + 15 + despla2, 570, 142, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'Alteración4OI
                            texto_Provisional = ""
                            If oCaso.sAlteracion4OI = "S" Then
                                texto_Provisional = "Irregularidad epitelio pigmentario de la retina macular."
                            ElseIf oCaso.sAlteracion4OI = "N" Then
                                texto_Provisional = "Sin irregularidad epitelio pigmentario de la retina macular."
                            ElseIf oCaso.sAlteracion4OI = "N/A" Then
                                texto_Provisional = ""
                            End If
                            alto_F = alto_F - 20
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ' The macular sentence is the longest of this column, and its right
                            ' edge is 590 instead of 570, giving it 20 more points before
                            ' wrapping.
                            ct.SetSimpleColumn(New Phrase(texto_Provisional, helv20), 315, alto_F + 15 + despla2, 590, 142, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'Otros Hallazgos OI
                            If ("" & oCaso.sOtrosHallazgosOI).Trim <> "" Then
                                texto_Provisional = ("" & oCaso.sOtrosHallazgosOI).Trim
                            Else
                                texto_Provisional = ""
                            End If
                            alto_F = alto_F - 20
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ct.SetSimpleColumn(New Phrase(texto_Provisional, helv20), 315, alto_F + 13 + despla2, 570, 142, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'Alteración1OD	
                            alto_F = 280
                            texto_Provisional = ""
                            If oCaso.sAlteracion1OD = "S" Then
                                texto_Provisional = "Discos ópticos excavados"
                            ElseIf oCaso.sAlteracion1OD = "N" Then
                                texto_Provisional = "Discos ópticos no excavados"
                            ElseIf oCaso.sAlteracion1OD = "N/A" Then
                                texto_Provisional = ""
                            End If
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ct.SetSimpleColumn(New Phrase(texto_Provisional, helv20), 42, alto_F + 15 + despla2, 300, 142, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'Alteración2OD	
                            texto_Provisional = ""
                            If oCaso.sAlteracion2OD = "S" Then
                                texto_Provisional = "Discos ópticos asimétricos"
                            ElseIf oCaso.sAlteracion2OD = "N" Then
                                texto_Provisional = "Discos ópticos no asimétricos"
                            ElseIf oCaso.sAlteracion2OD = "N/A" Then
                                texto_Provisional = ""
                            End If
                            alto_F = alto_F - 20
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ct.SetSimpleColumn(New Phrase(texto_Provisional, helv20), 42, alto_F + 15 + despla2, 300, 142, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'Alteración3OD
                            texto_Provisional = ""
                            If oCaso.sAlteracion3OD = "S" Then
                                texto_Provisional = "Signos de arterioesclerosis retinal"
                            ElseIf oCaso.sAlteracion3OD = "N" Then
                                texto_Provisional = "Sin signos de arterioesclerosis retinal"
                            ElseIf oCaso.sAlteracion3OD = "N/A" Then
                                texto_Provisional = ""
                            End If
                            alto_F = alto_F - 20
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ' This column's right edge is 300 + 52 = 352, wider than the 300 used
                            ' by the other right-eye alteration rows.
                            ct.SetSimpleColumn(New Phrase(texto_Provisional, helv20), 42, alto_F + 15 + despla2, 300 + despla2, 142, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'Alteración4OD
                            texto_Provisional = ""
                            If oCaso.sAlteracion4OD = "S" Then
                                texto_Provisional = "Irregularidad epitelio pigmentario de la retina macular."
                            ElseIf oCaso.sAlteracion4OD = "N" Then
                                texto_Provisional = "Sin irregularidad epitelio pigmentario de la retina macular."
                            ElseIf oCaso.sAlteracion4OD = "N/A" Then
                                texto_Provisional = ""
                            End If
                            alto_F = alto_F - 20
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ct.SetSimpleColumn(New Phrase(texto_Provisional, helv20), 42, alto_F + 15 + despla2, 305, 142, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'Otros Hallazgos OD
                            If ("" & oCaso.sOtrosHallazgosOD).Trim <> "" Then
                                texto_Provisional = ("" & oCaso.sOtrosHallazgosOD).Trim
                            Else
                                texto_Provisional = ""
                            End If
                            alto_F = alto_F - 20
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ct.SetSimpleColumn(New Phrase(texto_Provisional, helv20), 42, alto_F + 13 + despla2, 300, 142, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()


                            'Fin de la cadena de texto
                            over.EndText()

                        ElseIf i = 4 Then
                            'cuarta hoja
                            Try
                                ' The signature is drawn before the page template, so the template
                                ' is painted over it, and the signature shows only through areas
                                ' the template leaves unpainted. Any failure, including a missing
                                ' file, is swallowed and page 4 is produced without it.
                                Dim oImagenFirmaOftalmoleg As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(Utilidades.FolderAlroza & "\FirmaOftalmoleg.JPG")

                                oImagenFirmaOftalmoleg.BorderWidth = 0
                                Dim rectangulo As New iTextSharp.text.Rectangle(50, 100, 250, 400)

                                ' ScaleToFit keeps proportions, so a 500 by 200 signature becomes
                                ' 250 by 100 points, with its lower-left corner at (250, 200).
                                oImagenFirmaOftalmoleg.ScaleToFit(250, 250)
                                oImagenFirmaOftalmoleg.Alignment = iTextSharp.text.Image.ALIGN_RIGHT

                                oImagenFirmaOftalmoleg.SetAbsolutePosition(250, 200)
                                over.AddImage(oImagenFirmaOftalmoleg)
                            Catch ex As Exception

                            End Try

                            over.AddTemplate(page, 0, 0)

                            'Se escribe la cadena de texto
                            over.BeginText()
                            texto_Provisional = ""

                            ' Page 4 has no despla2 offset. OCT rows start at alto_F 617 and print
                            ' their first line before alto_F is lowered, so tops are 632, 612,
                            ' 592, 572 and 552. The left eye is at x 315 and the right eye at x
                            ' 42.
                            Dim alto_F As Integer = 617


                            'OCT1OI
                            If oCaso.sOCT1OI = "S" Then
                                texto_Provisional = "Se observa alteración prerretiniana"

                            ElseIf oCaso.sOCT1OI = "N" Then
                                texto_Provisional = "No se observa alteración prerretiniana"

                            ElseIf oCaso.sOCT1OI = "N/A" Then
                                texto_Provisional = ""
                            End If
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ct.SetSimpleColumn(New Phrase(texto_Provisional, helv20), 315, alto_F + 15, 570, 142, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'OCT2OI
                            texto_Provisional = ""
                            If oCaso.sOCT2OI = "S" Then
                                texto_Provisional = "Se observa alteración epirretiniana"
                            ElseIf oCaso.sOCT2OI = "N" Then
                                texto_Provisional = "No se observa alteración epirretiniana"
                            ElseIf oCaso.sOCT2OI = "N/A" Then
                                texto_Provisional = ""
                            End If
                            alto_F = alto_F - 20
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ct.SetSimpleColumn(New Phrase(texto_Provisional, helv20), 315, alto_F + 15, 570, 142, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'OCT3OI
                            texto_Provisional = ""
                            If oCaso.sOCT3OI = "S" Then
                                texto_Provisional = "Se observa alteración intrarretiniana"
                            ElseIf oCaso.sOCT3OI = "N" Then
                                texto_Provisional = "No se observa alteración intrarretiniana"
                            ElseIf oCaso.sOCT3OI = "N/A" Then
                                texto_Provisional = ""
                            End If
                            alto_F = alto_F - 20
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ct.SetSimpleColumn(New Phrase(texto_Provisional, helv20), 315, alto_F + 15, 570, 142, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'OCT4OI
                            texto_Provisional = ""
                            If oCaso.sOCT4OI = "S" Then
                                texto_Provisional = "Se observa alteración subretiniana."
                            ElseIf oCaso.sOCT4OI = "N" Then
                                texto_Provisional = "No se observa alteración subretiniana."
                            ElseIf oCaso.sOCT4OI = "N/A" Then
                                texto_Provisional = ""
                            End If
                            alto_F = alto_F - 20
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ' The subretinal sentence gets a right edge of 590 instead of 570,
                            ' like the macular line on page 3.
                            ct.SetSimpleColumn(New Phrase(texto_Provisional, helv20), 315, alto_F + 15, 590, 142, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'OCT5OI
                            texto_Provisional = ""
                            If oCaso.sOCT5OI = "S" Then
                                texto_Provisional = "Se observa alteración subEPR."
                            ElseIf oCaso.sOCT5OI = "N" Then
                                texto_Provisional = "No se observa alteración subEPR."
                            ElseIf oCaso.sOCT5OI = "N/A" Then
                                texto_Provisional = ""
                            End If
                            alto_F = alto_F - 20
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ct.SetSimpleColumn(New Phrase(texto_Provisional, helv20), 315, alto_F + 15, 590, 142, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'ObservacionesOCTOI
                            texto_Provisional = ""
                            If ("" & oCaso.sOtrosOCTOI).Trim <> "" Then
                                texto_Provisional = ("" & oCaso.sOtrosOCTOI).Trim
                            Else
                                texto_Provisional = ""
                            End If
                            ' The observations row drops 22 instead of 20, so its top is 617 - 80
                            ' - 22 + 15 = 530.
                            alto_F = alto_F - 22
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ct.SetSimpleColumn(New Phrase(texto_Provisional, helv20), 315, alto_F + 15, 570, 142, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)

                            ct.Go()

                            'OCT1OD
                            alto_F = 617
                            texto_Provisional = ""
                            If oCaso.sOCT1OD = "S" Then
                                texto_Provisional = "Se observa alteración prerretiniana"

                            ElseIf oCaso.sOCT1OD = "N" Then
                                texto_Provisional = "No se observa alteración prerretiniana"

                            ElseIf oCaso.sOCT1OD = "N/A" Then
                                texto_Provisional = ""
                            End If

                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ct.SetSimpleColumn(New Phrase(texto_Provisional, helv20), 42, alto_F + 15, 300, 142, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'OCT2OD
                            texto_Provisional = ""
                            If oCaso.sOCT2OD = "S" Then
                                texto_Provisional = "Se observa alteración epirretiniana"
                            ElseIf oCaso.sOCT2OD = "N" Then
                                texto_Provisional = "No se observa alteración epirretiniana"
                            ElseIf oCaso.sOCT2OD = "N/A" Then
                                texto_Provisional = ""
                            End If
                            alto_F = alto_F - 20
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ct.SetSimpleColumn(New Phrase(texto_Provisional, helv20), 42, alto_F + 15, 300, 142, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'OCT3OD
                            texto_Provisional = ""
                            If oCaso.sOCT3OD = "S" Then
                                texto_Provisional = "Se observa alteración intrarretiniana"
                            ElseIf oCaso.sOCT3OD = "N" Then
                                texto_Provisional = "No se observa alteración intrarretiniana"
                            ElseIf oCaso.sOCT3OD = "N/A" Then
                                texto_Provisional = ""
                            End If
                            alto_F = alto_F - 20
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ct.SetSimpleColumn(New Phrase(texto_Provisional, helv20), 42, alto_F + 15, 300, 142, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'OCT4OD
                            texto_Provisional = ""
                            If oCaso.sOCT4OD = "S" Then
                                texto_Provisional = "Se observa alteración subrretiniana."
                            ElseIf oCaso.sOCT4OD = "N" Then
                                texto_Provisional = "No se observa alteración subrretiniana."
                            ElseIf oCaso.sOCT4OD = "N/A" Then
                                texto_Provisional = ""
                            End If
                            alto_F = alto_F - 20
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ct.SetSimpleColumn(New Phrase(texto_Provisional, helv20), 42, alto_F + 15, 300, 142, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)

                            ct.Go()

                            'OCT5OD
                            texto_Provisional = ""
                            If oCaso.sOCT5OD = "S" Then
                                texto_Provisional = "Se observa alteración subEPR."
                            ElseIf oCaso.sOCT5OD = "N" Then
                                texto_Provisional = "No se observa alteración subEPR."
                            ElseIf oCaso.sOCT5OD = "N/A" Then
                                texto_Provisional = ""
                            End If
                            alto_F = alto_F - 20
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ct.SetSimpleColumn(New Phrase(texto_Provisional, helv20), 42, alto_F + 15, 300, 142, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'ObservacionesOCTOD
                            texto_Provisional = ""
                            If ("" & oCaso.sOtrosOCTOD).Trim <> "" Then
                                texto_Provisional = ("" & oCaso.sOtrosOCTOD).Trim
                            Else
                                texto_Provisional = ""
                            End If
                            alto_F = alto_F - 22
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ct.SetSimpleColumn(New Phrase(texto_Provisional, helv20), 42, alto_F + 15, 300, 142, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)

                            ct.Go()

                            'Otras Recomendaciones
                            Dim Desplaza3 As Integer = -215

                            ' Each recommendation flag set to "S" appends its fixed sentence and a
                            ' line break, in the order 1 to 4. Free text is appended last,
                            ' untrimmed, when it is not blank. Flags 2 and 4 with no free text
                            ' give two lines. The column starts at x 55 with its top at 625 - 215
                            ' = 410 and bottom 142, room for about 17 lines.
                            Dim imprimeRecomendaciones As String = ""
                            If oCaso.sRecomendacion1 = "S" Then
                                imprimeRecomendaciones += "Se recomienda visita a su oftalmólogo con carácter de urgencia." & vbNewLine
                            End If
                            If oCaso.sRecomendacion2 = "S" Then
                                imprimeRecomendaciones += "Se recomienda control rutinario con su oftalmólogo." & vbNewLine
                            End If
                            If oCaso.sRecomendacion3 = "S" Then
                                imprimeRecomendaciones += "Se recomienda control preferente por su oftalmólogo." & vbNewLine
                            End If
                            If oCaso.sRecomendacion4 = "S" Then
                                imprimeRecomendaciones += "Se recomienda control anual de la presión intraocular y fondo de ojo." & vbNewLine
                            End If
                            If ("" & oCaso.sOtrasRecomendaciones).Trim <> "" Then
                                imprimeRecomendaciones += oCaso.sOtrasRecomendaciones
                            End If
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ct.SetSimpleColumn(New Phrase(imprimeRecomendaciones, helv20), 55, 625 + Desplaza3, 570, 142, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'FIRMA 1
                            Dim despla4 As Integer = 100

                            'Nombre Centro
                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ' The centre line depends on the client code in the loaded model:
                            ' three groups of codes each pick a fixed text, and any other code
                            ' leaves the line empty. The column top is 477 - 215 + 35 = 297. If
                            ' Model or Cliente is Nothing, this access throws and, with no
                            ' handler, leaves the function.
                            If Me.Model.Cliente.CLIENTESAP = "0000018116" Then
                                texto_Provisional = "Asistencia Oftalmológica, dedicado al estudio, diagnóstico y tratamiento de todas las enfermedades oculares."
                            ElseIf Me.Model.Cliente.CLIENTESAP = "0000015651" Or Me.Model.Cliente.CLIENTESAP = "0000018651" Then
                                texto_Provisional = "Centro de Visión Norte"
                            ElseIf Me.Model.Cliente.CLIENTESAP = "0000018762" Or Me.Model.Cliente.CLIENTESAP = "0000018929" Then
                                texto_Provisional = "MIRADA-SUR"
                            Else
                                texto_Provisional = ""
                            End If

                            ct.SetSimpleColumn(New Phrase(texto_Provisional, helv20), 219, 477 + Desplaza3 + 35, 745, 177, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'Dr/Dra
                            Desplaza3 = -176

                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ' Desplaza3 is now -176, so the practitioner's name has its top at 445
                            ' - 176 + 1 = 270 from x 166, and the registration number below has
                            ' its top at 418 - 176 + 2 = 244 from x 100.
                            ct.SetSimpleColumn(New Phrase("" & oCaso.sNombreFacultativo, helv20), 166, 445 + Desplaza3 + 1, 566, 143, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            ct = New iTextSharp.text.pdf.ColumnText(over)
                            ct.SetSimpleColumn(New Phrase("" & oCaso.sNumeroColegiado, helv20), 100, 418 + Desplaza3 + 2, 570, 202, 15, iTextSharp.text.Element.ALIGN_LEFT Or iTextSharp.text.Element.ALIGN_BOTTOM)
                            ct.Go()

                            'Fin de la cadena de texto
                            over.EndText()

                        End If
                    Next i

                    'Se cierra el documento y el writer
                    document.Close()
                    ' document.Close finishes the PDF through the writer listening to it; this
                    ' must happen before the Using blocks dispose the output stream.
                    writer.Close()
                End Using
            End Using

            ' Reached only when no image failure ended the function early, so the value returned
            ' here is True.
            Return bRetorno

        End Function

#End Region

    End Class
End Namespace
