' Defines report elements (lines, fixed captions, database-backed values, images and framed boxes)
' that draw themselves onto a clsImagen, plus a base class that round-trips objects through
' XmlSerializer. Captions and values are built from the attributes of an XmlReader element and a
' nested Font element. A value whose Label is BBDD fills its text from a database query when it is
' constructed. A box works out its rectangle from Extend, Margen and offset, draws the edges
' picked by bit flags, then hands that rectangle to its caption and value through cajaContenedora
' before calling their Draw, which needs that container set.
#Region "Imports"

Imports System
Imports System.IO
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms

Imports System.Xml
Imports System.Xml.Serialization

Imports System.Text

#End Region

''' <summary>
''' A straight segment between two points; boxes and images also create these on the fly to draw
''' their edges through imagen.DrawLine.
''' </summary>
Public Class clsLinea
    Inherits clsDrawObject
    Public Property Inicio() As PointF
    Public Property Fin() As PointF

    Public Sub New(ByVal Inicio As PointF, ByVal Fin As PointF)
        Me.Inicio = Inicio
        Me.Fin = Fin

    End Sub

    ''' <summary>
    ''' Type tag that identifies the kind of drawable object as a plain string.
    ''' </summary>
    Public Overrides ReadOnly Property tipoObjeto() As String
        Get
            Return "Linea"
        End Get
    End Property


    Public Overrides Sub Draw(ByVal imagen As clsImagen)
        imagen.DrawLine(Me)

    End Sub

End Class

''' <summary>
''' Four side offsets that draw objects add to or subtract from box coordinates when placing
''' themselves.
''' </summary>
Public Class clsMargen
    Public Property Left() As Double
    Public Property Top() As Double
    Public Property Right() As Double
    Public Property Bottom() As Double

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Reads all four sides from attributes of the reader's current element without moving the
    ''' reader, so the caller's position is unchanged.
    ''' </summary>
    Public Sub New(ByRef reader As XmlReader)
        ' Every numeric attribute is read with StringExtensions.ToDouble, which takes a comma or a
        ' dot as the decimal separator; the caption and value readers apply the same rule.
        Me.Bottom = reader("Bottom").ToDouble()
        Me.Right = reader("Right").ToDouble()
        Me.Left = reader("Left").ToDouble()
        Me.Top = reader("Top").ToDouble()


    End Sub

End Class

''' <summary>
''' Fixed text placed inside a container box, aligned horizontally and vertically by code values 0,
''' 1 or 2.
''' </summary>
Public Class clsReport_Caption
    Inherits clsDrawObject
    ''' <summary>
    ''' Set by the owning box right before Draw; it is Nothing until then, and Draw reads its
    ''' corners directly.
    ''' </summary>
    Public cajaContenedora As clsCaja = Nothing

    Private mText As String
    ''' <summary>
    ''' 0 = start edge, 1 = centred, 2 = end edge; any other value leaves the coordinate at 0 in
    ''' Draw. mAlignY uses the same codes.
    ''' </summary>
    Private mAlignX As Long
    Private mAlignY As Long
    Private mWidth As Double
    Private mHeight As Double
    Private mOrientacion As Double
    Private mHPercent As Double
    Private mVPercent As Double
    Private mFitToWidth As Boolean
    Private mVisible As Boolean
    Private mFont As clsFont

    Public Property Text() As String
        Get
            Text = mText
        End Get
        Set(ByVal value As String)
            mText = value
        End Set
    End Property

    Public Property AlignX() As Long
        Get
            AlignX = mAlignX
        End Get
        Set(ByVal value As Long)
            mAlignX = value
        End Set
    End Property

    Public Property AlignY() As Long
        Get
            AlignY = mAlignY
        End Get
        Set(ByVal value As Long)
            mAlignY = value
        End Set
    End Property

    Public Property Width() As Double
        Get
            Width = mWidth
        End Get
        Set(ByVal value As Double)
            mWidth = value
        End Set
    End Property

    Public Property Height() As Double
        Get
            Height = mHeight
        End Get
        Set(ByVal value As Double)
            ' A negative height marks upside-down text: -4 stores Height 4 and Orientacion 180,
            ' while 4 stores Height 4 and Orientacion 0.
            If value < 0 Then
                Me.Orientacion = 180
            Else
                Me.Orientacion = 0
            End If
            mHeight = Math.Abs(value)
        End Set
    End Property

    Public Property Orientacion() As Double
        Get
            Orientacion = mOrientacion
        End Get
        Set(ByVal value As Double)
            mOrientacion = value
        End Set
    End Property

    Public Property HPercent() As Double
        Get
            HPercent = mHPercent
        End Get
        Set(ByVal value As Double)
            mHPercent = value
        End Set
    End Property

    Public Property VPercent() As Double
        Get
            VPercent = mVPercent
        End Get
        Set(ByVal value As Double)
            mVPercent = value
        End Set
    End Property

    Public Property FitToWidth() As Boolean
        Get
            FitToWidth = mFitToWidth
        End Get
        Set(ByVal value As Boolean)
            mFitToWidth = value
        End Set
    End Property

    Public Property Visible() As Boolean
        Get
            Visible = mVisible
        End Get
        Set(ByVal value As Boolean)
            mVisible = value
        End Set
    End Property


    Public Property Font() As clsFont
        Get
            Font = mFont
        End Get
        Set(ByVal value As clsFont)
            mFont = value
        End Set
    End Property

    Public Sub New()

    End Sub

    Public Sub New(ByRef reader As XmlReader)
        ' The attribute is parsed as a Double after turning commas into dots, then narrowed to
        ' Long when stored in AlignX.
        Me.AlignX = CDbl(Replace(reader("AlignX"), ",", "."))
        Me.AlignY = CDbl(Replace(reader("AlignY"), ",", "."))
        ' Only the exact text "1" counts as true; "true" or "0" both give False.
        Me.FitToWidth = reader("FitToWidth").ToString = "1"
        ' Height is read before the Font subtree so clsFont receives the absolute height, and the
        ' setter has already decided Orientacion.
        Me.Height = reader("Height").ToDouble()
        Me.Width = reader("Width").ToDouble()
        Me.HPercent = reader("HPercent").ToDouble()
        Me.VPercent = reader("VPercent").ToDouble()
        Me.Visible = reader("Visible").ToString = "1"
        Me.Text = reader("Text").ToString

        ' ReadSubtree walks this element and everything inside it, so a Font element at any depth
        ' is accepted and the last one found wins. Without one, Font stays Nothing, but Draw needs
        ' it to measure and paint.
        Dim Caption As XmlReader = reader.ReadSubtree
        Do While Caption.Read()
            Caption.MoveToContent()
            If Caption.NodeType = XmlNodeType.Element Then
                Select Case UCase(Caption.Name)
                    Case UCase("Font")
                        Me.Font = New clsFont(Caption, Me.Height)
                End Select
            End If
        Loop


    End Sub

    ''' <summary>
    ''' Does nothing when hidden. Otherwise it measures the text in millimetres, places it inside
    ''' cajaContenedora by alignment, and draws it in black. Example for AlignX 1: box X from 10 to
    ''' 110, Margen.Left 5, text width 20 gives x = 15 + (100 - 20) / 2 = 55.
    ''' </summary>
    Public Overrides Sub Draw(ByVal imagen As clsImagen)
        If Me.Visible = False Then Exit Sub
        Dim size As New Drawing.SizeF(0, 0)
        ' PageUnit is switched before measuring so size is in the same unit as the box coordinates
        ' used below.
        imagen.PageUnit = GraphicsUnit.Millimeter
        size = imagen.MeasureString(Me.Text.ToString, Me.Font.GetFont)


        Dim x As Double
        Dim y As Double
        Select Case Me.AlignX
            Case 0
                x = cajaContenedora.Inicio.X + Me.Margen.Left
            Case 1
                x = (cajaContenedora.Inicio.X + Me.Margen.Left) + ((cajaContenedora.Fin.X - cajaContenedora.Inicio.X - size.Width) / 2)
            Case 2
                ' Right alignment: Fin.X 110, Margen.Right 5, text width 20 gives x = 85.
                x = (cajaContenedora.Fin.X - Me.Margen.Right) - size.Width
        End Select

        Select Case Me.AlignY
            Case 0
                y = cajaContenedora.Inicio.Y + Me.Margen.Top
            Case 1
                y = (cajaContenedora.Inicio.Y + Me.Margen.Top) + ((cajaContenedora.Fin.Y - cajaContenedora.Inicio.Y - size.Height) / 2)
            Case 2
                y = (cajaContenedora.Fin.Y - Me.Margen.Bottom) - size.Height
        End Select


        ' The layout width and height passed are the full box size; the margins only move the
        ' starting point.
        imagen.DrawString(Me.Text, Me.Font.GetFont, Drawing.Brushes.Black, x, y, cajaContenedora.Fin.X - cajaContenedora.Inicio.X, cajaContenedora.Fin.Y - cajaContenedora.Inicio.Y)
    End Sub


    Public Overrides ReadOnly Property tipoObjeto() As String
        Get
            Return "Caption"
        End Get
    End Property

