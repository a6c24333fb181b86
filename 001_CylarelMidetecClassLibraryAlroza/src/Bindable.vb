Imports System.ComponentModel

''' <summary>
''' Base of the library's entities and of the classes the WCF contracts exchange. Same behaviour as
''' the application's own Bindable: the event is raised only when the name matches a property of
''' the runtime type.
''' </summary>
Public Class Bindable
    Implements INotifyPropertyChanged

    Public Event PropertyChanged(ByVal sender As Object, ByVal e As PropertyChangedEventArgs) Implements INotifyPropertyChanged.PropertyChanged

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Function VerifyPropertyName(ByVal propertyName As String) As Boolean
        ' Verify that the property name exists in this class.
        If TypeDescriptor.GetProperties(Me)(propertyName) Is Nothing Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' A misspelt name is dropped silently, so renaming a property means updating its string.
    ''' </summary>
    Public Sub OnPropertyChanged(ByVal propertyName As String)
        If VerifyPropertyName(propertyName) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
