' Converts between flag text and Booleans using a "true;false" pair from the converter parameter,
' or "S" and "N" when none is given. Strings become Booleans and Booleans become the matching pair
' text. ConvertBack runs the same code, so the value's type picks the direction.
Imports System.Globalization
Imports System.Windows.Data
Imports System.Windows.Media.Animation

Namespace Converters
Public Class GenericCharToBoolConverter
    Implements System.Windows.Data.IValueConverter

    Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
        Dim chars() As String

        If String.IsNullOrEmpty(parameter) Then
            chars = "S;N".Split(";")
        Else
            chars = parameter.ToString().Split(";")
        End If

        ' A parameter without ";", such as "X", gives the pair "X" and "", so False maps to empty
        ' text.
        If chars.Length = 1 Then
            Array.Resize(chars, 2)
            chars(1) = ""
        End If

        ' Without a parameter, a string is True only when it equals the true text. With one, it is
        ' False only when it equals the false text, so parameter "S;N" with value "X" gives True.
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
                ' Other types, Nothing included, give False here but True in the parameter branch.
                Return False
            End If
        Else
            If TypeOf (value) Is String Then
                If value = chars(1) Then
                    Return False
                Else
                    Return True
                End If
            ElseIf TypeOf (value) Is Boolean Then
                If value = False Then
                    Return chars(1)
                Else
                    Return chars(0)
                End If
            Else
                Return True
            End If
        End If

    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        ' A Boolean coming back from the target takes the Boolean branch and returns the matching
        ' pair text.
        Return Convert(value, targetType, parameter, culture)
    End Function
End Class
End Namespace
