' Shows the hour of a bound time string as two digits followed by "h", or empty text when the hour
' is 00.
Imports System.Globalization
Imports System.Windows.Data
Imports System.Threading

Namespace Converters
Public Class StringToHourConverter
    Implements System.Windows.Data.IValueConverter

    Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
        ' The result of String_a_Hora is formatted with the full date-time pattern and then
        ' implicitly parsed back into a Date, which relies on that same culture.
        Dim hora As Date = Modulos.Utilidades.String_a_Hora(value).ToString(Thread.CurrentThread.CurrentCulture.DateTimeFormat.FullDateTimePattern)
        Dim resultado = Format(hora, "HH")

        ' So 09:30 shows "09h" while 00:45 shows nothing.
        If resultado = "00" Then
            resultado = ""
        End If

        Return IIf(String.IsNullOrEmpty(resultado), "", resultado + "h")
    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        Throw New NotImplementedException()
    End Function
End Class
End Namespace
