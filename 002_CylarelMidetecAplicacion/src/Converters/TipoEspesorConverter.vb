' Maps a one-letter code to a resource abbreviation in parentheses: "F" to
' precalibrado_digital_abr, "B" to borde_especial_abr, and any other code to empty text.
Imports System.Globalization
Imports System.Windows.Data

Namespace Converters
Public Class TipoEspesorConverter
    Implements IValueConverter

    Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
        Dim tipoIncremento As String = ""

        ' Late-bound comparison treats Nothing as empty text, so Nothing falls through to the
        ' empty result like any unknown code.
        If value = "F" Then
            tipoIncremento = "(" + Resources.Strings.precalibrado_digital_abr + ")"
        ElseIf value = "B" Then
            tipoIncremento = "(" + Resources.Strings.borde_especial_abr + ")"
        End If

        Return tipoIncremento
    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        Throw New NotImplementedException()
    End Function
End Class
End Namespace
