' Turns a scanned frame image into a right/left pair of tracer readings and passes them to other
' view models. actualizarFormaDesdeXML sends the image, base64-encoded, through the wait window's
' eGetFormaFromImagen service and writes the returned gzip, BMP and XML files next to rutaOut. It
' then parses the XML into polar samples. Those samples are resampled to 600 evenly spaced radii,
' mirrored for the other eye, packed into a hex string and stored in lectura. _hayForma is set
' only by the parser and gates AceptarCommand; Aceptar broadcasts lectura under
' "RecuperarLecturas" and raises RequestClose.
Imports Cylarel.Midetec.Aplicacion.Commands
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Resources
Imports System.Xml

Namespace ViewModel

Public Class ViewModelFormasScanner
    Inherits ViewModelBase

    ''' <summary>
    ''' True only after leerFicheroFormaXML has built both shapes; it enables Aceptar and decides
    ''' whether lectura gets filled.
    ''' </summary>
    Private _hayForma As Boolean = False
    ''' <summary>
    ''' After a scan this holds either nothing or exactly two readings; this list is what Aceptar
    ''' broadcasts.
    ''' </summary>
    Dim lectura As New List(Of ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador)

    Public Sub New()
        RegisterMediator()
    End Sub

    ''' <summary>
    ''' Monta la estructura clsLecturaTrazador con la información obtenida
    ''' del fichero XML que contiene las formas.
    ''' </summary>
    ''' <param name="rutaIn">Fichero BMP o XML de entrada</param>
    ''' <param name="rutaOut">Fichero XML de salida</param>
    ''' <remarks></remarks>
    Public Sub actualizarFormaDesdeXML(rutaIn As String, rutaOut As String)
        Dim err As Integer
        ' Taken at the start and later becomes the selected reading's ID_JOB, while
        ' convert2LecturaTrazador stamps JOB with its own later Now, so the two can differ by some
        ' seconds.
        Dim job As String = Format(Now, "yyyyMMddHHmmss")
        Dim formasLeidas() As ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador
        Dim formasXML As List(Of ClassLibraryAlroza.Estructuras.clsZFORMAS)
        Dim outputString As String = ""
        Dim puntosAuxString As String = ""
        Dim imageByte() As Byte
        Dim psMsgBox As PopUpMsgBox
        Dim ojoSeleccionado As String
        Dim contenidoAdicionales As String = ""

        'pedimos datos necesarios para el tratamiento de la imagen
        psMsgBox = New PopUpMsgBox()
        ' Modal prompt: an answer of "I" tags the extra data as lens L and anything else as R, so
        ' ojoSeleccionado is never empty after this.
        psMsgBox.ShowDialog()
        If psMsgBox.ojoSeleccionado = "I" Then
            ojoSeleccionado = "L"
        Else
            ojoSeleccionado = "R"
        End If
        psMsgBox = Nothing

        'montamos fichero de datos adicionales
        If ojoSeleccionado <> "" Then
            contenidoAdicionales = "<DatosAdicionales>" + _
                                       "<PosicionLente>" + ojoSeleccionado + "</PosicionLente>" + _
                                    "</DatosAdicionales>"
        Else
            contenidoAdicionales = "<DatosAdicionales>" + _
                                    "</DatosAdicionales>"
        End If

        'borramos ficheros oldschool 
        Try
            ' Outputs left by an earlier run are removed first; any failure, including a missing
            ' file, is ignored and the new run writes them again.
            IO.File.Delete(rutaOut + ".XML")
        Catch ex As Exception
            'fichero no existia o no se ha podido borrar
        End Try

        Try
            IO.File.Delete(rutaOut + ".bmp")
        Catch ex As Exception
            'fichero no existia o no se ha podido borrar
        End Try

        Try
            IO.File.Delete(rutaOut + ".gzip")
        Catch ex As Exception
            'fichero no existia o no se ha podido borrar
        End Try

        'convertimos el numero io.file a base64string
        imageByte = IO.File.ReadAllBytes(rutaIn)
        ' The whole input file is sent as base64; ReadAllBytes throws if rutaIn cannot be read,
        ' and nothing in this method catches that.
        puntosAuxString = Convert.ToBase64String(imageByte, 0, imageByte.Length)

        'mandamos a procesar la imagen con el backend y el servidor
        Utilidades.AbrirVentanaEspera(eServicios.eGetFormaFromImagen, Strings.AnalizandoImagen, err, "", Nothing, Nothing, Nothing, Nothing, "", _
                                      Nothing, Nothing, Nothing, "", "", "", Nothing, "", "", "", Nothing, Nothing, False, _
                                      Nothing, "", "", puntosAuxString, contenidoAdicionales, outputString, _
                                      Nothing, Nothing, Nothing, Nothing)

        'grabamos en el disco los resultados
        IO.File.WriteAllBytes(rutaOut + ".gzip", Convert.FromBase64String(outputString))
        ' outputString carries base64 gzip data: it was decoded into rutaOut.gzip just above and
        ' is expanded here into the BMP.
        Utilidades.DescomprimeImagen(rutaOut + ".gzip", rutaOut + ".bmp")
        ' The wait window hands back, in contenidoAdicionales (otrosDatos), the shape's XML that
        ' the service answered; that is what is saved and read below.
        IO.File.WriteAllText(rutaOut + ".XML", contenidoAdicionales)

        'cargamos el formas XML a una estructura de trabajo
        formasXML = leerFicheroFormaXML(rutaOut + ".XML")

        'Estos puntos los he obtenido del scanner por fichero XML
        If _hayForma And formasXML.Count > 0 Then
            ' The parser returns either zero or two shapes and sets _hayForma only when it returns
            ' two, so both indexes used below exist; after a parse exception _hayForma keeps its
            ' old value, which is why Count is also checked.
            Me.lectura.Clear()
            'convertimos el trabajo a una estructura que pueda ser cargada fácilmente 
            formasLeidas = convert2LecturaTrazador(formasXML(0), formasXML(1))
            'Añadimos al job id la forma R y L
            Me.lectura.Add(formasLeidas(0))
            Me.lectura.Add(formasLeidas(1))
            ' The first reading becomes the selection and gets the start-time job id; the second
            ' keeps only the JOB stamped by the conversion.
            selectedForma = Me.lectura.Item(0)
            selectedForma.ID_JOB = job
            mostrarForma()
        Else
            ' A scan without a shape empties lectura, while _selectedForma keeps whatever it held
            ' before.
            Me.lectura.Clear()
        End If
    End Sub

    Private Sub RegisterMediator()
        Mediator.Register(Me)
    End Sub

    Public Event RequestClose As EventHandler

    Public view As View.Pedido.FormasEspesores.Formas.ObtenerFormasScannerView

    Public ReadOnly Property Escala As Decimal
        Get
            Return DAO.ConfiguracionDAO.getEscala()
        End Get
    End Property

    Private _formas As List(Of ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador)
    Public Property Formas As List(Of ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador)
        Get
            Return Me._formas
        End Get
        Set(ByVal value As List(Of ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador))
            Me._formas = value
            MyBase.OnPropertyChanged("Formas")
        End Set
    End Property

    Private _selectedForma As ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador
    Public Property selectedForma As ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador
        Get
            Return Me._selectedForma
        End Get
        Set(ByVal value As ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador)
            Me._selectedForma = value
            MyBase.OnPropertyChanged("selectedForma")
            ' Also notifies NUMERO_PUNTOS and PUNTOS_HEX so bindings on those names refresh with
            ' the selection.
            MyBase.OnPropertyChanged("NUMERO_PUNTOS")
            MyBase.OnPropertyChanged("PUNTOS_HEX")
        End Set
    End Property

    Private _aceptarCommand As RelayCommand
    Public ReadOnly Property AceptarCommand() As System.Windows.Input.ICommand
        Get
            If (Me._aceptarCommand Is Nothing) Then
                ' The enabled state comes from CanAceptar, that is, from _hayForma after the last
                ' scan.
                Me._aceptarCommand = New RelayCommand(Sub(obj) Me.Aceptar(), Function(param) Me.CanAceptar)
            End If
            Return Me._aceptarCommand
        End Get
    End Property

    Private _limpiarContenido As RelayCommand
    Public ReadOnly Property LimpiarContenido As System.Windows.Input.ICommand
        Get
            If Me._limpiarContenido Is Nothing Then
                Me._limpiarContenido = New RelayCommand(Sub(obj) Me.limpia(), Function(param) True)
            End If
            Return Me._limpiarContenido
        End Get
    End Property

    Private ReadOnly Property CanAceptar() As Boolean
        Get
            Dim result As Boolean = False
            If _hayForma = True Then
                result = True
            End If
            Return result
        End Get
    End Property

#Region "Metodos"
    Private Sub limpia()

    End Sub

    Private Sub Aceptar()
        Dim err As Integer

        ' -3 is set only when no shape was read; any non-zero value shows the message and keeps
        ' the dialog open.
        If _hayForma Then
            err = 0
        Else
            err = -3
        End If

        If err <> 0 Then
            MsgBox(Strings.error_guardando_forma + " " + Me._selectedForma.ID_JOB, MsgBoxStyle.Exclamation, Strings.alroza)
            Exit Sub
        End If
        ' Both readings go to colleagues in the order the scan produced them.
        MyBase.Mediator.NotifyColleagues("RecuperarLecturas", lectura)
        RaiseEvent RequestClose(Me, EventArgs.Empty)
    End Sub

    Private Sub mostrarForma()

    End Sub

    Private Function convert2LecturaTrazador(_formaR As ClassLibraryAlroza.Estructuras.clsZFORMAS,
                                                 _formaL As ClassLibraryAlroza.Estructuras.clsZFORMAS) As ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador()
        ' Builds the two readings by position: index 0 from _formaR and index 1 from _formaL.
        ' LENTE is copied as is, so if the parser swapped the labels, index 0 carries L.
        Dim result(1) As ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador

        result(0) = New ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador()
        result(1) = New ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador()

        result(0).FECHA = "?"
        result(1).FECHA = "?"

        result(0).ALTURA_BOX = _formaR.ALTURABOX
        result(1).ALTURA_BOX = _formaL.ALTURABOX
        result(0).ANCHURA_BOX = _formaR.ANCHURABOX
        result(1).ANCHURA_BOX = _formaL.ANCHURABOX

        result(0).JOB = Format(Now, "yyyyMMddHHmmss")
        result(1).JOB = result(0).JOB

        ' Fixed at 600 because PUNTOS_HEX holds the 600 resampled radii, while the source
        ' NUMPUNTOS still holds the raw sample count.
        result(0).NUMERO_PUNTOS = 600
        result(1).NUMERO_PUNTOS = 600

        result(0).PUNTOS_HEX = _formaR.PUNTOS
        result(1).PUNTOS_HEX = _formaL.PUNTOS
        result(0).LENTE = _formaR.LENTE
        result(1).LENTE = _formaL.LENTE
        result(0).ZPRECISION = _formaR.ZPRECISION
        result(1).ZPRECISION = _formaL.ZPRECISION
        result(0).PUENTE = _formaR.PUENTE
        result(1).PUENTE = _formaL.PUENTE
        ' A missing bridge value becomes "?" rather than Nothing.
        If result(0).PUENTE Is Nothing Then result(0).PUENTE = "?"
        If result(1).PUENTE Is Nothing Then result(1).PUENTE = "?"
        ' Lower-case "r" or "a" is normalised to upper case; any other value is copied unchanged.
        Select Case UCase(_formaR.TIPOPUNTOS)
            Case "R"
                result(0).TIPO_PUNTOS = "R"
            Case "A"
                result(0).TIPO_PUNTOS = "A"
            Case Else
                result(0).TIPO_PUNTOS = _formaR.TIPOPUNTOS
        End Select

        Select Case UCase(_formaL.TIPOPUNTOS)
            Case "R"
                result(1).TIPO_PUNTOS = "R"
            Case "A"
                result(1).TIPO_PUNTOS = "A"
            Case Else
                result(1).TIPO_PUNTOS = _formaL.TIPOPUNTOS
        End Select

        Return result
    End Function


    ''' <summary>
    ''' Parses the service's FormaMontura XML: Resultado decides whether a frame exists, Muestras
    ''' gives the sample count, and each M holds one Angulo/Radio pair. On success it returns two
    ''' shapes built from the same samples and sets _hayForma. Any exception while reading shows a
    ''' message and returns an empty list, leaving _hayForma untouched.
    ''' </summary>
    Private Function leerFicheroFormaXML(_ruta As String) As List(Of ClassLibraryAlroza.Estructuras.clsZFORMAS)

        Dim listaFormas As New List(Of ClassLibraryAlroza.Estructuras.clsZFORMAS)
        Dim formaR As Boolean
        Dim formaL As Boolean
        Dim i As Integer = 0
        Dim radios(0) As Double
        Dim angulos(0) As Double
        Dim tipoOPER As String = ""
        Dim Numero As String = ""
        Dim strDTD As String = ""
        Dim rutaDTD As String = ""
        Dim puntos600() As Double
        Dim rmaxX As Double
        Dim rmaxY As Double
        Dim rminX As Double
        Dim rminY As Double
        Dim atributo As String
        Dim formasValidadas() As ClassLibraryAlroza.Estructuras.clsZFORMAS
        Dim bifocal As Boolean
        Dim bifocalPartPuntosX As Double
        Dim bifocalPartPuntosY As Double
        Dim reader As XmlTextReader = Nothing

        strDTD = "<!ELEMENT FormaMontura (DatosAdicionales?, DatosProceso , ParametrosEntrada , Muestras?)> " + _
                "<!ELEMENT DatosAdicionales (R?)> " + _
                "<!ELEMENT DatosProceso (Resultado , TSLlamada , TSReturn)> " + _
                "<!ELEMENT ParametrosEntrada (ImagenEntrada , FicherosSalida , NRadios)> " + _
                "<!ELEMENT Muestras (M+)> " + _
                "<!ELEMENT R (#PCDATA)> " + _
                "<!ELEMENT Resultado (#PCDATA)> " + _
                "<!ELEMENT TSLlamada (#PCDATA)> " + _
                "<!ELEMENT TSReturn (#PCDATA)> " + _
                "<!ELEMENT ImagenEntrada (#PCDATA)> " + _
                "<!ELEMENT FicherosSalida (#PCDATA)> " + _
                "<!ELEMENT NRadios (#PCDATA)> " + _
                "<!ELEMENT M (Angulo , Radio)> " + _
                "<!ELEMENT Angulo (#PCDATA)> " + _
                "<!ELEMENT Radio (#PCDATA)> " + _
                 "<!ATTLIST M " + vbTab + "i NMTOKEN #REQUIRED> " + _
                 "<!ATTLIST ImagenEntrada " + vbTab + "default NMTOKEN #REQUIRED> " + _
                "<!ATTLIST FicherosSalida " + vbTab + "default NMTOKEN #REQUIRED> " + _
                "<!ATTLIST NRadios " + vbTab + "default NMTOKEN #REQUIRED> " + _
                "<!ATTLIST Resultado " + vbTab + "NError NMTOKEN #REQUIRED> " + _
                vbTab
        'comprobamos si llevan bifocal
        bifocal = False
        formaL = False
        formaR = False
        Try
            ' Create the XmlNode object.
            rutaDTD = IO.Path.Combine(IO.Path.GetDirectoryName(_ruta), "FormaMontura.dtd")
            ' The DTD text is saved as FormaMontura.dtd beside the XML; the reader has no
            ' resolver, so external references are not fetched while parsing.
            IO.File.WriteAllText(rutaDTD, strDTD)

            reader = New XmlTextReader(_ruta)
            reader.XmlResolver = Nothing
            ' Whitespace nodes are skipped so that the Read() after a start element lands on its
            ' text node.
            reader.WhitespaceHandling = WhitespaceHandling.None

            Do While reader.Read()
                If reader.IsStartElement() Then
                    Select Case UCase(reader.Name)
                        ' Success is the text EXITO in any case. NError 2 still yields a shape
                        ' after asking the user; any other error leaves the loop with formaL
                        ' False, so no shape is returned.
                        Case "RESULTADO"
                            Numero = reader.GetAttribute("NError")
                            reader.Read()
                            tipoOPER = reader.Value
                            If UCase(tipoOPER) <> "EXITO" Then
                                'Si no ha habido error continuo
                                Select Case CInt(Val(Numero))
                                    Case 2
                                        formaR = True
                                        formaL = True
                                        Dim psMsgBox As New PopUpMsgBox
                                        psMsgBox.ShowDialog()
                                        If psMsgBox.ojoSeleccionado = "I" Then
                                            ' Answering "I" sets bifocal, which later swaps the
                                            ' LENTE labels of the two shapes.
                                            bifocal = True
                                        Else
                                            bifocal = False
                                        End If
                                        psMsgBox = Nothing
                                    Case Else
                                        Exit Do
                                End Select
                            Else
                                formaR = True
                                formaL = True
                            End If
                        Case "NRADIOS"
                            reader.Read()
                        Case "MUESTRAS"
                            ' The N attribute sizes both arrays; a sample beyond N makes the index
                            ' throw and ends in the catch.
                            atributo = reader.GetAttribute("N")
                            ReDim radios(CInt(Val(atributo)) - 1)
                            ReDim angulos(CInt(Val(atributo)) - 1)
                        Case "M"
                            ' Each M is expected to carry i equal to the running count from 0; a
                            ' mismatch only warns, and the sample is still stored by order of
                            ' appearance at position count-1.
                            Numero = reader.GetAttribute("i")
                            If Val(Numero) <> i Then
                                MsgBox(Strings.Discrepancia_muestra_leida)
                            End If
                            i = i + 1
                        Case "ANGULO"
                            reader.Read()
                            angulos(i - 1) = Val(reader.Value)
                        Case "RADIO"
                            reader.Read()
                            radios(i - 1) = Val(reader.Value)
                    End Select
                End If
            Loop
            reader.Close()
        Catch ex As Exception
            If reader IsNot Nothing Then reader.Close()
            MsgBox(Strings.NoPosibleObtenerForma + vbNewLine + Strings.IntentarOtraVez)
            Return listaFormas
        End Try

        ' formaL is set both for EXITO and for NError 2, so either way this branch builds the
        ' pair.
        If formaL Then
            'Hay montura

            rminX = 0
            rmaxX = 0
            rminY = 0
            rmaxY = 0
            ReDim formasValidadas(1)

            For i = 0 To radios.Length - 1
                ' Radii are clamped to 200 in place, so the clamped values feed both the box and
                ' the resampling.
                If radios(i) > 200 Then
                    radios(i) = 200
                End If
                ' Polar samples in degrees become x/y. The extents start at 0, so the box always
                ' spans the origin. Example: angle 0 with radius 25 and angle 180 with radius 24
                ' give x values 25 and -24, a width of 49.
                bifocalPartPuntosX = Math.Cos((Math.PI * angulos(i)) / 180) * radios(i)
                bifocalPartPuntosY = Math.Sin((Math.PI * angulos(i)) / 180) * radios(i)
                If bifocalPartPuntosX > rmaxX Then rmaxX = bifocalPartPuntosX
                If bifocalPartPuntosX < rminX Then rminX = bifocalPartPuntosX
                If bifocalPartPuntosY > rmaxY Then rmaxY = bifocalPartPuntosY
                If bifocalPartPuntosY < rminY Then rminY = bifocalPartPuntosY
            Next

            ' CInt(x*100)/100 rounds to two decimals; CInt rounds halves to even, so 49.125
            ' becomes 49.12.
            Dim anchura As Double = CInt(((rmaxX - rminX)) * 100) / CDbl(100)
            Dim altura As Double = CInt(((rmaxY - rminY)) * 100) / CDbl(100)


            ' Resampling needs at least 600 samples in ascending angle order, because setEqDist
            ' reads index 599 directly.
            puntos600 = setEqDist(radios, angulos)
            formasValidadas(0) = New ClassLibraryAlroza.Estructuras.clsZFORMAS
            formasValidadas(1) = New ClassLibraryAlroza.Estructuras.clsZFORMAS
            formasValidadas(0).LENTE = "R"
            formasValidadas(1).LENTE = "L"

            ' NUMPUNTOS keeps the raw sample count even though PUNTOS encodes the 600 resampled
            ' radii.
            formasValidadas(0).NUMPUNTOS = radios.Length
            formasValidadas(1).NUMPUNTOS = radios.Length
            formasValidadas(0).ZPRECISION = 100
            formasValidadas(1).ZPRECISION = 100
            formasValidadas(0).TIPOPUNTOS = "R"
            formasValidadas(1).TIPOPUNTOS = "R"
            formasValidadas(0).PUNTOS = getStringFromPuntos(puntos600)
            ' The second shape is the first one mirrored left-right, so both eyes come from a
            ' single scanned outline.
            formasValidadas(1).PUNTOS = getStringFromPuntos(simetria600Puntos(puntos600))
            formasValidadas(0).ORIGEN = "F"
            formasValidadas(1).ORIGEN = "F"
            ' As in ImportaOMA (HBOX into ALTURA_BOX), ALTURABOX carries the horizontal extent:
            ' recuperarLecturas takes ALTURA_BOX as CALIBRE and ANCHURA_BOX as ALT_BOX.
            formasValidadas(0).ANCHURABOX = altura.ToString
            formasValidadas(1).ANCHURABOX = altura.ToString
            formasValidadas(0).ALTURABOX = anchura.ToString
            formasValidadas(1).ALTURABOX = anchura.ToString
            'Esto es para que no me cambie el ojo cuando es forma scanner
            If bifocal Then 'True = Ojo izquierdo
                ' Only the labels change here; index 0 still holds the unmirrored points.
                formasValidadas(0).LENTE = "L"
                formasValidadas(1).LENTE = "R"
            Else
                formasValidadas(0).LENTE = "R"
                formasValidadas(1).LENTE = "L"
            End If
            listaFormas.Add(formasValidadas(0))
            listaFormas.Add(formasValidadas(1))
            _hayForma = True
        Else
            _hayForma = False
        End If
        Return listaFormas
    End Function

    ''' <summary>
    ''' Mirrors a 600-point shape left-right: index i (angle i*0.6°) takes the radius at 180° minus
    ''' that angle. Example: index 0 takes radios(300), index 301 takes radios(599), and index 450
    ''' (270°) keeps its own value. The input needs at least 600 entries.
    ''' </summary>
    Private Function simetria600Puntos(radios() As Double) As Double()
        Dim simetricos As Double()
        Dim i As Integer
        ReDim simetricos(599)

        For i = 0 To 300
            simetricos(i) = radios(300 - i)
        Next
        For i = 301 To 599
            simetricos(i) = radios(599 - i + 301)
        Next
        Return simetricos
    End Function

    ''' <summary>
    ''' Resamples the polar samples to 600 radii at 0.6° steps, interpolating linearly in angle
    ''' between the nearest sample below and the nearest sample above each target.
    ''' </summary>
    Private Function setEqDist(radios() As Double, angulos() As Double) As Double()
        Dim angInf As Double
        Dim angSup As Double
        Dim ang As Double
        Dim radio As Double
        Dim radInf As Double
        Dim radSup As Double
        Dim ang0 As Double
        Dim ang1 As Double
        Dim prev_rad() As Double
        ReDim prev_rad(599)
        radio = 0
        ang = 0

        For i As Integer = 0 To 599
            ang0 = i * 0.6
            ang1 = i * (Math.PI / 300)

            Dim j As Integer = 0
            ' j ends at the first sample whose angle is at least ang0, or at 599 if there is none.
            While angulos(j) < ang0 And j < 599
                j = j + 1
            End While
            If angulos(j) < ang0 Then 'Punto anterior al primero y posterior al último
                angSup = angulos(0) + 360
                radSup = radios(0)
            Else 'Punto anterior al j'
                angSup = angulos(j)
                radSup = radios(j)
            End If

            If j = 0 Or angulos(j) < ang0 Then
                ' Before the first sample, or past the last one, the lower neighbour is the last one.
                angInf = angulos(599)
                radInf = radios(599)
            Else
                angInf = angulos(j - 1)
                radInf = radios(j - 1)
            End If
            ' When both neighbours share an angle no weight can be computed, and that radius stays
            ' 0.
            If angSup <> angInf Then
                ' The weights are linear. Example: a target of 1.2° between samples at 1.0°
                ' (radius 20) and 1.5° (radius 21) gives 0.6 to the lower and 0.4 to the upper
                ' sample, so the result is 20.4.
                ang = 1 - Math.Abs(((angSup - ang0) / (angSup - angInf)))
                radio = 1 - Math.Abs(((angInf - ang0) / (angSup - angInf)))
                prev_rad(i) = radInf * radio + radSup * ang
            End If
        Next i
        Return prev_rad
    End Function

    ''' <summary>
    ''' Encodes radii as text: the first radius times 100 as four decimal digits, then each next one
    ''' as its change from the previous, plus 127, in two upper-case hex digits. Example: 25.00 then
    ''' 25.03 gives "2500" and then 127+3=130, written "82". A value above 9999, or a change outside
    ''' -127..128, keeps only its last four or two digits.
    ''' </summary>
    Private Function getStringFromPuntos(puntos() As Double) As String
        Dim punto02 As Integer
        Dim escalaPuntos As Integer = 100 'para puntos eq hay que multiplicar por 100
        Dim prevPunto As Integer
        Dim resultado As Integer
        Dim sb As New System.Text.StringBuilder()
        resultado = 0
        prevPunto = CInt(escalaPuntos * puntos(0))
        sb.Append(UCase(Right("0000" & Convert.ToString(prevPunto, 10), 4)))
        resultado = prevPunto
        For resultado = 1 To puntos.Length - 1
            punto02 = CInt(escalaPuntos * puntos(resultado))
            Dim puntoLocal As Integer = 127 + punto02 - prevPunto
            sb.Append(UCase(Right("00" & Convert.ToString(puntoLocal, 16), 2)))
            prevPunto = punto02
        Next
        Return sb.ToString
    End Function

#End Region

End Class
End Namespace
