' Abstract drawing surface that keeps the view settings renderers share, such as size,
' magnification, offset, colours and clip, plus a list of shapes to draw. Drawing uses double
' dispatch: DrawEnumeracion calls each shape's Draw with this surface, and the shape calls back
' the Draw method that matches its type. A new renderer therefore implements the MustOverride
' primitives and inherits the list handling. clsImagen_Graphics is the GDI+ implementation, and it
' reads magnificacion, desplaza and centroImagen to place each shape.
Imports System.Drawing
Imports System.Drawing.Printing

Public MustInherit Class clsImagen

    Private mSize As Size

    Private mResolucion As SizeF

    Private mDrawColor As Color

    Private mFillColor As Color

    ''' <summary>
    ''' Shapes queued by AddObjeto. DrawEnumeracion paints them in insertion order, so later shapes
    ''' cover earlier ones.
    ''' </summary>
    Private mObjetos As System.Collections.Generic.List(Of clsDrawObject)

    ' Magnificación de la imagen
    Private mMagnificacion As Single

    Private mPageUnit As GraphicsUnit
    Private mPageSettings As PageSettings

    ' Objeto Clip
    Private mClip As Region


    ''' <summary>
    ''' Offset that centroImagen adds to the image centre, which moves the point that scaled drawing
    ''' pivots about.
    ''' </summary>
    Private mDesplaza As PointF

    Private mDrawWidth As Double


    ' ********************************************************************
    ' DrawPictureFromFile
    ' ********************************************************************

    Public MustOverride Sub DrawPictureFromFile(ByVal ruta As String, ByVal rectangulo As RectangleF)

    ' ********************************************************************
    ' DrawCirlce
    ' ********************************************************************

    Public MustOverride Sub DrawCircle(ByVal circulo As clsCircle)

    ' ********************************************************************
    ' DrawEllipse
    ' ********************************************************************

    Public MustOverride Sub DrawEllipse(ByVal pen As Pen, ByVal x As Single, ByVal y As Single, ByVal width As Single, ByVal height As Single)

    ' ********************************************************************
    ' DrawArco
    ' ********************************************************************

    Public MustOverride Sub DrawArco(ByVal arco As clsArco)
    ''' <summary>
    ''' In clsImagen_Graphics, the last overload passes its rectangle and its angles, in degrees,
    ''' straight to Graphics.DrawArc without any scaling.
    ''' </summary>
    Public MustOverride Sub DrawArco(ByVal _pen As Pen, ByVal arco As clsArco)
    Public MustOverride Sub DrawArco(ByVal _pen As Pen, ByVal _rectangulo As RectangleF, ByVal StartAngle As Single, ByVal SweepAngle As Single)


    ' ********************************************************************
    ' DrawLine
    ' ********************************************************************

    Public MustOverride Sub DrawLine(ByVal linea As clsLinea)

    ''' <summary>
    ''' DrawLines uses this coordinate form; in clsImagen_Graphics it goes through the same
    ''' transform as the clsLinea overload.
    ''' </summary>
    Public MustOverride Sub DrawLine(ByVal pen As Pen, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)

    ' ********************************************************************
    ' DrawCaja
    ' ********************************************************************

    Public MustOverride Sub DrawCaja(ByVal caja As clsCaja)

    ''' <summary>
    ''' w and h form an optional layout box; clsImagen_Graphics uses it only when both are non-zero
    ''' and versionDaldenia is set.
    ''' </summary>
    Public MustOverride Sub DrawString(ByVal s As String, ByVal font As Font, ByVal pen As Brush, ByVal x As Single, ByVal y As Single, Optional ByVal w As Double = 0, Optional ByVal h As Double = 0)
    Public MustOverride Sub DrawLines(ByVal pen As Pen, ByVal points() As PointF)
    Public MustOverride Sub FillRectangle(ByVal _brush As Brush, ByVal _rec As RectangleF)

    ' ********************************************************************
    ' Propiedades
    ' ********************************************************************
