' Prints case reports by loading a layout XML into a keyed collection of drawable objects, filling
' those objects from the current case and image list, and drawing them through a PrintDocument.
' procesoDeLaTarea picks a SQLite or Sybase connection from the task settings, reads pending rows
' (prefix and layout path) and passes them to procesaListaPrefijos as one 'prefix#path;' string.
' procesaExpediente does the same for a single record number and sends it to a named printer. For
' each entry, ProcesaXML writes the signature images from the database and builds mlayout.
' AdjudicaValoresCaso then sets label texts from oCaso and image paths from ListaImagenesImprimir,
' and Print raises PrintPage, which draws mlayout. These steps must run in that order because they
' share the mlayout, db and printDocument1 fields.
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.IO
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Text
Imports System.Xml
Imports Cylarel.Midetec.AlroZaModels
Imports Cylarel.Midetec.ClassLibraryAlroza

Public Class clsTarea_CreaPDF
    Inherits clsTarea_Generica
    Private _oConexion As SQLite.SQLiteConnection = Nothing
    ''' <summary>
    ''' Layout built by ProcesaXML and keyed by object Name. AdjudicaValoresCaso edits its objects
    ''' in place and printDocument1_PrintPage draws them, so it only ever holds the most recent
    ''' layout.
    ''' </summary>
    Dim mlayout As Collection
    ''' <summary>
    ''' Connection chosen and opened in procesoDeLaTarea, and nothing else here assigns it.
    ''' creaFicherosFirmas queries through it, and each clsReportObject_ReportBox built in
    ''' ProcesaXML receives it.
    ''' </summary>
    Dim db As iBD_Basico

    ''' <summary>
    ''' Declared WithEvents so that Print raises PrintPage on the handler below. The one instance is
    ''' reused, so the printer name and page range set in procesaExpediente stay in force for later
    ''' prints.
    ''' </summary>
    Private WithEvents printDocument1 As New System.Drawing.Printing.PrintDocument
    ''' <summary>
    ''' Case whose fields fill the labels in AdjudicaValoresCaso. It must be set before printing
    ''' whenever the layout holds any of those labels.
    ''' </summary>
    Public Property oCaso As EntidadesAlroza.clsCASOMedCare

    ''' <summary>
    ''' Never returns Nothing: a read after a Nothing assignment creates a fresh empty list.
    ''' AdjudicaValoresCaso takes item 0 for ImagenRetinografiaOD and item 1 for
    ''' ImagenRetinografiaOI.
    ''' </summary>
    Public Property ListaImagenesImprimir As List(Of String)
        Get
            If _ListaImagenesImprimir Is Nothing Then
                _ListaImagenesImprimir = New List(Of String)
            End If
            Return _ListaImagenesImprimir
        End Get
        Set(ByVal value As List(Of String))
            _ListaImagenesImprimir = value
        End Set
    End Property
    Private _ListaImagenesImprimir As List(Of String)
    ''' <summary>
    ''' Runs one pass of the task. It returns True when it gets through, even if the connection
    ''' fails or no rows are pending. It returns False only when an exception reaches the Catch,
    ''' which logs the message.
    ''' </summary>
    Protected Overrides Function procesoDeLaTarea() As Boolean
        Dim tipoDB As String = MiConfiguracion.getTaskValue(taskName, "", "tipoDB", "SQLITE")
        Dim sConexionDBPacientes As String = ""
        ' Only rows with Status 0 are read. PrefijoFichero and RutaXML are joined below into the
        ' string that procesaListaPrefijos parses.
        Dim sSelect As String = "SELECT PrefijoFichero, RutaXML from ImpresionAlbaranes where Status=0;"
        Dim sContenidoListaPrefijos As String

        Try
            ''---------------------------
            'inicializamos BD
            Select Case UCase(tipoDB)
                Case "SQLITE"
                    sConexionDBPacientes = MiConfiguracion.getTaskValue(taskName, "", "ConexionSQLite", "")
                    db = New BD_Basico_SQL(sConexionDBPacientes)
                    logger.addLogEntry(iLogger3Vistas.ePrioridad.eEntradaLog, Me.taskName & ": bd tipo SQLite")
                Case "SYBASE"
                    sConexionDBPacientes = MiConfiguracion.getTaskValue(taskName, "", "ConexionSybase", "")
                    db = New BD_Basico_Sybase(sConexionDBPacientes)
                    logger.addLogEntry(iLogger3Vistas.ePrioridad.eEntradaLog, Me.taskName & ": bd tipo Sybase")
                ' Unknown or empty types fall back to SQLite, with the same setting and log text
                ' as the SQLITE case.
                Case Else
                    sConexionDBPacientes = MiConfiguracion.getTaskValue(taskName, "", "ConexionSQLite", "")
                    db = New BD_Basico_SQL(sConexionDBPacientes)
                    logger.addLogEntry(iLogger3Vistas.ePrioridad.eEntradaLog, Me.taskName & ": bd tipo SQLite")
            End Select
            ''--------

            If db.Conectar >= 0 Then
                ' Runs only when Conectar returns zero or more. A negative result skips the query
                ' but the method still returns True.
                Dim dtListaImputar As DataTable = db.ejecutaConsulta(sSelect)

                sContenidoListaPrefijos = ""
                For Each lFila As DataRow In dtListaImputar.AsEnumerable
                    ' Each row adds 'prefix#path;', so two rows give 'A#p1;B#p2;'. A '#' or ';'
                    ' inside either column would shift the split in procesaListaPrefijos.
                    sContenidoListaPrefijos = sContenidoListaPrefijos & (lFila.Item("PrefijoFichero").ToString & "#" & lFila.Item("RutaXML") & ";")
                Next
                ' An empty result leaves the string empty, and nothing is printed.
                If sContenidoListaPrefijos <> "" Then
                    logger.addLogEntry(iLogger3Vistas.ePrioridad.eEntradaLog, "Procesando lista de prefijos")
                    procesaListaPrefijos(sContenidoListaPrefijos)
                End If

            End If
            ' The connection is closed on both the normal path and the error path before
            ' returning.
            db.Cerrar()
            Return True

        Catch ex As Exception
            logger.addLogEntry(iLogger3Vistas.ePrioridad.eError, ex.Message)
            db.Cerrar()
            Return False

        End Try
    End Function
    ''' <summary>
    ''' Parses 'prefix#path;' entries and prints one report per entry. Errors inside an entry are
    ''' swallowed, so the rest of the list still prints.
    ''' </summary>
    Public Sub procesaListaPrefijos(ByVal listaPrefijos As String)
        Dim sOT As String = ""
        Dim rutaXmlLayout As String = ""
        For Each prefijo As String In Split(listaPrefijos, ";")
            Try
                ' The trailing ';' yields a final empty entry: sOT becomes empty, reading item 1
                ' throws, and the check below skips the entry. An entry with no '#' sets sOT but
                ' keeps rutaXmlLayout from the previous entry, because the throw comes after sOT
                ' is assigned.
                sOT = Split(prefijo, "#")(0)
                rutaXmlLayout = Split(prefijo, "#")(1)
            Catch ex As Exception

            End Try
            If Trim(sOT) <> "" Then
                Try
                    ' Order matters: ProcesaXML rebuilds mlayout, AdjudicaValoresCaso fills it,
                    ' and Print then draws it through printDocument1_PrintPage.
                    ProcesaXML(sOT, rutaXmlLayout)
                    AdjudicaValoresCaso()
                    ' The job name is the prefix plus an underscore, so prefix A123 gives 'A123_'.
                    printDocument1.DocumentName = sOT & "_"
                    printDocument1.Print()
                Catch ex As Exception

                End Try
            End If
        Next
    End Sub
    ''' <summary>
    ''' Prints one record with the given layout, naming the job after the record number and sending
    ''' it to the printer named below. Any error is swallowed, and nothing signals failure to the
    ''' caller.
    ''' </summary>
    Public Sub procesaExpediente(ByVal sExpediente As String, sRutaXML As String)
        '' Proceso para generar un pdf en servidor

        Dim sOT As String = ""
        Dim rutaXmlLayout As String = ""
        If Trim(sExpediente) <> "" Then
            Try
                ProcesaXML(sExpediente, sRutaXML)
                AdjudicaValoresCaso()
                printDocument1.DocumentName = sExpediente
                ' Both settings stay on printDocument1 after this call, so later prints from
                ' procesaListaPrefijos go to the same printer with the same page limit.
                printDocument1.PrinterSettings.ToPage = 1
                printDocument1.PrinterSettings.PrinterName = "PDFCreator"
                printDocument1.Print()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Sets each layout object's content from oCaso and ListaImagenesImprimir. The objects are late
    ''' bound, so a missing member fails only at run time. Any exception reaches the caller's Catch,
    ''' which skips the print.
    ''' </summary>
    Private Function AdjudicaValoresCaso()
        Dim sObjName As String
        For Each ReportObject In mlayout
            If ReportObject.TipoObjeto = "ReportBox" Then
                ' Only boxes with a non-empty label get a value. Names are compared in upper case,
                ' so layout names match regardless of case.
                If ReportObject.Value.Label <> "" Then
                    sObjName = ReportObject.Name.toUpper
                    Dim theSearchedAndFoundName As String = sObjName.ToUpper
                    Select Case theSearchedAndFoundName
                        Case "lblHistoriaClinica".ToUpper
                            ReportObject.Value.Text = oCaso.sCODIGO_EXPEDIENTE
                        Case "lblFechaInforme".ToUpper
                            ' Day with two digits, month without a leading zero and a four-digit
                            ' year, taken from the local clock when the page is filled.
                            ReportObject.Value.Text = Format(Now, "dd-M-yyyy")
                        Case "lblResultado1_OD".ToUpper
                            ' S maps to SI, N to NO, and N/A to itself. Any other value, Nothing
                            ' included, leaves the text the box already had. The same mapping
                            ' repeats for the seven other result labels below.
                            If oCaso.sResultado1OD = "S" Then
                                ReportObject.Value.Text = "SI"
                            ElseIf oCaso.sResultado1OD = "N" Then
                                ReportObject.Value.Text = "NO"
                            ElseIf oCaso.sResultado1OD = "N/A" Then
                                ReportObject.Value.Text = "N/A"
                            End If
                        Case "lblResultado1_OI".ToUpper
                            If oCaso.sResultado1OI = "S" Then
                                ReportObject.Value.Text = "SI"
                            ElseIf oCaso.sResultado1OI = "N" Then
                                ReportObject.Value.Text = "NO"
                            ElseIf oCaso.sResultado1OI = "N/A" Then
                                ReportObject.Value.Text = "N/A"
                            End If
                        Case "lblResultado2_OD".ToUpper
                            If oCaso.sResultado2OD = "S" Then
                                ReportObject.Value.Text = "SI"
                            ElseIf oCaso.sResultado2OD = "N" Then
                                ReportObject.Value.Text = "NO"
                            ElseIf oCaso.sResultado2OD = "N/A" Then
                                ReportObject.Value.Text = "N/A"
                            End If
                        Case "lblResultado2_OI".ToUpper
                            If oCaso.sResultado2OI = "S" Then
                                ReportObject.Value.Text = "SI"
                            ElseIf oCaso.sResultado2OI = "N" Then
                                ReportObject.Value.Text = "NO"
                            ElseIf oCaso.sResultado2OI = "N/A" Then
                                ReportObject.Value.Text = "N/A"
                            End If
                        Case "lblResultado3_OD".ToUpper
                            If oCaso.sResultado3OD = "S" Then
                                ReportObject.Value.Text = "SI"
                            ElseIf oCaso.sResultado3OD = "N" Then
                                ReportObject.Value.Text = "NO"
                            ElseIf oCaso.sResultado3OD = "N/A" Then
                                ReportObject.Value.Text = "N/A"
                            End If
                        Case "lblResultado3_OI".ToUpper
                            If oCaso.sResultado3OI = "S" Then
                                ReportObject.Value.Text = "SI"
                            ElseIf oCaso.sResultado3OI = "N" Then
                                ReportObject.Value.Text = "NO"
                            ElseIf oCaso.sResultado3OI = "N/A" Then
                                ReportObject.Value.Text = "N/A"
                            End If
                        Case "lblResultado4_OD".ToUpper
                            If oCaso.sResultado4OD = "S" Then
                                ReportObject.Value.Text = "SI"
                            ElseIf oCaso.sResultado4OD = "N" Then
                                ReportObject.Value.Text = "NO"
                            ElseIf oCaso.sResultado4OD = "N/A" Then
                                ReportObject.Value.Text = "N/A"
                            End If
                        Case "lblResultado4_OI".ToUpper
                            If oCaso.sResultado4OI = "S" Then
                                ReportObject.Value.Text = "SI"
                            ElseIf oCaso.sResultado4OI = "N" Then
                                ReportObject.Value.Text = "NO"
                            ElseIf oCaso.sResultado4OI = "N/A" Then
                                ReportObject.Value.Text = "N/A"
                            End If
                        Case "lblOtrosHallazgosOD".ToUpper
                            ReportObject.Value.Text = oCaso.sOtrosHallazgosOD
                        Case "lblOtrosHallazgosOI".ToUpper
                            ReportObject.Value.Text = oCaso.sOtrosHallazgosOI


                        Case "lblRecomendaciones".ToUpper
                            ReportObject.Value.Text = oCaso.sRecomendaciones
                        Case "lblNombreFacultativo".ToUpper
                            ReportObject.Value.Text = oCaso.sNombreFacultativo
                        Case "lblColegiado".ToUpper
                            ReportObject.Value.Text = oCaso.sNumeroColegiado


                    End Select
                End If
            ElseIf ReportObject.TipoObjeto = "ReportImage" Then
                sObjName = ReportObject.Name.toUpper
                Dim theSearchedAndFoundNameImage As String = sObjName.ToUpper
                Select Case theSearchedAndFoundNameImage
                    Case "ImagenRetinografiaOD".ToUpper
                        ' ElementAt throws when the list lacks the index, and the caller's Catch
                        ' then skips printing this record. The path set here replaces the
                        ' Imagenes-folder path that ProcesaXML gave this image.
                        ReportObject.bmpPath = ListaImagenesImprimir.ElementAt(0)

                    Case "ImagenRetinografiaOI".ToUpper
                        ReportObject.bmpPath = ListaImagenesImprimir.ElementAt(1)

                    Case "LogoOftalmologo".ToUpper
                        ' Fixed logo file in the FolderAlroza folder. It overrides the path
                        ' ProcesaXML gave this image.
                        ReportObject.bmpPath = Cylarel.Midetec.Aplicacion.Modulos.Utilidades.FolderAlroza & "\LogoLorsaRex.JPG"

                End Select
            End If
        Next
    End Function
    ''' <summary>
    ''' Writes the client and technician signature images for an OT from ALBARANES_FIRMAS rows that
    ''' hold base64 data. It always returns 0.
    ''' </summary>
    Private Function creaFicherosFirmas(OT As String, rutaFirmaCliente As String, rutaFirmaTecnico As String) As Integer
        ' Quotes in OT are doubled so the value stays a single SQL string literal.
        Dim rCapturaFirmas As String = "SELECT * FROM ALBARANES_FIRMAS Where ot='" & Replace(OT, "'", "''") & "' order by FechaRegistro asc;"
        Dim dtFirmas As DataTable = db.ejecutaConsulta(rCapturaFirmas)
        Try
            ' Old files are deleted first, so a signer with no row leaves no image from an earlier
            ' run on disk. File.Delete does not throw for a missing file.
            System.IO.File.Delete(rutaFirmaCliente)
            System.IO.File.Delete(rutaFirmaTecnico)
        Catch ex As Exception

        End Try
        Dim strImg As String
        ' Rows come oldest first and each write replaces the file, so the latest row per signer
        ' wins.
        For Each lFila As DataRow In dtFirmas.AsEnumerable
            Try
                strImg = lFila.Item("FirmaBase64").ToString
                ' Firmador is matched case-insensitively, and other values are ignored. A row with
                ' bad base64 is skipped by the Catch.
                Select Case UCase(lFila.Item("Firmador").ToString)
                    Case UCase("Tecnico")
                        IO.File.WriteAllBytes(rutaFirmaTecnico, System.Convert.FromBase64String(strImg))
                    Case UCase("Cliente")
                        IO.File.WriteAllBytes(rutaFirmaCliente, System.Convert.FromBase64String(strImg))
                End Select
            Catch ex As Exception
                strImg = ""
            End Try
        Next


        Return 0
    End Function
    ''' <summary>
    ''' Loads the layout XML into a new mlayout and returns OT, or an empty string when no path is
    ''' given. Signature files are written first so the signature images can point at them.
    ''' </summary>
    Private Function ProcesaXML(ByVal OT As String, ByVal rutalayout As String) As String
        Dim mPoint As New PointF(10, 10)
        Dim ReportBox As clsReportObject_ReportBox
        Dim ReportImage As clsReport_ReportImage
        Dim xmlr As XmlTextReader = Nothing
        Dim estadoSimulacion As Integer
        Dim sOTMostrada As String = ""
        Dim ficheroLog As New AlroZa_Real.MensajeLog
        ' Signature files sit in a fixed folder and are named after the OT, so OT 'A1' gives
        ' 'A1.FirmaCliente.bmp'. The same paths go to creaFicherosFirmas and to the signature
        ' images below.
        Dim rutaFirmaCliente As String = "C:\Inetpub\wwwroot\CylarelBE_iAlbaran\Albaranes\" & OT & ".FirmaCliente.bmp"
        Dim rutaFirmaTecnico As String = "C:\Inetpub\wwwroot\CylarelBE_iAlbaran\Albaranes\" & OT & ".FirmaTecnico.bmp"
        Try
            ficheroLog.ThrowInternalExceptions = True
            ' Log setup problems, such as a missing LogMensajes setting, are ignored so the layout
            ' still loads.
            ficheroLog.Path = "" & System.Configuration.ConfigurationSettings.AppSettings("LogMensajes")
        Catch ex As Exception

        End Try

        Try
            ficheroLog.WriteLog(Now & vbTab & "rutalayout: " & rutalayout)
            sOTMostrada = OT
            Try
                ' A failure while writing signatures is swallowed, and printing goes on with
                ' whatever files exist.
                estadoSimulacion = creaFicherosFirmas(OT, rutaFirmaCliente, rutaFirmaTecnico)

            Catch ex As Exception

            End Try

            If rutalayout <> "" Then
                xmlr = New XmlTextReader(rutalayout)
            Else
                ' With no layout mlayout is emptied, as before the first call, so the caller's
                ' AdjudicaValoresCaso fails and nothing is printed, not the previous call's layout.
                mlayout = Nothing
                Return ""
            End If

            ' Replaced before reading, so objects from the previous layout never carry over.
            mlayout = New Collection
            Do While (xmlr.Read())
                ' MoveToContent skips whitespace, comments and processing instructions, so the
                ' element test sees content nodes.
                xmlr.MoveToContent()
                If xmlr.NodeType = XmlNodeType.Element And UCase(xmlr.Name) = UCase("ReportObject") Then


                    ' Only TReportBox and TReportImage objects are built. TReportShape,
                    ' TReportBarcodeBox and unknown types are read past and never drawn.
                    Select Case UCase(xmlr.Item("ReportObjectType"))
                        Case UCase("TReportShape")
                        Case UCase("TReportBox")
                            ReportBox = New clsReportObject_ReportBox(xmlr, db, OT)
                            ' Every object gets the same offset of (10, 10).
                            ReportBox.offset = mPoint
                            If Not ReportBox.Name Is Nothing Then
                                ' The Collection is keyed by Name. A repeated Name throws, and the
                                ' outer Catch passes the error on so that nothing is printed.
                                mlayout.Add(ReportBox, ReportBox.Name)
                                ficheroLog.WriteLog(Now & vbTab & "añade reportBox: " & ReportBox.Name)
                            End If
                        Case UCase("TReportBarcodeBox")
                        Case UCase("TReportImage")
                            ReportImage = New clsReport_ReportImage(xmlr)

                            ReportImage.offset = mPoint
                            If Not ReportImage.Name Is Nothing Then
                                ' The two signature names, matched case-insensitively, point at
                                ' the files written by creaFicherosFirmas. Any other name maps to
                                ' an Imagenes subfolder beside the layout file, so layout
                                ' C:\L\a.xml with name logo.jpg gives C:\L\Imagenes\logo.jpg.
                                Select Case UCase(ReportImage.Name)
                                    Case "TRI_FIRMACLIENTE"
                                        ReportImage.BMPPath = rutaFirmaCliente
                                    Case "TRI_FIRMATECNICO"
                                        ReportImage.BMPPath = rutaFirmaTecnico
                                    Case Else
                                        ReportImage.BMPPath = IO.Path.Combine(IO.Path.GetDirectoryName(rutalayout), "Imagenes\" & ReportImage.Name)
                                End Select
                                ' Images are keyed the same way as boxes: an image without a Name
                                ' is dropped, and a repeated Name throws.
                                mlayout.Add(ReportImage, ReportImage.Name)
                            End If

                    End Select
                End If
            Loop
            xmlr.Close()

        Catch ex As Exception
            Throw
        Finally
            ' Closes the reader on every path, including when the Catch rethrows.
            If xmlr IsNot Nothing Then xmlr.Close()
        End Try
        ' The caller gets the OT back on success. An empty string means there was no layout path;
        ' errors are passed on to the caller.
        Return sOTMostrada
    End Function
    ''' <summary>
    ''' Hidden so that every instance gets a task name.
    ''' </summary>
    Private Sub New()
    End Sub
    Public Sub New(ByVal nombre As String)

        ' taskName is the key for the configuration lookups and the prefix of log entries in
        ' procesoDeLaTarea.
        Me.taskName = nombre
    End Sub
    ''' <summary>
    ''' Draws the whole mlayout on one page. HasMorePages stays False, so each Print call produces a
    ''' single page.
    ''' </summary>
    Private Sub printDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles printDocument1.PrintPage


        Dim dibujador As New clsImagen_Graphics
        Dim sTypeReportBox As String = "REPORTBOX"
        Dim ficheroLog As New AlroZa_Real.MensajeLog
        ' Millimetres become the page unit, so coordinates passed to the Graphics are read in
        ' millimetres.
        e.Graphics.PageUnit = GraphicsUnit.Millimeter
        dibujador.mGraphics = e.Graphics
        ' Each entry is cast to clsDrawObject and drawn in the order it was added to mlayout,
        ' which is its order in the layout XML. Later objects therefore paint over earlier ones.
        For Each dibujable As clsDrawObject In mlayout

            If (UCase(dibujable.tipoObjeto) <> sTypeReportBox) Then
            Else
            End If
            ficheroLog.WriteLog(Now & vbTab & "Printing: " & dibujable.tipoObjeto.ToString)

            dibujable.Draw(dibujador)
        Next

    End Sub
End Class
