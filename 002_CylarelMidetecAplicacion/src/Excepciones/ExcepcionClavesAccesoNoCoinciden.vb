' Exception whose ToString, in its Métodos region, returns only the error_claves_no_coinciden
' resource string.
Namespace Excepciones
    Public Class ExcepcionClavesAccesoNoCoinciden
        Inherits Exception

#Region " Métodos "

        Public Overrides Function ToString() As String
            Return Resources.Strings.error_claves_no_coinciden
        End Function

#End Region

    End Class
End Namespace
