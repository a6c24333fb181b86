' Reads lookup lists from the offer tables for the current client. Each function opens its own
' entity context on a connection string built from the client held by ModelLocator. It queries
' OFT_CLAVES, OFT_LENTES or OFT_VALFIJ and returns the rows as ValuePair items or as entities.
' Each function catches any exception, writes it to the event log and still returns its list, so
' callers get an empty or partly filled list rather than an error. No state is kept between calls,
' so they can be made in any order.
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.ClassLibraryAlroza.Enumeracion
Imports System.Data.Objects
Imports Cylarel.Midetec.ClassLibraryAlroza.GestionarPedidoAlroza
Imports Cylarel.Midetec.Aplicacion.DAOConvert

Namespace DAO
    Partial Public Class OfertaDAO

#Region "Select"

        ''' <summary>
        ''' Builds code/description pairs for lens materials that at least one lens actually uses,
        ''' in ORDEN order.
        ''' </summary>
        Public Shared Function getRawMaterialesList() As List(Of ValuePair)
            Using contextOferta As New ZenveNiaEntities(BaseDaoManager.formatConectionString(ModelLocator.GetInstance.Cliente.CLIENTE))
                Dim lstRes As New List(Of ValuePair)
                Try
                    ' The inner join drops material keys that no lens references. It keeps classes
                    ' containing FOCO_MATERIAL and skips codes starting with "M". A key used by
                    ' three lenses comes out three times here.
                    Dim ofertas = From l In contextOferta.OFT_CLAVES Join lentes In contextOferta.OFT_LENTES
                                  On l.CARACTERISTICA Equals lentes.FOCO_MATERIAL
                                  Where l.CLASE_CARACT.Contains(FOCO_MATERIAL) And Not (l.CARACTERISTICA.StartsWith("M"))
                                  Select New With {l.CARACTERISTICA, l.DESC_CARACT, l.ORDEN}

                    Dim lstCaract = From l In ofertas
                                    Select New With {l.CARACTERISTICA, l.DESC_CARACT, l.ORDEN}

                    ' Distinct collapses the repeated rows from the join, so each material appears
                    ' once before the sort by ORDEN.
                    Dim lst = From l In lstCaract Distinct
                              Order By l.ORDEN
                              Select l

                    For Each obj In lst
                        lstRes.Add(New ValuePair(obj.CARACTERISTICA, obj.DESC_CARACT))
                    Next
                Catch ex As Exception
                    LogAlroza.EscribirEventLog(ex.ToString & "|| getFocoMateriales", "")
                End Try
                Return lstRes
            End Using
        End Function

        ''' <summary>
        ''' Returns the whole OFT_VALFIJ entities, not pairs, so callers can read any column of the
        ''' base rows.
        ''' </summary>
        Public Shared Function getBases() As List(Of OFT_VALFIJ)
            Using contextOferta As New ZenveNiaEntities(BaseDaoManager.formatConectionString(ModelLocator.GetInstance.Cliente.CLIENTE))
                Dim lst As New List(Of OFT_VALFIJ)
                Try
                    ' Only rows whose PARAM is exactly "BASE" are kept, sorted by ORDEN_PARAM.
                    Dim qBases = (From b In contextOferta.OFT_VALFIJ Where b.PARAM = "BASE").OrderBy(Function(b) b.ORDEN_PARAM)
                    lst = qBases.ToList
                Catch ex As Exception
                    LogAlroza.EscribirEventLog(ex.ToString & "|| getBases ", "")
                End Try
                Return lst
            End Using
        End Function

        Public Shared Function getList(ByVal tipo As String) As List(Of ValuePair)
            Using contextOferta As New ZenveNiaEntities(BaseDaoManager.formatConectionString(ModelLocator.GetInstance.Cliente.CLIENTE))
                Dim res As New List(Of ValuePair)
                Try
                    ' Contains is a substring test, so a class value that merely includes tipo
                    ' inside a longer text also matches.
                    Dim ofertas = From l In contextOferta.OFT_CLAVES
                                  Where l.CLASE_CARACT.Contains(tipo)
                                  Order By l.ORDEN
                    For Each obj In ofertas.ToList
                        res.Add(New ValuePair(obj.CARACTERISTICA, obj.DESC_CARACT))
                    Next
                Catch ex As Exception
                    LogAlroza.EscribirEventLog(ex.ToString & "|| GetList tipo= " & tipo, "")
                End Try
                Return res
            End Using
        End Function


        ''' <summary>
        ''' Pairs every lens code with its JER_EDI_NET value, sorted by code, with no filtering.
        ''' </summary>
        Public Shared Function getLista_Jerga_Codlen() As List(Of ValuePair)
            Using contextOferta As New ZenveNiaEntities(BaseDaoManager.formatConectionString(ModelLocator.GetInstance.Cliente.CLIENTE))
                Dim res As New List(Of ValuePair)
                Try
                    Dim ofertas = From l In contextOferta.OFT_LENTES Order By l.ZCOD_LEN
                    For Each obj In ofertas.ToList
                        res.Add(New ValuePair(obj.ZCOD_LEN, obj.JER_EDI_NET))
                    Next
                Catch ex As Exception
                    LogAlroza.EscribirEventLog(ex.ToString & "|| getLista_Jerga_Codlen", "")
                End Try
                Return res
            End Using
        End Function

        ''' <summary>
        ''' Same query as getList, with the class fixed to FOTOCROMATICO.
        ''' </summary>
        Public Shared Function getFotocromaticosList() As List(Of ValuePair)
            Using contextOferta As New ZenveNiaEntities(BaseDaoManager.formatConectionString(ModelLocator.GetInstance.Cliente.CLIENTE))
                Dim res As New List(Of ValuePair)
                Try
                    Dim ofertas = From l In contextOferta.OFT_CLAVES
                                  Where l.CLASE_CARACT.Contains(FOTOCROMATICO)
                                  Order By l.ORDEN
                    For Each obj In ofertas.ToList
                        res.Add(New ValuePair(obj.CARACTERISTICA, obj.DESC_CARACT))
                    Next
                Catch ex As Exception
                    LogAlroza.EscribirEventLog(ex.ToString, "getFotocromaticosList")
                End Try
                Return res
            End Using
        End Function

#End Region
    End Class
End Namespace
