' Builds the list of lens treatments (code and description pairs) that match a photochromic
' option, coloration, focus material and refractive index. When the offer runs in the cloud, the
' lookup goes to a remote service that also gets the sales-area fields. Otherwise it queries the
' client's own database through two joins, one per treatment slot, and merges the results.
Imports System.Data.Entity.Infrastructure
Imports System.Data.SqlClient
Imports System.Linq.Expressions
Imports System.Web.Services.Protocols
Imports Cylarel.Midetec.Aplicacion.BO
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports System.Data.Objects
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza


Namespace DAO
    Partial Public Class OfertaDAO

#Region "variables para apertura del codigo en factores"
#End Region

#Region "Metodos synpapas"
        Public Shared Function getTratamientosList(ByVal fotocromatico As String, ByVal coloracion As String, ByVal focoMaterial As String, ByVal indice As String) As List(Of ValuePair)
            Dim lista As List(Of ValuePair)
            ' The cloud branch returns early, so the local database is never opened in that mode.
            If ModelLocator.GetInstance().OfertaEnCloud Then
                Dim clienteId As String = ModelLocator.GetInstance().Cliente.CLIENTE
                lista = New List(Of ValuePair)
                Dim service As New ValriRia.Service1
                Dim arrTratamientos As ValriRia.ValuePair() = service.getTratamientosList(fotocromatico, coloracion, focoMaterial, indice, ModelLocator.GetInstance().AreaVenta.CLIENTE, ModelLocator.GetInstance().AreaVenta.ORG_VENTA, ModelLocator.GetInstance().AreaVenta.CANAL_DIST, ModelLocator.GetInstance().AreaVenta.SECTOR)
                ' Each service pair is copied into the local ValuePair type; an empty array yields
                ' an empty list.
                For Each par As ValriRia.ValuePair In arrTratamientos
                    lista.Add(New ValuePair(par.id, par.name))
                Next
                Return lista
            End If
            ' The connection string is derived from the current client code, so each client reads
            ' its own database.
            Using db As New ZenveNiaEntities(BaseDaoManager.formatConectionString(ModelLocator.GetInstance().Cliente.CLIENTE))
                lista = New List(Of ValuePair)
                Try

                    ' The query is deferred and only runs at ToList, which is inside the Try, so
                    ' database failures reach the Catch.
                    Dim consulta1 = From tratamientos In db.OFT_LENTRA
                                    Join claves In db.OFT_CLAVES
                                    On tratamientos.TRATAM1 Equals claves.CARACTERISTICA
                                    Where (claves.CLASE_CARACT.Equals(TRATAMIENTO) And tratamientos.FOTOCROMICO = fotocromatico And tratamientos.COLORACION = coloracion And tratamientos.FOCO_MATERIAL = focoMaterial And tratamientos.IND_REFR = indice)
                                    Select claves Distinct Order By claves.ORDEN

                    ' Joins on the second treatment column, so a treatment stored in either slot
                    ' is offered.
                    Dim consulta2 = From tratamientos In db.OFT_LENTRA
                                    Join claves In db.OFT_CLAVES
                                    On tratamientos.TRATAM2 Equals claves.CARACTERISTICA
                                    Where (claves.CLASE_CARACT = TRATAMIENTO And tratamientos.FOTOCROMICO = fotocromatico And tratamientos.COLORACION = coloracion And tratamientos.FOCO_MATERIAL = focoMaterial And tratamientos.IND_REFR = indice)
                                    Select claves Distinct Order By claves.ORDEN

                    For Each clave In consulta1.ToList
                        lista.Add(New ValuePair(clave.CARACTERISTICA, clave.DESC_CARACT))
                    Next
                    For Each clave In consulta2.ToList
                        ' Whether a treatment found by both joins is skipped here depends on how
                        ' ValuePair defines equality.
                        If Not lista.Contains(New ValuePair(clave.CARACTERISTICA, clave.DESC_CARACT)) Then
                            lista.Add(New ValuePair(clave.CARACTERISTICA, clave.DESC_CARACT))
                        End If
                    Next


                Catch ex As Exception
                    ' Errors are logged, not rethrown; the entries added so far are returned,
                    ' which may be none.
                    LogAlroza.EscribirEventLog(ex.ToString, "getTratamientosList")
                End Try
                Return lista
            End Using

        End Function


#End Region



    End Class
End Namespace
