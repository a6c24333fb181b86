' Drops leading zeros from whole-number text by converting it to a number and back, and returns
' other text as given.
Imports System.Globalization
Imports System.Windows.Data

Namespace Converters
Public Class TrimLeftZerosConverter
    Implements IValueConverter

    Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
        Dim resultado As String = ""

        If Not String.IsNullOrEmpty(value) Then
            Dim num As Integer = 0

            Try
                ' CInt is the test: text it can't convert, or that overflows Integer, goes to the
                ' Catch and is returned unchanged.
                num = CInt(value)
                ' The Decimal is stored back as text, so "0042" becomes "42".
                resultado = CDec(value)
            Catch ex As Exception
                resultado = value
            End Try
        End If

        Return resultado
    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        Throw New NotImplementedException()
    End Function
End Class
End Namespace
