' Circle shape held as a centre point and a Double radius. Draw routes it to the surface's
' DrawCircle, so the rendering and any scaling belong to the clsImagen subclass.
Imports System.Drawing
Public Class clsCircle

    Inherits clsDrawObject

    ' ********************************************************************
    ' variables
    ' ********************************************************************

    Private mCentro As PointF

    Private mRadio As Double

    Public Sub New(ByVal centro As PointF, ByVal radio As Double)
        Me.centro = centro
        Me.radio = radio

    End Sub

    ' ********************************************************************
    ' Propiedades
    ' ********************************************************************

    Public Property centro() As PointF
        Get
            Return mCentro
        End Get
        Set(ByVal Value As PointF)
            mCentro = Value
        End Set
    End Property

    Public Property radio() As Double
        Get
            Return mRadio
        End Get
        Set(ByVal Value As Double)
            mRadio = Value
        End Set
    End Property


    ' ********************************************************************
    ' tipoObjeto
    ' ********************************************************************

    Public Overrides ReadOnly Property tipoObjeto() As String
        Get
            Return "Circle"
        End Get
    End Property


    ' ********************************************************************
    ' Draw
    ' ********************************************************************

    Public Overrides Sub Draw(ByVal imagen As clsImagen)
        ' clsImagen_Graphics scales both the centre's offset from centroImagen and the radius by
        ' magnificacion, so the circle grows and moves away from the image centre. With
        ' magnificacion 1 it lands at its stored coordinates.
        imagen.DrawCircle(Me)
    End Sub

End Class
