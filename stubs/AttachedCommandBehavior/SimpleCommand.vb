' Stand-in for the AttachedCommandBehavior library's SimpleCommand (not served by any registry):
' an ICommand that runs the delegates it is given.
Imports System.Windows.Input

Namespace AttachedCommandBehavior
    Public Class SimpleCommand
        Implements ICommand

        Public Property ExecuteDelegate As Action(Of Object)

        ''' <summary>
        ''' Always True here; the library's SimpleCommand asks its CanExecuteDelegate when one is
        ''' set.
        ''' </summary>
        Public Function CanExecute(parameter As Object) As Boolean Implements ICommand.CanExecute
            Return True
        End Function

        Public Custom Event CanExecuteChanged As EventHandler Implements ICommand.CanExecuteChanged
            AddHandler(value As EventHandler)
                AddHandler CommandManager.RequerySuggested, value
            End AddHandler
            RemoveHandler(value As EventHandler)
                RemoveHandler CommandManager.RequerySuggested, value
            End RemoveHandler
            RaiseEvent(sender As Object, e As EventArgs)
            End RaiseEvent
        End Event

        Public Sub Execute(parameter As Object) Implements ICommand.Execute
            If ExecuteDelegate IsNot Nothing Then ExecuteDelegate.Invoke(parameter)
        End Sub
    End Class
End Namespace
