' Builds the list of coloration options, as id and description pairs, for a lens offer, filtered
' by the focus material of each eye, the photochromic value and optionally a stock restriction.
' When the model locator marks the offer as cloud based, the list comes from a web service;
' otherwise it is queried from the client's database through the entity context. Both paths read
' the current client and, for the service, its sales area from the shared model locator.
Imports System.Data.Objects.SqlClient
Imports System.Data.Objects
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.ClassLibraryAlroza
Imports Cylarel.Midetec.Aplicacion.Model

Namespace DAO

    Partial Public Class OfertaDAO


        Public Shared Function getColoracionList(ByVal focoMaterialOD As String, ByVal focoMaterialOI As String, ByVal fotocromatico As String, ByVal soloStock As String) As List(Of ClassLibraryAlroza.EntidadesAlroza.ValuePair)

            If (ModelLocator.GetInstance().OfertaEnCloud) Then
                Dim codCliente As String = ModelLocator.GetInstance().Cliente.CLIENTE
                Dim result As List(Of ClassLibraryAlroza.EntidadesAlroza.ValuePair) = New List(Of ClassLibraryAlroza.EntidadesAlroza.ValuePair)

                Dim service As New ValriRia.Service1()
                ' The service receives the sales area fields alongside the filters and does the
                ' filtering itself; only its id and name are copied into local value pairs.
                Dim vp As ValriRia.ValuePair() = service.getColoracionList(focoMaterialOD, focoMaterialOI, fotocromatico, soloStock, ModelLocator.GetInstance().AreaVenta.CLIENTE, ModelLocator.GetInstance().AreaVenta.ORG_VENTA, ModelLocator.GetInstance().AreaVenta.CANAL_DIST, ModelLocator.GetInstance().AreaVenta.SECTOR)
                For Each v As ValriRia.ValuePair In vp

                    result.Add(New ClassLibraryAlroza.EntidadesAlroza.ValuePair(v.id, v.name))

                Next
                Return result

            End If


            Using dao As New ZenveNiaEntities(BaseDaoManager.formatConectionString(ModelLocator.GetInstance().Cliente.CLIENTE))

                Dim lista As New List(Of ClassLibraryAlroza.EntidadesAlroza.ValuePair)

                Try

                    Dim query As IQueryable

                    ' Only emptiness is tested, so any non-empty soloStock, whatever its text,
                    ' restricts lenses to SERVICIO "P" or "PL".
                    If Not String.IsNullOrEmpty(soloStock) Then

                        Dim queryStock = From l In dao.OFT_CLAVES Join lente In dao.OFT_LENTRA On l.CARACTERISTICA Equals lente.COLORACION
                                Where (l.CLASE_CARACT.Contains(COLORACION)) _
                            And (lente.SERVICIO.Equals("P") Or lente.SERVICIO.Equals("PL")) _
                            And ((String.IsNullOrEmpty(focoMaterialOD) Or lente.FOCO_MATERIAL = focoMaterialOD) Or (String.IsNullOrEmpty(focoMaterialOI) Or lente.FOCO_MATERIAL = focoMaterialOI)) _
                            And (String.IsNullOrEmpty(fotocromatico) Or lente.FOTOCROMICO = fotocromatico)
                                Select l.ORDEN, l.CARACTERISTICA, l.DESC_CARACT
                                Distinct

                        query = From l In queryStock Order By l.ORDEN Select l

                    Else

                        Dim queryTodos = From l In dao.OFT_CLAVES Join lente In dao.OFT_LENTRA On l.CARACTERISTICA Equals lente.COLORACION
                                Where (l.CLASE_CARACT.Contains(COLORACION)) _
                            And ((String.IsNullOrEmpty(focoMaterialOD) Or lente.FOCO_MATERIAL = focoMaterialOD) Or (String.IsNullOrEmpty(focoMaterialOI) Or lente.FOCO_MATERIAL = focoMaterialOI)) _
                            And (String.IsNullOrEmpty(fotocromatico) Or lente.FOTOCROMICO = fotocromatico)
                                Select l.ORDEN, l.CARACTERISTICA, l.DESC_CARACT
                                Distinct

                        query = From l In queryTodos Order By l.ORDEN Select l

                    End If
                    Dim i As Integer = 0

                    For Each v In query
                        i += 1

                        lista.Add(New ClassLibraryAlroza.EntidadesAlroza.ValuePair(v.CARACTERISTICA, v.DESC_CARACT))

                    Next

                Catch ex As Exception
                    LogAlroza.EscribirEventLog(ex.ToString(), "getColoracionList")
                End Try

                Return lista

            End Using

        End Function


    End Class

End Namespace
