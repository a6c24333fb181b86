Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports System.Windows.Threading
Imports System
Imports System.Linq

Namespace Componentes
''' <summary>
''' A ComboBox whose editable text box filters the bound items by name prefix and shows the matches
''' in a separate popup list. Picking an entry from that list sets the combo's own selection.
''' </summary>
Public Class AutoCompleteComboBox

    Inherits ComboBox
    Private txtInput As TextBox
    Public Property TypeCombo As String
    Public Property StateCombo As String
    Private popUp As Popup
    Private listFilted As ListBox
    ''' <summary>
    ''' The current ItemsSource as a List(Of ValuePair), stored by OnItemsSourceChanged. Filtering
    ''' does nothing while this is Nothing.
    ''' </summary>
    Dim list As List(Of ValuePair)

    ''' <summary>
    ''' Defaults to an empty string. The Prompt wrapper below only reads and writes this value.
    ''' </summary>
    Public Shared ReadOnly PromptProperty As DependencyProperty = DependencyProperty.Register("Prompt", GetType(String), GetType(AutoCompleteComboBox), New PropertyMetadata(""))
    Public Property Prompt As String
        Get
            Prompt = GetValue(PromptProperty)
        End Get
        Set(ByVal value As String)
            SetValue(PromptProperty, value)
        End Set
    End Property
    ''' <summary>
    ''' Defaults to False. When it changes, onAutoSelectChanged applies the two-item auto-selection
    ''' rule.
    ''' </summary>
    Public Shared ReadOnly AutoSelectProperty As DependencyProperty = _
    DependencyProperty.Register("AutoSelect", GetType(Boolean), _
    GetType(AutoCompleteComboBox), New PropertyMetadata(False, AddressOf onAutoSelectChanged))
    Public Property AutoSelect() As Boolean
        Get
            AutoSelect = GetValue(AutoSelectProperty)
        End Get
        Set(ByVal value As Boolean)
            SetValue(AutoSelectProperty, value)
        End Set
    End Property
    ''' <summary>
    ''' When AutoSelect becomes True and the combo holds exactly two items, the second one (index 1)
    ''' is selected. With one item, or with three or more, nothing changes.
    ''' </summary>
    Private Shared Sub onAutoSelectChanged(ByVal obj As DependencyObject, ByVal args As _
    DependencyPropertyChangedEventArgs)
        Dim cb As AutoCompleteComboBox = obj
        If args.NewValue = True And cb.HasItems And cb.Items.Count = 2 Then
            cb.SelectedIndex = 1
        End If
    End Sub

    Public Sub New()



        ' GetTemplateChild returns Nothing until a template has been applied, so these fields may
        ' be empty here. The Loaded handler fetches them again and wires the events at that point.
        Me.txtInput = GetTemplateChild("PART_EditableTextBox")
        Me.popUp = GetTemplateChild("PopupTexto")
        Me.listFilted = GetTemplateChild("ListBoxTexto")
        If txtInput IsNot Nothing Then
            AddHandler txtInput.TextChanged, AddressOf TextoCambiado
        End If

    End Sub

    ''' <summary>
    ''' Built-in text search is turned off so that ComboBox's own prefix matching does not change
    ''' the selection while the custom filter runs.
    ''' </summary>
    Private Sub TextoCambiado(ByVal sender As Object, e As TextChangedEventArgs)
        IsTextSearchEnabled = False
        e.Handled = True
        textCanged()

    End Sub

    ''' <summary>
    ''' The SelectionChanged handler sets this to False so the next text change is not filtered.
    ''' textCanged sets it back to True every time, so only a single text change is ever skipped.
    ''' </summary>
    Dim needChange As Boolean = True
    Private Sub textCanged()
        If needChange AndAlso list IsNot Nothing Then
            ' Matching is case-insensitive because both sides are upper-cased. For example, typing
            ' "ca" matches "Casa" but not "Arca". An empty text matches every item, since
            ' StartsWith("") is true.
            Dim t = list.Where(Function(item) item.name.ToUpper.StartsWith(txtInput.Text.ToUpper)).Select(Function(item) item).ToList
            Me.listFilted.ItemsSource = t
            ' The popup opens only when something matches, and the standard dropdown is closed so
            ' that only one list is shown. With zero matches, the popup keeps whatever state it
            ' had.
            If t.Count > 0 Then
                popUp.IsOpen = True
                IsDropDownOpen = False
            End If

        End If

        needChange = True

    End Sub
    ''' <summary>
    ''' Caches the new source for filtering and closes a popup that would still show matches from
    ''' the old list. It then applies the same two-item AutoSelect rule as onAutoSelectChanged.
    ''' </summary>
    Protected Overrides Sub OnItemsSourceChanged(ByVal oldValue As System.Collections.IEnumerable, ByVal newValue As System.Collections.IEnumerable)
        MyBase.OnItemsSourceChanged(oldValue, newValue)

        list = newValue
        If popUp IsNot Nothing AndAlso popUp.IsOpen Then popUp.IsOpen = False
        If AutoSelect And Me.HasItems And Me.Items.Count = 2 Then
            Me.SelectedIndex = 1
        End If
    End Sub
    ''' <summary>
    ''' Opening the standard dropdown closes the filter popup, so the two lists never show at the
    ''' same time.
    ''' </summary>
    Protected Overrides Sub OnDropDownOpened(ByVal e As System.EventArgs)
        If popUp IsNot Nothing AndAlso popUp.IsOpen Then popUp.IsOpen = False
        MyBase.OnDropDownOpened(e)

    End Sub
    ''' <summary>
    ''' The filter popup is also closed when the dropdown closes, so neither list stays visible
    ''' afterwards.
    ''' </summary>
    Protected Overrides Sub OnDropDownClosed(ByVal e As System.EventArgs)
        If popUp IsNot Nothing AndAlso popUp.IsOpen Then popUp.IsOpen = False
        MyBase.OnDropDownClosed(e)

    End Sub
    ''' <summary>
    ''' Fetches the template parts now that the template exists. Each handler is removed before it
    ''' is added, so it stays attached only once even if Loaded fires several times or the
    ''' constructor already attached it.
    ''' </summary>
    Private Sub AutoCompleteComboBox_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        Me.txtInput = GetTemplateChild("PART_EditableTextBox")
        Me.popUp = GetTemplateChild("PopupTexto")
        Me.listFilted = GetTemplateChild("ListBoxTexto")
        If txtInput IsNot Nothing Then
            RemoveHandler txtInput.TextChanged, AddressOf TextoCambiado
            AddHandler txtInput.TextChanged, AddressOf TextoCambiado
        End If
        If listFilted IsNot Nothing Then
            RemoveHandler listFilted.SelectionChanged, AddressOf listFilted_SelectionChanged
            AddHandler listFilted.SelectionChanged, AddressOf listFilted_SelectionChanged
        End If
    End Sub
    ''' <summary>
    ''' The sender is late-bound, and the selected item must expose a name member. The text and the
    ''' combo selection are set first, and both fire their own handlers. The popup is closed last,
    ''' so it ends closed even if that text change reopened it.
    ''' </summary>
    Private Sub listFilted_SelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)

        ' The list clears its selection to Nothing when its ItemsSource is replaced, and that case
        ' is ignored.
        If sender.SelectedItem IsNot Nothing Then
            Me.txtInput.Text = sender.SelectedItem.name
            Me.SelectedItem = sender.SelectedItem
            popUp.IsOpen = False
        End If

    End Sub
    ''' <summary>
    ''' Any selection change suppresses filtering for the next text change, so updating the text to
    ''' show the selected item does not reopen the popup.
    ''' </summary>
    Private Sub AutoCompleteComboBox_SelectionChanged(sender As Object, e As SelectionChangedEventArgs) Handles Me.SelectionChanged
        needChange = False
    End Sub
End Class
End Namespace
