Imports System.Windows
Imports System.Windows.Media
Imports System.Windows.Controls
Imports System.IO
Imports System.Windows.Media.Imaging

Namespace LensWidget
''' <summary>
''' One LensPainter draws the right eye (OD), the left eye (OI) and a pair of lenses to compare. Its
''' dependency properties are the inputs. Most push their value into one of the four eye objects of
''' a private ViewModelVisor, which is the DataContext of contenedor. The mounting crosses and the
''' drill holes are drawn directly on named XAML elements. Every element named in code must exist in
''' the XAML under that name, or its generated field does not exist and the file does not build.
''' </summary>
Public Class LensPainter
    ''' <summary>
    ''' One view model per control, created with the instance and never replaced. The setters below
    ''' write into OjoD, OjoI, OjoDaComparar and OjoIaComparar with no null check, so all four must
    ''' exist once ViewModelVisor is constructed.
    ''' </summary>
    Dim _dataContext As New ViewModelVisor

    Public Sub New
        ' Aquesta crida és requerida pel disenyador.
        InitializeComponent()

        ' S'ha d'afegir qualsevol inicialització després de la crida a InitializeComponent().
        _dataContext.view = Me
        ' ActualHeight is still 0 here because no layout pass has run, so centerWidget starts at
        ' 0. contenedor_SizeChanged sets the real half height on the first layout.
        _dataContext.centerWidget = Me.ActualHeight / 2
        ' Only contenedor's subtree inherits the view model. The UserControl's own DataContext is
        ' left to the host, so bindings placed on this control from outside resolve against the
        ' host's data.
        contenedor.DataContext = _dataContext

    End Sub

    ''' <summary>
    ''' Hidden keeps the header's layout space while it is invisible, unlike the Collapsed used by
    ''' OrigenLectura. Whichever of the two runs last decides what is shown.
    ''' </summary>
    Public Sub MuestraCabecera(value As Boolean)
        If value = True Then
            cabeceraDesc.Visibility = Windows.Visibility.Visible
        Else
            cabeceraDesc.Visibility = Windows.Visibility.Hidden
        End If
    End Sub

    ''' <summary>
    ''' Renders the control to a PNG and returns it as base64. Side effects last after the call.
    ''' Both section handles and both balls stay Hidden, and the control ends Collapsed whatever its
    ''' visibility was before. A caller that keeps showing the control has to restore these.
    ''' </summary>
    Public Function print() As String
        ' The handles and balls are hidden first so they are left out of the picture.
        Me.manejadorSeccionOD.Visibility = Windows.Visibility.Hidden
        Me.manejadorSeccionOI.Visibility = Windows.Visibility.Hidden
        Me.bolaOD.Visibility = Windows.Visibility.Hidden
        Me.bolaOI.Visibility = Windows.Visibility.Hidden
        ' An element that is not Visible renders nothing, so the control is made Visible before
        ' Render. It is collapsed again once the bytes are taken.
        Me.Visibility = Windows.Visibility.Visible

        ' Measure and Arrange use the current ActualWidth and ActualHeight. A control that has
        ' never been laid out has size 0, and RenderTargetBitmap rejects a zero pixel width or
        ' height with an ArgumentException.
        Dim rtb As RenderTargetBitmap
        Dim png As PngBitmapEncoder
        Dim b As Byte()
        Dim prevTransform As Transform = Me.LayoutTransform
        'update the layout transform to none
        Me.LayoutTransform = Nothing
        'define the size of the control
        Dim sz As Size = New Size(Me.ActualWidth, Me.ActualHeight)
        'measure the size of the control 
        Me.Measure(sz)
        'arrange the control according to the specified size
        Me.Arrange(New Rect(sz))
        'Construct any bitmap based on the dimensions that you need and after applying all possible transforms
        rtb = New RenderTargetBitmap(CInt(sz.Width), CInt(sz.Height), 130, 130, PixelFormats.Default)
        'Render the image into the bitmap
        rtb.Render(Me)
        'restore the layout transform the control had before
        Me.LayoutTransform = prevTransform
        'Create and populate a PngBitmapEncoder with the RenderTargetBitmap
        png = New PngBitmapEncoder()
        ' The bitmap has ActualWidth by ActualHeight pixels at 130 DPI. For example, a 400 by 300
        ' control gives a 400 by 300 pixel PNG.
        png.Frames.Add(Windows.Media.Imaging.BitmapFrame.Create(rtb))
        Using ms As New MemoryStream
            'Save the bitmap to the memory stream
            png.Save(ms)
            ' The upper bound Length - 1 sizes b to exactly the encoded byte count. The Seek back
            ' to 0 lets the Read below fill it from the start.
            ReDim b(0 To ms.Length - 1)
            'Point to the beginning of the memory stream
            ms.Seek(0, SeekOrigin.Begin)
            'Read from the memory stream
            ms.Read(b, 0, ms.Length)
            'It can be very handy to close the stream
            ms.Close()
        End Using

        Me.Visibility = Windows.Visibility.Collapsed
        ' Base64 grows the size by a third. For example, 30000 PNG bytes become a 40000 character
        ' string.
        Return Convert.ToBase64String(b)
    End Function

#Region "Routed Events Manejadores"
    'apartado de los eventos para las manejadores:
    'El evento dispara un nuevo valor de espesor desde la vista para actualizar la propiedad del modelo.
    'Y asi poder actualizar las diferentes lentillas que dependan del manejador y de su espesor

    'manejador od
    Public Shared ReadOnly ManejadorEventOD As RoutedEvent =
            EventManager.RegisterRoutedEvent("MoveManejadorOD",
            RoutingStrategy.Bubble,
            GetType(RoutedEventHandler), GetType(LensPainter))

    'La cabecera del evento, que usarà les següents propietats del controls
    'i també defineix el nom dels handlers en Xaml.
    'El mètode que dispara el HEADER del evento sobre els handlers ( NO TOQUEU )
    Public Custom Event MoveManejadorOD As RoutedEventHandler
        AddHandler(ByVal value As RoutedEventHandler)
            ' The custom event maps VB AddHandler, RemoveHandler and RaiseEvent onto the routed
            ' event. Handlers attached in XAML as MoveManejadorOD and handlers added in code
            ' therefore share one list on this element.
            Me.AddHandler(ManejadorEventOD, value)
        End AddHandler

        RemoveHandler(ByVal value As RoutedEventHandler)
            Me.RemoveHandler(ManejadorEventOD, value)
        End RemoveHandler

        RaiseEvent(ByVal sender As Object, ByVal e As RoutedEventArgs)
            ' The sender argument is ignored. The route starts at this control and bubbles up
            ' through its ancestors.
            Me.RaiseEvent(e)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Same shape as ManejadorEventOD. The registered name must stay unique for LensPainter,
    ''' because registering a second event with the same name on the same owner throws when the type
    ''' is initialised.
    ''' </summary>
    Public Shared ReadOnly ManejadorEventOI As RoutedEvent =
            EventManager.RegisterRoutedEvent("MoveManejadorOI",
            RoutingStrategy.Bubble,
            GetType(RoutedEventHandler), GetType(LensPainter))

    'La cabecera del evento, que usarà les següents propietats del controls
    'i també defineix el nom dels handlers en Xaml.
    'El mètode que dispara el HEADER del evento sobre els handlers ( NO TOQUEU )
    Public Custom Event MoveManejadorOI As RoutedEventHandler
        AddHandler(ByVal value As RoutedEventHandler)
            Me.AddHandler(ManejadorEventOI, value)
        End AddHandler

        RemoveHandler(ByVal value As RoutedEventHandler)
            Me.RemoveHandler(ManejadorEventOI, value)
        End RemoveHandler

        RaiseEvent(ByVal sender As Object, ByVal e As RoutedEventArgs)
            Me.RaiseEvent(e)
        End RaiseEvent
    End Event

    'Disparador de evento de manejador oi
    Public Sub raiseMoveManejadorOI(ByVal espesor As Double)
        ' The second constructor argument is the event's source. The thickness is placed in that
        ' slot, boxed as a Double, because RoutedEventArgs carries no other payload.
        Dim myArg As New RoutedEventArgs(ManejadorEventOI, espesor)
        Me.RaiseEvent(myArg)
    End Sub

    'Disparador de evento de manejador od
    Public Sub raiseMoveManejadorOd(ByVal espesor As Double)
        ' Same as raiseMoveManejadorOI, with the right-eye event.
        Dim myArg As New RoutedEventArgs(ManejadorEventOD, espesor)
        Me.RaiseEvent(myArg)
    End Sub
#End Region

#Region "Pops - valors default valures pops"
    'Aqui se definen las pops a las que les debiermos de dar valor

#Region "Propiedades - SET/GET "

