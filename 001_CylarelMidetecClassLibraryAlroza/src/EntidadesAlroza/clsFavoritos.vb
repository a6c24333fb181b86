Namespace EntidadesAlroza
''' <summary>
''' Unlike the plain entities beside it, every setter here stores the value and then calls
''' OnPropertyChanged with its own property name, so bound views refresh. The name passed must match
''' the property exactly; a renamed property with an unchanged string would notify under a name no
''' binding uses.
''' </summary>
Public Class clsFavoritos
    Inherits Bindable

    Private _KUNNR As String
    Public Property KUNNR() As String
        Get
            Return _KUNNR
        End Get
        Set(ByVal value As String)
            _KUNNR = value
            OnPropertyChanged("KUNNR")
        End Set
    End Property
    Private _ORDEN As String
    Public Property ORDEN() As String
        Get
            Return _ORDEN
        End Get
        Set(ByVal value As String)
            _ORDEN = value
            OnPropertyChanged("ORDEN")
        End Set
    End Property
    Private _JER_EDI_NET As String
    Public Property JER_EDI_NET() As String
        Get
            Return _JER_EDI_NET
        End Get
        Set(ByVal value As String)
            _JER_EDI_NET = value
            OnPropertyChanged("JER_EDI_NET")
        End Set
    End Property
    Private _DESC_EDI_NET As String
    Public Property DESC_EDI_NET() As String
        Get
            Return _DESC_EDI_NET
        End Get
        Set(ByVal value As String)
            _DESC_EDI_NET = value
            OnPropertyChanged("DESC_EDI_NET")
        End Set
    End Property
    Private _SELECCION As Boolean
    Public Property SELECCION() As Boolean
        Get
            Return _SELECCION
        End Get
        Set(ByVal value As Boolean)
            ' There is no check for an unchanged value: assigning the same Boolean again still
            ' raises the notification, as every setter here does.
            _SELECCION = value
            OnPropertyChanged("SELECCION")
        End Set
    End Property
    Private _Activado As Boolean
    Public Property Activado() As Boolean
        Get
            Return _Activado
        End Get
        Set(ByVal value As Boolean)
            ' Activado and SELECCION are separate flags; setting one never touches the other.
            _Activado = value
            OnPropertyChanged("Activado")
        End Set
    End Property

End Class
End Namespace
