''' <summary>
''' Plain rectangle of Left, Top, Width and Height in Double. The XML constructor reads the Height,
''' Width, Left and Top attributes through myCDbl, which swaps commas for dots and passes the text
''' to Val. So "12,5" gives 12.5, trailing text is ignored ("12,5mm" also gives 12.5), and text that
''' does not start with a number gives 0 rather than an error. Unlike clsCaja, it keeps a size
''' rather than a second corner.
''' </summary>
Public Class clsBox
    Inherits clsReportBase


    ' ********************************************************************
    ' Variables
    ' ********************************************************************

    Private mLeft As Double

    Public Property Left() As Double
        Get
            Return mLeft
        End Get
        Set(ByVal value As Double)
            mLeft = value
        End Set
    End Property

    Private mTop As Double

    Public Property Top() As Double
        Get
            Return mTop
        End Get
        Set(ByVal value As Double)
            mTop = value
        End Set
    End Property

    Private mWidth As Double

    Public Property Width() As Double
        Get
            Return mWidth
        End Get
        Set(ByVal value As Double)
            mWidth = value
        End Set
    End Property

    Private mHeight As Double

    Public Property Height() As Double
        Get
            Return mHeight
        End Get
        Set(ByVal value As Double)
            mHeight = value


        End Set
    End Property

    ' ********************************************************************
    ' Constructors
    ' ********************************************************************

    Public Sub New()

    End Sub

    Private Function myCDbl(ByVal dato As Object) As Double
        Dim elnum As String = Replace(dato, ",", ".")
        Return Val(elnum)

    End Function

    Public Sub New(ByRef reader As System.Xml.XmlReader)
        Height = myCDbl(reader("Height"))
        Width = myCDbl(reader("Width"))
        Left = myCDbl(reader("Left"))
        Top = myCDbl(reader("Top"))

    End Sub
End Class
