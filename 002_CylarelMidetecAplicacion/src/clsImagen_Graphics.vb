' GDI+ renderer for clsImagen. Every primitive ends in a call on the Graphics in mGraphics, which
' must be assigned before any drawing or measuring. versionDaldenia chooses one of two coordinate
' transforms. One scales about centroImagen. The other scales about the origin, flips Y with
' OrientacionCoordenadasY and shifts by centroImagen times CentradoX and CentradoY. Text and
' pictures switch the page unit to millimetres for the duration of the call.
Imports System.Drawing
Public Class clsImagen_Graphics
    Inherits clsImagen

    Public mGraphics As Graphics

    ''' <summary>
    ''' True selects scaling about centroImagen in DrawLine and raw coordinates in DrawString;
    ''' False, the default, selects the origin-based transform.
    ''' </summary>
    Public versionDaldenia As Boolean

    ' Variable auxiliar que se usa para usar los Clip de los objetos silgulares
    Private mClip As Region

    'Instrumentos de los Centrados y las coordenadas
    Private mCentradoX As Double
    ''' <summary>
    ''' Multipliers on centroImagen in the origin-based transform: 1 puts the drawing origin at the
    ''' image centre, and 0 leaves it at the surface's edge.
    ''' </summary>
    Private mCentradoY As Double
    ''' <summary>
    ''' Multiplies every Y in that transform. It starts at 0, which sends every Y to the same line;
    ''' 1 keeps the axis and -1 makes Y grow upward.
    ''' </summary>
    Private mOrientacionCoordenadasY As Single

    Private unSize As Size


    ' ********************************************************************
    ' Propiedades
    ' ********************************************************************
#Region "Propiedades"

    Public Overrides Property tamano As Size
        Get
            ' Filled lazily while the cached width is 0, then frozen, so later clip or page-unit
            ' changes no longer move centroImagen. The Single bounds are converted to whole
            ' Integer units.
            If unSize.Width = 0 Then
                unSize.Width = mGraphics.VisibleClipBounds.Width
                unSize.Height = mGraphics.VisibleClipBounds.Height
            End If
            Return unSize
        End Get
        Set(value As Size)
            MyBase.tamano = value

        End Set
    End Property

    ' ********************************************************************
    ' Clip
    ' ********************************************************************

    Public Overrides Property Clip() As Region
        Get
            Return mClip
        End Get
        Set(ByVal value As Region)
            ' Nothing disposes the held region and removes clipping from the Graphics. Any other
            ' region is kept and handed to Graphics.Clip, so later drawing is cut to it.
            If value Is Nothing Then
                If mClip IsNot Nothing Then mClip.Dispose()
                mClip = Nothing
                mGraphics.ResetClip()
            Else
                mClip = value
                mGraphics.Clip = mClip
            End If
        End Set
    End Property

    Public Overrides ReadOnly Property centroImagen() As PointF
        Get
            Dim pp As New PointF
            pp.X = tamano.Width / 2 + desplaza.X
            pp.Y = tamano.Height / 2 + desplaza.Y
            Return pp
        End Get

    End Property

    Public Property CentradoX() As Double
        Get
            Return mCentradoX
        End Get
        Set(ByVal value As Double)
            mCentradoX = value
        End Set

    End Property

    Public Property CentradoY() As Double
        Get
            Return mCentradoY
        End Get
        Set(ByVal value As Double)
            mCentradoY = value
        End Set

    End Property

    Public Property OrientacionCoordenadasY() As Double
        Get
            Return mOrientacionCoordenadasY
        End Get
        Set(ByVal value As Double)
            mOrientacionCoordenadasY = value
        End Set
    End Property

