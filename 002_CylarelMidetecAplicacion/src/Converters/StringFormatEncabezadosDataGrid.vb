Imports System.Globalization
Imports System.Windows.Data

Namespace Converters
''' <summary>
''' Formats a DataGrid header text with the ConverterParameter as a composite format, for
''' example parameter "{0}:" turns "Pedido" into "Pedido:". Without a parameter the text is shown
''' as it is, and Nothing gives "".
''' </summary>
Public Class StringFormatEncabezadosDataGrid
    Implements IValueConverter

    Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
        If String.IsNullOrEmpty(parameter) Then
            Return "" & value
        End If
        Return String.Format(culture, parameter.ToString, value)
    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        Throw New NotImplementedException()
    End Function
End Class
End Namespace