End Class

''' <summary>
''' Draws the box edges chosen by Edge, then a picture file scaled to fit inside the box with its
''' aspect ratio kept.
''' </summary>
Public Class clsReport_ReportImage
    Inherits clsDrawObject

    Private _fitToBox As String

    Public Property BMPPath As String

    ''' <summary>
    ''' Kept as a string: an unset value (Nothing) reads as False, and the setter stores CStr of the
    ''' Boolean.
    ''' </summary>
    Public Property fitToBox As Boolean
        Get
            Return _fitToBox IsNot Nothing AndAlso CBool(_fitToBox)
        End Get
        Set(ByVal value As Boolean)
            _fitToBox = CStr(value)
        End Set
    End Property

    Public Property offset As PointF
    Public Caption As clsReport_Caption
    Public Value As clsReport_Value
    Public Property Extend() As clsCaja
    Public Property Name() As String
    Public Property Frame() As Double
    Public Property Clipping() As Boolean
    Public Property FrameColor() As Long
    Public Property Color() As Long
    Public Property Edge() As Long
    Public Property Filled() As Boolean
    Public Property Visible() As Boolean

    Public Overrides Sub Draw(ByVal imagen As clsImagen)
        Dim caja As clsCaja

        ' Both corners are shifted by Margen.Left/Top and offset, so the margin moves the box
        ' instead of shrinking it. Example: Extend (0,0)-(50,20), margin left 2 and top 3, offset
        ' (10,0) give (12,3)-(62,23).
        Dim p1 = New PointF(Extend.Inicio.X + Margen.Left + offset.X, Extend.Inicio.Y + Margen.Top + offset.Y)
        Dim Xf2 = Extend.Fin.X + Margen.Left + offset.X
        Dim p2 = New PointF(Xf2, Extend.Fin.Y + Margen.Top + offset.Y)

        caja = New clsCaja(p1, p2)
        Dim logo As System.Drawing.Image = Nothing
        ' If the bitmap cannot load, logo stays Nothing. The ratio line then throws, and the outer
        ' Catch ends drawing quietly, so the edges are drawn but no picture is.
        Try
            Try
                logo = New Bitmap(BMPPath)
            Catch ex As Exception
            End Try


            'define the style of the frame
            If (Edge And 8) Then  'S
                imagen.DrawLine(New clsLinea(caja.esquinaSE, caja.esquinaSO))
            End If
            If (Edge And 4) Then  'E
                imagen.DrawLine(New clsLinea(caja.esquinaNE, caja.esquinaSE))
            End If
            If (Edge And 2) Then  'N
                imagen.DrawLine(New clsLinea(caja.esquinaNO, caja.esquinaNE))
            End If
            If (Edge And 1) Then  'O
                imagen.DrawLine(New clsLinea(caja.esquinaNO, caja.esquinaSO))
            End If
            ' The picture area is inset by 1 unit on every side so it does not cover the frame
            ' lines; Rectangle takes Integers, so the Single coordinates are converted.
            Dim rect As New Rectangle(caja.esquinaNO.X + 1, caja.esquinaNO.Y + 1, caja.Fin.X - caja.Inicio.X - 2, caja.Fin.Y - caja.Inicio.Y - 2)

            ' Comparing the width/height ratios decides which side to shrink. Logo 200x100 (ratio
            ' 2) in a 60x40 rect (1.5) keeps width 60 and sets height 60*100/200 = 30. The picture
            ' stays anchored at the top-left corner.
            Dim ratioX As Double = CDbl(logo.Width) / CDbl(logo.Height)
            Dim ratioY As Double = CDbl(rect.Width) / CDbl(rect.Height)


            If (ratioX < ratioY) Then
                rect.Width = CType(rect.Height * (CDbl(logo.Width) / CDbl(logo.Height)), Integer)
            Else
                rect.Height = CType(rect.Width * (CDbl(logo.Height) / CDbl(logo.Width)), Integer)
            End If

            ' The picture is drawn again from the path; the loaded bitmap is only used for its
            ' dimensions.
            imagen.DrawPictureFromFile(Me._bmpPath, rect)

        Catch ex As Exception

        Finally
            ' Runs whether or not drawing failed, releasing the bitmap and the file it holds open.
            If logo IsNot Nothing Then logo.Dispose()
        End Try


    End Sub

    Public Overrides ReadOnly Property tipoObjeto() As String
        Get
            Return "ReportImage"
        End Get
    End Property

