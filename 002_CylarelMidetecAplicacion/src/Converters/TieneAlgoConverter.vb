Imports System.Globalization
Imports System.Windows.Data

Namespace Converters
''' <summary>
''' True when the value holds something: not Nothing and, for text, not blank. For example "A"
''' gives True, and "" or "   " give False.
''' </summary>
Public Class TieneAlgoConverter
    Implements IValueConverter

    Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
        If value Is Nothing OrElse value Is DBNull.Value Then Return False
        Return Not String.IsNullOrWhiteSpace(value.ToString)
    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        Throw New NotImplementedException()
    End Function
End Class
End Namespace
