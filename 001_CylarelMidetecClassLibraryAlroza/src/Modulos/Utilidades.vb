Namespace Modulos
''' <summary>
''' SAP date conversions the library's entities use. Friend, so that it does not clash with the
''' application's own Modulos.Utilidades in files that import both namespaces.
''' </summary>
Friend Module Utilidades

    ''' <summary>
    ''' Recibe una Fecha de tipo Date y la transforma en un string con el formato AnnoMesDia
    ''' </summary>
    Public Function Fecha_a_String(ByVal Fecha As Date) As String
        If IsDate(Fecha) Then
            Fecha_a_String = Fecha.ToString("yyyyMMdd")
        Else
            Fecha_a_String = ""
        End If
    End Function

    ''' <summary>
    ''' Reads yyyyMMdd. Empty text gives Nothing (Date.MinValue); text shorter than eight
    ''' characters throws.
    ''' </summary>
    Public Function String_a_Fecha(ByVal sFecha As String) As Date
        If Not String.IsNullOrEmpty(sFecha) Then
            String_a_Fecha = Date.Parse(
                                        sFecha.Substring(6, 2) & "/" &
                                        sFecha.Substring(4, 2) & "/" &
                                        sFecha.Substring(0, 4), New System.Globalization.CultureInfo("en-GB", False))
        Else
            String_a_Fecha = Nothing
        End If
    End Function

End Module
End Namespace