#Region "Scale/Precision/NumeroPuntos "

    'Creacion de la property de manera convencional
    Private Shared ReadOnly ScaleProperty As DependencyProperty =
                                DependencyProperty.Register("Scale", GetType(Decimal), GetType(LensPainter),
                                New FrameworkPropertyMetadata(CDec(3.32),
                                                                  New PropertyChangedCallback(AddressOf OnScaleChanged)))

    ''' <summary>
    ''' Bindings, styles and XAML write a dependency property through SetValue and never call the
    ''' CLR setter, so this callback calls the setter itself to push the value into the eye objects.
    ''' The setter's own SetValue then finds the value unchanged and raises no second callback,
    ''' which ends the loop. When code assigns Scale directly, the push into the eyes runs twice:
    ''' once from this callback and once more when the caller's setter resumes.
    ''' </summary>
    Private Shared Sub OnScaleChanged(obj As DependencyObject, args As DependencyPropertyChangedEventArgs)
        'le pasamos el control a insertar
        Dim lp As LensPainter = obj

        'seteamos la property
        lp.Scale = args.NewValue

    End Sub

    'Scale de la lentilla, este nos mide la escala del zoom que deberemos de aplicar al dibujo de la lentilla
    Public Property Scale As Decimal
        Get
            Return GetValue(ScaleProperty)
        End Get
        Set(ByVal value As Decimal)
            ' Nothing pushes the 3.32 default into the eyes. The callback fires only on a change,
            ' so a binding that supplies 3.32 leaves every eye's escala as ViewModelVisor set it.
            ' An assignment from code always runs the lines below.
            SetValue(ScaleProperty, value)
            ' The scale is copied into all four eyes, including the two compared ones. Crosses and
            ' drill holes already drawn keep the scale they were built with, because this setter
            ' does not reposition them.
            Me._dataContext.OjoD.escala = value
            Me._dataContext.OjoI.escala = value
            Me._dataContext.OjoDaComparar.escala = value
            Me._dataContext.OjoIaComparar.escala = value
        End Set
    End Property

    Private Shared ReadOnly PrecisionProperty As DependencyProperty =
                                DependencyProperty.Register("Precision", GetType(Integer), GetType(LensPainter),
                                New FrameworkPropertyMetadata(0,
                                                              New PropertyChangedCallback(AddressOf OnPrecisionChanged)))

    ''' <summary>
    ''' Same callback-to-setter pattern as OnScaleChanged.
    ''' </summary>
    Private Shared Sub OnPrecisionChanged(obj As DependencyObject, args As DependencyPropertyChangedEventArgs)
        'le pasamos el control a insertar
        Dim lp As LensPainter = obj

        'seteamos la property
        lp.Precision = args.NewValue

    End Sub


    'Precision de la lentilla
    Public Property Precision As Integer
        Get
            Return GetValue(PrecisionProperty)
        End Get
        Set(ByVal value As Integer)
            SetValue(PrecisionProperty, value)
            ' Precision goes to all four eyes, like Scale. The 0 default is not pushed by a
            ' binding that supplies 0.
            Me._dataContext.OjoD.precision = value
            Me._dataContext.OjoI.precision = value
            Me._dataContext.OjoDaComparar.precision = value
            Me._dataContext.OjoIaComparar.precision = value
        End Set
    End Property

    'Numero Puntos
    'devuelve el numero de puntos que contiene la lentilla, este se introduce y nos permite hacer una comprobacion
    'de que todos los puntos existen y estan bien formulados y definidos en el objeto.
    Private Shared ReadOnly NumeroPuntosProperty As DependencyProperty =
                                DependencyProperty.Register("NumeroPuntos", GetType(Integer), GetType(LensPainter),
                                New FrameworkPropertyMetadata(0,
                                                                  New PropertyChangedCallback(AddressOf OnNumeroPuntosChanged)))

    Private Shared Sub OnNumeroPuntosChanged(obj As DependencyObject, args As DependencyPropertyChangedEventArgs)
        'le pasamos el control a insertar
        Dim lp As LensPainter = obj

        'seteamos la property
        lp.NumeroPuntos = args.NewValue

    End Sub


    Public Property NumeroPuntos As Integer
        Get
            Return GetValue(NumeroPuntosProperty)
        End Get
        Set(ByVal value As Integer)
            SetValue(NumeroPuntosProperty, value)
            ' NumeroPuntos goes to all four eyes, with the same default rule as Scale and
            ' Precision.
            Me._dataContext.OjoD.numeroPuntos = value
            Me._dataContext.OjoI.numeroPuntos = value
            Me._dataContext.OjoDaComparar.numeroPuntos = value
            Me._dataContext.OjoIaComparar.numeroPuntos = value
        End Set
    End Property

    'Campo para definir el tipo de vista a realizar

    'Dibuja la forma original de la lentilla
    'Dibuja la forma semiterminada.
    'Dibuja la forma semiterminada de OD con 2 cambios. Estos cambios estan detallados en los respectivos campos.
    'Dibuja la forma con los efectos de cambio, tal y como lo genera el sistema: ( ben forma original + montura + diametro + gl )

    Private Shared ReadOnly OrigenLecturaProperty As DependencyProperty =
                            DependencyProperty.Register("OrigenLectura", GetType(Integer), GetType(LensPainter),
                                New FrameworkPropertyMetadata(0,
                                                                  New PropertyChangedCallback(AddressOf OnOrigenLecturaChanged)))

    ''' <summary>
    ''' Same callback-to-setter pattern as OnScaleChanged, so the header visibility below also
    ''' follows bound values.
    ''' </summary>
    Private Shared Sub OnOrigenLecturaChanged(obj As DependencyObject, args As DependencyPropertyChangedEventArgs)
        'le pasamos el control a insertar
        Dim lp As LensPainter = obj

        'seteamos la property
        lp.OrigenLectura = args.NewValue

    End Sub

    'origen de lectura de la vista
    Public Property OrigenLectura As Integer
        Get
            Return GetValue(OrigenLecturaProperty)
        End Get
        Set(ByVal value As Integer)
            'si ponemos algun parametro  que no lo encuentre devuelve un null segun lo que he podido ver
            Me.SetValue(OrigenLecturaProperty, value)

            'seteamos la cabecera si es necesario 
            If value = 1 Or value = 3 Then
                ' Values 1 and 3 collapse the header and free its space. Every other value shows
                ' it.
                Me.cabeceraDesc.Visibility = Windows.Visibility.Collapsed
            Else
                Me.cabeceraDesc.Visibility = Windows.Visibility.Visible
            End If

            'evaluamos el valor y para cada uno de ellos aplicamos el viewmodel del canvas
            Me._dataContext.OjoD.origen = value
            ' Only OjoD and OjoI receive origen. The two comparison eyes keep whatever value they
            ' had.
            Me._dataContext.OjoI.origen = value

        End Set
    End Property

#End Region

