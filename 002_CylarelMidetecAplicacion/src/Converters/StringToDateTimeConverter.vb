' Splits a bound timestamp text into a date part and a time part. The date is shown in the current
' short-date pattern and the time digits are joined by colons.
Imports System.Globalization
Imports System.Windows.Data
Imports System.Threading

Namespace Converters
Public Class StringToDateTimeConverter
    Implements System.Windows.Data.IValueConverter

    Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
        ' Mid is 1-based and tolerates short text: characters 1–8 are the date and 9–14 the time,
        ' so an eight-character value leaves horaStr empty and the output ends in " ::".
        Dim fechaStr As String = Mid(value.ToString(), 1, 8)
        Dim horaStr As String = Mid(value.ToString(), 9, 6)

        Dim fechaOutput As String = Modulos.Utilidades.String_a_Fecha(fechaStr).ToString(Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern)

        ' The time digits are copied two by two exactly as they appear, with no check that they
        ' form a valid time.
        Return fechaOutput + " " + Mid(horaStr, 1, 2) + ":" + Mid(horaStr, 3, 2) + ":" + Mid(horaStr, 5, 2)
    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        Throw New NotImplementedException()
    End Function
End Class
End Namespace
