' Keeps a lens outline as a WPF GeometryGroup in the bindable data property, built from a lens
' type, a width and a centre. The four-argument constructor stores these values and calls
' BuildLentilla, which dispatches on TipoLentilla; the round routine scales by escala and replaces
' data, the class's only change notification. The obsolete Old routines instead draw unscaled onto
' ev.Graphics, offset by the DeltaCuspide values.
Imports System.Double
Imports System.Windows.Media
Imports LensWidget.Helpers

Public Class clsLentilla
    Inherits Bindable

    ''' <summary>
    ''' Applied to both centre coordinates and the width, but only in DibujaLentillaRedonda.
    ''' </summary>
    Public escala As Decimal = 3.32@

    ''' <summary>
    ''' Members start at 1, so a zero value matches no Case in BuildLentilla; the parameterless
    ''' constructor sets Telegrand to avoid that.
    ''' </summary>
    Public Enum e_TiposLentillas
        Redonda = 1
        Telegrand = 2
    End Enum

    ' LENTILLA
    Private _data As GeometryGroup
    ''' <summary>
    ''' Changing type, width or centre alone leaves this geometry as it was until BuildLentilla runs
    ''' again.
    ''' </summary>
    Public Property data() As GeometryGroup
        Get
            Return _data
        End Get
        Set(value As GeometryGroup)
            _data = value
            OnPropertyChanged("data")
        End Set
    End Property
    ' cuspideX de la lentilla
    Private _centroX As Double
    Public Property centroX() As Double
        Get
            Return _centroX
        End Get
        Set(value As Double)
            _centroX = value
        End Set
    End Property
    Private _centroY As Double
    Public Property centroY() As Double
        Get
            Return _centroY
        End Get
        Set(value As Double)
            _centroY = value
        End Set
    End Property

    Public Sub New()
        TipoLentilla = e_TiposLentillas.Telegrand
    End Sub

    ''' <summary>
    ''' centroX and centroY are Double but BuildLentilla takes Single, so the centre is narrowed to
    ''' Single precision before drawing.
    ''' </summary>
    Public Sub New(tipo As e_TiposLentillas, ancho As Double, x As Double, y As Double)
        TipoLentilla = tipo
        AnchuraLentilla = ancho
        centroX = x
        centroY = y
        BuildLentilla(centroX, centroY)
    End Sub

    ' TIPO LENTILLA ================================================================
    Private mTipoLentilla As e_TiposLentillas
    Public Property TipoLentilla() As e_TiposLentillas
        Get
            Return mTipoLentilla
        End Get
        Set(ByVal value As e_TiposLentillas)
            mTipoLentilla = value
        End Set
    End Property
    ' ANCHURA LENTILLA =============================================================
    Private mAnchuraLentilla As Double
    Public Property AnchuraLentilla() As Double
        Get
            Return mAnchuraLentilla
        End Get
        Set(ByVal value As Double)
            mAnchuraLentilla = value
        End Set
    End Property
    ' DELTA CUSPIDE LENTILLA X =====================================================
    Private mDeltaCuspideX As Double
    Public Property DeltaCuspideX() As Double
        Get
            Return mDeltaCuspideX
        End Get
        Set(ByVal value As Double)
            mDeltaCuspideX = value
        End Set
    End Property
    ' DELTA CUSPIDE LENTILLA Y =====================================================
    Private mDeltaCuspideY As Double
    Public Property DeltaCuspideY() As Double
        Get
            Return mDeltaCuspideY
        End Get
        Set(ByVal value As Double)
            mDeltaCuspideY = value
        End Set
    End Property

    ' DIBUJAR LA LENTILLA ==========================================================
    Public Sub DibujaLentillaRedonda(CentroX As Single, CentroY As Single)

        Dim g = New GeometryGroup()
        Dim r = New EllipseGeometry()
        ' Both the centre and the radius are multiplied by escala, so centre (10, 20) becomes
        ' (33.2, 66.4).
        r.Center = New Windows.Point(CentroX * escala, CentroY * escala)
        ' Both radii take half of AnchuraLentilla, so the outline is a circle whose diameter is the
        ' scaled width.
        r.RadiusX = AnchuraLentilla * escala / 2
        r.RadiusY = AnchuraLentilla * escala / 2
        g.Children.Add(r)
        ' The new group replaces the previous outline rather than adding to it, and bindings on
        ' data are notified.
        data = g
    End Sub
    ' DIBUJAR LA LENTILLA ==========================================================
    Public Sub DibujaLentillaTelegrand(CentroX As Single, CentroY As Single)
    End Sub

    ''' <summary>
    ''' A TipoLentilla outside both cases matches no branch and leaves data unchanged.
    ''' </summary>
    Public Sub BuildLentilla(CentroX As Single, CentroY As Single)
        Select Case TipoLentilla
            Case e_TiposLentillas.Redonda
                DibujaLentillaRedonda(CentroX, CentroY)
            Case e_TiposLentillas.Telegrand
                DibujaLentillaTelegrand(CentroX, CentroY)
        End Select
    End Sub

    <Obsolete("Este método está obsoleto, usar DibujaLentillaRedonda.")>
    Public Sub DibujaLentillaRedondaOld(ev As Object, CentroX As Single, CentroY As Single)


        Dim PenF As Pen = New Pen()
        PenF.Brush = Brushes.Black
        PenF.Thickness = 0.2
        Dim Figura As Windows.Rect

        Dim Fresa As Single = DeltaCuspideX + CentroX
        Dim v As Single = DeltaCuspideY + CentroY

        ' Shifting left by half the width centres the circle horizontally on the offset point,
        ' while v is its top edge; with CentroX 10, DeltaCuspideX 0 and width 4 the box spans X 8
        ' to 12 and hangs below the point.
        Figura.X = Fresa - AnchuraLentilla / 2
        Figura.Y = v

        Figura.Width = AnchuraLentilla
        Figura.Height = AnchuraLentilla
        ev.Graphics.DrawEllipse(PenF, Figura)

    End Sub

    <Obsolete("Este método está obsoleto, usar DibujaLentillaTelegrand.")>
    Public Sub DibujaLentillaTelegrandOld(ev As Object, CentroX As Single, CentroY As Single)
        Dim v As Single, d As Single, s As Single, e As Single
        Dim Figura As Windows.Rect
        Dim PenF As Pen

        PenF = New Pen()
        PenF.Brush = Brushes.Black
        PenF.Thickness = 0.2

        ' The large circle has a fixed radius of 50 and its box top at CentroY, so it is centred
        ' 50 below the given point and its top passes through it.
        Dim r = 50.0F
        Figura.X = CentroX - r
        Figura.Y = CentroY
        Figura.Width = r * 2
        Figura.Height = r * 2

        ' e is half the angle a chord of length AnchuraLentilla subtends; for width 50, e = 30
        ' degrees, so the arc starts at 240 and sweeps 60, symmetric about 270. Widths above 100
        ' push the Asin argument over 1 and give NaN.
        e = Math.Asin(AnchuraLentilla / (2 * r))
        v = e * 180 / Math.PI
        d = -v + 270
        s = 2 * v
        ev.Graphics.DrawArc(PenF, Figura, d, s)

        Figura.X = CentroX - AnchuraLentilla / 2
        ' r - r*cos(e) is the drop from the circle's top to the chord, so the small circle is
        ' centred on the chord line; for width 50 the drop is about 6.70, putting the box top at
        ' CentroY - 18.30.
        Figura.Y = CentroY + (r - r * Math.Cos(e)) - AnchuraLentilla / 2

        Figura.Width = AnchuraLentilla
        Figura.Height = AnchuraLentilla

        ' Sweeping 0 to 180 draws one half of the small circle, ending at the two chord endpoints.
        ev.Graphics.DrawArc(PenF, Figura, 0, 180)

    End Sub


    ''' <summary>
    ''' Same dispatch as BuildLentilla, but draws through ev at once and leaves data untouched.
    ''' </summary>
    <Obsolete("Este método está obsoleto, usar BuildLentilla.")>
    Public Sub PrintOld(ev As Object, CentroX As Single, CentroY As Single)
        Select Case TipoLentilla
            Case e_TiposLentillas.Redonda
                DibujaLentillaRedondaOld(ev, CentroX, CentroY)
            Case e_TiposLentillas.Telegrand
                DibujaLentillaTelegrandOld(ev, CentroX, CentroY)
        End Select
    End Sub

End Class
