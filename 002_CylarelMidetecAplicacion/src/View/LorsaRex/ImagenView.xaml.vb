Imports System
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Media

Namespace View.LorsaRex
Public Partial Class ImagenView
    Inherits Window
    ''' <summary>
    ''' Cumulative zoom factor. It starts at 1 and grows by 0.1 on each "+" click, e.g. three clicks
    ''' give 1.3.
    ''' </summary>
    Dim dEscala As Double
    Private start As Point
    Private origin As Point
    Private Sub appBar_MouseLeftButtonDown(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)

        DragMove()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As RoutedEventArgs)
        Me.Imatge = Nothing
        e.Handled = True
        Me.Close()
            
    End Sub

    Public Sub New()
        InitializeComponent()
        dEscala = 1
    End Sub

    Private Sub BotonValidar_Click(sender As Object, e As RoutedEventArgs)
        ' The zoom and the drag share RenderTransform, so both are applied together as one
        ' transform group.
        Dim myScaleTransform As New ScaleTransform()

        dEscala = dEscala + 0.1

        AplicarTransformacion()
    End Sub

    Private Sub Imatge_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs) Handles Imatge.MouseLeftButtonDown
        '//make image capture all mouse events until mouse is released
        '//so we get the event even if the mouse is not over the image
        Me.Imatge.CaptureMouse()
        Dim elementoRelativo As IInputElement = Nothing
        Dim tt As New TranslateTransform()
        ' With no element given, the point is taken relative to the root of the window, not the
        ' image.
        start = e.GetPosition(elementoRelativo)
    End Sub

    Private Sub Imatge_MouseLeftButtonUp(sender As Object, e As MouseButtonEventArgs) Handles Imatge.MouseLeftButtonUp
        '//relase mouse capture
        Me.Imatge.ReleaseMouseCapture()
    End Sub

    Private Sub Imatge_MouseMove(sender As Object, e As MouseEventArgs) Handles Imatge.MouseMove
        ' Capture is held only between left button down and up on the image, so plain hovering
        ' does not move it.
        If Me.Imatge.IsMouseCaptured Then
            '//translate transform randers the image
            Dim actual As Point = e.GetPosition(Nothing)
            origin.X += actual.X - start.X
            origin.Y += actual.Y - start.Y
            start = actual
           
            AplicarTransformacion()
        End If
    End Sub

    Private Sub AplicarTransformacion()
        Dim grupo As New TransformGroup()
        grupo.Children.Add(New ScaleTransform(dEscala, dEscala))
        grupo.Children.Add(New TranslateTransform(origin.X, origin.Y))
        Me.Imatge.RenderTransform = grupo
    End Sub
End Class
End Namespace
