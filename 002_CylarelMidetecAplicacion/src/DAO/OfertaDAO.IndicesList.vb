' Builds the list of refraction indices offered for a lens selection, as id/name pairs. When the
' offer is in the cloud, the filters plus the sales area's organization, channel and sector go to
' the ValriRia web service, and its pairs are copied. Otherwise, the OFT_LENTRA table in the
' current client's database is queried directly.
Imports System.Windows.Controls
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Model

Namespace DAO
Partial Public Class OfertaDAO

    Public Shared Function getIndicesList(focoMaterial As String, fotocromatico As String, coloracion As String, stock As String) As List(Of ValuePair)
        If ModelLocator.GetInstance().OfertaEnCloud Then
            Dim clienteActual As String = ModelLocator.GetInstance.Cliente.CLIENTE
            Dim ListadoIndices As New List(Of ValuePair)

            Dim wsi As New ValriRia.Service1
            Dim startTime As DateTime = Now
            Dim resultado As DataSet = wsi.getTodaOfertaList(ModelLocator.GetInstance().AreaVenta.CLIENTE,
                                                             ModelLocator.GetInstance().AreaVenta.ORG_VENTA,
                                                             ModelLocator.GetInstance().AreaVenta.CANAL_DIST,
                                                             ModelLocator.GetInstance().AreaVenta.SECTOR)
            Dim endTime As DateTime = Now

            ' Each service pair is copied into the application's own ValuePair type, keeping its
            ' id and name.
            For Each vp As ValriRia.ValuePair In wsi.getIndicesList(focoMaterial, fotocromatico, coloracion, stock, ModelLocator.GetInstance().AreaVenta.ORG_VENTA, ModelLocator.GetInstance().AreaVenta.CANAL_DIST, ModelLocator.GetInstance().AreaVenta.SECTOR)
                ListadoIndices.Add(New ValuePair(vp.id, vp.name))
            Next
            Return ListadoIndices
        Else
            ' The context uses the connection string built for the current client and is disposed
            ' when the Using block ends.
            Using ctx As New ZenveNiaEntities(BaseDaoManager.formatConectionString(ModelLocator.GetInstance().Cliente.CLIENTE))
                Dim obList As New List(Of ValuePair)
                Dim consult As IQueryable(Of String)
                Try
                    ' With no foco material the query is skipped, so an empty list is returned.
                    If Not String.IsNullOrEmpty(focoMaterial) Then ''Se selecciono foco material
                        ' Any non-empty stock value only adds the service filter for "P" or "PL";
                        ' the stock text itself is never compared.
                        If Not String.IsNullOrEmpty(stock) Then ''Se selecciono stock en la oferta
                            ' An empty fotocromatico or coloracion turns that filter off:
                            ' coloracion "" matches every colour, while fotocromatico "S" keeps
                            ' only rows holding "S".
                            consult = (From indice In ctx.OFT_LENTRA Where (indice.FOCO_MATERIAL = focoMaterial Or String.IsNullOrEmpty(focoMaterial)) _
                                            And (indice.FOTOCROMICO = fotocromatico Or String.IsNullOrEmpty(fotocromatico)) _
                                            And (indice.SERVICIO.Equals("P") Or indice.SERVICIO.Equals("PL")) _
                                            And (indice.COLORACION = coloracion Or String.IsNullOrEmpty(coloracion)) Select indice.IND_REFR).Distinct()
                        Else
                            consult = (From indice In ctx.OFT_LENTRA Where (indice.FOCO_MATERIAL = focoMaterial Or String.IsNullOrEmpty(focoMaterial)) _
                                            And (indice.FOTOCROMICO = fotocromatico Or String.IsNullOrEmpty(fotocromatico)) _
                                            And (indice.COLORACION = coloracion Or String.IsNullOrEmpty(coloracion)) Select indice.IND_REFR).Distinct()
                        End If

                        For Each indice As String In consult.ToList
                            ' Each index string serves as both the id and the name of its pair.
                            If Not obList.Contains(New ValuePair(indice, indice)) Then obList.Add(New ValuePair(indice, indice))
                        Next
                    End If
                Catch ex As Exception
                    ' A failing query is logged rather than raised, so the caller gets whatever
                    ' was collected, possibly an empty list.
                    LogAlroza.EscribirEventLog(ex.ToString, "getIndicesList")
                End Try

                Return obList
            End Using
        End If
    End Function

End Class
End Namespace
