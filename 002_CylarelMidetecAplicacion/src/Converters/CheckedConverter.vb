' Lets several toggles, such as radio buttons, share one source property: each passes its own
' option as the parameter and is checked when the value equals it. Unchecking returns
' Binding.DoNothing, so only the toggle being checked writes its parameter back.
Imports System.Globalization
Imports System.Windows.Data

Namespace Converters

Public Class CheckedConverter
    Implements IValueConverter


    Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert

        Dim IsChecked As Boolean = False

        If TypeOf value Is String And TypeOf parameter Is String Then
            If value.Equals(parameter) Then
                IsChecked = True
            End If
        ElseIf TypeOf value Is Boolean And TypeOf parameter Is Boolean Then
            If value = parameter Then
                IsChecked = True
            End If
        ElseIf TypeOf value Is Integer Then
            ' Compared with VB's late-bound =, so an Integer value 2 equals the XAML text
            ' parameter "2".
            If value = parameter Then
                IsChecked = True
            End If
        ElseIf String.IsNullOrEmpty(parameter) And String.IsNullOrEmpty(value) Then
            IsChecked = True
        End If

        Return IsChecked
    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        If TypeOf value Is Boolean AndAlso CBool(value) Then
            Return parameter
        End If
        Return Binding.DoNothing
    End Function

End Class

End Namespace
