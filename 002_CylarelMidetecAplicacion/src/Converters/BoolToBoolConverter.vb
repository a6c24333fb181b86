' Combines several bound values into one Boolean that is True only when none of them equals False,
' acting as a logical AND for multi-bindings. It works one way only.
Imports System.Globalization
Imports System.Windows.Data

Namespace Converters

Public Class BoolToBoolConverter
    Implements IMultiValueConverter

    Public Function Convert(ByVal values() As Object, _
                            ByVal targetType As System.Type, _
                            ByVal parameter As Object, _
                            ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IMultiValueConverter.Convert
        ' Starting at True makes an empty values array give True; the loop checks every value, so
        ' True, True, False gives False.
        Dim bComu As Boolean = True
        For Each o In values
            If o = False Then
                bComu = False
            End If
        Next
        Return bComu
    End Function

    Public Function ConvertBack(ByVal value As Object, _
                                ByVal targetTypes() As System.Type, _
                                ByVal parameter As Object, _
                                ByVal culture As System.Globalization.CultureInfo) As Object() Implements System.Windows.Data.IMultiValueConverter.ConvertBack
        Throw New NotImplementedException
    End Function
End Class

End Namespace
