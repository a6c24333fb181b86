' Abstract base for drawable shapes. Each subclass names itself through tipoObjeto and implements
' Draw by calling the matching method of a clsImagen, which lets a surface draw a mixed list
' without type checks.
Imports System.Drawing
Imports System.Drawing.Printing

Public MustInherit Class clsDrawObject

    Inherits clsReportBase


    Public MustOverride ReadOnly Property tipoObjeto() As String

    Public MustOverride Sub Draw(ByVal imagen As clsImagen)

    ''' <summary>
    ''' The shown clsImagen_Graphics methods build their pens from the surface's drawColor, not from
    ''' these per-object colours.
    ''' </summary>
    Private mDrawColor As Color = Color.Black

    Private mFillColor As Color = Color.Black

    Private mMargen As New Margins(0, 0, 0, 0)

    Public Property Margen() As Margins
        Get
            Return mMargen
        End Get
        Set(ByVal value As Printing.Margins)
            mMargen = value
        End Set
    End Property

    Public Property drawColor() As Color
        Get
            Return mDrawColor
        End Get
        Set(ByVal value As Color)
            mDrawColor = value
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

End Class