#Region "Propiedades"

    Public Property desplaza() As PointF
        Get
            Return mDesplaza
        End Get
        Set(ByVal value As PointF)
            mDesplaza = value
        End Set
    End Property

    ''' <summary>
    ''' Scale factor used by the drawing methods of clsImagen_Graphics. It starts at 0, which
    ''' collapses every scaled shape to a point, so it must be set before drawing; a value of 1
    ''' leaves sizes unchanged.
    ''' </summary>
    Property magnificacion() As Single
        Get
            Return mMagnificacion
        End Get
        Set(ByVal Value As Single)
            mMagnificacion = Value
        End Set
    End Property

    ''' <summary>
    ''' Pivot for scaling: half the stored size plus desplaza. A 200 by 100 surface with desplaza
    ''' (10,0) gives (110,50).
    ''' </summary>
    Public Overridable ReadOnly Property centroImagen() As PointF
        Get
            Dim pp As New PointF
            pp.X = mSize.Width / 2 + desplaza.X
            pp.Y = mSize.Height / 2 + desplaza.Y
            Return pp
        End Get

    End Property

    ''' <summary>
    ''' This is the size that centroImagen halves; clsImagen_Graphics overrides the getter to read
    ''' the visible bounds of its Graphics instead.
    ''' </summary>
    Public Overridable Property tamano() As Size
        Get
            Return mSize
        End Get
        Set(ByVal Value As Size)
            mSize = Value
        End Set
    End Property

    ' ********************************************************************
    ' Resolución
    ' ********************************************************************

    Public Property Resolucion() As SizeF
        Get
            Return mResolucion
        End Get
        Set(ByVal value As SizeF)
            mResolucion = value
        End Set
    End Property

    ' ********************************************************************
    ' PageUnit
    ' ********************************************************************

    Public Overridable Property PageUnit() As GraphicsUnit
        Get
            Return mPageUnit
        End Get
        Set(ByVal value As GraphicsUnit)
            mPageUnit = value
        End Set
    End Property

    ' ********************************************************************
    ' PageSettings
    ' ********************************************************************

    Public Overridable Property PageSettings() As PageSettings
        Get
            Return mPageSettings
        End Get
        Set(ByVal value As PageSettings)
            mPageSettings = value
        End Set
    End Property

    ' ********************************************************************
    ' Color
    ' ********************************************************************

    Public Property drawColor() As Color
        Get
            ' Colour of the pens that clsImagen_Graphics creates for its shape-based Draw methods.
            Return mDrawColor
        End Get
        Set(ByVal value As Color)
            mDrawColor = value
        End Set
    End Property

    Public Property drawWidth() As Double
        Get
            Return mDrawWidth
        End Get
        Set(ByVal value As Double)
            mDrawWidth = value
        End Set
    End Property

    Public Property fillColor() As Color
        Get
            Return mFillColor
        End Get
        Set(ByVal value As Color)
            mFillColor = value
        End Set
    End Property

    ' ********************************************************************
    ' Clip
    ' ********************************************************************

    Public Overridable Property Clip() As Region
        Get
            Return mClip
        End Get
        Set(ByVal value As Region)
            mClip = value
        End Set
    End Property

    ''' <summary>
    ''' Disposes the held region before dropping it, so a region passed to Clip must not be used
    ''' afterwards.
    ''' </summary>
    Public Overridable Sub ResetClip()
        If mClip IsNot Nothing Then mClip.Dispose()
        mClip = Nothing
    End Sub

#End Region

    ' ********************************************************************
    ' Objetos
    ' ********************************************************************

#Region "Objetos"

    ''' <summary>
    ''' Only queues the shape; nothing is drawn until DrawEnumeracion runs.
    ''' </summary>
    Public Overridable Sub AddObjeto(ByVal objeto As clsDrawObject)
        mObjetos.Add(objeto)
    End Sub

    Public Sub DrawEnumeracion()
        DrawEnumeracion(mObjetos)
    End Sub

    ''' <summary>
    ''' Draws any list with this surface's current settings, making one Draw call per object in list
    ''' order.
    ''' </summary>
    Public Sub DrawEnumeracion(ByVal objetos As System.Collections.Generic.List(Of clsDrawObject))
        Dim objeto As clsDrawObject
        Dim A As Integer
        For Each objeto In objetos
            If objeto.tipoObjeto = "Shape" Then
                A = 1
            End If
            objeto.Draw(Me)
        Next objeto
    End Sub


    ''' <summary>
    ''' Removes every queued shape, so the next DrawEnumeracion draws nothing until more shapes are
    ''' added.
    ''' </summary>
    Public Sub limpiaObjetos()
        mObjetos.Clear()
    End Sub

#End Region

#Region "Funciones"


    ' ********************************************************************
    ' MeasureString
    ' ********************************************************************

    Public Overridable Function MeasureString(ByVal texto As String, ByVal fuente As Font) As SizeF
        ' The base version reports a zero size; clsImagen_Graphics overrides it to measure text
        ' with its Graphics.
        Dim sz As SizeF
        Return sz

    End Function

#End Region


End Class
