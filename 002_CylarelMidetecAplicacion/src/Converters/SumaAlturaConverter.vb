' Adds three bound numeric strings: the second, plus half the third, plus the first. Returns the
' sum as text, or empty text on any failure.
Imports System.Globalization
Imports Cylarel.Midetec.Extensions

Namespace Converters
Public Class SumaAlturaConverter
    Implements System.Windows.Data.IMultiValueConverter

    Public Function Convert(ByVal values() As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IMultiValueConverter.Convert
        Dim sumaAltura As String = ""

        Try

            ' DirectCast needs real strings; an unset or non-string value throws and the empty
            ' Catch leaves the result empty.
            Dim laserizador As Double = DirectCast(values(0), String).ToDouble()
            Dim AlturaMontaje As Double = DirectCast(values(1), String).ToDouble()
            Dim Dp As Double = DirectCast(values(2), String).ToDouble()

            ' Only the third value is halved: "2", "20", "64" give 20 + 32 + 2 = 54.
            Dp = Dp / 2

            ' The Double is turned into text by implicit conversion, which uses the current
            ' culture's decimal separator.
            sumaAltura = AlturaMontaje + Dp + laserizador

        Catch ex As Exception

        End Try

        Return sumaAltura
    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetTypes() As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object() Implements System.Windows.Data.IMultiValueConverter.ConvertBack
        Throw New NotImplementedException()
    End Function
End Class
End Namespace
