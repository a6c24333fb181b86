Imports System.Windows.Controls

Namespace Componentes
''' <summary>
''' A CheckBox whose state can also be read and written as a string through miTag.
''' </summary>
Public Class clsCheckBox

    Inherits CheckBox
    Private _Tag As String
    ''' <summary>
    ''' Reads "X" when checked and "" otherwise, which includes the indeterminate (Nothing) state.
    ''' Only the exact value "X" checks the box; "x", "" or Nothing all uncheck it.
    ''' </summary>
    Public Property miTag() As String
        Get
            If Me.IsChecked Then
                miTag = "X"
            Else
                miTag = ""
            End If
        End Get
        Set(ByVal value As String)
            If value = "X" Then
                Me.IsChecked = True
            Else
                Me.IsChecked = False
            End If
        End Set
    End Property
    Public Sub New()

    End Sub
    Private Sub clsCheckBox_Checked(sender As Object, e As System.Windows.RoutedEventArgs) Handles Me.Checked
    End Sub

    Private Sub clsCheckBox_DataContextChanged(sender As Object, e As System.Windows.DependencyPropertyChangedEventArgs) Handles Me.DataContextChanged
    End Sub

    Private Sub clsCheckBox_Unchecked(sender As Object, e As System.Windows.RoutedEventArgs) Handles Me.Unchecked
    End Sub
End Class
End Namespace
