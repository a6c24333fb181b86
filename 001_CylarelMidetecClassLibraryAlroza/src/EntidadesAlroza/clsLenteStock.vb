' Describes one stock lens line for data binding: its prescription values, diameter, a code
' string, description, quantity and an option value. Every setter stores the value and then raises
' OnPropertyChanged with its own property name. This happens even when the new value equals the
' old one, so bound views refresh on each assignment.
Namespace EntidadesAlroza
Public Class clsLenteStock
    Inherits Bindable
    ''' <summary>
    ''' The optical values are Strings, so formatting such as signs or decimal separators is kept as
    ''' given and is not validated.
    ''' </summary>
    Private _cilindro As String
    Public Property cilindro() As String
        Get
            Return _cilindro
        End Get
        Set(ByVal value As String)
            _cilindro = value
            ' Each literal must match its property name exactly; a rename that misses the string
            ' silently stops that property from refreshing in bound views.
            OnPropertyChanged("cilindro")
        End Set
    End Property
    Private _esfera As String
    Public Property esfera() As String
        Get
            Return _esfera
        End Get
        Set(ByVal value As String)
            _esfera = value
            OnPropertyChanged("esfera")
        End Set
    End Property
    Private _adicion As String
    Public Property adicion() As String
        Get
            Return _adicion
        End Get
        Set(ByVal value As String)
            _adicion = value
            OnPropertyChanged("adicion")
        End Set
    End Property
    Private _diametro As String
    Public Property diametro() As String
        Get
            Return _diametro
        End Get
        Set(ByVal value As String)
            _diametro = value
            OnPropertyChanged("diametro")
        End Set
    End Property
    Private _jerga_edi As String
    Public Property jerga_edi() As String
        Get
            Return _jerga_edi
        End Get
        Set(ByVal value As String)
            _jerga_edi = value
            OnPropertyChanged("jerga_edi")
        End Set
    End Property
    Private _descripcion As String
    Public Property descripcion() As String
        Get
            Return _descripcion
        End Get
        Set(ByVal value As String)
            _descripcion = value
            OnPropertyChanged("descripcion")
        End Set
    End Property
    ''' <summary>
    ''' cantidad is the only numeric property; it accepts negative numbers and defaults to 0.
    ''' </summary>
    Private _cantidad As Integer
    Public Property cantidad() As Integer
        Get
            Return _cantidad
        End Get
        Set(ByVal value As Integer)
            _cantidad = value
            OnPropertyChanged("cantidad")
        End Set
    End Property
    Private _opc As String
    Public Property opc() As String
        Get
            Return _opc
        End Get
        Set(ByVal value As String)
            _opc = value
            OnPropertyChanged("opc")
        End Set
    End Property


End Class
End Namespace
