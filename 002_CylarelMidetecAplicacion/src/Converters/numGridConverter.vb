Imports System.Globalization
Imports System.Windows.Data

Namespace Converters
''' <summary>
''' Row header width that fits the line numbers of a grid: 8 points per digit of the number of
''' rows plus 12, for example 250 rows give 36. A value that is not a list counts as no rows, which
''' gives the width of one digit, 20.
''' </summary>
Public Class numGridConverter
    Implements IValueConverter

    Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
        Dim filas As Integer = 0
        If TypeOf value Is ICollection Then
            filas = DirectCast(value, ICollection).Count
        ElseIf TypeOf value Is IEnumerable AndAlso Not TypeOf value Is String Then
            For Each o As Object In DirectCast(value, IEnumerable)
                filas += 1
            Next
        End If
        Return CDbl(filas.ToString.Length * 8 + 12)
    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        Throw New NotImplementedException()
    End Function
End Class
End Namespace
