' A WPF user control that builds an eye-care case, packs its image files into one gzip package and
' sends both to a web service. There are two ways to get a package. Loading a folder packs that
' folder as it is. Starting from scratch copies each added image into a timestamped temp folder,
' together with PatientData.csv, DataFileList.CSV and one XML file per image, and then packs that
' folder. comprimeixDirectory fills sResumenFicheros with byte-count and relative-name line pairs,
' and btnAceptar_Click sends that list with the package bytes. DescomprimeixFitxers reverses the
' format and uses LeeBloqueCompleto and RutaDentroDeCarpeta. Long operations show a wait dialog on
' a separate STA thread.
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.PresentationControls
Imports Cylarel.Midetec.Aplicacion.ViewModel
Imports Cylarel.Midetec.Aplicacion.ValriRia
Imports Cylarel.Midetec.Aplicacion.Servicios
Imports System.IO
Imports System.Data.SqlClient
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports System.IO.Compression
Imports System.Threading
Imports System.Globalization
Imports Cylarel.Midetec.Aplicacion.View.Comun
Imports System.Windows.Media.Imaging
Imports System.Text
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media


Namespace View.LorsaRex
    ''' <summary>
    ''' DataContext is typed Object, so every member reached through it (micaso, ListaImagenes,
    ''' redimensionaImagen and the rest) is bound late, at run time, against the
    ''' ViewModelLorsaRexMainView the constructors assign.
    ''' </summary>
    Public Class NuevoCaso
        Inherits UserControl
        ''' <summary>
        ''' Its URL is assigned in the constructors from the URLWebServiceBRIDAVIA setting.
        ''' </summary>
        Dim oWS As New ValriRia.Service1
        ''' <summary>
        ''' Holds the package that btnAceptar_Click reads and sends. In the from-scratch path it
        ''' first holds the temp working folder and is then replaced by the .gz path.
        ''' btnCargarImagenes_Click sets it only after packing succeeds, which is how that method
        ''' detects a packing failure.
        ''' </summary>
        Private sRutaFicherosImagenes As String
        ''' <summary>
        ''' Chooses the branch in btnAceptar_Click. Only btnNuevoCaso_Click sets it to True. Limpiar
        ''' and btnCargarImagenes_Click clear it, so a loaded folder's package is sent unchanged and
        ''' is not rebuilt from added images.
        ''' </summary>
        Dim bCasoDesdeCero As Boolean = False
        ''' <summary>
        ''' The list holds two lines per packed file, the byte count and then the path relative to
        ''' the packed folder's parent, in the same order as the bytes in the gzip stream. Without
        ''' it the receiver cannot split the stream, because the stream has no separators. The image
        ''' dialogs and btnAceptar_Click reset it before each new package.
        ''' </summary>
        Dim sResumenFicheros As String = ""

        ''' <summary>
        ''' Builds a fresh view model and registers it. The web-service URL comes from
        ''' configuration, and the case gets the logged-in client's code once Limpiar has reset it.
        ''' </summary>
        Public Sub New()
            ' Llamada necesaria para el diseñador.
            InitializeComponent()

            ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
            Dim mimodel As New ViewModelLorsaRexMainView
            DataContext = mimodel
            ' RegisterMediator runs before Limpiar. Limpiar and the following lines work through
            ' the view model that has just been assigned.
            DataContext.RegisterMediator()
            DataContext.micaso.sCODIGO_EXPEDIENTE = Cylarel.Midetec.Aplicacion.Resources.Strings.nuevo.ToUpper
            Limpiar()
            Dim url As String = ""
            url = System.Configuration.ConfigurationManager.AppSettings("URLWebServiceBRIDAVIA")
            oWS.Url = url
            ' Set after Limpiar, so the client code is the last value written by the constructor.
            DataContext.micaso.sCODIGO_CLIENTE = ModelLocator.GetInstance.Cliente.CLIENTESAP
        End Sub

        ''' <summary>
        ''' Runs the same setup as the parameterless constructor. The case code is still marked as
        ''' new, because Limpiar sets it.
        ''' </summary>
        Public Sub New(ByVal oCaso As ValriRia.cls_ZES_FO_EXPED)
            ' Llamada necesaria para el diseñador.
            InitializeComponent()

            ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
            Dim mimodel As New ViewModelLorsaRexMainView
            DataContext = mimodel
            DataContext.RegisterMediator()
            Limpiar()
            oWS.Url = System.Configuration.ConfigurationManager.AppSettings("URLWebServiceBRIDAVIA")
            DataContext.micaso.sCODIGO_CLIENTE = ModelLocator.GetInstance.Cliente.CLIENTESAP

        End Sub

        ''' <summary>
        ''' Checks stop at the first missing field and report only that one. Both eyes need visual
        ''' acuity. Clients whose JERARQUIA_L is CYSABEX also need the IOP and its measuring hour
        ''' for both eyes.
        ''' </summary>
        Private Function compruebaDatosObligatorios() As Boolean
            Dim bcorrecto As Boolean = False
            If String.IsNullOrEmpty(Me.txtAVUD.Text) Then
                MsgBox("La Agudeza Visual es obligatoria")
            ElseIf String.IsNullOrEmpty(Me.txtAVUI.Text) Then
                MsgBox("La Agudeza Visual es obligatoria")
            ElseIf String.IsNullOrEmpty(Me.txtMotivoConsulta.Text) Then
                MsgBox("Debe introducir el motivo de la visita")
            ElseIf String.IsNullOrEmpty(Me.txtEdad.Text) Then
                MsgBox("Debe introducir la edad")
            Else
                If (ModelLocator.GetInstance.AreaVenta.datosCliente.JERARQUIA_L = "CYSABEX") Then
                    If (String.IsNullOrEmpty(Me.txtPIOUD.Text) Or (String.IsNullOrEmpty(Me.txtPIOUI.Text))) Then
                        MsgBox("Debe introducir la PIO y la hora de medida.")
                        Return bcorrecto
                    End If
                    If (String.IsNullOrEmpty(Me.txtHoraPIOUD.Text) Or (String.IsNullOrEmpty(Me.txtHoraPIOUI.Text))) Then
                        MsgBox("Debe introducir la hora de medida de la PIO")
                        Return bcorrecto
                    End If

                End If
                bcorrecto = True
            End If

            Return bcorrecto
        End Function

        ''' <summary>
        ''' Allows at most 6 lines each in the comments box and the prior-conditions box, as each
        ''' text box's LineCount reports them. The first box that is over the limit shows its
        ''' message. For example, 7 lines of comments returns False and the prior-conditions box is
        ''' never checked.
        ''' </summary>
        Private Function compruebaTamanoCampos() As Boolean
            Dim bcorrecto As Boolean = False
            If Me.txtComentarios.LineCount > 6 Then
                MsgBox("Solamente puede introducir 6 líneas en los comentarios")
            ElseIf Me.txtCondicionPrevia.LineCount > 6 Then
                MsgBox("Solamente puede introducir 6 líneas en los antecedentes")
            Else
                bcorrecto = True
            End If
            Return bcorrecto
        End Function

        ''' <summary>
        ''' Validates the required fields and builds the case twice: CasoBridavia for the CSV fields
        ''' and oCaso for the service. In the from-scratch path it then builds and packs the working
        ''' folder. It reads the package and the optician logo into byte arrays and calls the
        ''' service while a wait dialog runs. Any step that returns early leaves the screen as it
        ''' was.
        ''' </summary>
        Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
            If Not compruebaDatosObligatorios() Then
                Return
            End If

            ' oCasoNuevo goes in carrying the optician code. After the call its NUM_EXP, CARPETA
            ' and FEC_FIN_PREV are read as the created case. oCaso carries the case data itself.
            Dim oCasoNuevo As New cls_ZES_FO_EXPED, oCaso As New cls_ZES_FO_EXPED

            oCasoNuevo.OPTICO = ModelLocator.GetInstance.Cliente.CLIENTESAP

            ' Keeps "KO" only if the service call throws. After the call, an empty string together
            ' with a positive case number counts as success, and any other text is shown to the
            ' user as it stands.
            Dim ret As String = "KO"
            Dim CasoBridavia As New clsCasoBririNor

            CasoBridavia.sCODIGO_CLIENTE = ModelLocator.GetInstance.Cliente.CLIENTESAP
            Me.DataContext.miCaso.sCODIGO_CLIENTE = ModelLocator.GetInstance.Cliente.CLIENTESAP
            Me.DataContext.miCaso.sNombreOptico = ModelLocator.GetInstance.DatosConfig.DIRECCIONCONTACTO.LASTNAME
            ' In this method the copy is used only to fill the patient CSV: code, age, sex, prior
            ' conditions and comments.
            TraduceCaso(Me.DataContext.miCaso, CasoBridavia)

            Cylarel.Midetec.Aplicacion.Modulos.Utilidades.TraduceCasoAZES_FO_EXPED(Me.DataContext.miCaso, oCaso)

            Dim rutitaComprimia As String = ""
            If Me.bCasoDesdeCero Then
                Dim bListaImagenesValida As Boolean = True
                If Me.DataContext.ListaImagenes Is Nothing Then bListaImagenesValida = False
                ' With no images, the user is asked before continuing. The default is the second
                ' button (No), so pressing Enter cancels the send.
                If Me.DataContext.ListaImagenes.count = 0 Then
                    bListaImagenesValida = False
                End If
                If bListaImagenesValida = False Then
                    Dim mensaje = MsgBox("No ha escogido ninguna imagen. ¿Desea continuar?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)
                    If mensaje = MsgBoxResult.No Then Return
                End If

                Dim sDirCompimir As String = ""

                ' The working folder is FolderAlroza\Temp\ followed by a 14-digit timestamp down
                ' to the second. All CSV, XML and image copies for this send go under it.
                sDirCompimir = Cylarel.Midetec.Aplicacion.Modulos.Utilidades.FolderAlroza() & "\Temp\" & Format(Now, "yyyyMMddHHmmss")
                Me.sRutaFicherosImagenes = sDirCompimir
                Try
                    ' CreateDirectory does nothing when the folder already exists. A failure here
                    ' is ignored, and the file writes below then raise their own errors.
                    IO.Directory.CreateDirectory(sDirCompimir)
                Catch ex As Exception
                End Try


                Dim textoInicialFicheroPatient As String = ""
                Dim textoFinalFicheroPatient As String = ""
                ' Header of the 21 PatientData.csv columns. The row built below must keep exactly
                ' this order, because columns are matched by position.
                textoInicialFicheroPatient = "RECID,CREATE_DATE,UPDATE_DATE,PATIENTID,OTHERID,ACCESSTIONID,FAMILYNAME," & _
                "GIVENNAME,MIDDLENAME,FAMILYNAME_IDE,GIVENNAME_IDE,MIDDLENAME_IDE,FAMILYNAME_PHN," & _
                "GIVENNAME_PHN,MIDDLENAME_PHN,BIRTHDAY,SEX,RACE,HISTORY,DESCRIPTION,STATUS"
                Dim oPaciente As PatientData
                Dim diasDiferencia As Long = 0
                oPaciente = New PatientData

                Try
                    Dim cad As String = "01/01/1900"
                    ' Parsing with the invariant format keeps the 1900 base date fixed, whatever
                    ' the thread culture is.
                    Dim fechaParametro As Date = Date.ParseExact(cad, "dd/MM/yyyy", DateTimeFormatInfo.InvariantInfo)


                    ' Age is taken as whole 365-day years before today. Val("0" & "40") gives 40,
                    ' so the date goes back 14600 days. An empty age gives Val("0") = 0, which is
                    ' today. Val stops at the first character that is not a digit, so "4a" becomes
                    ' 4.
                    Dim fechaActual As Date = DateAdd(DateInterval.Day, -1 * Val("0" & CasoBridavia.sEdad) * 365, Now())

                    ' BIRTHDAY is stored as a day count from 1900-01-01, not as a date. For an age
                    ' of 40 it is today's count minus 14600. Any failure gives 0.
                    diasDiferencia = DateDiff(DateInterval.Day, fechaParametro, fechaActual)
                Catch ex As Exception
                    diasDiferencia = 0
                End Try


                Dim paciente As String = ""

                oPaciente.RECID = ""
                oPaciente.CREATE_DATE = ""
                oPaciente.UPDATE_DATE = ""
                oPaciente.PATIENTID = CasoBridavia.sCODIGO_PACIENTE
                oPaciente.OTHERID = ""
                oPaciente.ACCESSTIONID = ""
                oPaciente.FAMILYNAME = ""
                oPaciente.GIVENNAME = ""
                oPaciente.MIDDLENAME = ""
                oPaciente.FAMILYNAME_IDE = ""
                oPaciente.GIVENNAME_IDE = ""
                oPaciente.MIDDLENAME_IDE = ""
                oPaciente.FAMILYNAME_PHN = ""
                oPaciente.GIVENNAME_PHN = ""
                oPaciente.MIDDLENAME_PHN = ""
                oPaciente.BIRTHDAY = diasDiferencia
                ' "H" is written as 1. Any other value, including empty, is written as 2.
                oPaciente.SEX = IIf(CasoBridavia.sGenero = "H", "1", "2")
                oPaciente.RACE = ""
                ' CSV quoting: the text is wrapped in quotes and inner quotes are doubled, so
                ' commas and quotes in free text do not shift columns. For example, a "b becomes
                ' "a ""b""". The "" & prefix turns Nothing into an empty string first.
                oPaciente.HISTORY = """" & ("" & CasoBridavia.condicion_previa).Replace("""", """""") & """"
                oPaciente.DESCRIPTION = """" & ("" & CasoBridavia.sComentarios).Replace("""", """""") & """"
                oPaciente.STATUS = ""

                paciente = oPaciente.RECID & "," & _
                oPaciente.CREATE_DATE & "," & _
                oPaciente.UPDATE_DATE & "," & _
                oPaciente.PATIENTID & "," & _
                oPaciente.OTHERID & "," & _
                oPaciente.ACCESSTIONID & "," & _
                oPaciente.FAMILYNAME & "," & _
                oPaciente.GIVENNAME & "," & _
                oPaciente.MIDDLENAME & "," & _
                oPaciente.FAMILYNAME_IDE & "," & _
                oPaciente.GIVENNAME_IDE & "," & _
                oPaciente.MIDDLENAME_IDE & "," & _
                oPaciente.FAMILYNAME_PHN & "," & _
                oPaciente.GIVENNAME_PHN & "," & _
                oPaciente.MIDDLENAME_PHN & "," & _
                oPaciente.BIRTHDAY & "," & _
                oPaciente.SEX & "," & _
                oPaciente.RACE & "," & _
                oPaciente.HISTORY & "," & _
                oPaciente.DESCRIPTION & "," & _
                oPaciente.STATUS

                ' The header ends with a line feed, and the single patient row after it does not.
                System.IO.File.AppendAllText(sDirCompimir & "\PatientData.csv", textoInicialFicheroPatient & vbLf)
                System.IO.File.AppendAllText(sDirCompimir & "\PatientData.csv", paciente)

                ' Header of the 25 DataFileList.CSV columns. Each image row below has the same 25
                ' positions. The value in the DEVTYPE position is taken from DFTIME, which is
                ' empty here.
                textoInicialFicheroPatient = "RECID,LANE,EXNUM,FILENUM,ID_APPL,ID_OBJECT,DFDATE,DFTIME,FILESUF,RAWSUF" & _
                ",EYE,DEVTYPE, COMMENT,REMARKS,ANALYSIS,ELAPSED_TIME,ENHANCED,GROUP,SAMPLENUM,EXTENDED,FOLLOWUP," & _
                "ARCHIVE,ID_USER,STATUS,FILEPATH"

                Dim odatafica As DataFileList


                ' One row object is reused for all images. Only EYE and FILEPATH change per image,
                ' and every other field stays empty.
                odatafica = New DataFileList
                paciente = ""

                odatafica.RECID = ""
                odatafica.LANE = ""
                odatafica.EXNUM = ""
                odatafica.FILENUM = ""
                odatafica.ID_APPL = ""
                odatafica.ID_OBJECT = ""
                odatafica.DFDATE = ""
                odatafica.DFTIME = ""
                odatafica.FILESUF = ""
                odatafica.RAWSUF = ""
                odatafica.EYE = ""
                odatafica.DFTIME = ""
                odatafica.COMMENT = ""
                odatafica.REMARKS = ""
                odatafica.ANALYSIS = ""
                odatafica.ELAPSED_TIME = ""
                odatafica.ENHANCED = ""
                odatafica.GROUP = ""
                odatafica.SAMPLENUM = ""
                odatafica.EXTENDED = ""
                odatafica.FOLLOWUP = ""
                odatafica.ARCHIVE = ""
                odatafica.ID_USER = ""
                odatafica.STATUS = ""
                odatafica.FILEPATH = ""

                System.IO.File.AppendAllText(sDirCompimir & "\DataFileList.CSV", textoInicialFicheroPatient & vbLf)

                Try

                    Dim directorioBasico As String

                    ' Images go under a day folder (yyyyMMdd), with one numbered subfolder per
                    ' image: 001, 002 and so on.
                    directorioBasico = sDirCompimir & "\" & Format(Now, "yyyyMMdd")

                    IO.Directory.CreateDirectory(directorioBasico)

                    Dim secuencial As Integer
                    'qui altre bucle
                    Dim sDirectorioNuevaEstructura As String = ""
                    Dim carpeta As String = ""

                    Dim sDirectorioCompleto As String = ""
                    Dim sTexto As String = ""
                    secuencial = 1


                    ' Only ImatgeNova items are images. The TextBlock captions that AnadeImagen
                    ' adds next to them are skipped, so secuencial counts images only.
                    For Each item In Me.DataContext.ListaImagenes
                        If TypeOf item Is ImatgeNova Then

                            ' PadLeft gives three digits for 1 to 999. For example, 7 becomes
                            ' "007", while 1000 stays "1000".
                            sDirectorioNuevaEstructura = directorioBasico & "\" & secuencial.ToString.PadLeft(3, "0")

                            IO.Directory.CreateDirectory(sDirectorioNuevaEstructura)
                            ' Takes the file name after the last backslash of the source path. For
                            ' example, C:\img\a.jpg gives a.jpg.
                            carpeta = item.Tag.ToString.Substring(item.Tag.ToString.LastIndexOf("\") + 1)
                            sDirectorioCompleto = sDirectorioNuevaEstructura & "\" & carpeta
                            ' File.Copy does not overwrite. Any error here jumps to the catch
                            ' below, which ends the loop for the remaining images, but the send
                            ' still goes on.
                            IO.File.Copy(item.Tag, sDirectorioNuevaEstructura & "\" & carpeta)
                            ' The path is relative to the working folder, for example
                            ' yyyyMMdd\001\a.jpg. This matches the layout inside the package.
                            odatafica.FILEPATH = Format(Now, "yyyyMMdd") & "\" & secuencial.ToString.PadLeft(3, "0") & "\" & carpeta
                            'mirar si es ojo derecho o no
                            odatafica.EYE = IIf(item.sOjo = "R", 1, 2)

                            textoFinalFicheroPatient = odatafica.RECID & "," & _
                                odatafica.LANE & "," & _
                                odatafica.EXNUM & "," & _
                                odatafica.FILENUM & "," & _
                                odatafica.ID_APPL & "," & _
                                odatafica.ID_OBJECT & "," & _
                                odatafica.DFDATE & "," & _
                                odatafica.DFTIME & "," & _
                                odatafica.FILESUF & "," & _
                                odatafica.RAWSUF & "," & _
                                odatafica.EYE & "," & _
                                odatafica.DFTIME & "," & _
                                odatafica.COMMENT & "," & _
                                odatafica.REMARKS & "," & _
                                odatafica.ANALYSIS & "," & _
                                odatafica.ELAPSED_TIME & "," & _
                                odatafica.ENHANCED & "," & _
                                odatafica.GROUP & "," & _
                                odatafica.SAMPLENUM & "," & _
                                odatafica.EXTENDED & "," & _
                                odatafica.FOLLOWUP & "," & _
                                odatafica.ARCHIVE & "," & _
                                odatafica.ID_USER & "," & _
                                odatafica.STATUS & "," & _
                                odatafica.FILEPATH
                            System.IO.File.AppendAllText(sDirCompimir & "\DataFileList.CSV", textoFinalFicheroPatient & vbLf)
                            ' The sidecar name is the upper-cased path with its extension removed
                            ' and "x.xml" added. For example, ...\001\a.jpg becomes
                            ' ...\001\Ax.xml, placed beside the copied image.
                            sDirectorioCompleto = IO.Path.ChangeExtension(sDirectorioCompleto.ToUpper, Nothing) & "x.xml"
                            sTexto = "<?xml version=""1.0"" encoding=""UTF-16""?>" & vbCrLf
                            sTexto &= "<NAVIS-EX>" & vbCrLf
                            sTexto &= "<Params>" & vbCrLf
                            sTexto &= "<Eye>" & item.sOjo & "</Eye>" & vbCrLf
                            sTexto &= "</Params>" & vbCrLf
                            sTexto &= "</NAVIS-EX>" & vbCrLf

                            ' Encoding.Unicode writes UTF-16, which matches the encoding named in
                            ' the XML declaration.
                            System.IO.File.AppendAllText(sDirectorioCompleto, sTexto & vbLf, System.Text.Encoding.Unicode)
                            secuencial = secuencial + 1
                        End If
                    Next

                Catch ex As Exception
                    ' Shows the error and stops processing the remaining images. Whatever was
                    ' written so far is still packed and sent.
                    MsgBox(ex.Message)
                End Try

                ' The package goes next to the working folder in Temp, under a new timestamp name
                ' ending in .gz.
                rutitaComprimia = Format(Now, "yyyyMMddHHmmss") & ".gz"
                Me.sRutaFicherosImagenes = Cylarel.Midetec.Aplicacion.Modulos.Utilidades.FolderAlroza() & "\Temp\" & rutitaComprimia
                sResumenFicheros = ""
                ' Packs the whole working folder, including both CSV files and the XML sidecars.
                ' This also refills sResumenFicheros and sets the case's sFicheroImagenes to the
                ' working folder's name.
                comprimeixDirectory(sDirCompimir, Cylarel.Midetec.Aplicacion.Modulos.Utilidades.FolderAlroza() & "\Temp\" & rutitaComprimia)

            End If

            'comprimir fichero a enviar
            Dim imagenSByte(0) As Byte

            Dim sDirectorio As String = ""
            Dim sFicheroACargar As String = ""

            sDirectorio = Me.sRutaFicherosImagenes
            sFicheroACargar = ""
            ' sRutaFicherosImagenes is passed as the directory argument and the file name is
            ' empty. In both paths it holds the full package path.
            Cylarel.Midetec.Aplicacion.Modulos.Utilidades.LeeFichero(sDirectorio, sFicheroACargar, imagenSByte)

            'cargar el logo optico
            Dim imagenLogoSByte(0) As Byte
            Dim sDirectorio2 As String = ""

            sDirectorio2 = Cylarel.Midetec.Aplicacion.Modulos.Utilidades.FolderAlroza()
            sFicheroACargar = "logoOptica.jpg"
            ' Clients whose JERARQUIA_L is CYSABEX send a one-byte zero array instead of the logo.
            ' For the others, a failed read of logoOptica.jpg ends the send with no message here.
            If (ModelLocator.GetInstance.AreaVenta.datosCliente.JERARQUIA_L <> "CYSABEX") Then
                Dim oResultado As New Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsRespuesta
                oResultado = Modulos.Utilidades.LeeFichero(sDirectorio2, sFicheroACargar, imagenLogoSByte)
                If oResultado.iRetorno <> 0 Then
                    Return
                End If
            Else
                ReDim imagenLogoSByte(0)
                imagenLogoSByte(0) = 0
            End If

            ' The wait dialog gets its own STA thread, because a WPF window needs one and this
            ' thread is blocked by the web-service call. IsBackground keeps that thread from
            ' holding the process open.
            Dim thr As New System.Threading.Thread(AddressOf CreaVentanaEspera)
            Try

                thr.SetApartmentState(System.Threading.ApartmentState.STA)
                thr.IsBackground = True
                thr.Start()
            Catch ex As Exception
                Modulos.LogAlroza.EscribirEventLog("Error al abrir ventanaEspera_2", "Login")
            End Try

            Try
                ' The timeout is 900000 ms, which is 15 minutes, for large image packages.
                oWS.Timeout = 900000
                ' Sends the client code, the case, two fixed codes, the output case, the package
                ' bytes, the size/name list and the logo bytes. The fixed codes are passed as they
                ' stand.
                ret = oWS.CrearNuevoCasoLorsaRex(Cylarel.Midetec.Aplicacion.Model.ModelLocator.GetInstance.Cliente.CLIENTE, oCaso, "122", "ES", oCasoNuevo, imagenSByte, sResumenFicheros, imagenLogoSByte)

                thr.Abort()

                'generar el mensaje si es que tiene
                If ret = "" And Val(oCasoNuevo.NUM_EXP) > 0 Then
                    If Not String.IsNullOrEmpty(oCasoNuevo.NUM_EXP) Then
                        ' The text for the ophthalmologist is sent as a follow-up message of type
                        ' "G", only if the user typed one.
                        If Not String.IsNullOrEmpty(Me.txtMensajeOftalmologo.Text) Then
                            Cylarel.Midetec.Aplicacion.Modulos.Utilidades.EnviaMensajeLorsaRex(oCasoNuevo.NUM_EXP, oCasoNuevo.CARPETA, "G", Me.txtMensajeOftalmologo.Text, Me.txtMensajeTodo.Text)
                        End If

                    End If
                    MsgBox("Caso nº: " & oCasoNuevo.NUM_EXP & vbCrLf & "Fecha Prevista: " & oCasoNuevo.FEC_FIN_PREV.ToString)
                    ' After success the form is cleared and only Cancel stays active for sending.
                    ' Diagnosis download depends on the case state afterwards.
                    Me.Limpiar()
                    Me.btnAceptar.IsEnabled = False
                    Me.btnCancelar.IsEnabled = True
                    Me.btnDescargarDiagnostico.IsEnabled = Me.DataContext.miCaso.sEstadoExpediente = "2" Or Me.DataContext.miCaso.sEstadoExpediente = "3"
                Else
                    MsgBox(ret)
                End If

            Catch ex As Exception
                thr.Abort()
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            End Try
        End Sub

        ''' <summary>
        ''' Runs on the wait-dialog thread. ShowDialog blocks this thread until the dialog closes or
        ''' the thread is ended from btnAceptar_Click or btnCargarImagenes_Click.
        ''' </summary>
        Private Sub CreaVentanaEspera()

            ' al afegir un nou fil, cal canviar la referència de cultura, en tant canvia des de EN-US
            System.Threading.Thread.CurrentThread.CurrentCulture = ModelLocator.GetInstance.ci
            System.Threading.Thread.CurrentThread.CurrentUICulture = ModelLocator.GetInstance.ci

            Try
                Dim ventanaEspera As New ProgressBar.ProgressDialogEspera(80, Cylarel.Midetec.Aplicacion.Resources.Strings.aviso_espera.ToUpper())

                Try

                    ventanaEspera.ShowDialog()

                Catch ex As InvalidOperationException

                End Try

            Catch ex As Exception

            End Try


        End Sub

        ''' <summary>
        ''' Copies only the fields listed. Anything else in CasoBridavia keeps the value it had.
        ''' </summary>
        Private Sub TraduceCaso(ByVal miCaso As clsCASOMedCare, ByRef CasoBridavia As clsCasoBririNor)
            With CasoBridavia
                .sCODIGO_CLIENTE = miCaso.sCODIGO_CLIENTE
                .sCODIGO_EXPEDIENTE = miCaso.sCODIGO_EXPEDIENTE
                .sCODIGO_PACIENTE = miCaso.sCODIGO_PACIENTE
                .sComentarios = miCaso.sComentarios
                .sEdad = miCaso.sEdad
                .sFicheroImagenes = miCaso.sFicheroImagenes
                .sGenero = miCaso.sGenero
                .sTipoDiagnostico = miCaso.sTipoDiagnostico
                .sTipoServicio = miCaso.sTipoServicio
                .condicion_previa = miCaso.condicion_previa
                .sSerial = miCaso.sSerial
                .sDiabetes = miCaso.sDiabetes
                .sModel = miCaso.sModel
                .sNombreOptico = miCaso.sNombreOptico
                .sReferenciaOPT = miCaso.sReferenciaOPT
            End With
        End Sub

        ''' <summary>
        ''' Resets the case to default values: no patient, sex or age, diagnostic type "P", service
        ''' type "1" and creation time now. It also forgets the package path, so nothing old can be
        ''' sent.
        ''' </summary>
        Private Sub LimpiaCaso()
            With DataContext.miCaso
                .sCODIGO_PACIENTE = ""
                .sCODIGO_CLIENTE = ModelLocator.GetInstance.Cliente.CLIENTESAP
                .sCODIGO_EXPEDIENTE = ""
                .sGenero = ""
                .sEdad = ""
                .sDiabetes = ""
                .sTipoDiagnostico = "P"
                .sTipoServicio = "1"
                .sFicheroImagenes = ""
                .sCodigoEspecialistaAsignado = ""
                .dFechaCreacion = Now
                .sComentarios = ""
                .condicion_previa = ""
            End With
            sRutaFicherosImagenes = ""
        End Sub

        ''' <summary>
        ''' Returns the screen to its starting state. The case is cleared and all input is locked.
        ''' Only Cancel, New case and Load images are active, and the add-image button is hidden.
        ''' </summary>
        Private Sub ReseteaPantalla()
            Limpiar()
            Me.btnAceptar.IsEnabled = False
            Me.btnCancelar.IsEnabled = True
            Me.btnDescargarDiagnostico.IsEnabled = Me.DataContext.miCaso.sEstadoExpediente = "2" Or Me.DataContext.miCaso.sEstadoExpediente = "3"
            Me.btnCasoNuevo.IsEnabled = True
            Me.btnCargarImagenes.IsEnabled = True
            Me.btnAnadirImagen.Visibility = Windows.Visibility.Hidden
            DesactivaControles()
        End Sub

        Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnCancelar.Click
            Me.ReseteaPantalla()
        End Sub

        ''' <summary>
        ''' InicializaCaso resets the case first, and the lines after it override part of that
        ''' result.
        ''' </summary>
        Public Sub Limpiar()

            DataContext.miCaso.InicializaCaso()

            DataContext.miCaso.bVerBotonBajarImagenes = False
            DataContext.miCaso.sCODIGO_EXPEDIENTE = Cylarel.Midetec.Aplicacion.Resources.Strings.nuevo.ToUpper

            Dim lista As New List(Of Object)
            ' A new empty list replaces the images shown. bCasoDesdeCero is cleared, so the next
            ' send does not build a package unless New case is pressed again.
            DataContext.ListaImagenes = lista
            Me.bCasoDesdeCero = False

            txtMensajeOftalmologo.Text = ""
            txtMensajeTodo.Text = ""

        End Sub

        ''' <summary>
        ''' Enters the from-scratch path. Load images is disabled so the two ways of getting a
        ''' package cannot be mixed in one case.
        ''' </summary>
        Private Sub btnNuevoCaso_Click()
            Me.bCasoDesdeCero = True
            Me.btnCargarImagenes.IsEnabled = False
            Me.btnAceptar.IsEnabled = True
            Me.btnAnadirImagen.Visibility = Windows.Visibility.Visible
            ActivaControles()
        End Sub

        Private Sub ActivaControles()
            txtCodigoPaciente.IsEnabled = True
            txtCodigoExpediente.IsEnabled = True
            rbHombre.IsEnabled = True
            rbMujer.IsEnabled = True
            txtEdad.IsEnabled = True
            txtCondicionPrevia.IsEnabled = True
            txtComentarios.IsEnabled = True
            txtMotivoConsulta.IsEnabled = True
            cbxDiabetes.IsEnabled = True
            stGraduacion.IsEnabled = True
            txtRetinografo.IsEnabled = True
            txtMensajeOftalmologo.IsEnabled = True
            ' Save-message stays hidden while editing. Only NuevoCaso_Loaded shows it.
            Me.GuardarMensaje.Visibility = Windows.Visibility.Hidden
        End Sub

        Private Sub DesactivaControles()
            txtCodigoPaciente.IsEnabled = False
            txtCodigoExpediente.IsEnabled = False
            rbHombre.IsEnabled = False
            rbMujer.IsEnabled = False
            txtEdad.IsEnabled = False
            txtCondicionPrevia.IsEnabled = False
            txtComentarios.IsEnabled = False
            txtMotivoConsulta.IsEnabled = False
            cbxDiabetes.IsEnabled = False
            stGraduacion.IsEnabled = False
            txtRetinografo.IsEnabled = False
            txtMensajeOftalmologo.IsEnabled = False
            Me.GuardarMensaje.Visibility = Windows.Visibility.Hidden
        End Sub


        ''' <summary>
        ''' Enters the loaded-folder path. The folder chosen is packed as it stands into a temp .gz
        ''' file, and the patient data is then taken from that same folder. Cancelling the dialog
        ''' returns the screen to its starting state.
        ''' </summary>
        Private Sub btnCargarImagenes_Click()
            ActivaControles()
            bCasoDesdeCero = False
            Me.btnCasoNuevo.IsEnabled = False
            Me.btnAnadirImagen.Visibility = Windows.Visibility.Hidden

            Dim Carpeta As String = ""
            Carpeta = System.Configuration.ConfigurationManager.AppSettings("UltimaCarpetaMedicare")
            Dim openFileDlg As System.Windows.Forms.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
            openFileDlg.ShowNewFolderButton = False

            openFileDlg.SelectedPath = Carpeta

            Dim result As System.Windows.Forms.DialogResult = openFileDlg.ShowDialog()

            sResumenFicheros = ""
            Dim bErrorCompresion As Boolean = False
            ' Yes is accepted as well as OK.
            If result = System.Windows.Forms.DialogResult.OK Or result = System.Windows.Forms.DialogResult.Yes Then

                Dim sDirecotioImagenes As String

                sDirecotioImagenes = openFileDlg.SelectedPath

                Dim sDirectorioComprimido As String = ""

                sDirectorioComprimido = FileIO.SpecialDirectories.AllUsersApplicationData
                ' The package goes to the all-users application data folder, named with a 16-digit
                ' timestamp down to hundredths of a second.
                sDirectorioComprimido = sDirectorioComprimido & System.IO.Path.DirectorySeparatorChar & Format(Now, "yyyyMMddHHmmssff") & "FicheroTempMedicare.gz"

                ' The folder is remembered in configuration so the next dialog opens there.
                Modulos.Utilidades.GuardaValorEnConfig("UltimaCarpetaMedicare", sDirecotioImagenes)


                Dim thr As New System.Threading.Thread(AddressOf CreaVentanaEspera)
                Try

                    thr.SetApartmentState(System.Threading.ApartmentState.STA)
                    thr.IsBackground = True
                    thr.Start()
                Catch ex As Exception
                    Modulos.LogAlroza.EscribirEventLog("Error al abrir ventanaEspera_2", "Login")
                End Try

                Try

                    Me.comprimeixDirectory(sDirecotioImagenes, sDirectorioComprimido)
                    ' Set only after comprimeixDirectory returns. The catch uses this to tell a
                    ' packing failure from a failure in BuscaDadesPacient.
                    Me.sRutaFicherosImagenes = sDirectorioComprimido
                    DataContext.BuscaDadesPacient(sDirecotioImagenes, False)

                Catch ex As Exception
                    ' When the exception came before the package path was set, packing failed.
                    ' When it came from BuscaDadesPacient, the path is already set and no error is
                    ' reported.
                    bErrorCompresion = Me.sRutaFicherosImagenes <> sDirectorioComprimido
                End Try


                thr.Abort()
                If bErrorCompresion Then MsgBox("No se ha podido comprimir la carpeta")

                ' The radio buttons are set from the gender found in the folder. "H" checks
                ' rbHombre and "M" checks rbMujer. Any other value leaves both unchanged.
                If Me.DataContext.miCaso.sgenero = "H" Then
                    rbHombre.IsChecked = True
                End If
                If Me.DataContext.miCaso.sgenero = "M" Then
                    rbMujer.IsChecked = True
                End If
            Else
                ReseteaPantalla()
            End If
            ' Sending is possible only for a packed loaded case that has no state yet.
            Me.btnAceptar.IsEnabled = Not bErrorCompresion AndAlso Me.DataContext.miCaso.sEstadoExpediente = ""
            Me.btnCancelar.IsEnabled = True
            Me.btnDescargarDiagnostico.IsEnabled = Me.DataContext.miCaso.sEstadoExpediente = "2" Or Me.DataContext.miCaso.sEstadoExpediente = "3"

        End Sub

        Private Sub btnRecuperaImagenes_Click()
            Try
                ' Any error from the view model is ignored.
                DataContext.RecuperaImagenesDelWS(False)
            Catch ex As Exception

            End Try
        End Sub

        Private Sub btnAnadirImagen_Click()
            AnadeImagen()
        End Sub

        ''' <summary>
        ''' Lets the user pick one image file, checks that it loads as a bitmap and asks which eye
        ''' it shows. It then appends the image and a caption to the shown list. It returns False
        ''' when the dialog is cancelled, the file does not load or the eye question is cancelled.
        ''' </summary>
        Private Function AnadeImagen() As Boolean
            Dim margenImagen As System.Windows.Thickness
            Dim Carpeta As String = ""
            Carpeta = System.Configuration.ConfigurationManager.AppSettings("UltimaCarpetaImagenes")
            Dim openFileDlg As System.Windows.Forms.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()

            openFileDlg.InitialDirectory = Carpeta
            Dim result As System.Windows.Forms.DialogResult = openFileDlg.ShowDialog()

            sResumenFicheros = ""
            Dim file As String = ""

            If result = System.Windows.Forms.DialogResult.OK Or result = System.Windows.Forms.DialogResult.Yes Then
                file = openFileDlg.FileName
            Else
                Return False
            End If
            Dim nombreImagenNUeva As String = "xxx1234"
            Dim ficheroNuevaImagen As String = file
            Dim bImagenCorrecta As New BitmapImage
            Dim newTestBlock As TextBlock
            ' A file that fails to load as a bitmap returns False before the eye question is
            ' asked.
            Try
                bImagenCorrecta.BeginInit()
                bImagenCorrecta.UriSource = New Uri(ficheroNuevaImagen)
                bImagenCorrecta.EndInit()
            Catch ex As Exception
                Return False
            End Try

            Dim newImagenCaso As New ImatgeNova
            newImagenCaso.Source = bImagenCorrecta
            margenImagen.Bottom = 15
            newImagenCaso.Margin = margenImagen
            ' Tag keeps the source path. btnAceptar_Click copies the file from it, and the
            ' double-click handler opens it.
            newImagenCaso.Tag = ficheroNuevaImagen
            newImagenCaso.Stretch = Stretch.Uniform
            newImagenCaso.Margin = New System.Windows.Thickness(5, 5, 5, 0)
            newImagenCaso.MaxWidth = 200

            Dim list As New List(Of Object)
            newImagenCaso.ToolTip = newImagenCaso.Tag
            Dim preguntaOjo As New PopUpMsgBoxGeneral
            preguntaOjo.txtTextoMsgBox.Text = "Indique el ojo al que corresponde la imagen:"
            preguntaOjo.btnIzqdo.Content = "Ojo Izquierdo"
            preguntaOjo.btnCentral.Content = "Ojo Derecho"
            preguntaOjo.btnDcho.Content = "Cancelar"
            preguntaOjo.ShowDialog()

            Dim Nombre As String = ""
            Dim lugar As Integer = 0
            lugar = newImagenCaso.Tag.ToString.LastIndexOf("\")
            Nombre = newImagenCaso.Tag.ToString.Substring(lugar + 1)
            ' "I" (left button) stores "L" with an OI caption, and "C" (centre button) stores "R"
            ' with an OD caption. Any other answer, including Cancel or closing the box, discards
            ' the image.
            If preguntaOjo.sBotonSeleccionado = "I" Then
                newImagenCaso.sOjo = "L"
                newTestBlock = New TextBlock
                newTestBlock.Text = "Imagen " & Nombre & " OI"
                newTestBlock.Margin = New System.Windows.Thickness(5, 0, 5, 20)

                newTestBlock.Visibility = Windows.Visibility.Visible
            ElseIf preguntaOjo.sBotonSeleccionado = "C" Then
                newImagenCaso.sOjo = "R"
                newTestBlock = New TextBlock
                newTestBlock.Text = "Imagen " & Nombre & " OD"
                newTestBlock.Margin = New System.Windows.Thickness(5, 0, 5, 20)

                newTestBlock.Visibility = Windows.Visibility.Visible

            Else
                newImagenCaso.sOjo = ""
                bImagenCorrecta = Nothing
                Return False
            End If
            list = Me.DataContext.listaimagenes
            list.Add(newImagenCaso)
            list.Add(newTestBlock)
            ' Clearing the property before putting the same list back makes the assignment a
            ' change, even though the list object is the same one.
            Me.DataContext.listaimagenes = Nothing
            Me.DataContext.listaimagenes = list

        End Function

        ''' <summary>
        ''' An image control that also carries an eye code: "L", "R" or empty. btnAceptar_Click
        ''' reads it together with Tag, the source path.
        ''' </summary>
        Public Class ImatgeNova
            Inherits System.Windows.Controls.Image
            Public Property sOjo As String = ""
        End Class

        ''' <summary>
        ''' Gzips one file into sOutFile. FileMode.Append adds a new gzip member after any existing
        ''' content instead of replacing it. Any error is ignored.
        ''' </summary>
        Public Sub CompressFile(ByVal path As String, Optional ByVal sOutFile As String = "")
            Try
                Dim sourceFile As FileStream = File.OpenRead(path)

                If String.IsNullOrEmpty(sOutFile) Then
                    sOutFile = "d:\provaComp.gz"
                End If
                Dim destFile As FileStream = New FileStream(sOutFile, IO.FileMode.Append, FileAccess.ReadWrite, FileShare.None)
                Dim buffer(sourceFile.Length) As Byte
                sourceFile.Read(buffer, 0, buffer.Length)

                Using output As GZipStream = New GZipStream(destFile, CompressionMode.Compress, False)
                    output.Write(buffer, 0, buffer.Length)
                End Using

                sourceFile.Close()
                destFile.Close()

            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Packs every file under sInDir, in all subfolders, as raw bytes in one gzip stream with
        ''' no separators. For each file, a size line and a name line are appended to
        ''' sResumenFicheros. The case's sFicheroImagenes is set to the folder name. A file that
        ''' cannot be read is left out of both the stream and the list.
        ''' </summary>
        Private Function comprimeixDirectory(ByVal sInDir As String, ByVal sOutFile As String) As Boolean
            Dim intLlargdadFitxer As Integer
            'primer obtenim el directori d'execució
            Dim lng As Integer = sInDir.LastIndexOf(IO.Path.DirectorySeparatorChar)
            Dim bitmap As System.Drawing.Image
            Dim bitmap2 As System.Drawing.Image
            ' This is the parent folder with a trailing separator. For C:\data\case1 it is
            ' "C:\data\", so names are recorded relative to it, for example "case1\sub\a.jpg".
            Dim sCarpetaPrueba As String = Left(sInDir, lng + 1)
            Dim sFicheros() As String
            Dim stOutStream As IO.FileStream

            sFicheros = System.IO.Directory.GetFiles(sInDir, "*.*", System.IO.SearchOption.AllDirectories)
            intLlargdadFitxer = sInDir.IndexOf(IO.Path.DirectorySeparatorChar)

            'creem el fitxer de destí
            stOutStream = New IO.FileStream(sOutFile, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
            stOutStream.Close()

            stOutStream = New IO.FileStream(sOutFile, IO.FileMode.Append, IO.FileAccess.Write, IO.FileShare.None)
            If String.IsNullOrEmpty(sOutFile) Then
                sOutFile = "d:\provaComp.gz"
            End If
            bitmap = Nothing
            bitmap2 = Nothing
            Using output As GZipStream = New GZipStream(stOutStream, CompressionMode.Compress, False)

                Dim destFile As FileStream
                Dim sTexte As String = ""
                Dim sTexte2 As String = ""
                For Each sFitxer In sFicheros
                    Try
                        sTexte2 = sFitxer
                        ' Only names ending in lowercase ".jpg" can be resized. Names ending in
                        ' "p.jpg" are excluded and are always packed at full size.
                        If sFitxer.Trim.Length > 5 AndAlso (Right(sFitxer.Trim, 4) = ".jpg" And Not Right(sFitxer.Trim, 5) = "p.jpg") Then
                            Try
                                Dim i As Integer = sFitxer.LastIndexOf("\")
                                If i > 0 Then
                                    ' The name keeps its leading backslash, so the resized copy
                                    ' goes to FolderAlroza\Temp\<name>.
                                    sTexte = sFitxer.Substring(i)
                                End If
                                sTexte = Cylarel.Midetec.Aplicacion.Modulos.Utilidades.FolderAlroza() & "\Temp" & sTexte


                                bitmap2 = System.Drawing.Image.FromFile(sFitxer)
                                ' Si el donat es més gran que 1500 en carament,
                                ' el passariem a la meitat

                                If Not (ModelLocator.GetInstance.AreaVenta.datosCliente.JERARQUIA_L = "CYSABEX") Then

                                    ' Clients whose JERARQUIA_L is CYSABEX keep full-size images.
                                    ' For the others, a picture 3000 wide goes to
                                    ' redimensionaImagen with factor 0.5, while one 1500 wide or
                                    ' less is untouched.
                                    If bitmap2.PhysicalDimension.Width > 1500 Then

                                        ' A smaller copy is saved and its bytes are packed in
                                        ' place of the original. The recorded name stays the
                                        ' original relative path (sTexte2), so the receiver sees
                                        ' the usual name.
                                        bitmap = Me.DataContext.redimensionaImagen(bitmap2, 0.5)
                                        bitmap.Save(sTexte, System.Drawing.Imaging.ImageFormat.Jpeg)
                                        sFitxer = sTexte

                                    End If

                                End If
                            Catch ex As Exception

                            Finally
                                ' Both images are disposed whatever happens. Image.FromFile keeps
                                ' the source file locked until then, and it is read again just
                                ' below.
                                If bitmap IsNot Nothing Then bitmap.Dispose()
                                If bitmap2 IsNot Nothing Then bitmap2.Dispose()
                                bitmap = Nothing
                                bitmap2 = Nothing
                            End Try
                        End If
                        destFile = File.OpenRead(sFitxer)
                        ' VB array bounds are inclusive, so Length - 1 gives a buffer of exactly
                        ' the file size.
                        Dim buffer(destFile.Length - 1) As Byte
                        destFile.Read(buffer, 0, buffer.Length)

                        Dim corrector As String = ""
                        corrector = sTexte2.Replace(sCarpetaPrueba, "")
                        output.Write(buffer, 0, buffer.Length)
                        ' The size written here must be the number of bytes actually written to
                        ' the stream. DescomprimeixFitxers reads exactly that many for each entry.
                        sResumenFicheros = sResumenFicheros & buffer.Length.ToString & vbCrLf
                        sResumenFicheros = sResumenFicheros & corrector & vbCrLf
                        destFile.Close()

                    Catch ex As Exception

                    End Try

                Next
                ' Removes the last line break, so the list ends with the last name and no empty
                ' line.
                sResumenFicheros = Left(sResumenFicheros, sResumenFicheros.Length - 2)
                DataContext.micaso.sFicheroImagenes = sInDir.Replace(sCarpetaPrueba, "")
            End Using
            stOutStream.Close()
        End Function

        ''' <summary>
        ''' Decompresses a whole gzip file into one output file. It reads chunks into the buffer
        ''' until Read returns 0.
        ''' </summary>
        Public Function UncompressFile(ByVal path As String, ByVal sOuputFile As String) As Boolean
            Dim sourceFile As FileStream = File.OpenRead(path)
            Dim destFile As FileStream = File.Create(sOuputFile)
            Dim buffer(99994096) As Byte
            Dim c As Integer = 0
            Using decompress As GZipStream = New IO.Compression.GZipStream(sourceFile, CompressionMode.Decompress, False)
                c = decompress.Read(buffer, 0, buffer.Length)
                While c > 0
                    destFile.Write(buffer, 0, c)
                    c = decompress.Read(buffer, 0, buffer.Length)
                End While
                decompress.Close()
            End Using
            sourceFile.Close()
            destFile.Close()

        End Function

        ''' <summary>
        ''' Restores the files from a package created by comprimeixDirectory. sEsquema is the
        ''' size/name list, and entries are read from the single gzip stream in list order. Without
        ''' a list it shows a message and returns False. It returns True even when single entries
        ''' fail, since their errors are swallowed.
        ''' </summary>
        Public Function DescomprimeixFitxers(ByVal path As String, Optional ByVal sOuputFile As String = "", Optional ByVal sDestinationPath As String = "", Optional ByVal sEsquema As String = "") As Boolean

            If String.IsNullOrEmpty(sOuputFile) And String.IsNullOrEmpty(sDestinationPath) Then
                Return False
            End If

            If String.IsNullOrEmpty(sEsquema) Then
                MsgBox("No se ha cargado ninguna carpeta")
                Return False
            End If

            Dim sourceFile As FileStream = File.OpenRead(path)

            Dim sFiles As Array = Nothing

            If Not String.IsNullOrEmpty(sEsquema) Then
                ' All line endings are normalised to LF, so the list splits into the same size and
                ' name lines whatever line breaks it arrived with.
                sEsquema = sEsquema.Replace(vbCrLf, vbLf)
                sEsquema = sEsquema.Replace(vbCr, vbLf)
                sFiles = sEsquema.Split(New Char() {vbLf})
            End If

            Dim iLongitudFichero As Integer = 0
            Dim sFileName As String = ""
            Dim iContaLineas As Integer = 0
            Dim iInicio As Integer = 0
            Dim buffer(0) As Byte
            Dim bytesRead As Integer = 0
            Dim lugar As Integer = 0
            Dim sNombreCarpeta As String = ""


            Dim destFile As FileStream = Nothing
            Dim decompress As GZipStream = New IO.Compression.GZipStream(sourceFile, CompressionMode.Decompress, False)

            Try
                While iInicio < sFiles.Length
                    ' The size line is converted to Integer by implicit late-bound conversion.
                    ' Sizes and names alternate, two lines per entry.
                    iLongitudFichero = sFiles(iInicio) '"28"
                    iInicio = iInicio + 1
                    sFileName = sFiles(iInicio) '"data\logoOptica.jpg"
                    iInicio = iInicio + 1

                    Dim sRutaFichero As String = sDestinationPath & IO.Path.DirectorySeparatorChar & sFileName.Trim
                    ' Checked once per entry. A name that resolves outside the destination, such
                    ' as "..\..\x.jpg", is not written, but its bytes are still read below.
                    Dim bDentroDestino As Boolean = RutaDentroDeCarpeta(sDestinationPath, sRutaFichero)


                    'aqui iniciar el bucle para crear carpetas
                    lugar = sFileName.IndexOf(IO.Path.DirectorySeparatorChar, lugar + 1)
                    While lugar >= 0
                        sNombreCarpeta = Left(sFileName, lugar)
                        If bDentroDestino AndAlso RutaDentroDeCarpeta(sDestinationPath, sDestinationPath & IO.Path.DirectorySeparatorChar & sNombreCarpeta.Trim) AndAlso Not IO.Directory.Exists(sDestinationPath & IO.Path.DirectorySeparatorChar & sNombreCarpeta.Trim) Then
                            Dim sNuevaCarpeta As String
                            sNuevaCarpeta = sDestinationPath & IO.Path.DirectorySeparatorChar & sNombreCarpeta.Trim
                            IO.Directory.CreateDirectory(sNuevaCarpeta)
                        End If
                        lugar = sFileName.IndexOf(IO.Path.DirectorySeparatorChar, lugar + 1)
                    End While
                    'final bucle

                    Try
                        If bDentroDestino Then
                            ReDim buffer(iLongitudFichero - 1)
                            bytesRead = LeeBloqueCompleto(decompress, buffer)
                            destFile = File.Create(sRutaFichero)
                            destFile.Write(buffer, 0, bytesRead)
                        Else
                            ' Skipped entries still consume exactly their byte count. Otherwise
                            ' every following entry would be read from the wrong offset in the
                            ' stream.
                            ReDim buffer(iLongitudFichero - 1)
                            LeeBloqueCompleto(decompress, buffer)
                        End If
                    Catch ex As Exception

                    End Try

                    If destFile IsNot Nothing Then destFile.Close()
                End While
            Finally
                ' Disposing the GZipStream also closes sourceFile, because it was created without
                ' leaveOpen. The Close below then has no further effect.
                If (decompress IsNot Nothing) Then
                    CType(decompress, IDisposable).Dispose()
                End If
            End Try

            sourceFile.Close()
            If destFile IsNot Nothing Then destFile.Close()
            Return True
        End Function

        ''' <summary>
        ''' Stream.Read may return fewer bytes than asked, which is common with GZipStream, so the
        ''' loop repeats until the buffer is full or the stream ends. For example, a 28-byte request
        ''' answered with 16 and then 12 returns 28. The result is smaller than the buffer only at
        ''' end of stream.
        ''' </summary>
        Friend Shared Function LeeBloqueCompleto(ByVal origen As Stream, ByVal buffer() As Byte) As Integer
            Dim total As Integer = 0
            Dim leidos As Integer
            Do While total < buffer.Length
                leidos = origen.Read(buffer, total, buffer.Length - total)
                If leidos <= 0 Then Exit Do
                total += leidos
            Loop
            Return total
        End Function

        Private Function RutaDentroDeCarpeta(ByVal sBase As String, ByVal sRuta As String) As Boolean
            ' GetFullPath resolves relative parts and "..". The trailing separator on the base
            ' stops C:\out2\x from matching base C:\out. The comparison ignores case, as Windows
            ' paths do.
            Dim sBaseCompleta As String = IO.Path.GetFullPath(sBase & IO.Path.DirectorySeparatorChar)
            Dim sRutaCompleta As String = IO.Path.GetFullPath(sRuta)
            Return sRutaCompleta.StartsWith(sBaseCompleta, StringComparison.OrdinalIgnoreCase)
        End Function

        ''' <summary>
        ''' Gets the diagnosis path from the view model. An empty path means a JPG diagnosis in
        ''' temp, named after the case code. It is stamped with two logos, saved as output.jpg and
        ''' opened together with the signature image. A PDF path is opened as it stands. The case is
        ''' then marked as finished with the service.
        ''' </summary>
        Private Sub btnDescargarDiagnostico_Click()
            Dim file As String = ""
            file = DataContext.recuperaDiagnosticoParaOptico

            ' A non-empty path longer than 4 characters must end in .PDF, or the method stops. A
            ' path of 1 to 4 characters passes to the open branch.
            If file.Trim <> "" AndAlso file.Trim.Length > 4 Then
                If Right(file.Trim.ToUpper, 4) <> ".PDF" Then
                    MsgBox("No se ha podido descargar el diagnóstico")
                    Return
                End If

            End If

            If file.Trim = "" Then
                file = Cylarel.Midetec.Aplicacion.Modulos.Utilidades.FolderAlroza() & "\temp\" & DataContext.micaso.scodigo_expediente & ".jpg"

                Dim ms As System.Drawing.Image = System.Drawing.Image.FromFile(file)
                Dim g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(ms)
                Dim iTamanyo As Integer = 50

                Try
                    Dim imagenOPT As System.Drawing.Image = System.Drawing.Image.FromFile(Cylarel.Midetec.Aplicacion.Modulos.Utilidades.FolderAlroza() & "\logoOptica.jpg")

                    Dim iTamanyox As Integer
                    ' Scales the logo to a height of 50 and keeps its proportions. A 200x100 logo
                    ' becomes 100x50, and a 300x80 logo gives 187.5, which rounds to 188.
                    iTamanyox = (50 / imagenOPT.Height) * imagenOPT.Width

                    Dim imOutput As System.Drawing.Bitmap = New System.Drawing.Bitmap(iTamanyox, iTamanyo, imagenOPT.PixelFormat)

                    ' New Bitmap object acts as a graphics holder
                    Dim gr As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(imOutput)

                    gr.CompositingQuality = System.Drawing.Drawing2D.CompositingQuality.HighQuality
                    gr.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
                    gr.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic

                    ' We first draw our image in the buffer
                    Dim r As New System.Drawing.Rectangle(0, 0, iTamanyox, iTamanyo)
                    gr.DrawImage(imagenOPT, r)
                    ' The optician logo is drawn at pixel (100, 1650) of the diagnosis. If it is
                    ' missing or fails to load, the catch skips it and the rest of the stamping
                    ' goes on.
                    g.DrawImage(imOutput, New System.Drawing.Point(100, 1650))
                    imOutput.Dispose()
                    gr.Dispose()
                    imagenOPT.Dispose()

                Catch ex As Exception

                End Try

                Dim ms3 As System.Drawing.Image = Nothing
                Try
                    ms3 = System.Drawing.Image.FromFile(Cylarel.Midetec.Aplicacion.Modulos.Utilidades.FolderAlroza() & "\Logo LorsaRex-CYLAREL BRes.jpg")
                Catch ex As Exception
                    ' If the second logo is missing, the method ends without saving or opening
                    ' anything and releases the diagnosis image.
                    MsgBox("No se encuentra el logo LorsaRex")
                    g.Dispose()
                    ms.Dispose()
                    Return
                End Try

                Dim iTamanyox2 As Integer
                iTamanyox2 = (50 / ms3.Height) * ms3.Width
                GC.Collect(100)

                Dim r2 As New System.Drawing.Rectangle(0, 0, iTamanyox2, iTamanyo)
                Dim im As System.Drawing.Image = New System.Drawing.Bitmap(iTamanyox2, iTamanyo, ms3.PixelFormat)
                ' New Bitmap object acts as a graphics holder
                Dim gr2 As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(im)
                gr2.CompositingQuality = System.Drawing.Drawing2D.CompositingQuality.HighQuality
                gr2.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
                gr2.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic

                ' We first draw our image in the buffer
                Dim r3 As New System.Drawing.Rectangle(0, 0, iTamanyox2, iTamanyo)
                gr2.DrawImage(ms3, r2)

                g.DrawImage(im, New System.Drawing.Point(1000, 1650))
                ' Saved under a new name because Image.FromFile keeps the source diagnosis file
                ' locked while ms is alive.
                ms.Save(Cylarel.Midetec.Aplicacion.Modulos.Utilidades.FolderAlroza() & "\temp\output.jpg", System.Drawing.Imaging.ImageFormat.Jpeg)
                ms.Dispose()
                ms3.Dispose()
                im.Dispose()
                g.Dispose()
                gr2.Dispose()
                GC.Collect(100)

                ' Starting a process on a file name opens the file with its associated program.
                Dim myProcess As New Process()
                myProcess.StartInfo.FileName = Cylarel.Midetec.Aplicacion.Modulos.Utilidades.FolderAlroza() & "\temp\output.jpg"
                myProcess.Start()

                file = Cylarel.Midetec.Aplicacion.Modulos.Utilidades.FolderAlroza() & "\temp\" & DataContext.micaso.scodigo_expediente & "-firma.jpg"
                Dim myProcess2 As New Process()

                myProcess2.StartInfo.FileName = file
                myProcess2.Start()

                GC.Collect(100)
            Else
                Dim sNuevo As String
                sNuevo = file
                Try
                    Dim myProcess3 As New Process()

                    myProcess3.StartInfo.FileName = sNuevo
                    myProcess3.Start()
                    GC.Collect(100)
                Catch ex As Exception
                    ' An open failure is stored in file and not shown. Execution continues to
                    ' FinalizarCaso.
                    file = ex.Message
                End Try
            End If

            'ahora lo añadimos a la cola
            Dim oMiCaso As New ValriRia.cls_ZES_FO_EXPED
            oMiCaso.NUM_EXP = DataContext.micaso.scodigo_expediente
            ServicioPedidos.FinalizarCaso(Model.ModelLocator.GetInstance.Cliente.CLIENTESAP, oMiCaso)

        End Sub

        ''' <summary>
        ''' Sets buttons from the case state. Send is enabled only when the state is empty, and
        ''' diagnosis download only for states "2" and "3". It then loads the message history and
        ''' locks the case fields, leaving only messaging open.
        ''' </summary>
        Private Sub NuevoCaso_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles MyBase.Loaded
            Me.btnAceptar.IsEnabled = Me.DataContext.miCaso.sEstadoExpediente = ""
            Me.btnCancelar.IsEnabled = True
            Me.btnDescargarDiagnostico.IsEnabled = Me.DataContext.miCaso.sEstadoExpediente = "2" Or Me.DataContext.miCaso.sEstadoExpediente = "3"

            If Me.DataContext.miCaso.sgenero = "H" Then
                rbHombre.IsChecked = True
            End If
            If Me.DataContext.miCaso.sgenero = "M" Then
                rbMujer.IsChecked = True
            End If

            Me.txtMensajeOftalmologo.IsEnabled = Me.DataContext.miCaso.sEstadoExpediente = "1"

            Me.txtMensajeOftalmologo.IsEnabled = Me.txtMensajeOftalmologo.IsEnabled Or Me.DataContext.miCaso.sEstadoExpediente = ""
            Me.GuardarMensaje.Visibility = Windows.Visibility.Visible

            Dim sCadena As String = ""
            txtMensajeTodo.Text = ""
            Dim sNOmbre As String = DataContext.micaso.scodigo_expediente
            Dim sRUta As String = DataContext.micaso.sRutaFicheroCaso
            ' If the message-text parameter is ByRef, VB copies the result back into
            ' txtMensajeTodo.Text after the call, which is how the history reaches the box.
            Cylarel.Midetec.Aplicacion.Modulos.Utilidades.RecuperaMensajesLorsaRex(DataContext.micaso.scodigo_expediente, DataContext.micaso.sRutaFicheroCaso, Me.txtMensajeTodo.Text, sCadena)
            Me.txtMensajeTodo.IsEnabled = True

            ' DesactivaControles disables the message box and hides save-message, so both are
            ' restored after it. Reversing the order would leave messaging unavailable.
            DesactivaControles()
            Me.txtMensajeOftalmologo.IsEnabled = True
            Me.GuardarMensaje.Visibility = Windows.Visibility.Visible

        End Sub

        Private Sub listViewImatges_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles listViewImatges.MouseDoubleClick
            ' Checkbox items are ignored. Any other selection is taken as an image whose Tag holds
            ' the file path, and that file is opened with its associated program.
            If TypeOf Me.listViewImatges.SelectedItem Is CheckBox Then
                Return
            End If
            Dim ImagenSeleccionada As System.Windows.Controls.Image
            ImagenSeleccionada = Me.listViewImatges.SelectedItem

            GC.Collect(100)
            Dim proceso As New Process()

            proceso.StartInfo.FileName = ImagenSeleccionada.Tag
            proceso.Start()
        End Sub

        Private Sub rbHombre_Unchecked(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        End Sub

        Private Sub rbHombre_Checked(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        End Sub

        Private Sub listViewImatges_MouseRightButtonUp(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles listViewImatges.MouseRightButtonUp
            MsgBox("boto dret")
        End Sub

        ''' <summary>
        ''' Sends the typed text as a message of type "F" for the current case. The box is cleared
        ''' only when sending returns True, so text that failed to send stays for another try.
        ''' </summary>
        Private Sub btnGuardarMensaje_Click()
            If String.IsNullOrEmpty("" & Me.txtMensajeOftalmologo.Text) Then
                MsgBox("No hay ningún mensaje para enviar")
                Return
            End If

            Dim ws As New ValriRia.Service1
            Dim url As String = ""
            url = System.Configuration.ConfigurationManager.AppSettings("URLWebServiceBRIDAVIA")
            ws.Url = url

            Dim sErrorMensaje As String = ""
            Dim sRespuesta As String = ""

            Dim bReturn As Boolean = False
            bReturn = Cylarel.Midetec.Aplicacion.Modulos.Utilidades.EnviaMensajeLorsaRex(DataContext.micaso.scodigo_expediente, DataContext.micaso.sRutaFicheroCaso, "F", Me.txtMensajeOftalmologo.Text.Trim, Me.txtMensajeTodo.Text)
            If bReturn Then
                Me.txtMensajeOftalmologo.Text = ""
            End If

            ws = Nothing
        End Sub

    End Class

End Namespace
