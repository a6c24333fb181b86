' Turns a bound address or host text into its host name through DNS, giving empty text for empty
' input or any lookup failure.
Imports System.Globalization
Imports System.Net
Imports System.Windows.Data

Namespace Converters
Public Class IPConverter
    Implements IValueConverter

    Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
        If String.IsNullOrEmpty(value) Then
            Return ""
        End If

        Try
            ' GetHostEntry blocks until resolution ends, on whatever thread updates the binding;
            ' the host name is trimmed before it is returned.
            Return Dns.GetHostEntry(value).HostName.Trim()
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        Throw New NotImplementedException()
    End Function
End Class
End Namespace
