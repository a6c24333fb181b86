Imports System.Globalization
Imports System.Windows.Data

Namespace Converters
''' <summary>
''' Shows a header text with its words in reverse order, for example "Pedido Fecha" becomes
''' "Fecha Pedido". The ConverterParameter is the separator, a space when none is given. Nothing
''' gives "".
''' </summary>
Public Class StringFormatInvertirEncabezadosLogin
    Implements IValueConverter

    Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
        Dim separador As String = " "
        If Not String.IsNullOrEmpty(parameter) Then separador = parameter.ToString
        Dim partes() As String = ("" & value).Split(New String() {separador}, StringSplitOptions.None)
        Array.Reverse(partes)
        Return String.Join(separador, partes)
    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        Throw New NotImplementedException()
    End Function
End Class
End Namespace
