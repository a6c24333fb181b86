' Passes a bound value through unchanged, except that empty or null text becomes Nothing instead
' of an empty string.
Imports System.Globalization
Imports System.Windows.Data

Namespace Converters
Public Class UriConverter
    Implements IValueConverter

    Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
        ' The Object is implicitly converted to String only for this test; any value that passes
        ' is returned with its original type.
        If String.IsNullOrEmpty(value) Then
            Return Nothing
        End If

        Return value
    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        Throw New NotImplementedException()
    End Function
End Class
End Namespace
