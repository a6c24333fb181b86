' Converts between flag text and Booleans using a "true;false" pair from the converter parameter,
' or "S" and "N" by default. Unlike GenericCharToBoolConverter, a string is True only when it
' equals the true text in both branches. ConvertBack reuses Convert, so the value's type picks the
' direction.
Imports System.Globalization
Imports System.Windows.Data

Namespace Converters
Public Class GenericCharToBoolConverter2
    Implements System.Windows.Data.IValueConverter

    Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
        Dim chars() As String

        If String.IsNullOrEmpty(parameter) Then
            chars = "S;N".Split(";")
        Else
            chars = parameter.ToString().Split(";")
        End If

        ' A single entry, such as "X", pairs with empty text, so False converts to "".
        If chars.Length = 1 Then
            Array.Resize(chars, 2)
            chars(1) = ""
        End If

        If String.IsNullOrEmpty(parameter) Then
            If TypeOf (value) Is String Then
                If value = chars(0) Then
                    Return True
                Else
                    Return False
                End If
            ElseIf TypeOf (value) Is Boolean Then
                If value = False Then
                    Return chars(1)
                Else
                    Return chars(0)
                End If
            Else
                Return False
            End If
        Else
            If TypeOf (value) Is String Then
                ' Parameter "A;B" with value "C" gives False, as does "B"; only "A" gives True.
                If value = chars(0) Then
                    Return True
                Else
                    Return False
                End If
            ElseIf TypeOf (value) Is Boolean Then
                If value = False Then
                    Return chars(1)
                Else
                    Return chars(0)
                End If
            Else
                ' Other types, Nothing included, give True when a parameter is set but False
                ' without one.
                Return True
            End If
        End If

    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        Return Convert(value, targetType, parameter, culture)
    End Function
End Class
End Namespace