#Region "SET/GET OJO DERECHO OD - LENTILLAS OJO DERECHO"

    ' Lentilla Ojo Derecha cargado por xaml y r/w por medio de la class
    ' Using de una property de dependencias para la propiedad de ojo derecho
    Private Shared ReadOnly LentillaODProperty As DependencyProperty =
                                DependencyProperty.Register("LentillaOD", GetType(lentilla), GetType(LensPainter),
                                New FrameworkPropertyMetadata(New lentilla,
                                                                  New PropertyChangedCallback(AddressOf onLentillaODChanged)))

    ''' <summary>
    ''' The metadata default lentilla is one instance shared by every LensPainter. It never reaches
    ''' createLentilla, because callbacks fire only on a change.
    ''' </summary>
    Private Shared Sub onLentillaODChanged(obj As DependencyObject, args As DependencyPropertyChangedEventArgs)
        'le pasamos el control a insertar
        Dim lp As LensPainter = obj

        'seteamos la property!!!!
        lp.LentillaOD = args.NewValue

    End Sub

    ' Using de una property de dependencias para la propiedad de CruzMontaje Ojo Derecha
    Private Shared ReadOnly CruzMontajeODProperty As DependencyProperty =
                            DependencyProperty.Register("CruzMontajeOD", GetType(Point), GetType(LensPainter),
                                                            New FrameworkPropertyMetadata(New Point(0, 0),
                                                                                              New PropertyChangedCallback(AddressOf onCruzMontajeODChanged)))

    ''' <summary>
    ''' Draws the OD mounting cross directly on the named XAML elements instead of through the view
    ''' model. There is no CLR-setter round trip, so this runs once per change whether the point
    ''' comes from code or a binding.
    ''' </summary>
    Private Shared Sub onCruzMontajeODChanged(ByVal obj As DependencyObject, ByVal args As DependencyPropertyChangedEventArgs)

        ' Mètode que escriu en la classe a la que pertany la dependency property quan aquesta és modificada.
        ' Cast al tipus de la classe que declara i obre aquesta dependency Property

        Dim lp As LensPainter = obj
        Dim cruzMontaje As Point = args.NewValue

        'si no hay valores tapamos las cruces
        If cruzMontaje.X = 0 And cruzMontaje.Y = 0 Then
            ' (0, 0) means no cross. The cross, its reference line and both donuts are collapsed,
            ' so a cross exactly at the origin cannot be shown.
            lp.CruzOD.Visibility = Windows.Visibility.Collapsed
            lp.LineaHoritzontalReferenciaCreuOD.Visibility = Windows.Visibility.Collapsed
            lp.DonutODD.Visibility = Windows.Visibility.Collapsed
            lp.DonutODI.Visibility = Windows.Visibility.Collapsed
        Else
            'creamos la cruz:
            Dim PtX, PtY, topLineaReferencia As Double
            ' The scale is read once, here. The cross keeps this position until CruzMontajeOD is
            ' set again.
            Dim escala = lp._dataContext.OjoD.escala
            ' For OD both X and Y are negated, while the OI callback negates only Y, so the right
            ' cross is mirrored horizontally against the left. With the default scale 3.32, a
            ' cross at (10, 5) goes to Left -33.2, Top -16.6 here, and to Left 33.2, Top -16.6 for
            ' OI.
            PtX = cruzMontaje.X * Convert.ToDouble(escala) * -1
            PtY = cruzMontaje.Y * Convert.ToDouble(escala) * -1

            ' definimos em controle has d'existir en el xaml amb el nom altrament petará
            lp.CruzOD.SetValue(Canvas.LeftProperty, PtX)
            lp.CruzOD.SetValue(Canvas.TopProperty, PtY)
            lp.CruzOD.Visibility = Windows.Visibility.Visible

            ' The reference line sits 4 scaled units above the origin: 4 × 3.32 = 13.28, so Top is
            ' -13.28 at the default scale. It depends only on the scale, not on the cross point.
            topLineaReferencia = Val(4 * escala) * -1

            lp.LineaHoritzontalReferenciaCreuOD.SetValue(Canvas.TopProperty, topLineaReferencia)
            lp.LineaHoritzontalReferenciaCreuOD.Visibility = Windows.Visibility.Visible
            lp.DonutODD.Visibility = Windows.Visibility.Visible
            lp.DonutODI.Visibility = Windows.Visibility.Visible
        End If

    End Sub

    Private Shared ReadOnly DescripcionODProperty As DependencyProperty =
                            DependencyProperty.Register("DescripcionOD", GetType(String), GetType(LensPainter),
                                                          New FrameworkPropertyMetadata("",
                                                                                         New PropertyChangedCallback(AddressOf OnDescODChanged)))

    ''' <summary>
    ''' The description goes straight to the view model, and the CLR setter only calls SetValue.
    ''' OjoD.descripcion is therefore written once per change, whether the value comes from code or
    ''' a binding.
    ''' </summary>
    Private Shared Sub OnDescODChanged(obj As DependencyObject, args As DependencyPropertyChangedEventArgs)
        'le pasamos el control a insertar
        Dim lp As LensPainter = obj

        'seteamos la property
        lp._dataContext.OjoD.descripcion = args.NewValue

    End Sub

    '   Minimo implementar un 
    '       Get: Devuelve campo privado
    '       Set: Cambia el campo privado y realiza la M.V. del objeto.
    'Lo más correcte es implementar la dependency property
    '       Get: Retorna el valor del objeto amb GetValue()
    '       Set: Assigna el valor al objecte amb SetValue(), des de on l'ha obert realitza la M.V.

    ' Using de una property de dependencias para la propiedad de base de Gafa.
    Private Shared ReadOnly BaseGafaODProperty As DependencyProperty =
                            DependencyProperty.Register("BaseGafaOD", GetType(String), GetType(LensPainter),
                                                          New FrameworkPropertyMetadata("",
                                                                                         New PropertyChangedCallback(AddressOf OnBaseGafaODChanged)))

    ''' <summary>
    ''' Same single-write pattern as OnDescODChanged, here for BaseGafa.
    ''' </summary>
    Private Shared Sub OnBaseGafaODChanged(obj As DependencyObject, args As DependencyPropertyChangedEventArgs)
        'le pasamos el control a insertar
        Dim lp As LensPainter = obj

        'seteamos la property
        lp._dataContext.OjoD.BaseGafa = args.NewValue

    End Sub

    ' Using de una property de dependencias para la propiedad de base de Gafa.
    Private Shared ReadOnly BaseGafaOIProperty As DependencyProperty =
                            DependencyProperty.Register("BaseGafaOI", GetType(String), GetType(LensPainter),
                                                          New FrameworkPropertyMetadata("",
                                                                                         New PropertyChangedCallback(AddressOf OnBaseGafaOIChanged)))

    ''' <summary>
    ''' Writes OjoI, not OjoD, with the same single-write pattern.
    ''' </summary>
    Private Shared Sub OnBaseGafaOIChanged(obj As DependencyObject, args As DependencyPropertyChangedEventArgs)
        'le pasamos el control a insertar
        Dim lp As LensPainter = obj

        'seteamos la property
        lp._dataContext.OjoI.BaseGafa = args.NewValue

    End Sub

    ' Using de una property de dependencias para la propiedad de texto de Gafa.
    Private Shared ReadOnly TextoBaseGafaODProperty As DependencyProperty =
                            DependencyProperty.Register("TextoBaseGafaOD", GetType(String), GetType(LensPainter),
                                                          New FrameworkPropertyMetadata("",
                                                                                         New PropertyChangedCallback(AddressOf OnTextoBaseGafaODChanged)))

    ''' <summary>
    ''' Single write into OjoD.TextoBaseGafa, as with BaseGafaOD.
    ''' </summary>
    Private Shared Sub OnTextoBaseGafaODChanged(obj As DependencyObject, args As DependencyPropertyChangedEventArgs)
        'le pasamos el control a insertar
        Dim lp As LensPainter = obj

        'seteamos la property
        lp._dataContext.OjoD.TextoBaseGafa = args.NewValue

    End Sub

    ' Using de una property de dependencias para la propiedad de texto de Gafa.
    Private Shared ReadOnly TextoBaseGafaOIProperty As DependencyProperty =
                            DependencyProperty.Register("TextoBaseGafaOI", GetType(String), GetType(LensPainter),
                                                          New FrameworkPropertyMetadata("",
                                                                                         New PropertyChangedCallback(AddressOf OnTextoBaseGafaOIChanged)))

    Private Shared Sub OnTextoBaseGafaOIChanged(obj As DependencyObject, args As DependencyPropertyChangedEventArgs)
        'le pasamos el control a insertar
        Dim lp As LensPainter = obj

        'seteamos la property
        lp._dataContext.OjoI.TextoBaseGafa = args.NewValue

    End Sub

    ' Using de una property de dependencias para la propiedad de Tal secuencia derecha.
    Private Shared ReadOnly TalSecuenciaODProperty As DependencyProperty =
                            DependencyProperty.Register("TalSecuenciaOD", GetType(String), GetType(LensPainter),
                                                           New FrameworkPropertyMetadata("",
                                                                                         New PropertyChangedCallback(AddressOf OnTalSecuenciaODChanged)))

    ''' <summary>
    ''' Goes through the TalSecuenciaOD setter, which redraws the drill holes. A null stops there.
    ''' </summary>
    Private Shared Sub OnTalSecuenciaODChanged(obj As DependencyObject, args As DependencyPropertyChangedEventArgs)
        'le pasamos el control a insertar
        Dim lp As LensPainter = obj

        'seteamos la property
        lp.TalSecuenciaOD = args.NewValue

    End Sub

    Private Shared ReadOnly TalPuntosODProperty As DependencyProperty =
                            DependencyProperty.Register("TalPuntosOD", GetType(String), GetType(LensPainter),
                                                           New FrameworkPropertyMetadata("",
                                                                                         New PropertyChangedCallback(AddressOf OnTalPuntosODChanged)))

    ''' <summary>
    ''' Goes through the TalPuntosOD setter, which redraws the drill holes.
    ''' </summary>
    Private Shared Sub OnTalPuntosODChanged(obj As DependencyObject, args As DependencyPropertyChangedEventArgs)
        'le pasamos el control a insertar
        Dim lp As LensPainter = obj

        'seteamos la property
        lp.TalPuntosOD = args.NewValue

    End Sub

    Private Shared ReadOnly F1ODProperty As DependencyProperty =
                                DependencyProperty.Register("F1OD", GetType(Decimal), GetType(LensPainter),
                                New FrameworkPropertyMetadata(CDec(0),
                                                                  New PropertyChangedCallback(AddressOf OnF1ODChanged)))

    Private Shared Sub OnF1ODChanged(obj As DependencyObject, args As DependencyPropertyChangedEventArgs)
        'le pasamos el control a insertar
        Dim lp As LensPainter = obj

        'seteamos la property
        lp.F1OD = args.NewValue

    End Sub

    Private Shared ReadOnly F2ODProperty As DependencyProperty =
                             DependencyProperty.Register("F2OD", GetType(Decimal), GetType(LensPainter),
                             New FrameworkPropertyMetadata(CDec(0),
                                                               New PropertyChangedCallback(AddressOf OnF2ODChanged)))

    Private Shared Sub OnF2ODChanged(obj As DependencyObject, args As DependencyPropertyChangedEventArgs)
        'le pasamos el control a insertar
        Dim lp As LensPainter = obj

        'seteamos la property
        lp.F2OD = args.NewValue

    End Sub
    'Class Forma
    'Montura auxiliar que sirve para definir una forma, se podría utilizar para definir formas dentro del marco.
    Private Shared ReadOnly FormaRODProperty As DependencyProperty =
                                DependencyProperty.Register("FormaROD", GetType(String), GetType(LensPainter),
                                New FrameworkPropertyMetadata("",
                                                                  New PropertyChangedCallback(AddressOf OnRODChanged)))


    Private Shared Sub OnRODChanged(obj As DependencyObject, args As DependencyPropertyChangedEventArgs)
        'le pasamos el control a insertar
        Dim lp As LensPainter = obj

        'seteamos la property
        lp.FormaROD = args.NewValue

    End Sub

    Private Shared ReadOnly FormaSODProperty As DependencyProperty =
                            DependencyProperty.Register("FormaSOD", GetType(String), GetType(LensPainter),
                                New FrameworkPropertyMetadata("",
                                                              New PropertyChangedCallback(AddressOf OnSODChanged)))

    Private Shared Sub OnSODChanged(obj As DependencyObject, args As DependencyPropertyChangedEventArgs)
        'le pasamos el control a insertar
        Dim lp As LensPainter = obj

        'seteamos la property
        lp.FormaSOD = args.NewValue

    End Sub

    Private Shared ReadOnly FormaNODProperty As DependencyProperty =
                            DependencyProperty.Register("FormaNOD", GetType(String), GetType(LensPainter),
                                New FrameworkPropertyMetadata("",
                                                              New PropertyChangedCallback(AddressOf OnNODChanged)))

    Private Shared Sub OnNODChanged(obj As DependencyObject, args As DependencyPropertyChangedEventArgs)
        'le pasamos el control a insertar
        Dim lp As LensPainter = obj

        'seteamos la property
        lp.FormaNOD = args.NewValue

    End Sub

    Private Shared ReadOnly FormaMODProperty As DependencyProperty =
                            DependencyProperty.Register("FormaMOD", GetType(String), GetType(LensPainter),
                                New FrameworkPropertyMetadata("",
                                                              New PropertyChangedCallback(AddressOf OnMODChanged)))

    Private Shared Sub OnMODChanged(obj As DependencyObject, args As DependencyPropertyChangedEventArgs)
        'le pasamos el control a insertar
        Dim lp As LensPainter = obj

        'seteamos la property
        lp.FormaMOD = args.NewValue

    End Sub

    Private Shared ReadOnly FormaEODProperty As DependencyProperty =
                            DependencyProperty.Register("FormaEOD", GetType(String), GetType(LensPainter),
                                New FrameworkPropertyMetadata("",
                                                              New PropertyChangedCallback(AddressOf OnEODChanged)))

    Private Shared Sub OnEODChanged(obj As DependencyObject, args As DependencyPropertyChangedEventArgs)
        'le pasamos el control a insertar
        Dim lp As LensPainter = obj

        'seteamos la property
        lp.FormaEOD = args.NewValue

    End Sub

#End Region

    Public Property LentillaOD As lentilla
        Get
            Return Me.GetValue(LentillaODProperty)
        End Get
        Set(ByVal value As lentilla)
            Me.SetValue(LentillaODProperty, value)
            If Not value Is Nothing Then
                ' A null is stored but not passed on, so the eye keeps its previous lens. When
                ' code assigns LentillaOD, createLentilla runs twice with the same value: once
                ' from the callback and once from this setter.
                Me._dataContext.OjoD.createLentilla(value)
            End If
        End Set
    End Property

    Public Property CruzMontajeOD As Point
        Get
            Return Me.GetValue(CruzMontajeODProperty)
        End Get
        Set(ByVal value As Point)
            Me.SetValue(CruzMontajeODProperty, value)
        End Set
    End Property

    Private Shared ReadOnly RadioODProperty As DependencyProperty =
                            DependencyProperty.Register("RadioOD", GetType(String), GetType(LensPainter),
                                New FrameworkPropertyMetadata(""))

    'Radio Visor Ojo Derecho
    Public Property RadioOD As String
        Get
            Return Me.GetValue(RadioODProperty)
        End Get
        Set(ByVal value As String)
            'si ponemos algun parametro  que no lo encuentre devuelve un null segun lo que he podido ver

            Me.SetValue(RadioODProperty, value)
        End Set
    End Property

    Private Shared ReadOnly AnguloODProperty As DependencyProperty =
                            DependencyProperty.Register("AnguloOD", GetType(String), GetType(LensPainter),
                                New FrameworkPropertyMetadata(""))

    'Angulo Visor Ojo Derecho
    Public Property AnguloOD As String
        Get
            Return Me.GetValue(AnguloODProperty)
        End Get
        Set(ByVal value As String)
            'si ponemos algun parametro  que no lo encuentre devuelve un null segun lo que he podido ver

            Me.SetValue(AnguloODProperty, value)
        End Set
    End Property

    Private Shared ReadOnly EspesorODProperty As DependencyProperty =
                            DependencyProperty.Register("EspesorOD", GetType(String), GetType(LensPainter),
                                New FrameworkPropertyMetadata(""))

    'Espesor visor ojo derecho
    Public Property EspesorOD As String
        Get
            Return Me.GetValue(EspesorODProperty)
        End Get
        Set(ByVal value As String)
            'si ponemos algun parametro  que no lo encuentre devuelve un null segun lo que he podido ver

            Me.SetValue(EspesorODProperty, value)
        End Set
    End Property

    'Forma vista de la lentilla
    'Carga de objetos
    Public Property FormaEOD As String
        Get
            Return Me.GetValue(FormaEODProperty)
        End Get
        Set(ByVal value As String)
            Me.SetValue(FormaEODProperty, value)
            ' SetInfoValores runs after createE, so it sees the E shape just loaded.
            Me._dataContext.OjoD.createE(value)
            '------------
            '-  codigo para valuar con el contexto de la pintura.
            '------------
            'repintamos los valores del ojo derecho

            Me._dataContext.SetInfoValores("D"c)

        End Set

    End Property

    'F1 de la lentilla para el ojo derecho
    Public Property F1OD As Decimal
        Get
            Return Me.GetValue(F1ODProperty)
        End Get
        Set(ByVal value As Decimal)
            Me.SetValue(F1ODProperty, value)
            ' f1 goes only to OjoD. The compared right lens has its own F1ODC.
            Me._dataContext.OjoD.f1 = value
        End Set
    End Property

    'F2 de la lentilla para el ojo derecho
    Public Property F2OD As Decimal
        Get
            Return Me.GetValue(F2ODProperty)
        End Get
        Set(ByVal value As Decimal)
            Me.SetValue(F2ODProperty, value)
            Me._dataContext.OjoD.f2 = value
        End Set
    End Property

    'Forma R Del Ojo Derecho
    Public Property FormaROD As String
        Get
            Return Me.GetValue(FormaRODProperty)
        End Get
        Set(ByVal value As String)
            Me.SetValue(FormaRODProperty, value)
            'seteamos el valor para la creacion del semiterminado R
            Me._dataContext.OjoD.createForma(value)
        End Set
    End Property

    'Forma S Del Ojo Derecho
    '--------------------------------
    'PROPIEDAD - Forma semiterminada de la lentilla para ojo derecho
    Public Property FormaSOD As String
        Get
            Return Me.GetValue(FormaSODProperty)
        End Get
        Set(ByVal value As String)
            Me.SetValue(FormaSODProperty, value)
            Me._dataContext.OjoD.createSemiterminado(value)
        End Set
    End Property

    'Forma N Del Ojo Derecho
    Public Property FormaNOD As String
        Get
            Return Me.GetValue(FormaNODProperty)
        End Get
        Set(ByVal value As String)
            ' createN must run before createSeccion. The section call takes no argument, so it
            ' works from whatever the eye holds, and that should include the N shape just set.
            Me.SetValue(FormaNODProperty, value)
            Me._dataContext.OjoD.createN(value)
            'seteamos la seccion
            Me._dataContext.OjoD.createSeccion()
        End Set
    End Property

    'Forma M Del Ojo Derecho
    Public Property FormaMOD As String
        Get
            Return Me.GetValue(FormaMODProperty)
        End Get
        Set(ByVal value As String)
            Me.SetValue(FormaMODProperty, value)
            Me._dataContext.OjoD.createM(value)
        End Set
    End Property

    'Tals secuencia para taladros y puntos de corte permite trabajar con 1 y 2 cortes o 1 y 2 taladros.
    '##########################################
    'Cuando son barrenos pintan cruces de 3x3
    'SON COMO PUNTOS DE ALINEACION PERO EN EL OJO CON MONTURA
    'Cruces si que son los fijadores finales de la lentilla dentro de la montura las 3 cruces se arrastrarán siempre y cuando esten definidas.
    'Tanto la secuencia como los puntos son necesarios para definir el TAL que deseamos pintar
    'la Secuencia nos define el dibujo y los puntos nos muestra el resultado que pintaremos.
    'Los puntos pueden ser de dos en dos para que puedan definir el recorrido para una cruz. 
    'Si se define solo uno, el dibujo se traducirá a un circulo que marcará el entorno de la figura.    
    Public Property TalSecuenciaOD As String
        Get
            Return Me.GetValue(TalSecuenciaODProperty)
        End Get
        Set(ByVal value As String)
            ' A null never triggers a redraw. Assigned from code, it is not stored either.
            ' Arriving through a binding, SetValue has already stored it before the callback lands
            ' here, so the holes on screen then no longer match the property.
            If Not value Is Nothing Then
                Me.SetValue(TalSecuenciaODProperty, value)
                ' perforaOD reads both TalPuntosOD and TalSecuenciaOD, so setting one of them
                ' redraws with the other's current value. Between two assignments the pair can
                ' disagree, and createTaladros reads as many points as the sequence asks for. When
                ' assigned from code, the redraw runs twice.
                perforaOD()
            End If
        End Set
    End Property

    Public Property TalPuntosOD As String
        Get
            Return Me.GetValue(TalPuntosODProperty)
        End Get
        Set(ByVal value As String)
            If Not value Is Nothing Then
                Me.SetValue(TalPuntosODProperty, value)
                ' Same pair rule as TalSecuenciaOD: the redraw uses the sequence currently stored.
                perforaOD()
            End If
        End Set
    End Property

    'descripcion de la lentilla
    Public Property DescripcionOD As String
        Get
            Return Me.GetValue(DescripcionODProperty)
        End Get
        Set(ByVal value As String)
            Me.SetValue(DescripcionODProperty, value)
        End Set
    End Property

    Public Property BaseGafaOD As String
        Get
            Return Me.GetValue(BaseGafaODProperty)
        End Get
        Set(ByVal value As String)
            Me.SetValue(BaseGafaODProperty, value)
        End Set
    End Property

    Public Property BaseGafaOI As String
        Get
            Return Me.GetValue(BaseGafaOIProperty)
        End Get
        Set(ByVal value As String)
            Me.SetValue(BaseGafaOIProperty, value)
        End Set
    End Property

    Public Property TextoBaseGafaOD As String
        Get
            Return Me.GetValue(TextoBaseGafaODProperty)
        End Get
        Set(ByVal value As String)
            Me.SetValue(TextoBaseGafaODProperty, value)
        End Set
    End Property

    Public Property TextoBaseGafaOI As String
        Get
            Return Me.GetValue(TextoBaseGafaOIProperty)
        End Get
        Set(ByVal value As String)
            Me.SetValue(TextoBaseGafaOIProperty, value)
        End Set
    End Property

#End Region

#Region "SET/GET VISTA 'OJO IZQUIERDO'"
    ' Lentilla Ojo Izquierda
    ' Using de una propiedad de dependencias para la propiedad de Lentilla izquierda.
    Private Shared ReadOnly LentillaOIProperty As DependencyProperty =
                                DependencyProperty.Register("LentillaOI", GetType(lentilla), GetType(LensPainter),
                                New FrameworkPropertyMetadata(New lentilla,
                                                                  New PropertyChangedCallback(AddressOf onLentillaOIChanged)))

    Private Shared Sub onLentillaOIChanged(obj As DependencyObject, args As DependencyPropertyChangedEventArgs)
        'le pasamos el control a insertar
        Dim lp As LensPainter = obj

        'seteamos la property!!!!
        lp.LentillaOI = args.NewValue

    End Sub

    'Forma vista de la lentilla
    'Carga de objetos
    Public Property LentillaOI As lentilla
        Get
            Return Me.GetValue(LentillaOIProperty)
        End Get
        Set(ByVal value As lentilla)
            ' Same as LentillaOD: a null is stored but not passed on, and an assignment from code
            ' runs createLentilla twice.
            Me.SetValue(LentillaOIProperty, value)
            If Not value Is Nothing Then
                Me._dataContext.OjoI.createLentilla(value)
            End If
        End Set
    End Property

    'Campos para definir la montura del ojo izquierdo
    '------------------------------------------------
    Private Shared ReadOnly CruzMontajeOIProperty As DependencyProperty =
                            DependencyProperty.Register("CruzMontajeOI", GetType(Point), GetType(LensPainter),
                                            New FrameworkPropertyMetadata(New Point(0, 0),
                                                                              New PropertyChangedCallback(AddressOf onCruzMontajeOIChanged)))

    ''' <summary>
    ''' Mirror of onCruzMontajeODChanged for the left eye, except that X keeps its sign.
    ''' </summary>
    Private Shared Sub onCruzMontajeOIChanged(ByVal obj As DependencyObject, ByVal args As DependencyPropertyChangedEventArgs)

        ' Mètode que escriu en la classe a la que pertany la dependency property quan aquesta és modificada.
        ' Cast al tipus de la classe que declara i obre aquesta dependency Property

        Dim lp As LensPainter = obj
        Dim cruzMontaje As Point = args.NewValue

        'si no hay valores tapamos las cruces
        If cruzMontaje.X = 0 And cruzMontaje.Y = 0 Then
            lp.CruzOI.Visibility = Windows.Visibility.Collapsed
            lp.LineaHoritzontalReferenciaCreuOI.Visibility = Windows.Visibility.Collapsed
            lp.DonutOID.Visibility = Windows.Visibility.Collapsed
            lp.DonutOII.Visibility = Windows.Visibility.Collapsed
        Else
            'creamos la cruz:
            Dim PtX, PtY, topLineaReferencia As Double
            Dim escala = lp._dataContext.OjoI.escala
            ' Only Y is negated for the left eye. A cross at (10, 5) at scale 3.32 lands at Left
            ' 33.2, Top -16.6.
            PtX = cruzMontaje.X * Convert.ToDouble(escala)
            PtY = cruzMontaje.Y * Convert.ToDouble(escala) * -1

            ' definimos em controle has d'existir en el xaml amb el nom altrament petará
            lp.CruzOI.SetValue(Canvas.LeftProperty, PtX)
            lp.CruzOI.SetValue(Canvas.TopProperty, PtY)
            lp.CruzOI.Visibility = Windows.Visibility.Visible

            ' Same reference line height as OD: minus four times the scale.
            topLineaReferencia = Val(4 * escala) * -1

            lp.LineaHoritzontalReferenciaCreuOI.SetValue(Canvas.TopProperty, topLineaReferencia)
            lp.LineaHoritzontalReferenciaCreuOI.Visibility = Windows.Visibility.Visible
            lp.DonutOID.Visibility = Windows.Visibility.Visible
            lp.DonutOII.Visibility = Windows.Visibility.Visible
        End If

    End Sub

    Private Shared ReadOnly DescripcionOIProperty As DependencyProperty =
                            DependencyProperty.Register("DescripcionOI", GetType(String), GetType(LensPainter),
                                                          New FrameworkPropertyMetadata("",
                                                                                         New PropertyChangedCallback(AddressOf OnDescOIChanged)))

    Private Shared Sub OnDescOIChanged(obj As DependencyObject, args As DependencyPropertyChangedEventArgs)
        'le pasamos el control a insertar
        Dim lp As LensPainter = obj

        'seteamos la property
        lp._dataContext.OjoI.descripcion = args.NewValue

    End Sub
    ' Using de una propiedad de dependencias para la propiedad de Tal secuencia izquierda.
    Private Shared ReadOnly TalSecuenciaOIProperty As DependencyProperty =
                            DependencyProperty.Register("TalSecuenciaOI", GetType(String), GetType(LensPainter),
                                                           New FrameworkPropertyMetadata("",
                                                                                         New PropertyChangedCallback(AddressOf OnTalSecuenciaOIChanged)))

    Private Shared Sub OnTalSecuenciaOIChanged(obj As DependencyObject, args As DependencyPropertyChangedEventArgs)
        'le pasamos el control a insertar
        Dim lp As LensPainter = obj

        'seteamos la property
        lp.TalSecuenciaOI = args.NewValue

    End Sub

    Private Shared ReadOnly TalPuntosOIProperty As DependencyProperty =
                            DependencyProperty.Register("TalPuntosOI", GetType(String), GetType(LensPainter),
                                                           New FrameworkPropertyMetadata("",
                                                                                         New PropertyChangedCallback(AddressOf OnTalPuntosOIChanged)))

    Private Shared Sub OnTalPuntosOIChanged(obj As DependencyObject, args As DependencyPropertyChangedEventArgs)
        'le pasamos el control a insertar
        Dim lp As LensPainter = obj

        'seteamos la property
        lp.TalPuntosOI = args.NewValue

    End Sub

    Private Shared ReadOnly F1OIProperty As DependencyProperty =
                                DependencyProperty.Register("F1OI", GetType(Decimal), GetType(LensPainter),
                                New FrameworkPropertyMetadata(CDec(0),
                                                                  New PropertyChangedCallback(AddressOf OnF1OIChanged)))

    Private Shared Sub OnF1OIChanged(obj As DependencyObject, args As DependencyPropertyChangedEventArgs)
        'le pasamos el control a insertar
        Dim lp As LensPainter = obj

        'seteamos la property
        lp.F1OI = args.NewValue

    End Sub

    Private Shared ReadOnly F2OIProperty As DependencyProperty =
                                DependencyProperty.Register("F2OI", GetType(Decimal), GetType(LensPainter),
                                New FrameworkPropertyMetadata(CDec(0),
                                                                  New PropertyChangedCallback(AddressOf OnF2OIChanged)))


    Private Shared Sub OnF2OIChanged(obj As DependencyObject, args As DependencyPropertyChangedEventArgs)
        'le pasamos el control a insertar
        Dim lp As LensPainter = obj

        'seteamos la property
        lp.F2OI = args.NewValue

    End Sub

    'Class Forma
    'Montura auxiliar que sirve para definir una forma, se podría utilizar para definir formas dentro del marco.
    Private Shared ReadOnly FormaROIProperty As DependencyProperty =
                            DependencyProperty.Register("FormaROI", GetType(String), GetType(LensPainter),
                                                           New FrameworkPropertyMetadata("",
                                                                                         New PropertyChangedCallback(AddressOf OnROIChanged)))

    Private Shared Sub OnROIChanged(obj As DependencyObject, args As DependencyPropertyChangedEventArgs)
        'le pasamos el control a insertar
        Dim lp As LensPainter = obj

        'seteamos la property
        lp.FormaROI = args.NewValue

    End Sub

    Private Shared ReadOnly FormaSOIProperty As DependencyProperty =
                            DependencyProperty.Register("FormaSOI", GetType(String), GetType(LensPainter),
                                                           New FrameworkPropertyMetadata("",
                                                                                         New PropertyChangedCallback(AddressOf OnSOIChanged)))

    Private Shared Sub OnSOIChanged(obj As DependencyObject, args As DependencyPropertyChangedEventArgs)
        'le pasamos el control a insertar
        Dim lp As LensPainter = obj

        'seteamos la property
        lp.FormaSOI = args.NewValue

    End Sub
    Private Shared ReadOnly FormaNOIProperty As DependencyProperty =
                            DependencyProperty.Register("FormaNOI", GetType(String), GetType(LensPainter),
                                                           New FrameworkPropertyMetadata("",
                                                                                         New PropertyChangedCallback(AddressOf OnNOIChanged)))

    Private Shared Sub OnNOIChanged(obj As DependencyObject, args As DependencyPropertyChangedEventArgs)
        'le pasamos el control a insertar
        Dim lp As LensPainter = obj

        'seteamos la property
        lp.FormaNOI = args.NewValue

    End Sub

    Private Shared ReadOnly FormaMOIProperty As DependencyProperty =
                            DependencyProperty.Register("FormaMOI", GetType(String), GetType(LensPainter),
                                                           New FrameworkPropertyMetadata("",
                                                                                         New PropertyChangedCallback(AddressOf OnMOIChanged)))

    Private Shared Sub OnMOIChanged(obj As DependencyObject, args As DependencyPropertyChangedEventArgs)
        'le pasamos el control a insertar
        Dim lp As LensPainter = obj

        'seteamos la property
        lp.FormaMOI = args.NewValue

    End Sub

    Private Shared ReadOnly FormaEOIProperty As DependencyProperty =
                                DependencyProperty.Register("FormaEOI", GetType(String), GetType(LensPainter),
                                New FrameworkPropertyMetadata("",
                                                                  New PropertyChangedCallback(AddressOf OnEOIChanged)))

    Private Shared Sub OnEOIChanged(obj As DependencyObject, args As DependencyPropertyChangedEventArgs)
        'le pasamos el control a insertar
        Dim lp As LensPainter = obj

        'seteamos la property
        lp.FormaEOI = args.NewValue

    End Sub

    Public Property CruzMontajeOI As Point
        Get
            Return Me.GetValue(CruzMontajeOIProperty)
        End Get
        Set(ByVal value As Point)
            Me.SetValue(CruzMontajeOIProperty, value)
        End Set
    End Property

    Private Shared ReadOnly RadioOIProperty As DependencyProperty =
                            DependencyProperty.Register("RadioOI", GetType(String), GetType(LensPainter),
                                New FrameworkPropertyMetadata(""))

    'Radio Visor Ojo Izquierdo
    Public Property RadioOI As String
        Get
            Return Me.GetValue(RadioOIProperty)
        End Get
        Set(ByVal value As String)
            'si ponemos algun parametro  que no lo encuentre devuelve un null segun lo que he podido ver

            Me.SetValue(RadioOIProperty, value)
        End Set
    End Property

    Private Shared ReadOnly AnguloOIProperty As DependencyProperty =
                            DependencyProperty.Register("AnguloOI", GetType(String), GetType(LensPainter),
                                New FrameworkPropertyMetadata(""))

    'Angulo Visor Ojo Izquierdo
    Public Property AnguloOI As String
        Get
            Return Me.GetValue(AnguloOIProperty)
        End Get
        Set(ByVal value As String)
            'si ponemos algun parametro  que no lo encuentre devuelve un null segun lo que he podido ver

            Me.SetValue(AnguloOIProperty, value)
        End Set
    End Property

    Private Shared ReadOnly EspesorOIProperty As DependencyProperty =
                            DependencyProperty.Register("EspesorOI", GetType(String), GetType(LensPainter),
                                New FrameworkPropertyMetadata(""))

    'Espesor visor ojo izquierdo
    Public Property EspesorOI As String
        Get
            Return Me.GetValue(EspesorOIProperty)
        End Get
        Set(ByVal value As String)
            'si ponemos algun parametro  que no lo encuentre devuelve un null segun lo que he podido ver

            Me.SetValue(EspesorOIProperty, value)
        End Set
    End Property

    'Forma vista de la lentilla
    'Carga de objetos
    Public Property FormaEOI As String
        Get
            Return Me.GetValue(FormaEOIProperty)
        End Get
        Set(ByVal value As String)
            Me.SetValue(FormaEOIProperty, value)
            ' Same order as FormaEOD: the "I" info refresh runs after the new E shape is loaded.
            Me._dataContext.OjoI.createE(value)
            '------------
            '-  codigo para valuar con el contexto de la pintura.
            '------------
            'repintamos los valores del ojo izquierdo
            Me._dataContext.SetInfoValores("I"c)

        End Set

    End Property

    'F1 de la lentilla para el ojo izquierdo
    Public Property F1OI As Decimal
        Get
            Return Me.GetValue(F1OIProperty)
        End Get
        Set(ByVal value As Decimal)
            Me.SetValue(F1OIProperty, value)
            Me._dataContext.OjoI.f1 = value
        End Set
    End Property

    'F2 de la lentilla para el ojo izquierdo
    Public Property F2OI As Decimal
        Get
            Return Me.GetValue(F2OIProperty)
        End Get
        Set(ByVal value As Decimal)
            Me.SetValue(F2OIProperty, value)
            Me._dataContext.OjoI.f2 = value
        End Set
    End Property

    'Forma R Del Ojo Izquierdo
    Public Property FormaROI As String
        Get
            Return Me.GetValue(FormaROIProperty)
        End Get
        Set(ByVal value As String)
            Me.SetValue(FormaROIProperty, value)
            'seteamos el valor para la creacion del semiterminado R
            Me._dataContext.OjoI.createForma(value)
        End Set
    End Property

    'Forma S Del Ojo Izquierdo
    '--------------------------------
    'PROPIEDAD - Forma semiterminada de la lentilla para ojo izquierdo
    Public Property FormaSOI As String
        Get
            Return Me.GetValue(FormaSOIProperty)
        End Get
        Set(ByVal value As String)
            Me.SetValue(FormaSOIProperty, value)
            Me._dataContext.OjoI.createSemiterminado(value)
        End Set
    End Property

    'Forma N Del Ojo Izquierdo
    Public Property FormaNOI As String
        Get
            Return Me.GetValue(FormaNOIProperty)
        End Get
        Set(ByVal value As String)
            Me.SetValue(FormaNOIProperty, value)
            ' createSeccion follows createN here too, so the left section uses the N shape just
            ' set.
            Me._dataContext.OjoI.createN(value)
            'seteamos la seccion
            Me._dataContext.OjoI.createSeccion()
        End Set
    End Property

    Public Property FormaMOI As String
        Get
            Return Me.GetValue(FormaMOIProperty)
        End Get
        Set(ByVal value As String)
            Me.SetValue(FormaMOIProperty, value)
            Me._dataContext.OjoI.createM(value)
        End Set
    End Property

    'Tals secuencia para taladros y puntos de corte permite trabajar con 1 y 2 cortes o 1 y 2 taladros.
    '##########################################
    'Cuando son barrenos pintan cruces de 3x3
    'SON COMO PUNTOS DE ALINEACION PERO EN EL OJO CON MONTURA
    'Cruces si que son los fijadores finales de la lentilla dentro de la montura las 3 cruces se arrastrarán siempre y cuando esten definidas.
    'Tanto la secuencia como los puntos son necesarios para definir el TAL que deseamos pintar
    'la Secuencia nos define el dibujo y los puntos nos muestra el resultado que pintaremos.
    'Los puntos pueden ser de dos en dos para que puedan definir el recorrido para una cruz. 
    'Si se define solo uno, el dibujo se traducirá a un circulo que marcará el entorno de la figura.    
    Public Property TalSecuenciaOI As String
        Get
            Return Me.GetValue(TalSecuenciaOIProperty)
        End Get
        Set(ByVal value As String)
            ' As with TalSecuenciaOD, a null leaves the holes already drawn.
            If Not value Is Nothing Then
                Me.SetValue(TalSecuenciaOIProperty, value)
                ' perforaOI reads both TalPuntosOI and TalSecuenciaOI, so setting one redraws with
                ' the other's current value.
                perforaOI()
            End If
        End Set
    End Property

    Public Property TalPuntosOI As String
        Get
            Return Me.GetValue(TalPuntosOIProperty)
        End Get
        Set(ByVal value As String)
            ' Same null rule and redraw as TalSecuenciaOI.
            If Not value Is Nothing Then
                Me.SetValue(TalPuntosOIProperty, value)
                perforaOI()
            End If
        End Set
    End Property

    'descripcion de la lentilla
    Public Property DescripcionOI As String
        Get
            Return Me.GetValue(DescripcionOIProperty)
        End Get
        Set(ByVal value As String)
            Me.SetValue(DescripcionOIProperty, value)
        End Set
    End Property
