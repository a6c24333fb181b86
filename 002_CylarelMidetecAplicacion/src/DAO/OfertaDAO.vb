' Reads the lens data for one lens code from the current client's database. Each shared function
' opens its own context with a connection string built from ModelLocator's client and runs one
' LINQ query. The context is disposed when the function ends. If a query throws, the exception is
' logged and the function returns its starting empty list or False, so callers cannot tell a
' failure from a lens with no data.
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.Modulos

Namespace DAO

    Partial Public Class OfertaDAO
        Inherits BaseDaoManager

        Public Const FOTOCROMATICO As String = "FT"
        Public Const COLORACION As String = "CO"
        Public Const COLOR As String = "CL"
        Public Const TONO As String = "TN"
        Public Const FOCO_MATERIAL As String = "FM"
        Public Const TRATAMIENTO As String = "TR"

        Private Const MargenEsfera1 As Decimal = 56D
        Private Const MargenEsfera2 As Decimal = 56D
        Private Const MargenEsfera3 As Decimal = 80D
        Private Const Incremento1 As Decimal = 0.25D
        Private Const Incremento2_monofocal As Decimal = 0.5D
        Private Const Incremento2_otro As Decimal = 0.25D
        Private Const Incremento3 As Decimal = 1D


        Public Shared Function tienePosicionDeUso(lente As String) As Boolean
            Using _db As New ZenveNiaEntities(BaseDaoManager.formatConectionString(ModelLocator.GetInstance.Cliente.CLIENTE))
                Dim _oft_lendats As New List(Of OFT_LENDAT)
                Dim _hasDatos = False
                Try


                    ' Lens data rows reach a lens through the shared PERSONAL value, and only rows
                    ' marked "X" for position of use count; sorting has no effect because only the
                    ' row count is read.
                    _oft_lendats = (From d In _db.OFT_LENDAT Join l In _db.OFT_LENTES On d.PERSONAL Equals l.PERSONAL Where l.JER_EDI_NET.Equals(lente) And d.POSICION_USO = "X" Select d Order By d.ORDEN_PARAM).ToList()
                    If _oft_lendats.Count > 0 Then
                        _hasDatos = True
                    End If

                Catch ex As Exception
                    LogAlroza.EscribirEventLog(ex.ToString & "|| getDatosAdicionales lente -> " & lente, "")
                End Try
                ' This is False both when no row matches and when the query failed.
                Return _hasDatos
            End Using
        End Function

        Public Shared Function getSuplementos(lente As String) As List(Of String)
            Using _db As New ZenveNiaEntities(BaseDaoManager.formatConectionString(ModelLocator.GetInstance.Cliente.CLIENTE))
                Dim _suplementos As New List(Of String)
                Try
                    ' Distinct collapses a supplement listed more than once for the lens, so each
                    ' code appears once.
                    _suplementos = (From lensup In _db.OFT_LENSUP Where lensup.JER_EDI_NET = lente Select lensup.SUPLEMENTO Distinct).ToList()
                Catch ex As Exception
                    LogAlroza.EscribirEventLog(ex.ToString & "|| getSuplementos lente -> " & lente, "")
                End Try
                Return _suplementos
            End Using
        End Function

        Public Shared Function getDatosAdicionales(lente As String) As List(Of OFT_LENDAT)
            Using _db As New ZenveNiaEntities(BaseDaoManager.formatConectionString(ModelLocator.GetInstance.Cliente.CLIENTE))
                Dim _oft_lendats As New List(Of OFT_LENDAT)
                Try
                    ' Rows are sorted by OBLIGATORIO descending, then by ORDEN_PARAM within each
                    ' OBLIGATORIO value.
                    _oft_lendats = (From d In _db.OFT_LENDAT Join l In _db.OFT_LENTES On d.PERSONAL Equals l.PERSONAL Where l.JER_EDI_NET.Equals(lente) Select d Order By d.OBLIGATORIO Descending, d.ORDEN_PARAM).ToList()
                Catch ex As Exception
                    LogAlroza.EscribirEventLog(ex.ToString & "|| getDatosAdicionales lente -> " & lente, "")
                End Try
                Return _oft_lendats
            End Using
        End Function

    End Class
End Namespace
