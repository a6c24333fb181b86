' Looks up a display name for a bound code with OfertaDAO.getLenteNameByJer, returning empty text
' for an empty code or when the lookup throws.
Imports System.Globalization
Imports System.Windows.Data

Namespace Converters
Public Class JergaToDescConverter
    Implements IValueConverter

    Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
        ' This check comes first, so unset fields never reach the data layer.
        If String.IsNullOrEmpty(value) Then
            Return ""
        End If

        Try
            ' Runs on every binding update, one lookup per conversion, and returns its result
            ' unchanged.
            Return DAO.OfertaDAO.getLenteNameByJer(value)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        Throw New NotImplementedException()
    End Function
End Class
End Namespace
