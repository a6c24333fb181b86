Imports System.Globalization
Imports System.Windows.Data
Imports System.Windows

Namespace Converters

''' <summary>
''' WPF binding converter whose two directions share one transform: append a colon to the value's
''' text.
''' </summary>
Public Class AfegeixDosPuntsConverter
    Implements IValueConverter

    ''' <summary>
    ''' Appends a colon, so "Nombre" becomes "Nombre:"; null or empty gives ":" alone.
    ''' </summary>
    Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert

        If String.IsNullOrEmpty(value) Then
            Return ":"
        Else
            ' Non-empty values go through ToString, so a number 5 gives "5:".
            Return value.ToString & ":"
        End If
    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        ' Going back applies the same append, so "Nombre:" edited in the target returns to the
        ' source as "Nombre::".
        Return Convert(value, targetType, parameter, culture)
    End Function
End Class

End Namespace
