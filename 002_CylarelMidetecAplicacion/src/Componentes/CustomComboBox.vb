Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows
Imports System.Windows.Input
Namespace Componentes
''' <summary>
''' A ComboBox with type-ahead search. Typed characters build up in a buffer, and the first item
''' whose display text contains the buffer is selected.
''' </summary>
Public Class CustomComboBox

    Inherits ComboBox

    Public Shared ReadOnly PromptProperty As DependencyProperty = _
        DependencyProperty.Register("Prompt", GetType(String), _
            GetType(CustomComboBox), New PropertyMetadata(""))

    Public Shared ReadOnly AutoSelectProperty As DependencyProperty = _
        DependencyProperty.Register("AutoSelect", GetType(Boolean), _
            GetType(CustomComboBox), New PropertyMetadata(False, AddressOf onAutoSelectChanged))

    ''' <summary>
    ''' Upper-cased characters typed so far. It is cleared on Delete, on focus loss, and whenever no
    ''' item matches.
    ''' </summary>
    Private buffer As String = ""
    Public Property SKConnectorName As String
    Public Property TypeCombo As String
    Public Property StateCombo As String

    ''' <summary>
    ''' Looked up from the template on every access, so it is Nothing until a template has been
    ''' applied.
    ''' </summary>
    Public ReadOnly Property popUp As Popup
        Get
            Return GetTemplateChild("Popup")
        End Get
    End Property

    Public ReadOnly Property toggleButton As ToggleButton
        Get
            Return GetTemplateChild("ToggleButton")
        End Get
    End Property

    Public Property Prompt As String
        Get
            Prompt = GetValue(PromptProperty)
        End Get
        Set(ByVal value As String)
            SetValue(PromptProperty, value)
        End Set
    End Property

    Public Property AutoSelect() As Boolean
        Get
            AutoSelect = GetValue(AutoSelectProperty)
        End Get
        Set(ByVal value As Boolean)
            SetValue(AutoSelectProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' Selects index 1 when AutoSelect turns True and there are exactly two items.
    ''' </summary>
    Private Shared Sub onAutoSelectChanged(ByVal obj As DependencyObject, ByVal args As _
    DependencyPropertyChangedEventArgs)
        Dim cb As CustomComboBox = obj
        If args.NewValue = True And cb.HasItems And cb.Items.Count = 2 Then
            cb.SelectedIndex = 1
        End If
    End Sub

    ''' <summary>
    ''' Delete clears both the search buffer and the current selection.
    ''' </summary>
    Protected Overrides Sub OnPreviewKeyDown(e As KeyEventArgs)
        MyBase.OnPreviewKeyDown(e)
        If e.Key = Key.Delete Then
            buffer = ""
            Me.SelectedItem = Nothing
        End If

    End Sub

    Protected Overrides Sub OnLostFocus(e As RoutedEventArgs)
        MyBase.OnLostFocus(e)
        buffer = ""
    End Sub

    ''' <summary>
    ''' For example, typing "A" and then "R" gives the buffer "AR". An item "CARRO" matches because
    ''' the test is a substring check, not a prefix check. When nothing matches, the buffer is reset
    ''' so the next key starts a fresh search.
    ''' </summary>
    Protected Overrides Sub OnPreviewTextInput(e As TextCompositionEventArgs)
        buffer = buffer + e.Text.ToUpper
        Dim found As Boolean = False
        For Each item In Me.Items
            Dim strItem As String
            If Not String.IsNullOrEmpty(Me.DisplayMemberPath) Then
                ' DisplayMemberPath is read by reflection as a single property name on the item's
                ' runtime type.
                strItem = item.[GetType]().GetProperty(Me.DisplayMemberPath).GetValue(item, Nothing)
            Else
                ' When there is no DisplayMemberPath, each item itself is converted to text with
                ' CStr.
                strItem = CStr(item)
            End If

            If strItem.ToUpper.Contains(buffer) Then
                Me.SelectedItem = item
                found = True
                Exit For
            End If
        Next
        If Not found Then buffer = ""

        ' Marking the input handled keeps ComboBox's built-in text search from also acting on the
        ' key.
        e.Handled = True

    End Sub

   
    ''' <summary>
    ''' Applies the same two-item AutoSelect rule whenever the items source is replaced.
    ''' </summary>
    Protected Overrides Sub OnItemsSourceChanged(oldValue As System.Collections.IEnumerable, newValue As System.Collections.IEnumerable)
        If AutoSelect And Me.HasItems And Me.Items.Count = 2 Then
            Me.SelectedIndex = 1
        End If
    End Sub


End Class
End Namespace
