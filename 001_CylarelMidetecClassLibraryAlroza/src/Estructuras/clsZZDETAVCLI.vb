Namespace Estructuras
''' <summary>
''' Inherits Bindable and calls OnPropertyChanged with the property's name after each store, so a
''' listener reading the property sees the new value. The notice fires on every set, even when the
''' value is unchanged.
''' </summary>
Public Class clsZZDETAVCLI
    Inherits Bindable

    Private _OPCION As String
    Public Property OPCION() As String
        Get
            Return _OPCION
        End Get
        Set(ByVal value As String)
            _OPCION = value
            ' The name passed is a string literal. Renaming a property without changing its
            ' literal leaves bindings to the new name without updates.
            OnPropertyChanged("OPCION")
        End Set
    End Property
    ''' <summary>
    ''' PRIORIDAD is an Integer, so it starts at 0, and setting 0 still raises a notice.
    ''' </summary>
    Private _PRIORIDAD As Integer
    Public Property PRIORIDAD() As Integer
        Get
            Return _PRIORIDAD
        End Get
        Set(ByVal value As Integer)
            _PRIORIDAD = value
            OnPropertyChanged("PRIORIDAD")
        End Set
    End Property
    Private _CANAL As String
    Public Property CANAL() As String
        Get
            Return _CANAL
        End Get
        Set(ByVal value As String)
            _CANAL = value
            OnPropertyChanged("CANAL")
        End Set
    End Property
    Private _SECTOR As String
    Public Property SECTOR() As String
        Get
            Return _SECTOR
        End Get
        Set(ByVal value As String)
            _SECTOR = value
            OnPropertyChanged("SECTOR")
        End Set
    End Property
    Private _TELEFONO As String
    Public Property TELEFONO() As String
        Get
            Return _TELEFONO
        End Get
        Set(ByVal value As String)
            _TELEFONO = value
            OnPropertyChanged("TELEFONO")
        End Set
    End Property

End Class
End Namespace
