' Data-access helpers that turn treatment codes, jargon values, base parameters and index values
' into descriptions or normalized numbers by querying the client's entity context. Each function
' opens its own ZenveNiaEntities context from the current client in ModelLocator and disposes it
' before returning. Functions share no state and need no call order. Query failures, including no
' matching row, are logged and turn into a default result: an empty list, zero or an empty string.
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports System.Data.Objects.DataClasses
Imports Cylarel.Midetec.Aplicacion.Model

Namespace DAO
    Partial Public Class OfertaDAO

#Region "Business Parameters"
#End Region

#Region "TRATAMIENTOS"


        ''' <summary>
        ''' Lists the treatment characteristics used by the entry lines of the given jargon, as code
        ''' and description pairs for display.
        ''' </summary>
        Public Shared Function getTratamientosDesdeJerga(ByVal jerga As String) As List(Of ValuePair)
            Using content As New ZenveNiaEntities(BaseDaoManager.formatConectionString(ModelLocator.GetInstance.Cliente.CLIENTE))
                Dim tratamientos As New List(Of ValuePair)
                Try
                    ' Entry lines are joined to keys on TRATAM1 equals CARACTERISTICA, so lines
                    ' with a treatment code that has no key drop out. Distinct removes keys
                    ' repeated across several lines, and ORDEN sets the display order.
                    Dim clavesADesplegar = (From lentra In content.OFT_LENTRA
                                            Join claves In content.OFT_CLAVES
                                            On lentra.TRATAM1 Equals claves.CARACTERISTICA
                                            Where claves.CLASE_CARACT.Equals(TRATAMIENTO) AndAlso lentra.JER_EDI_NET = jerga
                                            Select claves Distinct Order By claves.ORDEN).ToList
                    For Each c As OFT_CLAVES In clavesADesplegar
                        tratamientos.Add(New ValuePair(c.CARACTERISTICA, c.DESC_CARACT))
                    Next
                Catch e As Exception
                    ' On failure the query yields nothing, so an empty list is returned after
                    ' logging.
                    Modulos.LogAlroza.EscribirEventLog(e.ToString, "getTratamientosDesdeJerga")
                End Try

                Return tratamientos
            End Using
        End Function

        'Obtiene el indice normalizado dde la Oferta
        Public Shared Function getIndiceNormalizado(ByVal LIND As Double) As Double
            ' For a Double, Nothing means zero, so a LIND of 0 returns 0 without touching the
            ' database.
            If LIND = Nothing Then
                'Si no hay LIND retornamos cero
                Return 0
            End If
            Using content As New ZenveNiaEntities(BaseDaoManager.formatConectionString(ModelLocator.GetInstance.Cliente.CLIENTE))
                Dim LIND_Resultado As Double = 0.0
                Dim LIND_aux As Double = LIND
                Try
                    ' Each range excludes its lower bound and includes its upper one. With a row
                    ' where LIND_Desde is 1 and LIND_Hasta is 2, a LIND of 2 matches and a LIND of
                    ' 1 does not. If ranges overlap, whichever row the database returns first
                    ' wins.
                    LIND_Resultado = (From indices In content.IndiceNormalizado
                                      Where indices.LIND_Desde < LIND_aux And indices.LIND_Hasta >= LIND_aux
                                      Select resultado = indices.LIND_Resultado).First()
                Catch e As Exception
                    ' When no range contains LIND, First throws, and the function returns 0.0
                    ' after logging.
                    Modulos.LogAlroza.EscribirEventLog(e.ToString, "getIndiceNormalizado")
                End Try
                Return LIND_Resultado
            End Using
        End Function

        Public Shared Function getDescripcionTratamiento(ByVal tratamiento As String) As String
            'Obtiene el tratamiento seleccionado
            If (String.IsNullOrEmpty(tratamiento)) Then
                Return ""
            End If
            Using content As New ZenveNiaEntities(BaseDaoManager.formatConectionString(ModelLocator.GetInstance.Cliente.CLIENTE))
                Dim tratam As String = ""
                Try
                    ' Looks up the description only among keys of the TRATAMIENTO class. If no key
                    ' matches, First throws and the empty string is returned.
                    tratam = (From claves In content.OFT_CLAVES
                             Where claves.CLASE_CARACT.Equals(OfertaDAO.TRATAMIENTO) AndAlso claves.CARACTERISTICA = tratamiento
                             Select claves.DESC_CARACT).First
                Catch e As Exception
                    Modulos.LogAlroza.EscribirEventLog(e.ToString, "getDescripcionTratamiento")
                End Try
                Return tratam
            End Using
        End Function

        ''' <summary>
        ''' Works like getDescripcionTratamiento, but the characteristic class is given by sCaract,
        ''' and the result is prefixed with sCarAdicional.
        ''' </summary>
        Public Shared Function getDescripcionTrat(ByVal tratamiento As String, ByVal sCaract As String, Optional ByVal sCarAdicional As String = "") As String
            'Obtiene el tratamiento seleccionado
            If (String.IsNullOrEmpty(tratamiento)) Then
                Return ""
            End If
            Using content As New ZenveNiaEntities(BaseDaoManager.formatConectionString(ModelLocator.GetInstance.Cliente.CLIENTE))
                Dim sDesCompleta As String = ""
                Dim sTratam As String
                Try
                    sTratam = (From claves In content.OFT_CLAVES
                             Where claves.CLASE_CARACT.Equals(sCaract) AndAlso claves.CARACTERISTICA = tratamiento
                             Select claves.DESC_CARACT).First

                    ' The prefix is added only when a description was found. A prefix of "- " with
                    ' description "X" gives "- X", while a missing key gives "" with no prefix.
                    sDesCompleta = sCarAdicional & sTratam
                Catch e As Exception
                    Modulos.LogAlroza.EscribirEventLog(e.ToString, "getDescripcionTrat")
                End Try
                Return sDesCompleta
            End Using
        End Function

        Public Shared Function getDescripcionBasePrisma(ByVal sVALOR_PARAM As String, Optional ByVal sCarAdicional As String = "") As String
            If (String.IsNullOrEmpty(sVALOR_PARAM)) Then
                Return ""
            End If
            Using content As New ZenveNiaEntities(BaseDaoManager.formatConectionString(ModelLocator.GetInstance.Cliente.CLIENTE))
                Dim sDesCompleta As String = ""
                Dim sValorPARAM As String
                Try
                    ' Reads the display name of a fixed value under the BASE parameter. A missing
                    ' value makes First throw, so the function returns "" and drops the prefix.
                    sValorPARAM = (From valFij In content.OFT_VALFIJ
                             Where valFij.VALOR_PARAM = sVALOR_PARAM AndAlso valFij.PARAM = "BASE"
                             Select valFij.NOM_PARAM).First

                    sDesCompleta = sCarAdicional & sValorPARAM
                Catch e As Exception
                    Modulos.LogAlroza.EscribirEventLog(e.ToString, "getDescripcionBasePrisma")
                End Try
                Return sDesCompleta
            End Using
        End Function


#End Region


    End Class

End Namespace
