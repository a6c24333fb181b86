' Base class that raises INotifyPropertyChanged for a given property name so WPF bindings refresh;
' subclasses call OnPropertyChanged from their setters.
Imports System.ComponentModel

Namespace Helpers
Public Class Bindable
    Implements INotifyPropertyChanged

    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Public Sub OnPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub
End Class
End Namespace
