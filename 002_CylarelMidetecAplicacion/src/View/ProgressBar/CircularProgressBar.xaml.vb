' Lays nine ellipses out on a circle when the control loads, then turns the whole group in steps
' while the control is visible. A DispatcherTimer at ContextIdle priority ticks every 75 ms, and
' each tick turns SpinnerRotate by 36 degrees. A visibility change either adds the tick handler
' and starts the timer, or stops the timer and removes the handler. Unloading also stops it.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Threading

Namespace View.ProgressBar
    Partial Public Class CircularProgressBar

        Private ReadOnly animationTimer As DispatcherTimer

        Public Sub New()
            Me.InitializeComponent()
            Me.animationTimer = New DispatcherTimer(DispatcherPriority.ContextIdle, Me.Dispatcher)
            Me.animationTimer.Interval = New TimeSpan(0, 0, 0, 0, 75)
        End Sub

        Private Sub HandleLoaded(ByVal sender As Object, ByVal e As RoutedEventArgs)
            ' Ellipse i sits at angle pi + i*pi/5, so slots are 36 degrees apart and the tenth
            ' slot stays empty. For example, C0 at pi lands at Left 30, Top 0, and C5 at 2*pi
            ' lands at Left 30, Top 60.
            Me.SetPosition(Me.C0, Math.PI, 0, 2 * Math.PI / 10)
            Me.SetPosition(Me.C1, Math.PI, 1, 2 * Math.PI / 10)
            Me.SetPosition(Me.C2, Math.PI, 2, 2 * Math.PI / 10)
            Me.SetPosition(Me.C3, Math.PI, 3, 2 * Math.PI / 10)
            Me.SetPosition(Me.C4, Math.PI, 4, 2 * Math.PI / 10)
            Me.SetPosition(Me.C5, Math.PI, 5, 2 * Math.PI / 10)
            Me.SetPosition(Me.C6, Math.PI, 6, 2 * Math.PI / 10)
            Me.SetPosition(Me.C7, Math.PI, 7, 2 * Math.PI / 10)
            Me.SetPosition(Me.C8, Math.PI, 8, 2 * Math.PI / 10)
        End Sub

        Private Sub SetPosition(ByRef ellipse As System.Windows.Shapes.Ellipse, ByVal offset As Double, ByVal posOffSet As Double, ByVal paso As Double)
            ' Centre (30,30) with radius 30; sine gives the horizontal offset and cosine the
            ' vertical one.
            ellipse.SetValue(Canvas.LeftProperty, 30 + (Math.Sin(offset + (posOffSet * paso)) * 30))
            ellipse.SetValue(Canvas.TopProperty, 30 + (Math.Cos(offset + (posOffSet * paso)) * 30))
        End Sub

        Private Sub HandleUnloaded(ByVal sender As Object, ByVal e As RoutedEventArgs)
            Me.StopAnimation()
        End Sub

        Private Sub HandleVisibleChanged(ByVal sender As Object, ByVal e As DependencyPropertyChangedEventArgs)
            Dim visible As Boolean = CBool(e.NewValue)
            If visible Then
                Me.StartAnimation()
            Else
                Me.StopAnimation()
            End If
        End Sub

        Private Sub StartAnimation()
            AddHandler animationTimer.Tick, AddressOf HandleAnimationTick
            animationTimer.Start()
        End Sub

        Private Sub StopAnimation()
            animationTimer.Stop()
            RemoveHandler animationTimer.Tick, AddressOf HandleAnimationTick
        End Sub

        Private Sub HandleAnimationTick(ByVal sender As Object, ByVal e As EventArgs)
            ' Each tick moves by exactly one 36-degree slot, and Mod keeps the angle between 0 and
            ' 324.
            SpinnerRotate.Angle = (SpinnerRotate.Angle + 36) Mod 360
        End Sub
    End Class
End Namespace
