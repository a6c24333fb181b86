Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Threading


Namespace View.ProgressBar
Partial Public Class LinealProgressBar


    Private ReadOnly animationTimer As DispatcherTimer


    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.animationTimer = New DispatcherTimer(DispatcherPriority.ContextIdle, Me.Dispatcher)
        Me.animationTimer.Interval = New TimeSpan(0, 0, 0, 0, 75)

    End Sub

#Region "Métodos"
    ' Handles the control coming into the view by initializing the positions
    ' of each circle of the bar.
    Private Sub HandleLoaded(ByVal sender As Object, ByVal e As RoutedEventArgs)

        Me.SetPosition(Me.C0, 10, 0, 1)
        Me.SetPosition(Me.C1, 10, 1, 1)
        Me.SetPosition(Me.C2, 10, 2, 1)
        Me.SetPosition(Me.C3, 10, 3, 1)
        Me.SetPosition(Me.C4, 10, 4, 1)
        Me.SetPosition(Me.C5, 10, 5, 1)
        Me.SetPosition(Me.C6, 10, 6, 1)
        Me.SetPosition(Me.C7, 10, 7, 1)
        Me.SetPosition(Me.C8, 10, 8, 1)

    End Sub

    ' A helper method used to set the position of each circle of the spinner.
    Private Sub SetPosition(ByRef ellipse As System.Windows.Shapes.Ellipse, ByVal offset As Double, ByVal posOffSet As Double, ByVal paso As Double)
        ' Dots sit 10 apart, from left 0 to 80. Top 10 places the 8-high dots at 10 to 18 in the
        ' 30-high canvas.
        ellipse.SetValue(Canvas.LeftProperty, 0 + (posOffSet * paso * 10))
        ellipse.SetValue(Canvas.TopProperty, 10)
    End Sub

    ' Handles the control unloading by stopping the animation.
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

    ' Handles each tick of the timer by moving the circles along the bar
    ' and bringing them back to the start once they pass the end.
    Private Sub HandleAnimationTick(ByVal sender As Object, ByVal e As EventArgs)

        ' ClipToBounds is False, so the row stays visible as it slides beyond the 100-wide canvas.
        SpinnerRotate.X = 10 + SpinnerRotate.X
        ' From 150 the next tick gives 160 and jumps to -150, so X cycles through 31 values, about
        ' 2.3 s per pass.
        If SpinnerRotate.X > 150 Then
            SpinnerRotate.X = -150
        End If


    End Sub

    ' Kicks off the animation.
    Private Sub StartAnimation()

        ' The handler added here is removed in StopAnimation, so a stopped timer holds no tick
        ' handler.
        AddHandler animationTimer.Tick, AddressOf HandleAnimationTick
        animationTimer.Start()

    End Sub

    ' Stops the animation.
    Private Sub StopAnimation()

        animationTimer.Stop()
        RemoveHandler animationTimer.Tick, AddressOf HandleAnimationTick

    End Sub

#End Region

End Class
End Namespace