End Class

''' <summary>
''' Text item built like a caption, but its text can come from a database lookup chosen by Label.
''' </summary>
Public Class clsReport_Value
    Inherits clsDrawObject
    Public cajaContenedora As clsCaja = Nothing

    Public Property OT As String
    Public Property BD As iBD_Basico
    Public Property Label As String
    ''' <summary>
    ''' Holds the query template from the XML; obtenerValue overwrites it with the version that has
    ''' {OT} substituted.
    ''' </summary>
    Private Value As String

    Private mText As String = ""
    Private mAlignX As Long
    Private mAlignY As Long
    Private mWidth As Double
    Private mHeight As Double
    Private mOrientacion As Double
    Private mHPercent As Double
    Private mVPercent As Double
    Private mFitToWidth As Boolean
    Private mVisible As Boolean
    Private mFont As clsFont

    Public Property Text() As String
        Get
            Text = mText
        End Get
        Set(ByVal value As String)
            mText = value
        End Set
    End Property

    Public Property AlignX() As Long
        Get
            AlignX = mAlignX
        End Get
        Set(ByVal value As Long)
            mAlignX = value
        End Set
    End Property

    Public Property AlignY() As Long
        Get
            AlignY = mAlignY
        End Get
        Set(ByVal value As Long)
            mAlignY = value
        End Set
    End Property

    Public Property Width() As Double
        Get
            Width = mWidth
        End Get
        Set(ByVal value As Double)
            mWidth = value
        End Set
    End Property

    Public Property Height() As Double
        Get
            Height = mHeight
        End Get
        Set(ByVal value As Double)
            If value < 0 Then
                Me.Orientacion = 180
            Else
                Me.Orientacion = 0
            End If
            mHeight = Math.Abs(value)
        End Set
    End Property

    Public Property Orientacion() As Double
        Get
            Orientacion = mOrientacion
        End Get
        Set(ByVal value As Double)
            mOrientacion = value
        End Set
    End Property

    Public Property HPercent() As Double
        Get
            HPercent = mHPercent
        End Get
        Set(ByVal value As Double)
            mHPercent = value
        End Set
    End Property

    Public Property VPercent() As Double
        Get
            VPercent = mVPercent
        End Get
        Set(ByVal value As Double)
            mVPercent = value
        End Set
    End Property

    Public Property FitToWidth() As Boolean
        Get
            FitToWidth = mFitToWidth
        End Get
        Set(ByVal value As Boolean)
            mFitToWidth = value
        End Set
    End Property

    Public Property Visible() As Boolean
        Get
            Visible = mVisible
        End Get
        Set(ByVal value As Boolean)
            mVisible = value
        End Set
    End Property


    Public Property Font() As clsFont
        Get
            Font = mFont
        End Get
        Set(ByVal value As clsFont)
            mFont = value
        End Set
    End Property

    Public Sub New()

    End Sub

    Public Sub New(ByRef reader As XmlReader, ByVal pOT As String, ByVal pBD As iBD_Basico)
        Me.OT = pOT
        Me.BD = pBD

        Me.AlignX = CDbl(Replace(reader("AlignX"), ",", "."))
        Me.AlignY = CDbl(Replace(reader("AlignY"), ",", "."))
        Me.FitToWidth = reader("FitToWidth").ToString = "1"
        Me.Height = reader("Height").ToDouble()
        Me.Width = reader("Width").ToDouble()
        Me.HPercent = reader("HPercent").ToDouble()
        Me.VPercent = reader("VPercent").ToDouble()
        Me.Visible = reader("Visible").ToString = "1"
        Me.Label = reader("Label").ToString
        Me.Value = reader("Value").ToString

        Dim Caption As XmlReader = reader.ReadSubtree
        Do While Caption.Read()
            Caption.MoveToContent()
            If Caption.NodeType = XmlNodeType.Element Then
                Select Case UCase(Caption.Name)
                    Case UCase("Font")
                        Me.Font = New clsFont(Caption, Me.Height)
                End Select
            End If
        Loop
        ' Called last because it needs Label, Value, OT and BD all set.
        obtenerValue()
    End Sub

    ''' <summary>
    ''' Only Label BBDD (any case) does anything. Other labels keep Text at its empty default. {OT}
    ''' is replaced by OT with single quotes doubled, so OT A'1 becomes A''1. A second call finds no
    ''' placeholder left and runs the same query again.
    ''' </summary>
    Public Sub obtenerValue()

        Select Case UCase(Label)
            Case "BBDD"
                Me.Value = Replace(Me.Value, "{OT}", Replace(Me.OT, "'", "''"))
                ' BD must be set whenever Label is BBDD; the substituted string is passed to it
                ' and the result becomes the drawn text.
                Me.Text = Me.BD.obtenerValor(Me.Value)
        End Select
    End Sub


    ''' <summary>
    ''' Same placement and painting as clsReport_Caption.Draw, using the looked-up Text and this
    ''' object's own margins and font.
    ''' </summary>
    Public Overrides Sub Draw(ByVal imagen As clsImagen)
        If Me.Visible = False Then Exit Sub
        Dim size As New Drawing.SizeF(0, 0)
        imagen.PageUnit = GraphicsUnit.Millimeter
        size = imagen.MeasureString(Me.Text.ToString, Me.Font.GetFont)

        Dim x As Double
        Dim y As Double
        Select Case Me.AlignX
            Case 0
                x = cajaContenedora.Inicio.X + Me.Margen.Left
            Case 1
                x = (cajaContenedora.Inicio.X + Me.Margen.Left) + ((cajaContenedora.Fin.X - cajaContenedora.Inicio.X - size.Width) / 2)
            Case 2
                x = (cajaContenedora.Fin.X - Me.Margen.Right) - size.Width
        End Select

        Select Case Me.AlignY
            Case 0
                y = cajaContenedora.Inicio.Y + Me.Margen.Top
            Case 1
                y = (cajaContenedora.Inicio.Y + Me.Margen.Top) + ((cajaContenedora.Fin.Y - cajaContenedora.Inicio.Y - size.Height) / 2)
            Case 2
                y = (cajaContenedora.Fin.Y - Me.Margen.Bottom) - size.Height
        End Select


        imagen.DrawString(Me.Text, Me.Font.GetFont, Drawing.Brushes.Black, x, y, cajaContenedora.Fin.X - cajaContenedora.Inicio.X, cajaContenedora.Fin.Y - cajaContenedora.Inicio.Y)
    End Sub

    ''' <summary>
    ''' Returns the same tag as clsReport_Caption, so this tag alone does not tell the two apart.
    ''' </summary>
    Public Overrides ReadOnly Property tipoObjeto() As String
        Get
            Return "Caption"
        End Get
    End Property

End Class

''' <summary>
''' Base for objects that turn themselves into XML text and back, using the runtime type of the
''' instance.
''' </summary>
Public Class clsReportBase
    Public Shared tabPos As Integer = 0
    Sub New()

    End Sub

    ''' <summary>
    ''' GetBuffer returns the whole underlying array, so only Length bytes are decoded. TrimStart
    ''' removes the byte-order mark the UTF-8 writer puts first. The 100000 capacity only
    ''' preallocates; the stream grows if needed.
    ''' </summary>
    Public Function Serializate() As String
        Dim memoryStream As New MemoryStream(100000)

        Dim formatter As New XmlSerializer(Me.GetType())
        formatter.Serialize(memoryStream, Me)
        Dim str As String
        str = Encoding.UTF8.GetString(memoryStream.GetBuffer(), 0, _
         CInt(memoryStream.Length)).TrimStart(ChrW(&HFEFF))
        Return str
    End Function

    ''' <summary>
    ''' Builds a new object of this instance's runtime type from UTF-8 XML and returns it without
    ''' changing Me; the caller casts the result.
    ''' </summary>
    Public Function Deserializate(ByVal Resultado As String) As Object
        Dim formatter As New XmlSerializer(Me.GetType())
        Dim memoryStream As New MemoryStream(Encoding.UTF8.GetBytes(Resultado))
        Dim [myClass] As Object
        [myClass] = formatter.Deserialize(memoryStream)
        Return [myClass]
    End Function

