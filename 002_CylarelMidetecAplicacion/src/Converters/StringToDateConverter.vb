' Shows a bound date string as a short date in the current thread's culture, after parsing it with
' Utilidades.String_a_Fecha.
Imports System.Globalization
Imports System.Windows.Data
Imports System.Threading

Namespace Converters
Public Class StringToDateConverter
    Implements System.Windows.Data.IValueConverter

    Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
        ' No check here: whatever String_a_Fecha returns for empty or malformed text is formatted
        ' like any other date.
        Dim fecha As DateTime = Modulos.Utilidades.String_a_Fecha(value)

        ' Uses the thread culture, not the culture argument that the binding passes in.
        Return fecha.ToString(Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern)
    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        Throw New NotImplementedException()
    End Function
End Class
End Namespace
