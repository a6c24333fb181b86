' Arc shape stored as a centre, a radius and start and end angles. Draw hands it to the target
' surface's DrawArco, so each clsImagen subclass decides how it is rendered. clsImagen_Graphics
' reads the angles as radians and turns them into a GDI+ start angle and sweep in degrees.
Imports System.Drawing

Public Class clsArco

    Inherits clsDrawObject


    ' ********************************************************************
    ' variables
    ' ********************************************************************

    Private mCentro As PointF

    ''' <summary>
    ''' The radius and both angles are kept as Single while their properties expose Double, so each
    ''' assigned value is narrowed to Single precision when stored.
    ''' </summary>
    Private mRadio As Single

    Private mAnguloInicial As Single

    Private mAnguloFinal As Single

    Public Sub New(ByVal centro As PointF, ByVal radio As Single, ByVal AnguloInicial As Single, ByVal AnguloFinal As Single)
        Me.centro = centro
        Me.radio = radio
        Me.anguloInicial = AnguloInicial
        Me.anguloFinal = AnguloFinal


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

    Public Property anguloInicial() As Double
        Get
            Return mAnguloInicial
        End Get
        Set(ByVal Value As Double)
            mAnguloInicial = Value
        End Set
    End Property

    Public Property anguloFinal() As Double
        Get
            Return mAnguloFinal
        End Get
        Set(ByVal Value As Double)
            mAnguloFinal = Value
        End Set
    End Property


    ' ********************************************************************
    ' tipoObjeto
    ' ********************************************************************
    Public Overrides ReadOnly Property tipoObjeto() As String
        Get
            Return "Arco"
        End Get
    End Property


    ' ********************************************************************
    ' Draw
    ' ********************************************************************

    Public Overrides Sub Draw(ByVal imagen As clsImagen)
        ' Angles are not normalized here; clsImagen_Graphics.DrawArco folds them into 0 to 360
        ' degrees when drawing, so values past a full turn are accepted.
        imagen.DrawArco(Me)
    End Sub

End Class
