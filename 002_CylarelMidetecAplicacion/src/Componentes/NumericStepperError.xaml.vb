' Provides a numeric entry box with up and down buttons whose value lives in the string dependency
' property Value, with an empty string meaning no value. The buttons and the text box's LostFocus
' handler write Value. Every change to it, including one from a binding, reaches OnValueChanged
' and then UpdateTextBlock, which copies it into valueText. The buttons move by StepValue inside
' MinValue to MaxValue. Typed text is parsed in the current culture and checked against the same
' bounds, with an OK/Cancel prompt when it falls outside.
Imports System.Threading

Imports System.Windows
Imports System.Windows.Markup
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives

Namespace Componentes
''' <summary>
''' Interaction logic for NumericStepperError.xaml
''' </summary>
Partial Public Class NumericStepperError
    Inherits UserControl


    ''' <summary>
    ''' The out-of-range prompt in valueText_LostFocus appears only while this is True; it starts
    ''' True.
    ''' </summary>
    Dim bAvisoMargenes As Boolean = True
    ''' <summary>
    ''' Backing field for sNombreVariable, whose text fills the {2} slot of the out-of-range
    ''' message.
    ''' </summary>
    Dim _sNombreVariable As String = ""


#Region " Dependency Properties "

    ''' <summary>
    ''' Dependency property for the numeric stepper's value.
    ''' </summary>
    Public Shared ReadOnly ValueProperty As DependencyProperty = DependencyProperty.Register("Value", GetType(String), GetType(NumericStepperError), New FrameworkPropertyMetadata("", AddressOf OnValueChanged))

    ''' <summary>
    ''' Dependency property for the numeric stepper's minimum possible value.
    ''' </summary>
    Public Shared ReadOnly MinValueProperty As DependencyProperty = DependencyProperty.Register("MinValue", GetType(Decimal), GetType(NumericStepperError), New FrameworkPropertyMetadata(-10D))

    ''' <summary>
    ''' Dependency property for the numeric stepper's maximum possible value.
    ''' </summary>
    Public Shared ReadOnly MaxValueProperty As DependencyProperty = DependencyProperty.Register("MaxValue", GetType(Decimal), GetType(NumericStepperError), New FrameworkPropertyMetadata(10D))

    ''' <summary>
    ''' Dependency property for the numeric stepper's step value.
    ''' </summary>
    Public Shared ReadOnly StepValueProperty As DependencyProperty = DependencyProperty.Register("StepValue", GetType(Decimal), GetType(NumericStepperError), New FrameworkPropertyMetadata(Decimal.One))

    ''' <summary>
    ''' Allows you to set and get the value from the Numeric Stepper Control.
    ''' </summary>
    Public Property Value() As String
        Get
            ' Decimals assigned to Value elsewhere in the class become text through VB's implicit
            ' conversion, which uses the current culture, so Value can hold "2,5" where the
            ' culture's decimal separator is a comma.
            Return GetValue(ValueProperty)
        End Get
        Set(ByVal value As String)
            SetValue(ValueProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' Allows you to set and get the minimum possible value of the numeric stepper.
    ''' </summary>
    Public Property MinValue() As Decimal
        Get
            Return GetValue(MinValueProperty)
        End Get
        Set(ByVal value As Decimal)
            SetValue(MinValueProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' Allows you to set and get the maximum possible value of the numeric stepper.
    ''' </summary>
    Public Property MaxValue() As Decimal
        Get
            Return GetValue(MaxValueProperty)
        End Get
        Set(ByVal value As Decimal)
            SetValue(MaxValueProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' Allows you to set and get the step amount of the numeric stepper.
    ''' </summary>
    Public Property StepValue() As Decimal
        Get
            Return GetValue(StepValueProperty)
        End Get
        Set(ByVal value As Decimal)
            SetValue(StepValueProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' Allows you to set and get the Variable name of the numeric stepper.
    ''' </summary>
    Public Property sNombreVariable() As String
        Get
            Return _sNombreVariable
        End Get
        Set(ByVal value As String)
            _sNombreVariable = value
        End Set
    End Property

    ''' <summary>
    ''' Callback event when the value has changed.
    ''' </summary>
    Private Shared Sub OnValueChanged(ByVal obj As DependencyObject, ByVal args As DependencyPropertyChangedEventArgs)
        ' Runs only when the new value differs from the old one, whether it was set by a button,
        ' by the text box or by a binding.
        Dim stepper As NumericStepperError = CType(obj, NumericStepperError)

        stepper.UpdateTextBlock()

    End Sub
#End Region

#Region " Operations "

    ''' <summary>
    ''' With no value, the first press gives MinValue + StepValue when MinValue is zero or more, and
    ''' 1 otherwise; with MinValue 0 and StepValue 0.5 that is 0.5. Otherwise the step is taken only
    ''' if the result stays within MaxValue, with no partial step: at 9.5 with StepValue 1 and
    ''' MaxValue 10 the value stays 9.5.
    ''' </summary>
    Private Sub upButton_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        If String.IsNullOrEmpty(Value) Then
            If MinValue >= 0 Then
                Value = MinValue + StepValue
            Else
                Value = 1
            End If
            Exit Sub
        End If
        If (Decimal.Parse(Value) + StepValue <= MaxValue) Then
            Value = Decimal.Parse(Value) + StepValue
        End If
    End Sub

    ''' <summary>
    ''' With no value it starts at MinValue, or at -1 when MinValue is negative. Otherwise it steps
    ''' down only if the result is still at least MinValue, so 0.3 with StepValue 0.5 and MinValue 0
    ''' stays 0.3.
    ''' </summary>
    Private Sub downButton_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        If String.IsNullOrEmpty(Value) Then
            If MinValue >= 0 Then
                Value = MinValue
            Else
                Value = -1
            End If
            Exit Sub
        End If
        If Decimal.Parse(Value) - StepValue >= MinValue Then
            Value = Decimal.Parse(Value) - StepValue
        End If
    End Sub

#End Region

    ''' <summary>
    ''' A lone "-" returns at once and leaves both Value and the box untouched. Empty text clears
    ''' Value, and "0" stores "0" without parsing.
    ''' </summary>
    Private Sub valueText_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        If Not String.IsNullOrEmpty(sender.Text) And sender.Text = "-" Then
            Exit Sub
        ElseIf String.IsNullOrEmpty(sender.Text) Then
            Value = ""
        ElseIf sender.Text = "0" Then
            Value = "0"
        Else
            Dim sSource As String = sender.Text.ToString
            ' Typed dots become the culture's decimal separator, so "2.5" parses as 2.5 even where
            ' the separator is a comma; a dot meant as a thousands separator is read as a decimal
            ' point as well.
            sSource = sSource.Replace(".", Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)

            Dim dValor As Decimal
            ' The TryParse result is not checked: text that fails to parse leaves dValor at 0,
            ' which is then range-checked like a typed zero.
            Decimal.TryParse(sSource, System.Globalization.NumberStyles.Float Or System.Globalization.NumberStyles.AllowThousands, System.Globalization.CultureInfo.CurrentCulture, dValor)

            If dValor < MinValue Then
                If bAvisoMargenes Then
                    Dim sTextoError As String = Cylarel.Midetec.Aplicacion.Resources.Strings.valor_fuera_de_margenes
                    sTextoError = sTextoError.Replace("{0}", MinValue.ToString)
                    sTextoError = sTextoError.Replace("{1}", MaxValue)
                    sTextoError = sTextoError.Replace("{2}", sNombreVariable)
                    ' The message's {0}, {1} and {2} are filled with MinValue, MaxValue and
                    ' sNombreVariable. OK replaces the entry with MinValue, and any other answer
                    ' stores the typed number as it is.
                    Select Case MsgBox(sTextoError, MsgBoxStyle.OkCancel)
                        Case MsgBoxResult.Ok
                            Value = MinValue
                        Case Else
                            Value = dValor
                            bAvisoMargenes = True
                    End Select
                End If
            ElseIf dValor > MaxValue Then
                If bAvisoMargenes Then
                    Dim sTextoError As String = Cylarel.Midetec.Aplicacion.Resources.Strings.valor_fuera_de_margenes
                    sTextoError = sTextoError.Replace("{0}", MinValue.ToString)
                    sTextoError = sTextoError.Replace("{1}", MaxValue)
                    sTextoError = sTextoError.Replace("{2}", sNombreVariable)
                    ' Same prompt for the upper bound; OK stores MaxValue.
                    Select Case MsgBox(sTextoError, MsgBoxStyle.OkCancel)
                        Case MsgBoxResult.Ok
                            Value = MaxValue
                        Case Else
                            Value = dValor
                            bAvisoMargenes = True
                    End Select
                End If
            Else
                Value = dValor
            End If
        End If


        ' Called directly as well because OnValueChanged does not run when Value ends up
        ' unchanged, and the box must still be rewritten from Value.
        UpdateTextBlock()
    End Sub

    Private Sub valueText_TextChanged(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
    End Sub


    ''' <summary>
    ''' Every branch writes Value with commas replaced by dots, so a comma-culture "2,5" is shown as
    ''' "2.5".
    ''' </summary>
    Private Sub UpdateTextBlock()
        If Value = "0" Or Value = "0.0" Or Value = "0,0" Or Value = "0.00" Or Value = "0,00" Or String.IsNullOrEmpty(Value) Then
            valueText.Text = Value.Replace(",", ".")
        Else
            valueText.Text = Value.Replace(",", ".")
        End If

    End Sub
End Class

End Namespace