#End Region

#Region "SET/GET VISTA 'C__________ Lentilla a Comparar'"

    'Condensar vistas en la vista de info
    Private Shared ReadOnly RadioODCProperty As DependencyProperty =
                            DependencyProperty.Register("RadioODC", GetType(String), GetType(LensPainter),
                                New FrameworkPropertyMetadata(""))

    'Radio Visor Ojo Derecho
    Public Property RadioODC As String
        Get
            Return Me.GetValue(RadioODCProperty)
        End Get
        Set(ByVal value As String)
            'si ponemos algun parametro  que no lo encuentre devuelve un null segun lo que he podido ver

            Me.SetValue(RadioODCProperty, value)
        End Set
    End Property

    Private Shared ReadOnly AnguloODCProperty As DependencyProperty =
                            DependencyProperty.Register("AnguloODC", GetType(String), GetType(LensPainter),
                                New FrameworkPropertyMetadata(""))

    'Angulo Visor Ojo Derecho
    Public Property AnguloODC As String
        Get
            Return Me.GetValue(AnguloODCProperty)
        End Get
        Set(ByVal value As String)
            'si ponemos algun parametro  que no lo encuentre devuelve un null segun lo que he podido ver

            Me.SetValue(AnguloODCProperty, value)
        End Set
    End Property

    Private Shared ReadOnly EspesorODCProperty As DependencyProperty =
                            DependencyProperty.Register("EspesorODC", GetType(String), GetType(LensPainter),
                                New FrameworkPropertyMetadata(""))

    'Espesor visor ojo derecho
    Public Property EspesorODC As String
        Get
            Return Me.GetValue(EspesorODCProperty)
        End Get
        Set(ByVal value As String)
            'si ponemos algun parametro  que no lo encuentre devuelve un null segun lo que he podido ver

            Me.SetValue(EspesorODCProperty, value)
        End Set
    End Property

    Private Shared ReadOnly FormaEODCProperty As DependencyProperty =
                            DependencyProperty.Register("FormaEODC", GetType(String), GetType(LensPainter),
                                New FrameworkPropertyMetadata("",
                                                              New PropertyChangedCallback(AddressOf OnEODCChanged)))

    Private Shared Sub OnEODCChanged(obj As DependencyObject, args As DependencyPropertyChangedEventArgs)
        'le pasamos el control a insertar
        Dim lp As LensPainter = obj

        'seteamos la property
        lp.FormaEODC = args.NewValue

    End Sub

    'Forma vista de la lentilla
    'Carga de objetos
    Public Property FormaEODC As String
        Get
            Return Me.GetValue(FormaEODCProperty)
        End Get
        Set(ByVal value As String)
            Me.SetValue(FormaEODCProperty, value)
            ' Uses the same "D" key as FormaEOD, so changing the compared right shape triggers the
            ' same refresh as changing the main one.
            Me._dataContext.OjoDaComparar.createE(value)
            '------------
            '-  codigo para valuar con el contexto de la pintura.
            '------------
            'repintamos los valores del ojo derecho

            Me._dataContext.SetInfoValores("D"c)

        End Set

    End Property

    Private Shared ReadOnly F1ODCProperty As DependencyProperty =
                                DependencyProperty.Register("F1ODC", GetType(Decimal), GetType(LensPainter),
                                New FrameworkPropertyMetadata(CDec(0),
                                                                  New PropertyChangedCallback(AddressOf OnF1ODCChanged)))

    Private Shared Sub OnF1ODCChanged(obj As DependencyObject, args As DependencyPropertyChangedEventArgs)
        'le pasamos el control a insertar
        Dim lp As LensPainter = obj

        'seteamos la property
        lp.F1ODC = args.NewValue

    End Sub

    'F1 de la lentilla para el ojo derecho
    Public Property F1ODC As Decimal
        Get
            Return Me.GetValue(F1ODCProperty)
        End Get
        Set(ByVal value As Decimal)
            Me.SetValue(F1ODCProperty, value)
            Me._dataContext.OjoDaComparar.f1 = value
        End Set
    End Property

    Private Shared ReadOnly F2ODCProperty As DependencyProperty =
                                DependencyProperty.Register("F2ODC", GetType(Decimal), GetType(LensPainter),
                                New FrameworkPropertyMetadata(CDec(0),
                                                                  New PropertyChangedCallback(AddressOf OnF2ODCChanged)))

    Private Shared Sub OnF2ODCChanged(obj As DependencyObject, args As DependencyPropertyChangedEventArgs)
        'le pasamos el control a insertar
        Dim lp As LensPainter = obj

        'seteamos la property
        lp.F2ODC = args.NewValue

    End Sub

    'F2 de la lentilla para el ojo derecho
    Public Property F2ODC As Decimal
        Get
            Return Me.GetValue(F2ODCProperty)
        End Get
        Set(ByVal value As Decimal)
            Me.SetValue(F2ODCProperty, value)
            Me._dataContext.OjoDaComparar.f2 = value
        End Set
    End Property

    Private Shared ReadOnly FormaRODCProperty As DependencyProperty =
                            DependencyProperty.Register("FormaRODC", GetType(String), GetType(LensPainter),
                                New FrameworkPropertyMetadata("",
                                                              New PropertyChangedCallback(AddressOf OnRODCChanged)))

    Private Shared Sub OnRODCChanged(obj As DependencyObject, args As DependencyPropertyChangedEventArgs)
        'le pasamos el control a insertar
        Dim lp As LensPainter = obj

        'seteamos la property
        lp.FormaRODC = args.NewValue

    End Sub

    'Forma R Del Ojo Derecho
    Public Property FormaRODC As String
        Get
            Return Me.GetValue(FormaRODCProperty)
        End Get
        Set(ByVal value As String)
            Me.SetValue(FormaRODCProperty, value)
            'seteamos el valor para la creacion del semiterminado R
            Me._dataContext.OjoDaComparar.createForma(value)
        End Set
    End Property

    Private Shared ReadOnly FormaNODCProperty As DependencyProperty =
                            DependencyProperty.Register("FormaNODC", GetType(String), GetType(LensPainter),
                                New FrameworkPropertyMetadata("",
                                                              New PropertyChangedCallback(AddressOf OnNODCChanged)))

    Private Shared Sub OnNODCChanged(obj As DependencyObject, args As DependencyPropertyChangedEventArgs)
        'le pasamos el control a insertar
        Dim lp As LensPainter = obj

        'seteamos la property
        lp.FormaNODC = args.NewValue

    End Sub

    'Forma N Del Ojo Derecho
    Public Property FormaNODC As String
        Get
            Return Me.GetValue(FormaNODCProperty)
        End Get
        Set(ByVal value As String)
            Me.SetValue(FormaNODCProperty, value)
            ' createSeccion follows createN, as for the main eyes.
            Me._dataContext.OjoDaComparar.createN(value)
            'seteamos la seccion
            Me._dataContext.OjoDaComparar.createSeccion()
        End Set
    End Property

    Private Shared ReadOnly FormaMODCProperty As DependencyProperty =
                            DependencyProperty.Register("FormaMODC", GetType(String), GetType(LensPainter),
                                New FrameworkPropertyMetadata("",
                                                              New PropertyChangedCallback(AddressOf OnMODCChanged)))

    Private Shared Sub OnMODCChanged(obj As DependencyObject, args As DependencyPropertyChangedEventArgs)
        'le pasamos el control a insertar
        Dim lp As LensPainter = obj

        'seteamos la property
        lp.FormaMODC = args.NewValue

    End Sub

    'Forma M Del Ojo Derecho
    Public Property FormaMODC As String
        Get
            Return Me.GetValue(FormaMODCProperty)
        End Get
        Set(ByVal value As String)
            Me.SetValue(FormaMODCProperty, value)
            Me._dataContext.OjoDaComparar.createM(value)
        End Set
    End Property


    Private Shared ReadOnly RadioOICProperty As DependencyProperty =
                        DependencyProperty.Register("RadioOIC", GetType(String), GetType(LensPainter),
                            New FrameworkPropertyMetadata(""))

    'Radio Visor Ojo Izquierdo
    Public Property RadioOIC As String
        Get
            Return Me.GetValue(RadioOICProperty)
        End Get
        Set(ByVal value As String)
            'si ponemos algun parametro  que no lo encuentre devuelve un null segun lo que he podido ver

            Me.SetValue(RadioOICProperty, value)
        End Set
    End Property

    Private Shared ReadOnly AnguloOICProperty As DependencyProperty =
                        DependencyProperty.Register("AnguloOIC", GetType(String), GetType(LensPainter),
                            New FrameworkPropertyMetadata(""))

    'Angulo Visor Ojo Izquierdo
    Public Property AnguloOIC As String
        Get
            Return Me.GetValue(AnguloOICProperty)
        End Get
        Set(ByVal value As String)
            'si ponemos algun parametro  que no lo encuentre devuelve un null segun lo que he podido ver

            Me.SetValue(AnguloOICProperty, value)
        End Set
    End Property

    Private Shared ReadOnly EspesorOICProperty As DependencyProperty =
                        DependencyProperty.Register("EspesorOIC", GetType(String), GetType(LensPainter),
                            New FrameworkPropertyMetadata(""))

    'Espesor visor ojo izquierdo
    Public Property EspesorOIC As String
        Get
            Return Me.GetValue(EspesorOICProperty)
        End Get
        Set(ByVal value As String)
            'si ponemos algun parametro  que no lo encuentre devuelve un null segun lo que he podido ver

            Me.SetValue(EspesorOICProperty, value)
        End Set
    End Property

    Private Shared ReadOnly FormaEOICProperty As DependencyProperty =
                            DependencyProperty.Register("FormaEOIC", GetType(String), GetType(LensPainter),
                                New FrameworkPropertyMetadata("",
                                                              New PropertyChangedCallback(AddressOf OnEOICChanged)))

    Private Shared Sub OnEOICChanged(obj As DependencyObject, args As DependencyPropertyChangedEventArgs)
        'le pasamos el control a insertar
        Dim lp As LensPainter = obj

        'seteamos la property
        lp.FormaEOIC = args.NewValue

    End Sub

    'Forma vista de la lentilla
    'Carga de objetos
    Public Property FormaEOIC As String
        Get
            Return Me.GetValue(FormaEOICProperty)
        End Get
        Set(ByVal value As String)
            Me.SetValue(FormaEOICProperty, value)
            ' Same "I" key as FormaEOIC's main counterpart FormaEOI.
            Me._dataContext.OjoIaComparar.createE(value)
            '------------
            '-  codigo para valuar con el contexto de la pintura.
            '------------
            'repintamos los valores del ojo izquierdo

            Me._dataContext.SetInfoValores("I"c)

        End Set

    End Property

    Private Shared ReadOnly F1OICProperty As DependencyProperty =
                                DependencyProperty.Register("F1OIC", GetType(Decimal), GetType(LensPainter),
                                New FrameworkPropertyMetadata(CDec(0),
                                                                  New PropertyChangedCallback(AddressOf OnF1OICChanged)))

    Private Shared Sub OnF1OICChanged(obj As DependencyObject, args As DependencyPropertyChangedEventArgs)
        'le pasamos el control a insertar
        Dim lp As LensPainter = obj

        'seteamos la property
        lp.F1OIC = args.NewValue

    End Sub

    'F1 de la lentilla para el ojo izquierdo
    Public Property F1OIC As Decimal
        Get
            Return Me.GetValue(F1OICProperty)
        End Get
        Set(ByVal value As Decimal)
            Me.SetValue(F1OICProperty, value)
            Me._dataContext.OjoIaComparar.f1 = value
        End Set
    End Property

    Private Shared ReadOnly F2OICProperty As DependencyProperty =
                                DependencyProperty.Register("F2OIC", GetType(Decimal), GetType(LensPainter),
                                New FrameworkPropertyMetadata(CDec(0),
                                                                  New PropertyChangedCallback(AddressOf OnF2OICChanged)))

    Private Shared Sub OnF2OICChanged(obj As DependencyObject, args As DependencyPropertyChangedEventArgs)
        'le pasamos el control a insertar
        Dim lp As LensPainter = obj

        'seteamos la property
        lp.F2OIC = args.NewValue

    End Sub

    'F2 de la lentilla para el ojo izquierdo
    Public Property F2OIC As Decimal
        Get
            Return Me.GetValue(F2OICProperty)
        End Get
        Set(ByVal value As Decimal)
            Me.SetValue(F2OICProperty, value)
            Me._dataContext.OjoIaComparar.f2 = value
        End Set
    End Property

    Private Shared ReadOnly FormaROICProperty As DependencyProperty =
                            DependencyProperty.Register("FormaROIC", GetType(String), GetType(LensPainter),
                                New FrameworkPropertyMetadata("",
                                                              New PropertyChangedCallback(AddressOf OnROICChanged)))

    Private Shared Sub OnROICChanged(obj As DependencyObject, args As DependencyPropertyChangedEventArgs)
        'le pasamos el control a insertar
        Dim lp As LensPainter = obj

        'seteamos la property
        lp.FormaROIC = args.NewValue

    End Sub

    'Forma R Del Ojo Izquierdo
    Public Property FormaROIC As String
        Get
            Return Me.GetValue(FormaROICProperty)
        End Get
        Set(ByVal value As String)
            Me.SetValue(FormaROICProperty, value)
            'seteamos el valor para la creacion del semiterminado R
            Me._dataContext.OjoIaComparar.createForma(value)
        End Set
    End Property

    Private Shared ReadOnly FormaNOICProperty As DependencyProperty =
                            DependencyProperty.Register("FormaNOIC", GetType(String), GetType(LensPainter),
                                New FrameworkPropertyMetadata("",
                                                              New PropertyChangedCallback(AddressOf OnNOICChanged)))

    Private Shared Sub OnNOICChanged(obj As DependencyObject, args As DependencyPropertyChangedEventArgs)
        'le pasamos el control a insertar
        Dim lp As LensPainter = obj

        'seteamos la property
        lp.FormaNOIC = args.NewValue

    End Sub

    'Forma N Del Ojo Izquierdo
    Public Property FormaNOIC As String
        Get
            Return Me.GetValue(FormaNOICProperty)
        End Get
        Set(ByVal value As String)
            Me.SetValue(FormaNOICProperty, value)
            ' createSeccion follows createN for the compared left eye.
            Me._dataContext.OjoIaComparar.createN(value)
            'seteamos la seccion
            Me._dataContext.OjoIaComparar.createSeccion()
        End Set
    End Property

    Private Shared ReadOnly FormaMOICProperty As DependencyProperty =
                            DependencyProperty.Register("FormaMOIC", GetType(String), GetType(LensPainter),
                                New FrameworkPropertyMetadata("",
                                                              New PropertyChangedCallback(AddressOf OnMOICChanged)))

    Private Shared Sub OnMOICChanged(obj As DependencyObject, args As DependencyPropertyChangedEventArgs)
        'le pasamos el control a insertar
        Dim lp As LensPainter = obj

        'seteamos la property
        lp.FormaMOIC = args.NewValue

    End Sub

    Public Property FormaMOIC As String
        Get
            Return Me.GetValue(FormaMOICProperty)
        End Get
        Set(ByVal value As String)
            Me.SetValue(FormaMOICProperty, value)
            Me._dataContext.OjoIaComparar.createM(value)
        End Set
    End Property

