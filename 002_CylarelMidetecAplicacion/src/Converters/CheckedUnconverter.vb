' Reports True only when value and parameter are both strings and they differ, the reverse of
' CheckedConverter's string case. Value "A" with parameter "B" gives True, while matching strings,
' Nothing or non-string input give False. It works one way only.
Imports System.Globalization
Imports System.Windows.Data

Namespace Converters

Public Class CheckedUnconverter
    Implements IValueConverter


    Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert

        Dim IsChecked As Boolean = False

        If TypeOf value Is String And TypeOf parameter Is String Then
            If value.Equals(parameter) Then
            Else
                IsChecked = True
            End If
        End If

        Return IsChecked
    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        Throw New NotImplementedException
    End Function

End Class

End Namespace
