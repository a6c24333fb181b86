' Carries five strings that the constructor sets together and that matching properties read or
' replace one at a time. Nothing is checked, so Nothing or empty text is kept exactly as given.
Namespace Model
Public Class ErrorEnPedido

    Private _Etiqueta As String
    Private _Pantalla As String
    Private _SubFormulario As String
    Private _Elemento As String
    Private _tipoControl As String

    ''' <summary>
    ''' Each parameter goes to the field of the same name (sEtiqueta to _Etiqueta, and so on).
    ''' Because all five are String, swapping two arguments still compiles and stores them in the
    ''' wrong properties.
    ''' </summary>
    Public Sub New(ByVal sEtiqueta As String, ByVal sPantalla As String, ByVal sSubFormulario As String, ByVal sElemento As String, ByVal sTipoControl As String)
        Me._Etiqueta = sEtiqueta
        Me._Pantalla = sPantalla
        Me._Elemento = sElemento
        _SubFormulario = sSubFormulario
        _tipoControl = sTipoControl
    End Sub

#Region "PROPIEDADES"

    Public Property Etiqueta() As String
        Get
            Return _Etiqueta
        End Get
        Set(ByVal value As String)
            _Etiqueta = value
        End Set
    End Property

    Public Property Pantalla() As String
        Get
            Return _Pantalla
        End Get
        Set(ByVal value As String)
            _Pantalla = value
        End Set
    End Property

    Public Property SubFormulario() As String
        Get
            Return _SubFormulario
        End Get
        Set(ByVal value As String)
            _SubFormulario = value
        End Set
    End Property

    Public Property Elemento() As String
        Get
            Return _Elemento
        End Get
        Set(ByVal value As String)
            _Elemento = value
        End Set
    End Property

    Public Property tipoControl() As String
        Get
            Return _tipoControl
        End Get
        Set(ByVal value As String)
            _tipoControl = value
        End Set
    End Property
#End Region

End Class
End Namespace
