Imports System.Globalization
Imports System.Windows.Data
Imports Cylarel.Midetec.Aplicacion.Modulos

Namespace Converters

''' <summary>
''' WPF binding converter that formats a date as day/month text, picking the format and blanking
''' rule by matching the binding parameter against the result values; empty input, any failure or a
''' blanked date yields an empty string.
''' </summary>
Public Class DateToStringShortConverter
    Implements IValueConverter

    ''' <summary>
    ''' Values are compared with the parameter; a parameter matching none of them, such as 2, leaves
    ''' resul empty, so the output is "".
    ''' </summary>
    Public Enum result
        Days = 0
        Time = 1
        Day_time = 3
        other = 4
    End Enum


    Public Function Convert(ByVal value As Object, _
              ByVal targetType As System.Type, _
              ByVal parameter As Object, _
              ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
        Dim resul As String = ""
        ' Starts as "" and is set to resul only after all parsing succeeds, so an exception caught
        ' below always yields "".
        Dim retorno As Object = ""

        Try
            If String.IsNullOrEmpty(value) Then
                retorno = ""
            Else
                Dim nueva_fecha As Date
                If parameter = result.other Then
                    ' other expects text with day and month without leading zeros and a four-digit
                    ' year; text in any other shape throws and ends as "".
                    nueva_fecha = Date.ParseExact(value, "d/M/yyyy", Nothing)
                    ' other gives the day and the abbreviated month name joined by "-", e.g.
                    ' "5-Mar" under an English culture.
                    resul = Format(nueva_fecha, "d-MMM")
                Else
                    ' The remaining modes take value as a Date directly; a value that can't be
                    ' converted throws and ends as "".
                    nueva_fecha = value

                    If parameter = result.Days Then
                        ' Days, Time and Day_time all give day/month with no year. Only the
                        ' blanking rule differs between them.
                        resul = Format(nueva_fecha, "d/M")
                        ' Same cutoff test as Day_time, so Days and Day_time give identical
                        ' output.
                        If Fecha_a_String(nueva_fecha) < FECHA_LIMITE_STRING Then
                            retorno = ""
                            Return retorno
                        End If
                    ElseIf parameter = result.Time Then
                        resul = Format(nueva_fecha, "d/M")
                        ' Time is blanked at exactly midnight.
                        If nueva_fecha.Hour = 0 And nueva_fecha.Minute = 0 Then
                            ' Seconds aren't checked, so 00:00:45 is blanked too; Time applies no
                            ' cutoff test.
                            retorno = ""
                            Return retorno
                        End If
                    ElseIf parameter = result.Day_time Then
                        resul = Format(nueva_fecha, "d/M")
                        ' Dates whose Fecha_a_String result compares below "20000101" as text are
                        ' blanked.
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
