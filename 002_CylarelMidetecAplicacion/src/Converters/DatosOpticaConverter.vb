' Builds one display label from the first five bound values, joining only those that are strings:
' the first three with spaces, the fourth after " - " and the fifth after a space.
Imports System.Globalization
Imports System.Windows.Data

Namespace Converters
Public Class DatosOpticaConverter
    Implements IMultiValueConverter

    Public Function Convert(ByVal values() As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IMultiValueConverter.Convert
        ' Starts empty, so if none of the five values is a string, for example while bindings are
        ' unset, the label stays empty.
        Dim etiquetaLente As String = ""

        'Tipo de Producto
        If TypeOf (values(0)) Is String Then
            etiquetaLente = values(0)
        End If
        'Marca
        If TypeOf (values(1)) Is String Then
            etiquetaLente += " " & values(1)
        End If
        'Nombre
        If TypeOf (values(2)) Is String Then
            etiquetaLente += " " & values(2)
        End If
        'DPP
        If TypeOf (values(3)) Is String Then
            ' With "A", "B", "C", "D", "E" the result is "A B C - D E"; if the first value isn't a
            ' string, the next part keeps its leading separator.
            etiquetaLente += " - " & values(3)
        End If
        'Horas
        If TypeOf (values(4)) Is String Then
            etiquetaLente += " " & values(4)
        End If

        Return etiquetaLente
    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetTypes() As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object() Implements System.Windows.Data.IMultiValueConverter.ConvertBack
        Throw New NotImplementedException()
    End Function
End Class
End Namespace
