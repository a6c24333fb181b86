' Base for view models that raises PropertyChanged for data binding and keeps the mediator and
' workflow number in Shared fields, so every derived view model instance sees the same values.
Imports System.ComponentModel
Imports System.Windows
Imports Cylarel.Midetec.Aplicacion.Model
Namespace ViewModel
    Public Class ViewModelBase
        Implements INotifyPropertyChanged
#Region "Propierdades"
        Private Shared _mediator As New MediatorLib.Mediator
        Private Shared _appMainWorkFlow As Integer = 0
#End Region

#Region "Properties"
        Public Shared ReadOnly Property Mediator() As MediatorLib.Mediator
            Get
                Return _mediator
            End Get
        End Property

        ''' <summary>
        ''' This is an instance property over a Shared field, so setting it on one view model
        ''' changes it for all. Only the setting instance raises PropertyChanged, so bindings on
        ''' other instances are not told.
        ''' </summary>
        Public Property AppMainWorkFlow() As Integer
            Get
                Return _appMainWorkFlow
            End Get
            Set(ByVal value As Integer)
                _appMainWorkFlow = value
                OnPropertyChanged("AppMainWorkFlow")
            End Set
        End Property

        ' Held as Object, so that view models load where WPF does not; it is only handed on as
        ' the Owner of the dialogs they open.
        Private _parentWindow As Object

        Public ReadOnly Property Model() As ModelLocator
            Get
                ' The locator is fetched on each read, not cached.
                Return ModelLocator.GetInstance()
            End Get
        End Property

        Public Property ParentWindow() As Object
            Get
                Return _parentWindow
            End Get
            Set(value As Object)
                _parentWindow = value
            End Set
        End Property

#End Region

        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        Public Sub OnPropertyChanged(ByVal propertyName As String)

            ' The name is not checked against real properties.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))

        End Sub

    End Class
End Namespace
