' Axis-aligned box shape held as two corner points, Inicio and Fin, from which the four corner
' properties are computed on each read, so they follow later changes to either point. Draw hands
' the box to the surface's DrawCaja. The XML constructor turns the Left, Top, Width and Height
' attributes into the two corners.
Imports System.Drawing

Public Class clsCaja

    Inherits clsDrawObject

    ''' <summary>
    ''' Each derived corner takes the X of one stored point and the Y of the other: with Inicio
    ''' (10,20) and Fin (40,25), esquinaSO is (10,25), esquinaNO (10,20), esquinaNE (40,20) and
    ''' esquinaSE (40,25).
    ''' </summary>
    Public ReadOnly Property esquinaSO() As PointF
        Get
            Return New PointF(mInicio.X, mFin.Y)


        End Get

    End Property

    Public ReadOnly Property esquinaNO() As PointF
        Get
            Return mInicio
        End Get

    End Property

    Public ReadOnly Property esquinaNE() As PointF
        Get
            Return New PointF(mFin.X, mInicio.Y)
        End Get

    End Property

    Public ReadOnly Property esquinaSE() As PointF
        Get
            Return mFin
        End Get

    End Property

    Private mInicio As PointF
    Private mFin As PointF


    ' ********************************************************************
    ' Propiedades
    ' ********************************************************************

    Public Property Inicio() As PointF
        Get

            Return mInicio
        End Get
        Set(ByVal Value As PointF)
            mInicio = Value
        End Set
    End Property

    Public Property Fin() As PointF
        Get
            Return mFin

        End Get
        Set(ByVal Value As PointF)
            mFin = Value
        End Set
    End Property

    Public Sub New(ByVal Inicio As PointF, ByVal Fin As PointF)
        Me.Inicio = Inicio
        Me.Fin = Fin
    End Sub


    ' ********************************************************************
    ' tipoObjeto
    ' ********************************************************************

    Public Overrides ReadOnly Property tipoObjeto() As String
        Get
            Return "Caja"
        End Get
    End Property


    ' ********************************************************************
    ' Draw
    ' ********************************************************************


    Public Overrides Sub Draw(ByVal imagen As clsImagen)
        imagen.DrawCaja(Me)
    End Sub


    Public Sub New(ByRef reader As System.Xml.XmlReader)
        ' StringExtensions.ToDouble reads a comma or a dot as the decimal separator. A missing
        ' attribute gives 0, and text that does not parse throws InvalidCastException.
        Dim Heightx As Double = reader("Height").ToDouble()
        Dim Widthx As Double = reader("Width").ToDouble()
        Dim Leftx As Double = reader("Left").ToDouble()
        Dim Topx As Double = reader("Top").ToDouble()

        ' Fin is the opposite corner, so Left 10, Top 20, Width 30 and Height 5 give Inicio
        ' (10,20) and Fin (40,25); the Doubles are narrowed to Single inside PointF.
        Me.Inicio = New PointF(Leftx, Topx)
        Me.Fin = New PointF(Leftx + Widthx, Topx + Heightx)

    End Sub

End Class
