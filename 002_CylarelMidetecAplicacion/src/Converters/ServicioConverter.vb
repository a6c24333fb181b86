' Turns a service code into its localized label: "01" gives Resources.Strings.stock, "02" gives
' laboratorio, and any other, empty or null value gives empty text.
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Windows.Data

Namespace Converters
Public Class ServicioConverter
    Implements IValueConverter

    Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
        If String.IsNullOrEmpty(value) Then
            Return ""
        End If

        Try
            ' The Object is compared late-bound, so text must match exactly: "1" or " 01" fall to
            ' Case Else and show nothing.
            Select Case value
                Case "01"
                    Return Resources.Strings.stock
                Case "02"
                    Return Resources.Strings.laboratorio
                Case Else
                    Return ""
            End Select
        Catch ex As Exception
            ' The Catch covers failures in the comparison or the resource lookup.
            Return ""
        End Try

    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        Throw New NotImplementedException()
    End Function
End Class
End Namespace
