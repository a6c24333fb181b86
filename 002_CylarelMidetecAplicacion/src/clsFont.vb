' Builds a GDI+ Font measured in millimetres from a face name and a Style bit mask, taken either
' from arguments or from the Name and Style attributes of an XML element. GetFont returns that
' same instance each time.
Imports System.Drawing
Public Class clsFont

    Private mName As String

    Private mFont As Font

    Private mStyle As Long

    Public ReadOnly Property Name() As String
        Get
            Return mName
        End Get
    End Property

    Public ReadOnly Property Style() As Long
        Get
            Return mStyle
        End Get
    End Property

    Public Sub New(ByVal Nombre As String, ByVal Style As Long, Optional ByVal size As Single = 3)

        mName = Nombre
        mStyle = Style

        ' Bit 1 gives bold, bit 2 italic and bit 4 underline, and they combine: Style 5 yields
        ' Bold Or Underline, while 0 stays Regular. The size defaults to 3 mm.
        Dim fs As FontStyle = FontStyle.Regular
        If (Me.Style And 1) Then fs = FontStyle.Bold
        If (Me.Style And 2) Then fs = fs Or FontStyle.Italic
        If (Me.Style And 4) Then fs = fs Or FontStyle.Underline
        mFont = New Font(Name, size, fs, GraphicsUnit.Millimeter)


    End Sub

    Public Sub New(ByRef reader As System.Xml.XmlReader, Optional ByVal size As Single = 3)

        mName = reader("Name").ToString
        mStyle = reader("Style")


        Dim fs As FontStyle = FontStyle.Regular
        If (Me.Style And 1) Then fs = FontStyle.Bold
        If (Me.Style And 2) Then fs = fs Or FontStyle.Italic
        If (Me.Style And 4) Then fs = fs Or FontStyle.Underline
        mFont = New Font(Name, size, fs, GraphicsUnit.Millimeter)

    End Sub

    Public Function GetFont() As Font
        Return mFont
    End Function


End Class
