' Builds the list of focus-material id and description pairs for a lens offer, taking them either
' from a remote service or from the client's own database. A cloud flag on the shared model
' chooses the source. The remote path passes the client's sales area. The local path joins key
' records to lenses and filters on the addition value.
Imports Cylarel.Midetec.Aplicacion.BaseDaoManager
Imports Cylarel.Midetec.Aplicacion.Modulos.LogAlroza
Imports System.Data.Objects.SqlClient
Imports Cylarel.Midetec.Aplicacion.Formato
Imports Cylarel.Midetec.Aplicacion.Constantes
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports System.Data.Common
Imports System.Data.EntityClient
Imports System.Linq
Imports System.Data.Objects

Namespace DAO

    Partial Public Class OfertaDAO



#Region "Lentes"

#Region "Consultas"

        ''' <summary>
        ''' Gets the foco materiales list.
        ''' </summary>
        Public Shared Function getFocoMaterialesList(ByVal adicion As String) As List(Of ValuePair)
            If Model.ModelLocator.GetInstance.OfertaEnCloud Then
                Dim cliente As String = Midetec.Aplicacion.Model.ModelLocator.GetInstance().Cliente.CLIENTE
                Dim lista As New List(Of ValuePair)
                Dim valriRia As New ValriRia.Service1
                Dim valoresPosibles() As ValriRia.ValuePair
                ' The sales organization, distribution channel and sector of the current sales
                ' area go to the service alongside the unchanged addition value.
                valoresPosibles = valriRia.getFocoMaterialesList(adicion, Model.ModelLocator.GetInstance.AreaVenta.ORG_VENTA, Model.ModelLocator.GetInstance.AreaVenta.CANAL_DIST, Model.ModelLocator.GetInstance.AreaVenta.SECTOR)
                For Each item As ValriRia.ValuePair In valoresPosibles
                    lista.Add(New ValuePair(item.id, item.name))
                Next
                Return lista
            Else
                ' The connection string is built from the client code, and Using disposes the
                ' context even after Return.
                Using context As New ZenveNiaEntities(BaseDaoManager.formatConectionString(Model.ModelLocator.GetInstance.Cliente.CLIENTE))
                    Dim resultado As New List(Of ValuePair)
                    Try
                        Dim lista As IQueryable
                        ' An empty or "0" addition keeps characteristics starting with "M"; any
                        ' other value, such as "2.00", keeps those that don't.
                        If String.IsNullOrEmpty(adicion) Or adicion = "0" Then
                            ' The join keeps only characteristics used as FOCO_MATERIAL by some
                            ' lens; Distinct collapses repeats from several lenses before sorting
                            ' by ORDEN.
                            lista = From l In (From l As OFT_CLAVES In context.OFT_CLAVES
                                  Join lentes As OFT_LENTES In context.OFT_LENTES On l.CARACTERISTICA Equals lentes.FOCO_MATERIAL
                                  Where l.CLASE_CARACT.Contains(FOCO_MATERIAL) And l.CARACTERISTICA.StartsWith("M")
                                  Select New With {.CARACTERISTICA = l.CARACTERISTICA, .DESC_CARACT = l.DESC_CARACT, .ORDEN = l.ORDEN}).Distinct Order By l.ORDEN Select l
                        Else

                            lista = From l In (From l As OFT_CLAVES In context.OFT_CLAVES
                                      Join lentes As OFT_LENTES In context.OFT_LENTES On l.CARACTERISTICA Equals lentes.FOCO_MATERIAL
                                      Where l.CLASE_CARACT.Contains(FOCO_MATERIAL) And Not l.CARACTERISTICA.StartsWith("M")
                                      Select New With {.CARACTERISTICA = l.CARACTERISTICA, .DESC_CARACT = l.DESC_CARACT, .ORDEN = l.ORDEN}).Distinct Order By l.ORDEN Select l
                        End If
                        ' The query only runs when enumerated here, so database errors are caught
                        ' by the Try.
                        For Each item In lista
                            resultado.Add(New ValuePair(item.CARACTERISTICA, item.DESC_CARACT))
                        Next
                    Catch ex As Exception
                        ' The error is logged and not rethrown, so the caller gets the pairs
                        ' gathered so far, possibly none.
                        EscribirEventLog(ex.ToString & "|| getFocoMateriales", "")
                    End Try
                    Return resultado
                End Using
            End If

        End Function

#End Region

#End Region

    End Class

End Namespace