#End Region

    Public Overrides Sub DrawPictureFromFile(ByVal ruta As String, ByVal rectangulo As RectangleF)
        Dim bitmap As Image
        bitmap = New Bitmap(ruta)


        Dim PU As GraphicsUnit

        PU = mGraphics.PageUnit
        ' The rectangle is read in millimetres, without magnificacion or centroImagen, and the
        ' caller's page unit is restored afterwards.
        mGraphics.PageUnit = GraphicsUnit.Millimeter
        mGraphics.DrawImage(bitmap, rectangulo)
        mGraphics.PageUnit = PU
        bitmap.Dispose()

    End Sub

    ' ********************************************************************
    ' ResetClip
    ' ********************************************************************

    Public Overrides Sub ResetClip()
        mGraphics.ResetClip()
        mGraphics.Clip.Dispose()
        If mClip IsNot Nothing Then mClip.Dispose()
        mClip = Nothing
    End Sub


    Public Overrides Sub DrawArco(ByVal arco As clsArco)
        ' Thin pen in the surface colour; its width is measured in the Graphics' current page
        ' units.
        Dim pen As New Pen(drawColor, 0.1)
        Me.DrawArco(pen, arco)
        pen.Dispose()
    End Sub

    Public Overrides Sub DrawArco(ByVal _pen As Pen, ByVal arco As clsArco)
        Dim ancho, anguloBarrido, anguloBarridoPositivo As Single
        Dim _rectangulo As RectangleF

        ' Bounding square of the arc, scaled by magnificacion about the origin rather than about
        ' centroImagen.
        _rectangulo = New RectangleF((arco.centro.X - arco.radio) * magnificacion, (arco.centro.Y - arco.radio) * magnificacion, 2 * arco.radio * magnificacion, 2 * arco.radio * magnificacion)

        ' Radian angles become degrees in the range 0 to 360. The sweep is the clockwise distance
        ' from start to end: start pi/2 (90) and end 0 give (360 + 0 - 90) Mod 360 = 270, and
        ' equal angles give a sweep of 0.
        anguloBarridoPositivo = arco.anguloInicial * 180 / Math.PI Mod 360
        Do While anguloBarridoPositivo < 0
            anguloBarridoPositivo += 360
        Loop

        ' The end angle is only lifted above 0 here; the Mod in the sweep folds values past 360,
        ' so an end of 450 with a start of 0 still gives a sweep of 90.
        anguloBarrido = arco.anguloFinal * 180 / Math.PI
        Do While anguloBarrido < 0
            anguloBarrido += 360
        Loop

        ancho = (360 + anguloBarrido - anguloBarridoPositivo) Mod 360


        mGraphics.DrawArc(_pen, _rectangulo, anguloBarridoPositivo, ancho)
    End Sub

    Public Overrides Sub DrawArco(ByVal _pen As Pen, ByVal _rectangulo As RectangleF, ByVal StartAngle As Single, ByVal SweepAngle As Single)
        mGraphics.DrawArc(_pen, _rectangulo, StartAngle, SweepAngle)
    End Sub


    Public Overrides Sub DrawCircle(ByVal circulo As clsCircle)
        Dim pen As New Pen(drawColor, 0.1)
        Dim x As Single
        Dim y As Single

        Dim diametro As Single

        ' Top-left corner of the bounding square, scaled about centroImagen. With centroImagen
        ' (50,50), centre (60,50), radius 5 and magnificacion 2: x = (60 - 5 - 50) * 2 + 50 = 60
        ' and the diameter is 20, so the centre lands at 70.
        x = (circulo.centro.X - circulo.radio - centroImagen.X) * magnificacion + centroImagen.X
        y = (circulo.centro.Y - circulo.radio - centroImagen.Y) * magnificacion + centroImagen.Y
        diametro = 2 * circulo.radio * magnificacion

        mGraphics.DrawEllipse(pen, x, y, diametro, diametro)
        pen.Dispose()
    End Sub

    Public Overrides Sub DrawEllipse(ByVal pen As Pen, ByVal x As Single, ByVal y As Single, ByVal width As Single, ByVal height As Single)
        Dim X2 As Single
        Dim Y2 As Single
        Dim width2 As Single
        Dim height2 As Single

        ' The corner is scaled about centroImagen and the size by magnificacion; the caller's pen
        ' is not disposed here.
        X2 = (x - centroImagen.X) * magnificacion + centroImagen.X
        Y2 = (y - centroImagen.Y) * magnificacion + centroImagen.Y
        width2 = width * magnificacion
        height2 = height * magnificacion

        mGraphics.DrawEllipse(pen, X2, Y2, width2, height2)
    End Sub


    ' ********************************************************************
    ' MeasureString
    ' ********************************************************************

    Public Overrides Function MeasureString(ByVal texto As String, ByVal fuente As Font) As SizeF

        Return mGraphics.MeasureString(texto, fuente)
    End Function

    Public Overrides Sub DrawLine(ByVal linea As clsLinea)
        Dim pen As New Pen(drawColor, 0.1)


        Dim Ini_x As Single
        Dim Fin_x As Single
        Dim Ini_y As Single
        Dim Fin_y As Single
        If versionDaldenia Then
            ' Each end is scaled about centroImagen, so that point stays fixed.
            Ini_x = (linea.Inicio.X - centroImagen.X) * magnificacion + centroImagen.X
            Fin_x = (linea.Fin.X - centroImagen.X) * magnificacion + centroImagen.X
            Ini_y = (linea.Inicio.Y - centroImagen.Y) * magnificacion + centroImagen.Y
            Fin_y = (linea.Fin.Y - centroImagen.Y) * magnificacion + centroImagen.Y
        Else

            ' Scaled about the origin, then shifted. With magnificacion 2, centroImagen (100,80),
            ' CentradoX and CentradoY 1 and OrientacionCoordenadasY -1, the point (10,10) maps to
            ' (120,60).
            Ini_x = linea.Inicio.X * magnificacion + centroImagen.X * CentradoX
            Fin_x = linea.Fin.X * magnificacion + centroImagen.X * CentradoX

            Ini_y = mOrientacionCoordenadasY * linea.Inicio.Y * magnificacion + centroImagen.Y * CentradoY
            Fin_y = mOrientacionCoordenadasY * linea.Fin.Y * magnificacion + centroImagen.Y * CentradoY

        End If


        mGraphics.DrawLine(pen, Ini_x, Ini_y, Fin_x, Fin_y)
        pen.Dispose()
    End Sub


    Public Overrides Sub DrawLine(ByVal pen As Pen, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
        Dim X_1 As Single
        Dim X_2 As Single
        Dim Y_1 As Single
        Dim Y_2 As Single

        If versionDaldenia Then
            X_1 = (x1 - centroImagen.X) * magnificacion + centroImagen.X
            Y_1 = (y1 - centroImagen.Y) * magnificacion + centroImagen.Y
            X_2 = (x2 - centroImagen.X) * magnificacion + centroImagen.X
            Y_2 = (y2 - centroImagen.Y) * magnificacion + centroImagen.Y
        Else
            X_1 = x1 * magnificacion + centroImagen.X * CentradoX
            Y_1 = mOrientacionCoordenadasY * y1 * magnificacion + centroImagen.Y * CentradoY

            X_2 = x2 * magnificacion + centroImagen.X * CentradoX
            Y_2 = mOrientacionCoordenadasY * y2 * magnificacion + centroImagen.Y * CentradoY


        End If

        mGraphics.DrawLine(pen, X_1, Y_1, X_2, Y_2)
    End Sub

    Public Overrides Sub DrawLines(ByVal pen As Pen, ByVal points() As PointF)
        ' Joins consecutive points through the transforming DrawLine; arrays with fewer than two
        ' points draw nothing.
        For i As Integer = 1 To points.Length - 1
            DrawLine(pen, points(i - 1).X, points(i - 1).Y, points(i).X, points(i).Y)
        Next
    End Sub


    Public Overrides Sub DrawCaja(ByVal caja As clsCaja)
        Dim pen As New Pen(drawColor, 0.1)
        Dim r As Rectangle

        ' Rectangle holds integers, so corner and size are rounded to whole page units. Boxes
        ' always scale about centroImagen, whatever versionDaldenia says.
        r = New Rectangle((caja.Inicio.X - centroImagen.X) * magnificacion + centroImagen.X, (caja.Inicio.Y - centroImagen.Y) * magnificacion + centroImagen.Y, (caja.Fin.X - caja.Inicio.X) * magnificacion, (caja.Fin.Y - caja.Inicio.Y) * magnificacion)
        mGraphics.DrawRectangle(pen, r)
        pen.Dispose()
    End Sub

    Public Overrides Sub DrawString(ByVal s As String, ByVal font As Font, ByVal pen As Brush, ByVal x As Single, ByVal y As Single, Optional ByVal w As Double = 0, Optional ByVal h As Double = 0)
        Dim PU As GraphicsUnit

        PU = mGraphics.PageUnit


        ' Text is placed in millimetres whatever unit the other primitives use, and the saved unit
        ' is restored at the end.
        mGraphics.PageUnit = GraphicsUnit.Millimeter

        If versionDaldenia Then
            ' Both w and h must be non-zero to wrap the text in a layout box. Otherwise the text
            ' is drawn from the point, with x and y used as given and no magnificacion.
            If w <> 0 And h <> 0 Then
                mGraphics.DrawString(s, font, pen, New RectangleF(x, y, w, h))
            Else

                mGraphics.DrawString(s, font, pen, x, y)
            End If


        Else
            ' The position follows the same origin-based transform as DrawLine, but the font size
            ' is not scaled.
            mGraphics.DrawString(s, font, pen, x * magnificacion + centroImagen.X * CentradoX, mOrientacionCoordenadasY * y * magnificacion + centroImagen.Y * CentradoY)

        End If

        Try
        Catch ex As Exception

        End Try

        mGraphics.PageUnit = PU

    End Sub

    Public Overrides Sub FillRectangle(ByVal _brush As System.Drawing.Brush, ByVal _rec As System.Drawing.RectangleF)
        mGraphics.FillRectangle(_brush, _rec)


    End Sub
End Class
