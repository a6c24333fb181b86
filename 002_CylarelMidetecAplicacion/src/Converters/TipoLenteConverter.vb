' Maps a numeric type code to its localized label: 1 gives Resources.Strings.stock, 2 gives
' laboratorio, and other, empty or unconvertible input gives empty text.
Imports System.Globalization
Imports System.Windows.Data

Namespace Converters
Public Class TipoLenteConverter
    Implements IValueConverter

    Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
        If String.IsNullOrEmpty(value) Then
            Return ""
        End If

        Try
            ' CInt converts the value first, so padded text such as "01" or "002" reaches the same
            ' labels; text CInt can't convert throws and is caught below.
            If (CInt(value) = 1) Then
                Return Resources.Strings.stock
            ElseIf (CInt(value) = 2) Then
                Return Resources.Strings.laboratorio
            Else
                Return ""
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        Throw New NotImplementedException()
    End Function
End Class
End Namespace