End Class

''' <summary>
''' A framed rectangle holding one caption and one value, both positioned inside it when drawn.
''' </summary>
Public Class clsReportObject_ReportBox
    Inherits clsDrawObject
    Public Property offset As PointF
    Public Property OT As String
    Public Property BD As iBD_Basico
    Public Caption As clsReport_Caption
    Public Value As clsReport_Value
    Public Property Extend() As clsCaja
    Public Property Name() As String
    Public Property Frame() As Double
    Public Property Clipping() As Boolean
    Public Property FrameColor() As Long
    Public Property Color() As Long
    Public Property Edge() As Long
    Public Property Filled() As Boolean
    Public Property Visible() As Boolean

    Public Property OnlyIfValue As String
    Public Overrides Sub Draw(ByVal imagen As clsImagen)
        Dim caja As clsCaja

        ' Same corner calculation as the image: margin and offset shift both corners equally, so
        ' the box size stays Extend's size.
        Dim p1 = New PointF(Extend.Inicio.X + Margen.Left + offset.X, Extend.Inicio.Y + Margen.Top + offset.Y)
        Dim p2 = New PointF(Extend.Fin.X + Margen.Left + offset.X, Extend.Fin.Y + Margen.Top + offset.Y)

        caja = New clsCaja(p1, p2)

        'define the style of the frame
        If (Edge And 8) Then  'S
            imagen.DrawLine(New clsLinea(caja.esquinaSE, caja.esquinaSO))
        End If
        If (Edge And 4) Then  'E
            imagen.DrawLine(New clsLinea(caja.esquinaNE, caja.esquinaSE))
        End If
        If (Edge And 2) Then  'N
            imagen.DrawLine(New clsLinea(caja.esquinaNO, caja.esquinaNE))
        End If
        If (Edge And 1) Then  'O
            imagen.DrawLine(New clsLinea(caja.esquinaNO, caja.esquinaSO))
        End If


        ' Caption and Value must be non-Nothing. Each receives this box as its container right
        ' before drawing, and the caption is drawn first, so value text lands on top where they
        ' overlap.
        Caption.cajaContenedora = caja
        Caption.Draw(imagen)

        Value.cajaContenedora = caja
        Value.Draw(imagen)


    End Sub

    Public Overrides ReadOnly Property tipoObjeto() As String
        Get
            Return "ReportBox"
        End Get
    End Property

End Class