#End Region

#End Region

#Region "METODOS PRIVADOS"
    '----------------
    '-    Metodos privados independientes de la vista (BackEnd)
    '-----------------

    'PERFORA OD
    'Crea la secuencia de taladros.
    'PERFORA OI
    'Crea la secuencia de taladros.

    Private Sub perforaOD()
        '----------------------------------------------------------------
        'Se hace a nivel de control y no a nivel de modelo.

        Dim geometrias As New GeometryGroup
        ' Holes are built here in the control, not in the view model. taladrosOD.Data is replaced
        ' on every call, so the old holes disappear even when the new group is empty.
        geometrias = createTaladros(Me.TalPuntosOD, Me.TalSecuenciaOD, "D"c)

        'Creamos un path con un geometrygroup creado con las distintas figuras que nos quedará
        'en si perforado por los taladros, por este motivo deberemos de guardarnos los taladros en una misma geometry group.

        'pintamos el numero de barrenos
        Me.taladrosOD.Data = geometrias

        If geometrias.Children.Count > 0 Then
            Me._dataContext.OjoD.showTaladros = 255
        Else
            Me._dataContext.OjoD.showTaladros = Visibility.Visible
        End If

    End Sub

    ''' <summary>
    ''' Same as perforaOD for the left eye. The "I" makes createOneDrill and createTwoDrills take
    ''' OjoI's scale.
    ''' </summary>
    Private Sub perforaOI()

        Dim geometrias As New GeometryGroup
        geometrias = createTaladros(Me.TalPuntosOI, Me.TalSecuenciaOI, "I"c)

        'pintamos el numero de barrenos
        Me.taladrosOI.Data = geometrias

        If geometrias.Children.Count > 0 Then
            Me._dataContext.OjoI.showTaladros = 255
        Else
            Me._dataContext.OjoI.showTaladros = Visibility.Visible
        End If

    End Sub

    'crear taladros tanto barrenos como cortes
    Private Function createTaladros(ByVal puntos As String, ByVal secuencia As String, ByVal ojo As Char) As GeometryGroup
        'Devuelve una geometry Group con las figuras necesarias para representar los puntos de la secuencia que se define en la función
        'puntos están informados acorde à una secuencia de barrenos, la secuencia que le decimos nos debe de definir si queremos uno o
        'dos barrenos por orificio.
        Dim listaGeometrias As New GeometryGroup
        ' Parses two "#"-separated lists. Each sequence entry equal to "1" takes two integers (x,
        ' y) from the points and draws a circle. Any other entry takes four (x1, y1, x2, y2) and
        ' draws a line between them. For example, sequence "1#2#" with points
        ' "100#200#300#400#500#600#" gives a circle at (100, 200) and a line from (300, 400) to
        ' (500, 600), before scaling. If either string is null or empty, the group comes back
        ' empty.
        Dim _puntosEtaladros As String    'localizamos los puntos y los montamos
        Dim _secuencia As String  'obtenemos la secuencia de puntos a pintar

        'debemos de comprobar la propiedad Tal secuencia y Tal Puntos antes de operar nada
        If Not String.IsNullOrEmpty(puntos) And Not String.IsNullOrEmpty(secuencia) Then
            _puntosEtaladros = puntos
            _secuencia = secuencia

            'preparamos los datos para el montaje de las geometry y pintado de taladros
            'Cualquier cosa que haya puesto en fin de dato "#" se la borramos de los puntos.

            If _puntosEtaladros.Last = "#" Then
                ' Only one trailing "#" is removed from each list. A sequence "1##" therefore
                ' keeps an empty last entry, which is not "1" and so asks for four more points.
                _puntosEtaladros = _puntosEtaladros.Remove(_puntosEtaladros.Length - 1, 1)
            End If

            If _secuencia.Last = "#" Then
                _secuencia = _secuencia.Remove(_secuencia.Length - 1, 1)
            End If

            'montamos los puntos y los dividimos
            Dim matriz = _secuencia.Split("#"c)
            Dim secuenciaDePuntos = _puntosEtaladros.Split("#"c)
            ' contador is the index of the next unread point. It advances by 2 for a circle and by
            ' 4 for a line.
            Dim contador = 0


            ' Points are consumed in order. Drawing stops at the first entry that lacks enough
            ' points, and a value CInt cannot convert throws
            ' InvalidCastException. Extra points beyond what the sequence asks for are ignored.
            ' CInt rounds a text like "12.5" to the nearest even integer, 12.
            For x As Integer = 0 To matriz.Length - 1

                ' The match is exact: " 1" or "01" counts as a two-point entry.
                If matriz(x) = "1" Then
                    'caso de un solo punto
                    'aplicamos la premisa que si solo tiene una coordenada, pintará un circulo que evidencia la posición del taladro.
                    If contador + 1 >= secuenciaDePuntos.Length Then Exit For
                    listaGeometrias.Children.Add(createOneDrill(CInt(secuenciaDePuntos(contador)), CInt(secuenciaDePuntos(contador + 1)), ojo))

                    contador = contador + 2
                Else
                    'caso de dos puntos
                    If contador + 3 >= secuenciaDePuntos.Length Then Exit For
                    listaGeometrias.Children.Add(createTwoDrills(CInt(secuenciaDePuntos(contador)), CInt(secuenciaDePuntos(contador + 1)), CInt(secuenciaDePuntos(contador + 2)), CInt(secuenciaDePuntos(contador + 3)), ojo))
                    'en este caso tenemos una linea de corte entre los dos puntos
                    contador = contador + 4
                End If
            Next

        End If

        ' An empty group here still replaces the path data in perforaOD/perforaOI, which clears
        ' any holes drawn before.
        Return listaGeometrias

    End Function

    'crear taladro Tal2
    Private Function createTwoDrills(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal ojo As Char) As LineGeometry
        'devuelve una linea que será el plano de corte del taladro

        'recogemos el valor de la escala
        Dim _escala As Decimal

        'primero hacemos un IIF para determinar a que objeto le debemos pedir los datos
        _escala = IIf(ojo = "D", Me._dataContext.OjoD.escala, Me._dataContext.OjoI.escala)

        ' The scale comes from OjoD when ojo is "D" and from OjoI for any other character. IIf
        ' evaluates both branches, so both eyes must exist even when only one side is drawn.
        ' Coordinates are in hundredths: x / 100 * escala, so 1250 at scale 3.32 gives 41.5.
        Dim objetoGeometryLine As New LineGeometry
        Dim coordAuxX1, coordAuxY1, coordAuxX2, coordAuxY2 As Decimal
        coordAuxX1 = CDec(x1 / 100 * _escala)
        coordAuxY1 = CDec(y1 / 100 * _escala)
        coordAuxX2 = CDec(x2 / 100 * _escala)
        coordAuxY2 = CDec(y2 / 100 * _escala)

        'Start Point indica las coordenadas con escala del primer punto del barreno.
        'EndPoint indica la coordenada final para cada punto de barreno.
        objetoGeometryLine.StartPoint = New Point(CDbl(coordAuxX1), CDbl(-coordAuxY1))
        ' Y is negated because Canvas Y grows downward. At scale 3.32, a point with y 400 is drawn
        ' 13.28 units above the origin.
        objetoGeometryLine.EndPoint = New Point(CDbl(coordAuxX2), CDbl(-coordAuxY2))

        Return objetoGeometryLine

    End Function
    ''' <summary>
    ''' Returns a circle of fixed radius 1.5 at the scaled point. The radius does not follow escala,
    ''' so a hole keeps the same drawn size at any zoom while its position scales.
    ''' </summary>
    Private Function createOneDrill(ByVal x As Integer, ByVal y As Integer, ByVal ojo As Char) As EllipseGeometry
        'funcion para crear el taladro para la pagina 
        'devuelve un circulo que marca la posicion del taladro
        'recogemos el valor de la escala
        Dim _escala As Decimal
        ' Same eye choice as createTwoDrills, with both branches evaluated.
        _escala = IIf(ojo = "D", Me._dataContext.OjoD.escala, Me._dataContext.OjoI.escala)
        Dim objetoGeometryCircle As New EllipseGeometry
        'ahora vamos a guardarnos un RadioX y uno Y por si quisieramos algun dia que nuestro taladro tuviera 2 longitudes diferentes.
        Dim coordAuxX, coordAuxY As Decimal
        ' For example, (250, -400) at scale 3.32 gives 8.3 and -13.28, and the Y flip below turns
        ' the centre into (8.3, 13.28).
        coordAuxX = CDec(x / 100 * _escala)
        coordAuxY = CDec(y / 100 * _escala)
        'Center indica las coordenadas con escala del centro del barreno.
        'RadioX y RadioY indica la medida del circulo que hemos escogido

        objetoGeometryCircle.RadiusX = 1.5                                      'dato de radio ancho
        objetoGeometryCircle.RadiusY = 1.5                                      'dato de radio alto
        objetoGeometryCircle.Center = New Point(CDbl(coordAuxX), CDbl(-coordAuxY))


        Return objetoGeometryCircle

    End Function

