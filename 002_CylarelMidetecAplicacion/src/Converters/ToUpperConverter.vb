' Upper-cases a bound value for display; writing back throws.
Imports System.Globalization
Imports System.Windows.Data

Namespace Converters
Public Class ToUpperConverter
    Implements IValueConverter

    Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
        ' value is Object, so ToUpper is bound at run time: Nothing throws NullReferenceException,
        ' and a type without ToUpper throws MissingMemberException.
        Return value.ToUpper()
    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        Throw New NotImplementedException()
    End Function
End Class
End Namespace
