' Lets XAML bind an ICommand to a right or left mouse-button release on a UIElement through two
' attached properties, RightClick and LeftClick. Setting a property from nothing to a command
' subscribes the matching button-up handler, and clearing it unsubscribes. At click time the
' handler reads the command back from the element, so replacing one command with another needs no
' new subscription. The command receives a Hashtable holding the element's CommandParameter, the
' sender and the mouse event arguments.
Imports System.Windows
Imports System.Windows.Controls

Namespace AttachedBehaviors
Public Module MouseBehavior

    ''' <summary>
    ''' The changed-callback is registered so that each assignment can add or remove the event
    ''' handler on the target element.
    ''' </summary>
    Public ReadOnly RightClickCommandProperty As DependencyProperty =
                DependencyProperty.RegisterAttached("RightClick", GetType(System.Windows.Input.ICommand), GetType(MouseBehavior),
                                                    New UIPropertyMetadata(Nothing, New PropertyChangedCallback(AddressOf RightClickChanged)))

    Public Sub RightClickChanged(target As DependencyObject, e As DependencyPropertyChangedEventArgs)

        Dim element As UIElement = CType(target, UIElement)

        If element IsNot Nothing Then
            Dim bHasNewCommand As Boolean = e.NewValue IsNot Nothing
            Dim bHadNoCommand As Boolean = e.OldValue Is Nothing
            ' A change from one command to another matches neither branch, so the single existing
            ' subscription stays. A change from nothing to nothing likewise does nothing.
            If (bHasNewCommand And bHadNoCommand) Then
                AddHandler element.MouseRightButtonUp, AddressOf element_MouseRightButtonUp
            ElseIf (e.NewValue Is Nothing And Not (e.OldValue Is Nothing)) Then
                RemoveHandler element.MouseRightButtonUp, AddressOf element_MouseRightButtonUp
            End If
        End If
    End Sub

    Public Sub SetRightClick(ByRef target As DependencyObject, ByRef value As System.Windows.Input.ICommand)
        target.SetValue(MouseBehavior.RightClickCommandProperty, value)
    End Sub

    Public Sub element_MouseRightButtonUp(ByVal sender As Object, e As Input.MouseButtonEventArgs)
        Dim objetoSender As UIElement = CType(sender, UIElement)
        ' This member access is late-bound. The sender must expose a CommandParameter member at
        ' run time, otherwise the access throws before the command runs.
        Dim commandParam As Object = sender.CommandParameter
        Dim myCommand As System.Windows.Input.ICommand
        myCommand = CType(objetoSender.GetValue(MouseBehavior.RightClickCommandProperty), System.Windows.Input.ICommand)
        ' The keys are "CommandParameter", "Sender" and "e". A command that reads this argument
        ' must use these exact names.
        Dim arg As New Hashtable(3)
        arg.Add("CommandParameter", commandParam)
        arg.Add("Sender", sender)
        arg.Add("e", e)

        ' Runs on every right-button release over the element, without checking CanExecute first.
        myCommand.Execute(arg)
    End Sub

    Public ReadOnly LeftClickCommandProperty As DependencyProperty = _
                    DependencyProperty.RegisterAttached("LeftClick", GetType(System.Windows.Input.ICommand), GetType(MouseBehavior), _
                         New UIPropertyMetadata(Nothing, New PropertyChangedCallback(AddressOf LeftClickChanged)))

    Public Sub LeftClickChanged(target As DependencyObject, _
                                        e As DependencyPropertyChangedEventArgs)
        Dim element As UIElement = CType(target, UIElement)

        If element IsNot Nothing Then
            Dim bHasNewCommand As Boolean = e.NewValue IsNot Nothing
            Dim bHadNoCommand As Boolean = e.OldValue Is Nothing
            ' Follows the same add and remove rules as the right-click callback, applied here to
            ' MouseLeftButtonUp.
            If (bHasNewCommand And bHadNoCommand) Then
                AddHandler element.MouseLeftButtonUp, AddressOf element_LeftClickButtonUp
            ElseIf (e.NewValue Is Nothing And Not (e.OldValue Is Nothing)) Then
                RemoveHandler element.MouseLeftButtonUp, AddressOf element_LeftClickButtonUp
            End If
        End If
    End Sub

    Public Sub SetLeftClick(ByRef target As DependencyObject, ByRef value As System.Windows.Input.ICommand)
        target.SetValue(MouseBehavior.LeftClickCommandProperty, value)
    End Sub

    Public Sub element_LeftClickButtonUp(ByVal sender As Object, e As Input.MouseButtonEventArgs)
        Dim objetoSender As UIElement = CType(sender, UIElement)
        Dim commandParam As Object = sender.CommandParameter
        Dim myCommand As System.Windows.Input.ICommand
        myCommand = CType(objetoSender.GetValue(MouseBehavior.LeftClickCommandProperty), System.Windows.Input.ICommand)
        Dim arg As New Hashtable(3)
        arg.Add("CommandParameter", commandParam)
        arg.Add("Sender", sender)
        arg.Add("e", e)

        ' Receives the same three-key Hashtable as the right-click command, and also runs without
        ' checking CanExecute.
        myCommand.Execute(arg)
    End Sub
End Module
End Namespace