#End Region

#Region "METODOS DE EVENTOS DE VISTA"
    '-- Metodo que responde al evento de cambio de tamaño del control

    Private Sub contenedor_SizeChanged(sender As Object, e As System.Windows.SizeChangedEventArgs)

        ' recupero el height del control entonces le digo que:
        ' 1- la base estará en el centro
        ' 2- la maxima altura será la del control

        ' estas medidas tienen que adaptarse en una escala del componente lente con lo cual 
        'las guardaremos como una propiedad del viewModel

        Me._dataContext.centerWidget = e.NewSize.Height / 2

        ' centerWidget has just been set to half the new height, so a 300-unit-tall control gives
        ' 150. The header is stretched to the full new width so its text spans both lenses.
        Me.cabeceraDesc.Width = e.NewSize.Width

    End Sub
    Private Sub Button_Click(sender As Object, e As RoutedEventArgs)

        print()

    End Sub

#Region "DependencyPropertyChangedEventHandler"

    'Handlers

    Private Sub adicionOD_IsVisibleChanged(sender As Object, e As System.Windows.DependencyPropertyChangedEventArgs) Handles adicionOD.IsVisibleChanged

    End Sub

    Private Sub adicionOI_IsVisibleChanged(sender As Object, e As System.Windows.DependencyPropertyChangedEventArgs) Handles adicionOI.IsVisibleChanged

    End Sub

#End Region
#End Region

End Class
End Namespace
