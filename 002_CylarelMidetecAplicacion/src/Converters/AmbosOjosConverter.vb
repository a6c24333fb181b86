Imports System.Globalization
Imports System.Windows.Data

Namespace Converters

''' <summary>
''' Binds one control to the same field of both eyes: it shows the first eye's value and writes
''' the control's value into each eye, through Conversor when there is one.
''' </summary>
Public Class AmbosOjosConverter
    Implements IMultiValueConverter

    Public Property Conversor As IValueConverter

    Public Function Convert(ByVal values() As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As CultureInfo) As Object Implements IMultiValueConverter.Convert
        If Conversor Is Nothing Then Return values(0)
        Return Conversor.Convert(values(0), targetType, parameter, culture)
    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetTypes() As System.Type, ByVal parameter As Object, ByVal culture As CultureInfo) As Object() Implements IMultiValueConverter.ConvertBack
        If Conversor IsNot Nothing Then value = Conversor.ConvertBack(value, targetTypes(0), parameter, culture)
        Return targetTypes.Select(Function(t) value).ToArray()
    End Function
End Class

End Namespace
