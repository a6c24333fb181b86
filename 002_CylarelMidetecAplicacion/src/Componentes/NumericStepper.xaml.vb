' A WPF spinner control that holds a number as text, bounded by MinValue and MaxValue and moved by
' StepValue. The up and down buttons step the value only when the result stays within the bounds.
' Typed text is parsed when the box loses focus, and an out-of-range entry raises an OK/Cancel
' prompt: OK clamps to the bound, Cancel keeps the typed number. Each change to Value runs
' OnValueChanged, which rewrites the text box through UpdateTextBlock with a dot as the decimal
' separator.
Imports System.Windows
Imports System.Windows.Automation.Peers
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Namespace Componentes
Public Class NumericStepper
    ''' <summary>
    ''' Gates the out-of-range prompt in valueText_LostFocus; it starts True and the shown code only
    ''' ever sets it to True.
    ''' </summary>
    Private bAvisoMargenes As Boolean = True
    ''' <summary>
    ''' Inserted as {2} into the out-of-range message so the prompt names the variable being edited.
    ''' </summary>
    Private _sNombreVariable As String = ""

    ''' <summary>
    ''' Stored as a string so that an empty string can mean "no value yet"; the default is empty,
    ''' and a change triggers OnValueChanged.
    ''' </summary>
    Public Shared ReadOnly ValueProperty As DependencyProperty = DependencyProperty.Register("Value", GetType(String), GetType(NumericStepper), New FrameworkPropertyMetadata("", New PropertyChangedCallback(AddressOf OnValueChanged)))
    Public Property Value() As String
        Get
            Return GetValue(ValueProperty)
        End Get
        Set(ByVal value As String)
            SetValue(ValueProperty, value)
        End Set
    End Property


    ''' <summary>
    ''' MinValue, MaxValue and StepValue are only checked by the buttons and by LostFocus, not when
    ''' Value is set directly.
    ''' </summary>
    Public Shared ReadOnly MinValueProperty As DependencyProperty = DependencyProperty.Register("MinValue", GetType(Decimal), GetType(NumericStepper), New FrameworkPropertyMetadata(New Decimal(-10)))
    Public Property MinValue() As Decimal
        Get
            Return GetValue(MinValueProperty)
        End Get
        Set(ByVal value As Decimal)
            SetValue(MinValueProperty, value)
        End Set
    End Property


    Public Shared ReadOnly MaxValueProperty As DependencyProperty = DependencyProperty.Register("MaxValue", GetType(Decimal), GetType(NumericStepper), New FrameworkPropertyMetadata(New Decimal(10)))
    Public Property MaxValue() As Decimal
        Get
            Return GetValue(MaxValueProperty)
        End Get
        Set(ByVal value As Decimal)
            SetValue(MaxValueProperty, value)
        End Set
    End Property


    Public Shared ReadOnly StepValueProperty As DependencyProperty = DependencyProperty.Register("StepValue", GetType(Decimal), GetType(NumericStepper), New FrameworkPropertyMetadata(New Decimal(1.0R)))
    Public Property StepValue() As Decimal
        Get
            Return GetValue(StepValueProperty)
        End Get
        Set(ByVal value As Decimal)
            SetValue(StepValueProperty, value)
        End Set
    End Property

    Public Property sNombreVariable() As String
        Get
            Return _sNombreVariable
        End Get
        Set(ByVal value As String)
            _sNombreVariable = value
        End Set
    End Property
    ''' <summary>
    ''' Keeps the visible text in step with the property, including when Value is set from code or a
    ''' binding.
    ''' </summary>
    Private Shared Sub OnValueChanged(ByVal obj As DependencyObject, ByVal args As DependencyPropertyChangedEventArgs)
        Dim stepper As NumericStepper = DirectCast(obj, NumericStepper)

        stepper.UpdateTextBlock()
    End Sub

    Private Sub upButton_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)

        ' Empty start, for example: with MinValue 2 and StepValue 0.5 the value becomes 2.5; with
        ' the default MinValue of -10 it becomes 1.
        If String.IsNullOrEmpty(Value) Then
            ' No value : we take the min value plus the step, or 1
            If MinValue >= 0 Then
                Value = CStr(MinValue + StepValue)
            Else
                Value = CStr(1)
            End If
        Else

            ' Fool proof
            If Decimal.Parse(Value) + StepValue <= MaxValue Then
                ' The step is skipped rather than clamped, so with Value 9.5, StepValue 1 and
                ' MaxValue 10 the value stays 9.5.
                Value = CStr(Decimal.Parse(Value) + StepValue)
            End If
        End If

    End Sub


    Private Sub downButton_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        If String.IsNullOrEmpty(Value) Then
            ' No value : we take the min value or -1
            If MinValue >= 0 Then
                ' Empty start: the value becomes MinValue when MinValue is zero or more, otherwise
                ' -1.
                Value = CStr(MinValue)
            Else
                Value = CStr(-1)
            End If
        Else
            ' Fool proof
            If Decimal.Parse(Value) - StepValue >= MinValue Then
                ' Mirrors the up button: no step when the result would fall below MinValue.
                Value = CStr(Decimal.Parse(Value) - StepValue)
            End If
        End If
    End Sub

    Private Sub valueText_LostFocus(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Dim dTexto As Decimal
        Dim sTexto As String
        Dim sMensaje As String
        Dim oResp As MsgBoxResult
        ' A lone minus sign is left untouched so the user can go on typing a negative number.
        If Not String.IsNullOrEmpty(sender.Text) And sender.Text = "-" Then
            Exit Sub
        End If

        If String.IsNullOrEmpty(sender.Text) Then
            Value = ""
        ElseIf sender.Text = "0" Then
            Value = CStr(0)
        Else
            ' The dot is swapped for the culture's separator, so "2.5" becomes "2,5" under a comma
            ' culture and parses as two and a half.
            sTexto = sender.Text.ToString.Replace(".", System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)

            ' The TryParse result is not checked; on failure dTexto is 0, so text that is not a
            ' number is compared to the bounds as zero.
            Decimal.TryParse(sTexto, System.Globalization.NumberStyles.Float Or System.Globalization.NumberStyles.AllowThousands, System.Globalization.CultureInfo.CurrentCulture, dTexto)
            If dTexto < MinValue Then
                If bAvisoMargenes Then
                    sMensaje = Cylarel.Midetec.Aplicacion.Resources.Strings.valor_fuera_de_margenes
                    sMensaje = sMensaje.Replace("{0}", MinValue.ToString)
                    sMensaje = sMensaje.Replace("{1}", MaxValue)
                    sMensaje = sMensaje.Replace("{2}", sNombreVariable)
                    ' OK clamps to the bound; Cancel stores the out-of-range number unchanged.
                    oResp = MsgBox(sMensaje, MsgBoxStyle.OkCancel)
                    If oResp = MsgBoxResult.Ok Then
                        Value = MinValue
                    Else
                        Value = CStr(dTexto)
                        bAvisoMargenes = True

                    End If

                End If

            ElseIf dTexto > MaxValue Then
                If bAvisoMargenes Then
                    sMensaje = Cylarel.Midetec.Aplicacion.Resources.Strings.valor_fuera_de_margenes
                    sMensaje = sMensaje.Replace("{0}", MinValue.ToString)
                    sMensaje = sMensaje.Replace("{1}", MaxValue)
                    sMensaje = sMensaje.Replace("{2}", sNombreVariable)
                    oResp = MsgBox(sMensaje, MsgBoxStyle.OkCancel)
                    If oResp = MsgBoxResult.Ok Then
                        Value = MaxValue
                    Else
                        Value = CStr(dTexto)
                        bAvisoMargenes = True

                    End If

                End If

            Else
                Value = CStr(dTexto)
            End If
        End If

        ' Called directly because OnValueChanged does not fire when Value keeps the same string,
        ' and the box must still be rewritten from Value.
        UpdateTextBlock()



    End Sub
    Private Sub valueText_TextChanged(ByVal sender As Object, ByVal e As RoutedEventArgs)
    End Sub

    Private Sub UpdateTextBlock()
        If (Value = "0" Or Value = "0.0" Or Value = "0,0" Or Value = "0.00" Or Value = "0,00" Or String.IsNullOrEmpty(Value)) Then
            ' Commas become dots, so the box shows a dot separator in any culture; prefixing ""
            ' turns Nothing into an empty string.
            valueText.Text = ("" + Value).Replace(",", ".")
        Else
            valueText.Text = ("" + Value).Replace(",", ".")
        End If

    End Sub

End Class
End Namespace
