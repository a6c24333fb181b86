' Keeps, for each message name, methods bound to targets that are held only through weak
' references, so registering a handler does not keep its object alive. AddAction stores a
' WeakAction under a name, and GetActions turns stored entries back into delegates while dropping
' those whose target was collected. Both lock the dictionary, which also guards the lists inside
' it.
Imports System.Collections.Generic


Namespace MediatorLib
Friend Class WeakAction
    Private ReadOnly method As Reflection.MethodInfo
    Private ReadOnly delegateType As Type
    Private ReadOnly weakRef As WeakReference

    ''' <summary>
    ''' With no parameter type the delegate is a plain Action; otherwise Action(Of T) is built for
    ''' that type, and CreateDelegate throws if the method does not fit it.
    ''' </summary>
    Friend Sub New(ByVal target As Object, ByVal method As Reflection.MethodInfo, ByVal parameterType As Type)
        weakRef = New WeakReference(target)
        Me.method = method
        If parameterType Is Nothing Then
            delegateType = GetType(Action)
        Else
            delegateType = GetType(Action(Of )).MakeGenericType(parameterType)
        End If
    End Sub

    Friend Function CreateAction() As [Delegate]
        ' Reading Target once into a local keeps the object reachable while the delegate is built;
        ' Nothing, from collection or a Nothing target, tells the caller to drop this entry.
        Dim target As Object = weakRef.Target
        If target IsNot Nothing Then
            Return [Delegate].CreateDelegate(delegateType, target, method)
        End If
        Return Nothing
    End Function

    Public ReadOnly Property IsAlive() As Boolean
        Get
            Return weakRef.IsAlive
        End Get
    End Property
End Class

Friend Class MessageToActionsMap
    Private ReadOnly map As Dictionary(Of String, List(Of WeakAction))

    Public Sub New()
        map = New Dictionary(Of String, List(Of WeakAction))()
    End Sub

    Friend Sub AddAction(ByVal message As String, ByVal target As Object, ByVal method As Reflection.MethodInfo, ByVal actionType As Type)
        If message Is Nothing Then
            Throw New ArgumentNullException("message")
        End If

        If method Is Nothing Then
            Throw New ArgumentNullException("method")
        End If
        SyncLock map
            If Not map.ContainsKey(message) Then
                map(message) = New List(Of WeakAction)
            End If

            ' Clearing first keeps at most one action per message, so registering the same name
            ' again replaces the earlier one.
            map(message).Clear()
            map(message).Add(New WeakAction(target, method, actionType))
        End SyncLock
    End Sub

    Friend Function GetActions(ByVal message As String) As List(Of [Delegate])
        If message Is Nothing Then
            Throw New ArgumentNullException("message")
        End If

        SyncLock map
            If Not map.ContainsKey(message) Then
                Return Nothing
            End If

            Dim list As List(Of WeakAction) = map(message)
            Dim result As New List(Of [Delegate])(list.Count)
            ' Walking backwards lets RemoveAt run without skipping an unvisited entry.
            For i As Integer = list.Count - 1 To 0 Step -1
                Dim wa As WeakAction = list(i)
                Dim action As [Delegate] = wa.CreateAction()
                If action Is Nothing Then
                    list.RemoveAt(i)
                Else
                    result.Add(action)
                End If
            Next
            ' After a message's last target is gone the key is removed, so that call returns an
            ' empty list and later calls return Nothing.
            If list.Count = 0 Then
                map.Remove(message)
            End If
            Return result
        End SyncLock
    End Function
End Class
End Namespace
