' Plain data holder for a segment to draw: an unscaled position, a type code that
' Forma.createLentilla uses to pick the drawing, and a width kept as text with "." as decimal
' point.
Imports System.Windows

Public Class lentilla
    
    Private _posicion As Point
    Public Property Posicion() As Point
        Get
            Return _posicion
        End Get
        Set(ByVal value As Point)
            _posicion = value
        End Set
    End Property

    Private _tipo As String
    Public Property Tipo() As String
        Get
            Return _tipo
        End Get
        Set(ByVal value As String)
            _tipo = value
        End Set
    End Property

    Private _ancho As String
    Public Property Ancho() As String
        Get
            Return _ancho
        End Get
        Set(ByVal value As String)
            _ancho = value
        End Set
    End Property
End Class
