' Joins two bound values with +, giving an empty string when the second one is "0". Two strings
' concatenate, so "R" and "5" give "R5". Fewer than two values makes the index throw, and it works
' one way only.
Imports System.Globalization
Imports System.Windows.Data

Namespace Converters

Public Class CilindroConverter
    Implements IMultiValueConverter

    Function Convert(ByVal values() As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IMultiValueConverter.Convert
        If values(1) = "0" Then
            'sumamos 0
            Return ""
        Else
            Return values(0) + values(1)
        End If
    End Function

    Function ConvertBack(ByVal value As Object, ByVal targetTypes() As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object() Implements System.Windows.Data.IMultiValueConverter.ConvertBack
        Throw New NotImplementedException()
    End Function
End Class

End Namespace
