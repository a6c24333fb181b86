Imports System.Reflection

Namespace MediatorLib
''' <summary>
''' Hands messages between view models. Register looks for MediatorMessageSink methods on the object
''' and stores them in the map; NotifyColleagues calls the handlers stored for a message on the
''' caller's thread. A message nobody registered is dropped.
''' </summary>
Public Class Mediator
    Private ReadOnly invocationList As New MessageToActionsMap()

    Public Sub Register(ByVal view As Object)
        For Each mi As MethodInfo In view.GetType().GetMethods(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
            For Each att As MediatorMessageSinkAttribute In mi.GetCustomAttributes(GetType(MediatorMessageSinkAttribute), True)
                invocationList.AddAction(att.Message, view, mi, att.ParameterType)
            Next
        Next
    End Sub

    Public Sub NotifyColleagues(ByVal message As String, ByVal parameter As Object)
        Dim actions As List(Of [Delegate]) = invocationList.GetActions(message)
        If actions Is Nothing Then Return
        For Each action As [Delegate] In actions
            If action Is Nothing Then Continue For
            Dim parametros() As ParameterInfo = action.Method.GetParameters()
            If parametros.Length = 0 Then
                action.DynamicInvoke()
            ElseIf parameter Is Nothing OrElse parametros(0).ParameterType.IsInstanceOfType(parameter) Then
                action.DynamicInvoke(parameter)
            Else
                ' An enum member or another number sent to an Integer sink is converted as VB would.
                action.DynamicInvoke(CTypeDynamic(parameter, parametros(0).ParameterType))
            End If
        Next
    End Sub

    Public Sub NotifyColleagues(Of T)(ByVal message As String, ByVal parameter As T)
        NotifyColleagues(message, CObj(parameter))
    End Sub
End Class
End Namespace
