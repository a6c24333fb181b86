' A Grid that shows one child at a time, the one whose position in Children equals SelectedIndex,
' and collapses the rest. A change to SelectedIndex reaches DoChange through the property callback
' and touches only the old and new children. EndInit does the full pass once markup has added the
' children.
Imports System
Imports System.Windows
Imports System.Windows.Controls


Public Class ViewStack
    Inherits Grid

    ''' <summary>
    ''' A theme style keyed to the ViewStack type is used as its default style instead of Grid's.
    ''' </summary>
    Shared Sub New()
        DefaultStyleKeyProperty.OverrideMetadata(GetType(ViewStack), New FrameworkPropertyMetadata(GetType(ViewStack)))
    End Sub

    ''' <summary>
    ''' The default 0 shows the first child. The index is not coerced, so -1 or a value past the end
    ''' collapses every child in EndInit and shows none after a change.
    ''' </summary>
    Public Shared ReadOnly SelectedIndexProperty As DependencyProperty = DependencyProperty.Register("SelectedIndex", GetType(Integer), GetType(ViewStack), New PropertyMetadata(0, AddressOf SelectedIndexChanged))
    Private Shared Sub SelectedIndexChanged(ByVal obj As DependencyObject, _
                                   ByVal args As DependencyPropertyChangedEventArgs)
        Dim oViewStack As ViewStack = obj
        oViewStack.DoChange(args.NewValue, args.OldValue)
    End Sub

    Public Property SelectedIndex() As Integer
        Get
            Return GetValue(SelectedIndexProperty)
        End Get
        Set(ByVal value As Integer)
            SetValue(SelectedIndexProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' Only the old and new children are touched. An index outside Children is skipped, as when
    ''' markup sets SelectedIndex before the children are added; EndInit then sets the visibility.
    ''' </summary>
    Private Sub DoChange(ByVal indexToShow As Integer, ByVal indexToHide As Integer)
        If indexToHide >= 0 AndAlso indexToHide < Children.Count Then
            Children(indexToHide).Visibility = System.Windows.Visibility.Collapsed
        End If
        If indexToShow >= 0 AndAlso indexToShow < Children.Count Then
            Children(indexToShow).Visibility = System.Windows.Visibility.Visible
        End If
    End Sub

    Public Overrides Sub EndInit()
        MyBase.EndInit()
        Dim x As Integer
        ' Children added after this pass keep their own Visibility until SelectedIndex moves to or
        ' away from them.
        For x = 0 To Children.Count - 1
            If x = SelectedIndex Then
                Children(x).Visibility = System.Windows.Visibility.Visible
            Else
                Children(x).Visibility = System.Windows.Visibility.Collapsed
            End If
        Next
    End Sub

End Class
