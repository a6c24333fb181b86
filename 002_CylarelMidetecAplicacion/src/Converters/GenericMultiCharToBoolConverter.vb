' Tests whether a bound string or Integer equals any entry of a ";"-separated list in the
' converter parameter, returning True at the first match. Without a parameter the list is only
' "X", and just a string equal to it gives True.
Imports System.Globalization
Imports System.Windows.Data

Namespace Converters
Public Class GenericMultiCharToBoolConverter
    Implements System.Windows.Data.IValueConverter

    Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert

        Dim chars As Array
        Dim result As Object = False
        Dim valorTexto As String

        If String.IsNullOrEmpty(parameter) Then
            chars = "X".Split(";")
        Else
            chars = parameter.ToString().Split(";")
        End If

        If value Is Nothing Then
            valorTexto = ""
        End If

        If String.IsNullOrEmpty(parameter) Then
            If TypeOf (value) Is String Then
                If value = chars(0) Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return result
            End If
        Else
            ' Only strings and Integers are compared; any other value, Nothing included, gives
            ' True when a parameter is set.
            If TypeOf (value) Is String Or TypeOf (value) Is Integer Then

                For Each oItem In chars
                    ' Both sides are trimmed, then compared as text: list "01; 02" matches value "
                    ' 02", but Integer 2 becomes "2" and doesn't match "02".
                    If value.ToString().Trim() = oItem.ToString.Trim Then
                        result = True
                        Exit For
                    End If
                Next

                If result Then
                    Return result

                Else
                    Return result
                End If
            Else
                Return True
            End If
        End If


    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        ' A Boolean written back matches neither typed branch, so it yields True with a parameter
        ' and False without.
        Return Convert(value, targetType, parameter, culture)
    End Function
End Class
End Namespace
