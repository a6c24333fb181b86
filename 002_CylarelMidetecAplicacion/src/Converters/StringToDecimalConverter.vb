' Parses a bound numeric string into a Decimal, accepting "." as the decimal mark in any culture.
' ConvertBack writes the value back as text in the current culture.
Imports System.Globalization
Imports System.Windows.Data
Imports System.Threading

Namespace Converters
Public Class StringToDecimalConverter
    Implements System.Windows.Data.IValueConverter

    Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert

        If String.IsNullOrEmpty(value) Then
            ' Empty or null text yields Integer 0, not a Decimal.
            Return 0
        End If

        ' In a comma culture "12.5" becomes "12,5" before Decimal.Parse; text that still won't
        ' parse throws to the caller.
        Return Decimal.Parse(value.ToString().Replace(".", Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator))
    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        ' ConvertBack formats the value as text in the current culture.
        Return String.Format(Thread.CurrentThread.CurrentCulture, "{0}", value)
    End Function
End Class
End Namespace
