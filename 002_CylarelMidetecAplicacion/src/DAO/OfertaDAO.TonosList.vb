' Returns the tones that can be offered for a colour and coloration as value pairs of tone code
' and description, read from the client's database. Tones are joined to their treatments,
' filtered, reduced to distinct rows, ordered by ORDEN, then copied into the list. The context is
' disposed only after the list is filled.
Imports Cylarel.Midetec.Aplicacion.DAO.BaseDaoManager
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports System.Data.Objects.SqlClient
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.Utiles

Namespace DAO
Partial Public Class OfertaDAO

    Public Shared Function getTonosList(ByVal Color As String, ByVal coloracion As String, ByVal soloStock As String) As List(Of ValuePair)
        Using clientCtx = New ZenveNiaEntities(formatConectionString(ModelLocator.GetInstance.Cliente.CLIENTE))
        Dim tonos = New List(Of ValuePair)

            Try
                Dim tonosOrdenados As IQueryable
                ' Only emptiness is tested, so any non-empty value, even "N", adds the SERVICIO
                ' filter for "P" or "PL".
                If Not String.IsNullOrEmpty(soloStock) Then
                    ' Distinct over the three projected columns collapses a tone matched by
                    ' several treatments into one row.
                    Dim consulta = From tono In clientCtx.OFT_CLAVES
                                   Join tratamiento In clientCtx.OFT_LENTRA
                        On tono.CARACTERISTICA Equals tratamiento.TONO
                    Where tratamiento.COLOR = Color _
                    And (tratamiento.SERVICIO.Equals("P") Or tratamiento.SERVICIO.Equals("PL")) _
                    And (tratamiento.COLORACION = coloracion)
                    Select tono.ORDEN, tono.CARACTERISTICA, tono.DESC_CARACT Distinct

                    tonosOrdenados = (From l In consulta Order By l.ORDEN Select l)
                Else
                    Dim consulta = From tono In clientCtx.OFT_CLAVES
                                   Join tratamiento In clientCtx.OFT_LENTRA
                        On tono.CARACTERISTICA Equals tratamiento.TONO
                    Where tratamiento.COLOR = Color _
                    And (tratamiento.COLORACION = coloracion)
                    Select tono.ORDEN, tono.CARACTERISTICA, tono.DESC_CARACT Distinct

                    tonosOrdenados = (From l In consulta Order By l.ORDEN Select l)
                End If

                Dim counter = 0
                ' The query is deferred and runs here, inside the Using, while the context is
                ' still open.
                For Each tonoOrden In tonosOrdenados
                    counter += 1
                    tonos.Add(New ValuePair(tonoOrden.CARACTERISTICA, tonoOrden.DESC_CARACT))
                Next
            Catch ex As Exception
                ' A failure is logged and the pairs added so far are returned, so callers get an
                ' empty or partial list instead of an exception.
                EscribirEventLog(ex.ToString, "getTonosList")
            End Try
            Return tonos
        End Using
    End Function

End Class
End Namespace
