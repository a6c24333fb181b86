' Holds a bindable X, Y position and a WPF Visibility; each setter stores the value and then
' raises a change notification under the property's name, even when the new value equals the old
' one.
Option Strict On
Option Explicit On

Imports LensWidget.Helpers
Imports System.Windows

Public Class CruzMontaje
    Inherits Bindable

    ' X
    Private _x As Double
    Public Property X() As Double
        Get
            Return _x
        End Get
        Set(value As Double)
            _x = value
            OnPropertyChanged("X")
        End Set
    End Property
    Private _y As Double
    Public Property Y() As Double
        Get
            Return _y
        End Get
        Set(value As Double)
            _y = value
            OnPropertyChanged("Y")
        End Set
    End Property

    ' VISIBILITY =============================================================
    Private _visibility As Visibility
    Public Property Visibility() As Visibility
        Get
            Return _visibility
        End Get
        Set(value As Visibility)
            _visibility = value
            OnPropertyChanged("Visibility")
        End Set
    End Property
    ''' <summary>
    ''' Leaves X and Y at zero and Visibility at Visible, the enum's zero value.
    ''' </summary>
    Public Sub New()
    End Sub
End Class
