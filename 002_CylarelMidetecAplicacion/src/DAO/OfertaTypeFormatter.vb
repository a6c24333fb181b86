Namespace Formatters
    ''' <summary>
    ''' Turns an offer value as the ERP stores it ("-4.00", "4.00-", "4,00", "") into text that
    ''' Double.Parse reads under the current culture.
    ''' </summary>
    Public Class OfertaTypeFormatter

        Public Shared Function FormatNow(ByVal valor As String) As String
            If String.IsNullOrEmpty(valor) OrElse valor.Trim() = "" Then
                Return "0"
            End If
            Dim sValor As String = valor.Trim()
            ' The ERP writes the sign of a negative amount after the digits.
            If sValor.EndsWith("-") Then
                sValor = "-" & sValor.Substring(0, sValor.Length - 1).Trim()
            End If
            Dim sSeparador As String = Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator
            Return sValor.Replace(",", sSeparador).Replace(".", sSeparador)
        End Function

    End Class
End Namespace
