' Builds the colour options for one colouring value as key/description pairs, taking colour keys
' from OFT_CLAVES that at least one OFT_LENTRA row references. The query runs on a model opened
' with the current client's connection string. It joins, filters, removes duplicates and sorts by
' ORDEN, then copies each row into a ValuePair. Failures are logged rather than thrown.
#Region "Imports"

Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.DTO
Imports System.Data.Objects
Imports System.Data.Objects.DataClasses
Imports System.Data.Entity
Imports Cylarel.Midetec.Aplicacion.Utilidades
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.ClassLibraryAlroza.DTO.Busqueda

#End Region

Namespace DAO

    Partial Public Class OfertaDAO

#Region "Campos"

#End Region

#Region "Metodos"

        Public Shared Function getColorList(ByVal coloracion As String, ByVal soloStock As String) As List(Of ValuePair)
            Using model As New ZenveNiaEntities(BaseDaoManager.formatConectionString(ModelLocator.GetInstance.Cliente.CLIENTE))
                Dim listaColor As New List(Of ValuePair)
                Dim tratamientoList As IQueryable(Of OFT_CLAVES)
                Try

                    ' Any non-empty soloStock value, whatever its content, limits matches to
                    ' treatments whose SERVICIO is "P" or "PL". Null or empty includes every
                    ' service.
                    If Not String.IsNullOrEmpty(soloStock) Then
                        tratamientoList = From color In model.OFT_CLAVES
                                   Join tratamiento In model.OFT_LENTRA _
                                   On color.CARACTERISTICA Equals tratamiento.COLOR
                                   Where tratamiento.COLORACION = coloracion And
                                   (tratamiento.SERVICIO.Equals("P") Or tratamiento.SERVICIO.Equals("PL"))
                                   Select color Distinct Order By color.ORDEN
                    Else
                        tratamientoList = From color In model.OFT_CLAVES
                                   Join tratamiento In model.OFT_LENTRA _
                                   On color.CARACTERISTICA Equals tratamiento.COLOR
                                   Where tratamiento.COLORACION = coloracion
                                   Select color Distinct Order By color.ORDEN
                    End If

                    ' ToList is where the query actually runs, so database errors surface here,
                    ' inside the Try.
                    For Each tratamiento As OFT_CLAVES In tratamientoList.ToList
                        listaColor.Add(New ValuePair(tratamiento.CARACTERISTICA, tratamiento.DESC_CARACT))
                    Next

                Catch ex As Exception
                    LogAlroza.EscribirEventLog(ex.ToString, "GetColorList")
                End Try
                ' After a logged failure this returns an empty or partly filled list, so callers
                ' cannot tell an error from having no matches.
                Return listaColor
            End Using
        End Function

#End Region

    End Class

End Namespace
