' Inverts a bound Boolean in both directions with Not, so a two-way binding stores the opposite of
' what the target shows. A True source gives False on the target, and a False target writes True
' back.
Imports System.Globalization
Imports System.Windows.Data

Namespace Converters

Public Class BoolToOppositeBoolConverter
    Implements IValueConverter

    Public Function Convert(ByVal value As Object, _
                            ByVal targetType As System.Type, _
                            ByVal parameter As Object, _
                            ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
        Return Not value
    End Function

    Public Function ConvertBack(ByVal value As Object, _
                                ByVal targetType As System.Type, _
                                ByVal parameter As Object, _
                                ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        Return Not value
    End Function
End Class

End Namespace
