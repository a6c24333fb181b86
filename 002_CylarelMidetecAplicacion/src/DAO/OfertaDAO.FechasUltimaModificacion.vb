' Reports, for each of four tables reached through ZenveNiaEntities, the newest FechaModificacion
' stored in it. Each function follows the same path: it opens a context on the connection string
' from formatConectionString, sorts the table by FechaModificacion descending, takes the first row
' and returns that row's date. When the table is empty or the query throws, the function returns a
' fallback of the current time minus fifty years, so callers always get a value they can compare
' against another date. Errors are written with EscribirEventLog rather than raised.
Imports System.Data.Entity
Imports System.Data.Entity.Core
Imports System.Data.Objects.SqlClient
Imports System.Data.Objects
Imports System.Web
Imports System.Data.EntityClient
Imports System.Xml.Serialization
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Integracion



Namespace DAO
    Partial Public Class OfertaDAO
        Public Shared Function FechaUltimaModificacionST() As DateTime
            ' The fallback sits fifty years before now, so it is older than any plausible
            ' modification date; called on a day in year N, it yields the same day in year N minus
            ' 50.
            Dim fechaUltimaModificacion As DateTime = Now.AddYears(-50)
            Using context As New ZenveNiaEntities(formatConectionString())
                Dim fechaMod As SEMITERMINADOS
                Try
                    fechaUltimaModificacion = Now.AddYears(-50)
                    fechaMod = New SEMITERMINADOS
                    ' Descending order puts the most recent row first. FirstOrDefault gives
                    ' Nothing instead of throwing when the table has no rows, and the next check
                    ' handles that case.
                    fechaMod = (From l In context.SEMITERMINADOS _
                           Order By l.FechaModificacion Descending Select l).FirstOrDefault
                    If Not fechaMod Is Nothing Then _
                        fechaUltimaModificacion = fechaMod.FechaModificacion
                Catch ex As Exception
                    ' The exception is logged with a tag naming this function and is not rethrown,
                    ' so a failed connection or query returns the fallback, just as an empty table
                    ' does.
                    EscribirEventLog(ex.ToString & "|| FechaUltimaModificacionST.FechaUltimaModificacion ")
                End Try
            End Using
            ' Returned after the Using block has disposed the context, so only the date value
            ' leaves the function.
            Return fechaUltimaModificacion
        End Function

        Public Shared Function FechaUltimaModificacionST_FAMILIAS() As DateTime
            Dim fechaUltimaModificacion As DateTime = Now.AddYears(-50)
            Using context As New ZenveNiaEntities(formatConectionString())
                Dim fechaMod As ST_FAMILIAS
                Try
                    fechaUltimaModificacion = Now.AddYears(-50)
                    fechaMod = New ST_FAMILIAS
                    ' Same newest-first lookup as for SEMITERMINADOS, applied to the ST_FAMILIAS
                    ' table.
                    fechaMod = (From l In context.ST_FAMILIAS _
                           Order By l.FechaModificacion Descending Select l).FirstOrDefault
                    If Not fechaMod Is Nothing Then _
                        fechaUltimaModificacion = fechaMod.FechaModificacion
                Catch ex As Exception
                    EscribirEventLog(ex.ToString & "|| FechaUltimaModificacionST_FAMILIAS.FechaUltimaModificacionST_FAMILIAS ")
                End Try
            End Using
            Return fechaUltimaModificacion
        End Function

        Public Shared Function FechaUltimaModificacionST_FABRICANTES() As DateTime
            Dim fechaUltimaModificacion As DateTime = Now.AddYears(-50)
            Using context As New ZenveNiaEntities(formatConectionString())
                Dim fechaMod As ST_FABRICANTE
                Try
                    fechaUltimaModificacion = Now.AddYears(-50)
                    fechaMod = New ST_FABRICANTE
                    ' Same lookup against ST_FABRICANTE, with the same fallback on an empty table
                    ' or an error.
                    fechaMod = (From l In context.ST_FABRICANTE _
                           Order By l.FechaModificacion Descending Select l).FirstOrDefault
                    If Not fechaMod Is Nothing Then _
                        fechaUltimaModificacion = fechaMod.FechaModificacion
                Catch ex As Exception
                    EscribirEventLog(ex.ToString & "|| FechaUltimaModificacionST_FABRICANTES.FechaUltimaModificacion ")
                End Try
            End Using
            Return fechaUltimaModificacion
        End Function

        Public Shared Function FechaUltimaModificacionIndiceNormalizado() As DateTime
            Dim fechaUltimaModificacion As DateTime = Now.AddYears(-50)
            Using context As New ZenveNiaEntities(formatConectionString())
                Dim fechaMod As IndiceNormalizado
                Try
                    fechaUltimaModificacion = Now.AddYears(-50)
                    fechaMod = New IndiceNormalizado
                    ' Same newest-first lookup against IndiceNormalizado; the fallback rules above
                    ' apply unchanged.
                    fechaMod = (From l In context.IndiceNormalizado _
                           Order By l.FechaModificacion Descending Select l).FirstOrDefault
                    If Not fechaMod Is Nothing Then _
                        fechaUltimaModificacion = fechaMod.FechaModificacion
                Catch ex As Exception
                    EscribirEventLog(ex.ToString & "|| FechaUltimaModificacionIndiceNormalizado.FechaUltimaModificacion ")
                End Try
            End Using
            Return fechaUltimaModificacion
        End Function

        ''' <summary>
        ''' Groups seven values held as strings; the structure does no conversion or validation of
        ''' its own.
        ''' </summary>
        Private Structure struc_LENGRA
            Public CIL1 As String
            Public CIL3 As String
            Public ESF1 As String
            Public ESF2 As String
            Public ESF3 As String
            Public ESF4 As String
            Public DIAMETRO As String
        End Structure

        ''' <summary>
        ''' Pairs two string values; like the structure above, it holds data only.
        ''' </summary>
        Private Structure struc_lente
            Public JER_EDI_NET As String
            Public DESC_EDI_NET As String
        End Structure

    End Class
End Namespace
