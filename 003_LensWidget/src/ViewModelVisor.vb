' Backs a lens-viewer screen with a right (D) and left (I) eye shape, plus a comparison shape for
' each, all exposed as bindable properties that raise change notifications. A command bound to a
' polygon turns the mouse position into an angle, maps it to a point index on the matching shape,
' moves that shape's handle there and pushes its radius, thickness and angle into the painter in
' view. SetInfoValores does the reverse, rebuilding the angle from a stored index.
Imports AttachedCommandBehavior
Imports System.Windows.Input
Imports System.ComponentModel
Imports System.Windows
Public Class ViewModelVisor
    Inherits Helpers.Bindable
    ''' <summary>
    ''' Both moverBola and SetInfoValores use this painter without checking it, so it must be
    ''' assigned before either runs.
    ''' </summary>
    Public view As LensWidget.LensPainter
    Private _centerWidget As Double
    Private _ojoD As New Forma(Forma.tipoOjo.D)
    Private _ojoI As New Forma(Forma.tipoOjo.I)
    Private _centerDonutOD As Double
    Private _centerDonutOI As Double
    ''' <summary>
    ''' Comparison shapes start filled; the methods skip one only after its setter is given Nothing.
    ''' </summary>
    Private _ojoDaComparar As New Forma(Forma.tipoOjo.D)
    Private _ojoIaComparar As New Forma(Forma.tipoOjo.I)
    Private _moverBolaCommand As SimpleCommand

    Public Property centerWidget As Double
        Get
            Return _centerWidget
        End Get
        Set(ByVal value As Double)
            _centerWidget = value
            OnPropertyChanged("centerWidget")
        End Set
    End Property
    Public Property OjoD As Forma
        Get
            Return _ojoD
        End Get
        Set(ByVal value As Forma)
            _ojoD = value
            OnPropertyChanged("OjoD")
        End Set
    End Property
    Public Property OjoI As Forma
        Get
            Return _ojoI
        End Get
        Set(ByVal value As Forma)
            _ojoI = value
            OnPropertyChanged("OjoI")
        End Set
    End Property
    Public Property centerDonutOD As Double
        Get
            Return _centerDonutOD
        End Get
        Set(ByVal value As Double)
            _centerDonutOD = value
            OnPropertyChanged("centerDonutOD")
        End Set
    End Property
    Public Property centerDonutOI As Double
        Get
            Return _centerDonutOI
        End Get
        Set(ByVal value As Double)
            _centerDonutOI = value
            OnPropertyChanged("centerDonutOI")
        End Set
    End Property
    Public Property OjoDaComparar() As Forma
        Get
            Return Me._ojoDaComparar
        End Get
        Set(ByVal value As Forma)
            Me._ojoDaComparar = value
            OnPropertyChanged("OjoDaComparar")
        End Set
    End Property
    Public Property OjoIaComparar() As Forma
        Get
            Return Me._ojoIaComparar
        End Get
        Set(ByVal value As Forma)
            Me._ojoIaComparar = value
            OnPropertyChanged("OjoIaComparar")
        End Set
    End Property

    ''' <summary>
    ''' Each read builds a new SimpleCommand. It casts its parameter with DirectCast, so a parameter
    ''' that is not a Polygon throws InvalidCastException.
    ''' </summary>
    Public Property MoverBolaCommand() As ICommand
        Get
            Me._moverBolaCommand = New SimpleCommand()
            Me._moverBolaCommand.ExecuteDelegate = Sub(objParameter) Me.moverBola(DirectCast(objParameter, System.Windows.Shapes.Polygon))
            Return Me._moverBolaCommand
        End Get
        Private Set(ByVal value As ICommand)
            Me._moverBolaCommand = value
        End Set
    End Property
    Public Sub moverBola(ByVal ojo As System.Windows.Shapes.Polygon)
        Dim intX As Double = System.Windows.Input.Mouse.GetPosition(ojo).X
        ' The position is relative to the polygon, and Y is negated so that up counts as positive.
        Dim intY As Double = System.Windows.Input.Mouse.GetPosition(ojo).Y * -1
        Dim angulo As Decimal
        Dim posicion As Integer
        Dim posicionC As Integer
        ' Nothing changes unless the left button is held.
        If System.Windows.Input.Mouse.LeftButton = MouseButtonState.Pressed Then

            ' This gives an angle measured counterclockwise from the positive X axis. For x=10 and
            ' y=10 it yields -45-90=-135, and the branch below adds 180 to make 45. For x=10 and
            ' y=-10 it yields -45, and 360 is added to make 315.
            angulo = Math.Atan(intX / intY) * (-180) / Math.PI - 90

            ' Only the sign of Y matters here: a non-negative Y adds 180 and a negative Y adds
            ' 360.
            If intX >= 0 And intY >= 0 Then
                angulo = 180 - (-1 * angulo)
            ElseIf intX < 0 And intY >= 0 Then
                angulo = 180 - (-1 * angulo)
            ElseIf intX < 0 And intY < 0 Then
                angulo = 360 - (-1 * angulo)
            Else
                angulo = 360 - (-1 * angulo)
            End If
            ' The polygon's name picks the eye; any other name changes nothing.
            If ojo.Name = "itemFormaOD" Then
                ' Converting to Integer rounds half to even, so 45 degrees on 100 points gives
                ' 12.5, which becomes 12.
                posicion = ((angulo * OjoD.numeroPuntos) / 360)
                OjoD.posicionaManejador(posicion)
                OjoD.angulo = Math.Round(angulo, 2)
                view.RadioOD = Math.Round(OjoD.radio, 2)
                view.EspesorOD = Math.Round(OjoD.espesor, 2)
                view.AnguloOD = Math.Round(angulo, 2)
                ' The comparison shape gets the same index and angle, so both handles stay
                ' aligned.
                If OjoDaComparar IsNot Nothing Then
                    OjoDaComparar.posicionaManejador(posicion)
                    OjoDaComparar.angulo = Math.Round(angulo, 2)
                    view.RadioODC = Math.Round(OjoDaComparar.radio, 2)
                    view.EspesorODC = Math.Round(OjoDaComparar.espesor, 2)
                    view.AnguloODC = Math.Round(angulo, 2)
                End If
            ElseIf ojo.Name = "itemFormaOI" Then
                posicionC = ((angulo * OjoI.numeroPuntos) / 360)
                OjoI.posicionaManejador(posicionC)
                OjoI.angulo = Math.Round(angulo, 2)
                view.RadioOI = Math.Round(OjoI.radio, 2)
                view.EspesorOI = Math.Round(OjoI.espesor, 2)
                view.AnguloOI = Math.Round(angulo, 2)
                If OjoIaComparar IsNot Nothing Then
                    OjoIaComparar.posicionaManejador(posicionC)
                    OjoIaComparar.angulo = Math.Round(angulo, 2)
                    view.RadioOIC = Math.Round(OjoIaComparar.radio, 2)
                    view.EspesorOIC = Math.Round(OjoIaComparar.espesor, 2)
                    view.AnguloOIC = Math.Round(angulo, 2)
                End If
            End If

        End If
    End Sub
    ''' <summary>
    ''' Refreshes eye "D" or "I" from the index already stored in the shape; any other character
    ''' does nothing.
    ''' </summary>
    Public Sub SetInfoValores(ByVal ojo As Char)
        Dim angulo As Integer = 0
        If ojo = "D" Then
            ' This reverses the mapping in moverBola but keeps a whole number: index 12 on 100
            ' points gives 43.2, stored as 43. Unlike moverBola, it does not set the shape's
            ' angulo.
            angulo = ((360 * OjoD._posicion) / OjoD.numeroPuntos)
            OjoD.posicionaManejador(OjoD._posicion)
            view.RadioOD = Math.Round(OjoD.radio, 2)
            view.EspesorOD = Math.Round(OjoD.espesor, 2)
            view.AnguloOD = Math.Round(angulo, 2)
            If OjoDaComparar IsNot Nothing Then
                ' The comparison shape takes the main shape's index.
                OjoDaComparar.posicionaManejador(OjoD._posicion)
                view.RadioODC = Math.Round(OjoDaComparar.radio, 2)
                view.EspesorODC = Math.Round(OjoDaComparar.espesor, 2)
                view.AnguloODC = Math.Round(angulo, 2)
            End If

        ElseIf ojo = "I" Then
            angulo = ((360 * OjoI._posicion) / OjoI.numeroPuntos)
            OjoI.posicionaManejador(OjoI._posicion)
            view.RadioOI = Math.Round(OjoI.radio, 2)
            view.EspesorOI = Math.Round(OjoI.espesor, 2)
            view.AnguloOI = Math.Round(angulo, 2)
            If OjoIaComparar IsNot Nothing Then
                OjoIaComparar.posicionaManejador(OjoI._posicion)
                view.RadioOIC = Math.Round(OjoIaComparar.radio, 2)
                view.EspesorOIC = Math.Round(OjoIaComparar.espesor, 2)
                view.AnguloOIC = Math.Round(angulo, 2)
            End If
        End If
    End Sub

End Class
