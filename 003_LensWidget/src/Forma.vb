' Turns encoded lens data into WPF-bindable geometry for one eye. Hex strings of radial steps are
' decoded into radius lists, then converted into point collections for the frame shape and the
' blank. A decoded thickness list is paired with the shape to find its thinnest and thickest
' points. A handle index walks around the shape, and each move refreshes the current point, radius
' and thickness and rebuilds a six-point cross-section from the N and M lists. createForma must
' run before createE, createSeccion or any handle movement, because those read the decoded shape.
' A separate path draws the segment outline at a scaled position, mirrored by eye.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Media

Public Class Forma
    Inherits Helpers.Bindable
    ''' <summary>
    ''' Selects the decoding loop in fromHexToDecimal: TRAZADOR reads the whole string, while any
    ''' other value stops at character numeroPuntos*2.
    ''' </summary>
    Public Enum origenLectura
        SAP
        TRAZADOR
        OTRO
    End Enum

    Public Enum tipoOjo
        D
        I
    End Enum

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Fixes the eye, which controls mirroring in createSeccion and FormatAdicionPosition.
    ''' </summary>
    Public Sub New(ByVal ojo As tipoOjo)
        Me.ojo = ojo
    End Sub

    ''' <summary>
    ''' Last angular step used by fromPolarToCartesian, in radians; every conversion overwrites it.
    ''' </summary>
    Public alfaIncrease As Double
    ''' <summary>
    ''' Scale applied to every decoded radius, section width and segment dimension before drawing.
    ''' </summary>
    Public escala As Decimal = 3.32
    Private _angulo As Integer = 0
    Public Property angulo() As Integer
        Get
            Return _angulo
        End Get
        Set(ByVal value As Integer)
            _angulo = value
            OnPropertyChanged("angulo")
        End Set
    End Property

    Private _radio As Decimal = 0
    Public Property radio() As Decimal
        Get
            Return _radio
        End Get
        Set(ByVal value As Decimal)
            _radio = value
            OnPropertyChanged("radio")
        End Set
    End Property

    Private _espesor As Decimal = 0
    Public Property espesor() As Decimal
        Get
            Return _espesor
        End Get
        Set(ByVal value As Decimal)
            _espesor = value
            OnPropertyChanged("espesor")
        End Set
    End Property

    Private _descripcion As String = ""
    Public Property descripcion() As String
        Get
            Return _descripcion
        End Get
        Set(ByVal value As String)
            _descripcion = value
            OnPropertyChanged("descripcion")
        End Set
    End Property


    Private _showtaladros As Visibility = Visibility.Collapsed
    Public Property showTaladros() As Visibility
        Get
            Return _showtaladros
        End Get
        Set(ByVal value As Visibility)
            _showtaladros = value
            OnPropertyChanged("showtaladros")
        End Set
    End Property


    Public _showOjo As Visibility = Visibility.Collapsed
    Public Property showOjo() As Visibility
        Get
            Return _showOjo
        End Get
        Set(ByVal value As Visibility)
            _showOjo = value
            OnPropertyChanged("showOjo")
        End Set
    End Property

    Public _showEspesor As Visibility = Visibility.Collapsed
    Public Property showEspesor() As Visibility
        Get
            Return _showEspesor
        End Get
        Set(ByVal value As Visibility)
            _showEspesor = value
            OnPropertyChanged("showEspesor")
        End Set
    End Property

    Public _showSemiterminado As Visibility = Visibility.Collapsed
    Public Property showSemiterminado() As Visibility
        Get
            Return _showSemiterminado
        End Get
        Set(ByVal value As Visibility)
            _showSemiterminado = value
            OnPropertyChanged("showSemiterminado")
        End Set
    End Property

    ''' <summary>
    ''' Starts Hidden rather than Collapsed, so the element keeps its layout space before BaseGafa
    ''' is set.
    ''' </summary>
    Public _showBaseGafa As Visibility = Visibility.Hidden
    Public Property showBaseGafa() As Visibility
        Get
            Return _showBaseGafa
        End Get
        Set(ByVal value As Visibility)
            _showBaseGafa = value
            OnPropertyChanged("showBaseGafa")
        End Set
    End Property

    Public _showDonuts As Visibility = Visibility.Hidden
    Public Property showDonuts() As Visibility
        Get
            Return _showDonuts
        End Get
        Set(ByVal value As Visibility)
            _showDonuts = value
            OnPropertyChanged("showDonuts")
        End Set
    End Property
    Private _EsProgresivo As Boolean
    Public Property EsProgresivo() As Boolean
        Get
            Return _EsProgresivo
        End Get
        Set(ByVal value As Boolean)
            _EsProgresivo = value
            OnPropertyChanged("EsProgresivo")
        End Set
    End Property

    ''' <summary>
    ''' Point on forma at the thinnest sample found by createE; the matching thickness is kept in
    ''' minEspesorValue.
    ''' </summary>
    Private _minEspesor As Point
    Public Property minEspesor() As Point
        Get
            Return _minEspesor
        End Get
        Set(ByVal value As Point)
            _minEspesor = value
            OnPropertyChanged("minEspesor")
        End Set
    End Property
    Private _minEspesorValue As Double
    Public Property minEspesorValue() As Double
        Get
            Return _minEspesorValue
        End Get
        Set(ByVal value As Double)
            _minEspesorValue = value
            OnPropertyChanged("minEspesorValue")
        End Set
    End Property

    ''' <summary>
    ''' Point on forma at the thickest sample found by createE; the matching thickness is kept in
    ''' maxEspesorValue.
    ''' </summary>
    Private _maxEspesor As Point
    Public Property maxEspesor() As Point
        Get
            Return _maxEspesor
        End Get
        Set(ByVal value As Point)
            _maxEspesor = value
            OnPropertyChanged("maxEspesor")
        End Set
    End Property
    Private _maxEspesorValue As Double
    Public Property maxEspesorValue() As Double
        Get
            Return _maxEspesorValue
        End Get
        Set(ByVal value As Double)
            _maxEspesorValue = value
            OnPropertyChanged("maxEspesorValue")
        End Set
    End Property

    Private _currentPoint As Point
    Public Property currentPoint() As Point
        Get
            Return _currentPoint
        End Get
        Set(ByVal value As Point)
            _currentPoint = value
            OnPropertyChanged("currentPoint")
        End Set
    End Property

    Private _formaLentilla As GeometryGroup
    Public Property FormaLentilla() As GeometryGroup
        Get
            Return _formaLentilla
        End Get
        Set(ByVal value As GeometryGroup)
            _formaLentilla = value
            OnPropertyChanged("FormaLentilla")
        End Set
    End Property

    Private _cruzMontaje As CruzMontaje
    Public Property CruzMontaje() As CruzMontaje
        Get
            Return _cruzMontaje
        End Get
        Set(ByVal value As CruzMontaje)
            _cruzMontaje = value
            OnPropertyChanged("CruzMontaje")
        End Set
    End Property

    Private _adicionX As Decimal
    Public Property adicionX() As Decimal
        Get
            Return _adicionX
        End Get
        Set(ByVal value As Decimal)
            _adicionX = value
            OnPropertyChanged("adicionX")
        End Set
    End Property

    Private _adicionY As Decimal
    Public Property adicionY() As Decimal
        Get
            Return _adicionY
        End Get
        Set(ByVal value As Decimal)
            _adicionY = value
            OnPropertyChanged("adicionY")
        End Set
    End Property

    Private _pointBola As Point
    Public Property pointBola() As Point
        Get
            Return _pointBola
        End Get
        Set(ByVal value As Point)
            _pointBola = value
        End Set
    End Property

    Private _ojo As tipoOjo
    Public Property ojo() As tipoOjo
        Get
            Return _ojo
        End Get
        Set(ByVal value As tipoOjo)
            _ojo = value
        End Set
    End Property

    Private _origen As origenLectura
    Public Property origen() As origenLectura
        Get
            Return _origen
        End Get
        Set(ByVal value As origenLectura)
            _origen = value
        End Set
    End Property

    ''' <summary>
    ''' Decoded radii per sample. Index i in each list refers to the same angular position, and
    ''' createE, createSeccion and posicionaManejador rely on that alignment.
    ''' </summary>
    Private puntosSemiterminado As List(Of Double)
    Private puntosForma As List(Of Double)
    Private puntosM As List(Of Double)
    Private puntosN As List(Of Double)
    Private puntosE As List(Of Double)


    ''' <summary>
    ''' Divisor applied to the accumulated integers: with 100, an accumulated 1234 becomes a radius
    ''' of 12.34.
    ''' </summary>
    Private _precision As Integer = 100
    Public Property precision() As Integer
        Get
            Return _precision
        End Get
        Set(ByVal value As Integer)
            _precision = value
        End Set
    End Property

    ''' <summary>
    ''' Must be set before decoding a string that is not read as TRAZADOR, because it bounds that
    ''' loop.
    ''' </summary>
    Private _numeroPuntos As Integer
    Public Property numeroPuntos() As Integer
        Get
            Return _numeroPuntos
        End Get
        Set(ByVal value As Integer)
            _numeroPuntos = value
        End Set
    End Property

    Private _semiterminado As PointCollection
    Public Property semiterminado() As PointCollection
        Get
            Return _semiterminado
        End Get
        Set(ByVal value As PointCollection)
            _semiterminado = value
            OnPropertyChanged("semiterminado")
        End Set
    End Property

    Private _forma As PointCollection
    Public Property forma() As PointCollection
        Get
            Return _forma
        End Get
        Set(ByVal value As PointCollection)
            _forma = value
            OnPropertyChanged("forma")
        End Set
    End Property

    Private _n As PointCollection
    Public Property N() As PointCollection
        Get
            Return _n
        End Get
        Set(ByVal value As PointCollection)
            _n = value
        End Set
    End Property

    Private _m As PointCollection
    Public Property M() As PointCollection
        Get
            Return _m
        End Get
        Set(ByVal value As PointCollection)
            _m = value
        End Set
    End Property

    Private _seccion As PointCollection
    Public Property seccion() As PointCollection
        Get
            Return _seccion
        End Get
        Set(ByVal value As PointCollection)
            _seccion = value
            OnPropertyChanged("seccion")
        End Set
    End Property

    Private _f1 As Decimal
    Public Property f1() As Decimal
        Get
            Return _f1
        End Get
        Set(ByVal value As Decimal)
            _f1 = value
        End Set
    End Property

    Private _f2 As Decimal
    Public Property f2() As Decimal
        Get
            Return _f2
        End Get
        Set(ByVal value As Decimal)
            _f2 = value
        End Set
    End Property

    Private _BaseGafa As String
    Public Property BaseGafa() As String
        Get
            Return _BaseGafa
        End Get
        Set(ByVal value As String)
            _BaseGafa = value
            ' A non-empty value shows the base label unless it is just "?" after trimming; in that
            ' case the current visibility is kept. A null or empty value hides the label.
            If Not String.IsNullOrEmpty(value) Then
                If value.Trim <> "?" Then
                    showBaseGafa = Visibility.Visible
                End If
            Else
                showBaseGafa = Visibility.Hidden
            End If
            OnPropertyChanged("BaseGafa")
        End Set
    End Property

    Private _TextoBaseGafa As String = ""
    Public Property TextoBaseGafa() As String
        Get
            Return _TextoBaseGafa
        End Get
        Set(ByVal value As String)
            _TextoBaseGafa = value
            OnPropertyChanged("TextoBaseGafa")
        End Set
    End Property


    ''' <summary>
    ''' Decodes a step string into radii. The first four characters are a decimal start value, and
    ''' each following pair of hex digits minus 127 is a signed step added to a running total. Each
    ''' running total divided by precision is one radius. Example: "1000" + "80" + "7E" gives 10.00,
    ''' then +1 for 10.01, then -1 for 10.00. plist is always replaced, and it stays empty for null
    ''' input.
    ''' </summary>
    Private Sub fromHexToDecimal(ByVal points As String, ByRef plist As List(Of Double), Optional porigen As origenLectura = origenLectura.SAP)
        plist = New List(Of Double)
        If points Is Nothing Then
            Exit Sub
        End If
        ' porigen is ByVal, so forcing TRAZADOR for strings under 1204 characters affects only
        ' this call and never the origen property.
        If points.Length < 1204 Then
            porigen = origenLectura.TRAZADOR
        End If
        If Not String.IsNullOrEmpty(points) Then
            ' Double.Parse uses the current culture and throws if the first four characters are
            ' not numeric.
            Dim accumulative As Double = Double.Parse(points.Substring(0, 4))
            Dim value As Double = accumulative / precision
            plist.Add(value)

            '3. Rellena la forma
            If porigen = origenLectura.TRAZADOR Then
                ' Expects an even length, since each pair after the header becomes one more
                ' radius; a 10-character string yields 1 + 3 radii.
                For i As Integer = 4 To points.Length - 1 Step 2
                    Dim oInt As Integer = Integer.Parse(points.Substring(i, 2), Globalization.NumberStyles.HexNumber)
                    value = CDec(oInt) - 127
                    accumulative += value
                    value = accumulative / precision
                    plist.Add(value)
                Next
            Else
                ' Stops at character numeroPuntos*2 whatever the string length, so extra
                ' characters are ignored and a shorter string makes Substring throw. With
                ' numeroPuntos = 10 it reads characters 4 to 19, adding eight radii to the first.
                For i As Integer = 4 To (numeroPuntos * 2) - 1 Step 2
                    Dim oInt As Integer = Integer.Parse(points.Substring(i, 2), Globalization.NumberStyles.HexNumber)
                    value = CDec(oInt) - 127
                    accumulative = value + accumulative
                    value = accumulative / precision
                    plist.Add(value)
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Places radius k at angle k times -360/Count degrees and scales both coordinates by escala;
    ''' with 4 radii the angles are 0, -90, -180 and -270 degrees. An empty list gives an infinite
    ''' step but no iterations, so the result is an empty collection.
    ''' </summary>
    Private Sub fromPolarToCartesian(ByVal plist As List(Of Double), ByRef pointCollection As PointCollection)
        Dim result As New PointCollection
        'se le pone giro negativo 
        alfaIncrease = -360 / plist.Count
        alfaIncrease = alfaIncrease * Math.PI / 180

        Dim alfa As Double = 0 'comienza en la punta de las 12
        For Each radius As Double In plist
            Dim x As Double = radius * Math.Cos(alfa) * escala
            Dim y As Double = radius * Math.Sin(alfa) * escala

            result.Add(New Point(x, y))

            alfa += alfaIncrease
        Next
        ' Replaces the caller's variable rather than its contents; when a property such as forma
        ' is passed ByRef, VB writes the result back through its setter, which raises the change
        ' notification.
        pointCollection = result
    End Sub


    ''' <summary>
    ''' Decodes the frame shape using origen, then resets the handle to index 0 and positions it
    ''' there. An empty string instead hides the eye and thickness elements without clearing data
    ''' decoded earlier.
    ''' </summary>
    Public Sub createForma(ByVal puntos As String)
        If Not String.IsNullOrEmpty(puntos) Then
            showOjo = Visibility.Visible
            fromHexToDecimal(puntos, puntosForma, origen)
            fromPolarToCartesian(puntosForma, forma)
            ' The handle is moved only after forma and puntosForma exist, because
            ' posicionaManejador reads both.
            _posicion = 0
            posicionaManejador(_posicion) ' en 0
            showEspesor = Visibility.Visible
        Else
            showOjo = Visibility.Collapsed
            showEspesor = Visibility.Collapsed
        End If
    End Sub

    Public Sub createSemiterminado(ByVal puntos As String)
        If Not String.IsNullOrEmpty(puntos) Then
            showSemiterminado = Visibility.Visible
            fromHexToDecimal(puntos, puntosSemiterminado)
            fromPolarToCartesian(puntosSemiterminado, semiterminado)
        Else
            showSemiterminado = Visibility.Collapsed
        End If
    End Sub

    ''' <summary>
    ''' Decodes the thickness list and finds the first index of its smallest and largest values. For
    ''' example, [1.2, 0.8, 1.5, 0.8] gives min index 1 and max index 2, since a tie never replaces
    ''' an earlier hit. Those indices are then looked up in forma, so both lists must have matching
    ''' lengths.
    ''' </summary>
    Public Sub createE(ByVal puntos As String)
        If Not String.IsNullOrEmpty(puntos) Then
            fromHexToDecimal(puntos, puntosE)
            Dim pmin As Integer = 0
            Dim pmax As Integer = 0
            For i As Integer = 0 To puntosE.Count - 1
                If puntosE(pmin) > puntosE(i) Then
                    pmin = i
                End If
                If puntosE(pmax) < puntosE(i) Then
                    pmax = i
                End If
            Next
            ' Without a decoded shape nothing is published. With an empty thickness list both
            ' indices stay 0, so both markers go to forma(0) and the values stay unchanged.
            If forma IsNot Nothing Then
                If puntosE.Count > 0 Then
                    minEspesorValue = puntosE(pmin)
                    maxEspesorValue = puntosE(pmax)
                End If
                minEspesor = forma(pmin)
                maxEspesor = forma(pmax)
            End If
        Else
            ' Empty input puts both markers at the origin but leaves the numeric thickness values
            ' as they were.
            Dim zeropoint As New Point
            minEspesor = zeropoint
            maxEspesor = zeropoint
        End If
    End Sub


    ''' <summary>
    ''' N and M only store decoded lists; nothing is redrawn until createSeccion runs, which
    ''' posicionaManejador does on every handle move.
    ''' </summary>
    Public Sub createN(ByVal puntos As String)
        fromHexToDecimal(puntos, puntosN)
    End Sub

    Public Sub createM(ByVal puntos As String)
        fromHexToDecimal(puntos, puntosM)
    End Sub

    ''' <summary>
    ''' Builds a six-point outline in this order: the M and N values at the handle index, the f2
    ''' midpoint on Y=0, the N and M values at the opposite index, then the f1 midpoint, so the
    ''' polygon closes around the section. Radii give Y, negated on the handle side, and widths are
    ''' scaled by escala. X is mirrored for eye D. puntosForma must already be decoded.
    ''' </summary>
    Public Sub createSeccion()
        Dim f As Decimal = escala
        Dim conversorF1 As Decimal = f1 * f
        Dim conversorF2 As Decimal = f2 * f
        ' Index halfway round from the handle: with 400 samples and handle 10, (200 + 10) Mod 400
        ' = 210. With an odd count the half is fractional and CInt rounds to even, so 5 samples
        ' and handle 0 give 2.5, rounded to 2.
        Dim posMax = CInt((puntosForma.Count / 2 + _posicion) Mod puntosForma.Count)

        ' If either list was never decoded, the previous section is kept; if either one is empty,
        ' the section is cleared.
        If Not puntosN Is Nothing And Not puntosM Is Nothing Then
            If puntosN.Count > 0 And puntosM.Count > 0 Then
                Dim seccionResult As New PointCollection
                Dim p1, p2, p3, p6, p4, p5 As New Point
                p1.X = CDbl(puntosM(_posicion) * f)
                If ojo = tipoOjo.D Then
                    p1.X = p1.X * -1
                End If
                p1.Y = puntosForma(_posicion) * -1 * escala
                p2.X = CDbl(puntosN(_posicion) * f)
                If ojo = tipoOjo.D Then
                    p2.X = p2.X * -1
                End If
                p2.Y = puntosForma(_posicion) * -1 * escala
                seccionResult.Add(p1)
                seccionResult.Add(p2)

                'Punto arbitrario 1, punto medio
                p3.X = CDbl(conversorF2)
                If ojo = tipoOjo.D Then
                    p3.X = p3.X * -1
                End If
                p3.Y = 0
                seccionResult.Add(p3)

                p4.X = CDbl(puntosN(posMax) * f)
                If ojo = tipoOjo.D Then
                    p4.X = p4.X * -1
                End If
                p4.Y = puntosForma(posMax) * escala
                seccionResult.Add(p4)

                p5.X = CDbl(puntosM(posMax) * f)
                If ojo = tipoOjo.D Then
                    p5.X = p5.X * -1
                End If
                p5.Y = puntosForma(posMax) * escala
                seccionResult.Add(p5)

                'Punto arbitarion 2, punto medio
                p6.X = CDbl(conversorF1)
                If ojo = tipoOjo.D Then
                    p6.X = p6.X * -1
                End If
                p6.Y = 0
                seccionResult.Add(p6)

                seccion = seccionResult
                showEspesor = Visibility.Visible
            Else
                seccion = New PointCollection
            End If
        End If
    End Sub


    ''' <summary>
    ''' Handle index into the shape. It starts at 150 until createForma resets it to 0, and
    ''' moverEspesor wraps it within the shape.
    ''' </summary>
    Public _posicion As Integer = 150


    ''' <summary>
    ''' Only the upper bound is clamped, so 500 on a 400-point shape becomes 399. Each call
    ''' refreshes currentPoint, radio, espesor (when thickness data exists) and the section.
    ''' </summary>
    Public Sub posicionaManejador(ByVal pos As Integer)
        If forma IsNot Nothing Then
            If pos > forma.Count - 1 Then
                pos = forma.Count - 1
            End If
            _posicion = pos
            currentPoint = forma(pos)
            radio = CDec(puntosForma(pos))
            If Not puntosE Is Nothing Then
                If puntosE.Count > 0 Then
                    espesor = CDec(puntosE(pos))
                End If
            End If

            createSeccion()
        End If
    End Sub

    ''' <summary>
    ''' "up" steps forward and any other text steps back, wrapping at both ends: with 400 points,
    ''' 399 up gives 0 and 0 down gives 399.
    ''' </summary>
    Public Sub moverEspesor(ByVal opcion As String)
        If puntosForma IsNot Nothing Then

            If puntosForma.Count > 0 Then

                If opcion = "up" Then
                    ' Wraps within 0 and the last point of the shape.
                    If _posicion >= puntosForma.Count - 1 Then
                        _posicion = 0
                    Else
                        _posicion += 1
                    End If
                Else
                    If _posicion = 0 Then
                        _posicion = puntosForma.Count - 1
                    Else
                        _posicion -= 1
                    End If
                End If
                posicionaManejador(_posicion)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns a new list of negated values through the ByRef parameter; the list object passed in
    ''' is not modified.
    ''' </summary>
    Private Sub arrayToNegative(ByRef list As List(Of Double))
        Dim result As New List(Of Double)
        For Each x As Double In list
            result.Add(x * -1)
        Next
        list = result
    End Sub

    ''' <summary>
    ''' A missing segment, or one at position (0,0), clears the drawing. Otherwise the scaled
    ''' position is computed first, because every drawing function reads adicionX and adicionY. Tipo
    ''' then picks the shape: CURV, then FLAT/CURV2/ROUND, then a small marker for anything else.
    ''' </summary>
    Public Sub createLentilla(ByVal lentilla As lentilla)
        If lentilla Is Nothing Then
            FormaLentilla = New GeometryGroup
        Else
            If lentilla.Posicion.Y = 0 And lentilla.Posicion.X = 0 Then
                FormaLentilla = New GeometryGroup
            Else
                FormatAdicionPosition(lentilla)
                If lentilla.Tipo = "CURV" Then
                    FormaLentilla = DibujaLentillaTelegrand(lentilla.Ancho)
                ElseIf lentilla.Tipo = "FLAT" Or lentilla.Tipo = "CURV2" Or lentilla.Tipo = "ROUND" Then
                    FormaLentilla = DibujaLentillaRedonda(lentilla.Ancho)
                Else
                    FormaLentilla = DibujaAdicion(lentilla)
                End If

            End If

        End If
    End Sub

    ''' <summary>
    ''' Marker circle of radius 2.5 times escala (8.3 with the default 3.32), centred on the segment
    ''' position; the lentilla argument itself is not read.
    ''' </summary>
    Private Function DibujaAdicion(ByVal lentilla As lentilla) As GeometryGroup
        Dim result As New GeometryGroup
        Dim circulo As New EllipseGeometry
        circulo.Center = New Point(adicionX, adicionY)
        circulo.RadiusX = 2.5 * escala
        circulo.RadiusY = 2.5 * escala
        result.Children.Add(circulo)
        Return result
    End Function

    Private Function DibujaLentillaRedonda(ByVal anchoLentilla As String) As GeometryGroup
        Dim result As New GeometryGroup
        ' Replacing "." with the culture's decimal separator lets CDbl read values such as "20.5"
        ' under cultures that use a comma.
        Dim anchoEnMilimetros As Double = CDbl(anchoLentilla.Replace(".", System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)) * escala
        Dim circulo As New EllipseGeometry
        If ojo = tipoOjo.D Then
            ' The centre sits half a width below the position, so the circle's top edge touches
            ' it. A width of "20" gives a diameter of 66.4 and a centre 33.2 lower with the
            ' default escala.
            circulo.Center = New Point(adicionX, adicionY + (anchoEnMilimetros / 2))
        Else
            circulo.Center = New Point(adicionX, adicionY + (anchoEnMilimetros / 2))
        End If

        circulo.RadiusX = anchoEnMilimetros / 2
        circulo.RadiusY = anchoEnMilimetros / 2
        result.Children.Add(circulo)
        Return result
    End Function

    Private Function DibujaLentillaTelegrand(ByVal anchoLentilla As String) As GeometryGroup
        Dim result As New GeometryGroup
        Dim anchoEnMilimetros As Double = CDbl(anchoLentilla.Replace(".", System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)) * escala
        Dim radioMachakladora As Double = 50 * escala
        Dim anguloRadianes As Single = Math.Asin(anchoEnMilimetros / (2 * radioMachakladora))
        Dim anguloGrados As Single = anguloRadianes * 180 / Math.PI
        Dim angulo As Single = (anguloGrados) * -1 + 270
        Dim arco As Single = anguloGrados * 2

        ' Two filled figures share endpoints half a width either side of the position, 10 units
        ' lower. One is a clockwise arc whose radius equals the width, bulging upward by about
        ' 0.134 of the width. The other is a counterclockwise half-circle of radius half the
        ' width, below the chord.
        Dim pathGeometry As New PathGeometry
        Dim pathFigure As New PathFigure
        Dim pathFigure2 As New PathFigure
        pathFigure.StartPoint = New Point((adicionX - (anchoEnMilimetros / 2)), adicionY + 10)
        pathFigure2.StartPoint = New Point((adicionX - (anchoEnMilimetros / 2)), adicionY + 10)

        Dim p As Point = New Point((adicionX + (anchoEnMilimetros / 2)), adicionY + 10)

        Dim segment As New ArcSegment(p, New Size(anchoEnMilimetros, anchoEnMilimetros), 0, False, SweepDirection.Clockwise, True)
        Dim segment2 As New ArcSegment(p, New Size(anchoEnMilimetros / 2, anchoEnMilimetros / 2), 0, False, SweepDirection.Counterclockwise, True)
        pathFigure.Segments.Add(segment)
        pathFigure2.Segments.Add(segment2)
        pathGeometry.Figures.Add(pathFigure)
        pathGeometry.Figures.Add(pathFigure2)
        result.Children.Add(pathGeometry)

        Return result
    End Function

    Private Sub FormatAdicionPosition(ByVal lentilla As lentilla)
        Dim factorX = 1
        If ojo = tipoOjo.I Then
            factorX = -1
        End If
        If lentilla.Posicion.X > 0 Then
            adicionX = CDec(lentilla.Posicion.X * escala * factorX)
        Else
            adicionX = CDec(lentilla.Posicion.X * escala * factorX)
        End If

        If lentilla.Tipo = "CURV" Then
            adicionY = CDec(lentilla.Posicion.Y * escala)
        ElseIf lentilla.Tipo = "FLAT" Or lentilla.Tipo = "CURV2" Or lentilla.Tipo = "ROUND" Then
            adicionY = CDec(lentilla.Posicion.Y * escala)
        Else
            adicionY = CDec(lentilla.Posicion.Y * escala)
        End If
    End Sub

End Class
