' Returns True when the first bound value is a string and at least one of values 0, 1 and 3 is
' non-empty text; otherwise it returns False.
Imports System.Globalization
Imports System.Windows.Data

Namespace Converters
Public Class HabilitarBloqueDatosOjo
    Implements IMultiValueConverter

    Public Function Convert(ByVal values() As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IMultiValueConverter.Convert
        Dim habilitado As Boolean = False

        ' A non-string first value gives False even when the other values hold text.
        If (TypeOf (values(0)) Is String) Then
            ' Or evaluates all three tests; values(2) plays no part, and at least four values must
            ' be bound.
            If (Not String.IsNullOrEmpty(values(0))) Or
               Not String.IsNullOrEmpty(values(1)) Or
           Not String.IsNullOrEmpty(values(3)) Then
                habilitado = True
            End If

        End If
        Return habilitado
    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetTypes() As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object() Implements System.Windows.Data.IMultiValueConverter.ConvertBack
        Throw New NotImplementedException()
    End Function
End Class
End Namespace
