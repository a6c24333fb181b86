' Formats a Date for display, choosing the form from a result value passed as the parameter. It
' gives an empty string for empty input, placeholder dates, midnight times or any exception. With
' result.other it instead parses text in day/month/year order and shows it in the culture's short
' date format. It works one way only.
Imports System.Globalization
Imports System.Windows.Data
Imports Cylarel.Midetec.Aplicacion.Modulos

Namespace Converters

Public Class DateToStringConverter
    Implements IValueConverter

    ''' <summary>
    ''' The parameter is compared to these numbers with =, so a XAML text parameter such as "3"
    ''' selects Day_time; 2 matches none of them and leaves the result empty.
    ''' </summary>
    Public Enum result
        Days = 0
        Time = 1
        Day_time = 3
        other = 4
    End Enum


    Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
        Dim resul As String = ""
        Dim retorno As Object = ""

        Try
            If String.IsNullOrEmpty(value) Then
                retorno = ""
            Else
                Dim nueva_fecha As Date
                If parameter = result.other Then
                    ' In the pattern, / stands for the current culture's date separator, and d and
                    ' M take one or two digits. Text that does not match throws, and the Catch
                    ' turns that into "".
                    nueva_fecha = Date.ParseExact(value, "d/M/yyyy", Nothing)
                    resul = nueva_fecha.ToString(Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern)
                Else
                    ' Values that cannot convert to Date throw and end as "" through the Catch.
                    nueva_fecha = value

                    If parameter = result.Days Then
                        resul = nueva_fecha.ToString(Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern)
                        ' Dates whose Fecha_a_String text sorts below FECHA_LIMITE_STRING are
                        ' shown blank instead of formatted.
                        If Fecha_a_String(nueva_fecha) < FECHA_LIMITE_STRING Then
                            retorno = ""
                            Return retorno
                        End If
                    ElseIf parameter = result.Time Then
                        resul = nueva_fecha.ToString(Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortTimePattern)
                        ' Any time at hour 0 and minute 0 is blank, whatever its seconds.
                        If nueva_fecha.Hour = 0 And nueva_fecha.Minute = 0 Then
                            retorno = ""
                            Return retorno
                        End If
                    ElseIf parameter = result.Day_time Then
                        ' The date and the time are joined with " - ".
                        resul = nueva_fecha.ToString(Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern) & " - " & nueva_fecha.ToString(Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortTimePattern)
                        If Fecha_a_String(nueva_fecha) < FECHA_LIMITE_STRING Then
                            retorno = ""
                            Return retorno
                        End If
                    End If
                End If


                retorno = resul
            End If
        Catch ex As Exception

        End Try
        Return retorno
    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        Throw New NotImplementedException
    End Function
End Class

End Namespace
