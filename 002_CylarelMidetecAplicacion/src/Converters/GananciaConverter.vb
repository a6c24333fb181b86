' Shows how far the second bound price is below the first, as a whole-number percentage of the
' first, or empty text when it can't be worked out.
Imports System.Globalization
Imports Cylarel.Midetec.Extensions

Namespace Converters
Public Class GananciaConverter
    Implements System.Windows.Data.IMultiValueConverter

    Public Function Convert(ByVal values() As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IMultiValueConverter.Convert
        Dim valor As String = ""

        Try

            Dim valor1 As String = values(0)
            Dim valor2 As String = values(1)

            Dim precio1 As Double = valor1.ToDouble()
            Dim precio2 As Double = valor2.ToDouble()

            ' With 100 and 75: (25 * 100) / 100 = 25, shown as "25%"; Math.Round rounds halves to
            ' even, so 12.5 shows as "12%".
            Dim resultado As Double = ((precio1 - precio2) * 100) / precio1
            If precio1 <> 0 Then valor = Math.Round(resultado, 0) & "%"

        Catch ex As Exception

        End Try
        Return valor
    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetTypes() As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object() Implements System.Windows.Data.IMultiValueConverter.ConvertBack
        Throw New NotImplementedException()
    End Function
End Class
End Namespace
