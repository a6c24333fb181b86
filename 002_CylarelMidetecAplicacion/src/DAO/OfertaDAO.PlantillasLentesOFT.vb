' Answers questions about ophthalmic lens catalogue entries identified by their JER_EDI_NET code.
' Some methods query the OFT_LENTRA and OFT_LENTES tables through a ZenveNiaEntities context built
' for the current client's connection string; others search the favourites list held in
' ModelLocator configuration. Each method opens and disposes its own context, so the methods share
' no database state and need no call order. Failures inside each Try are written to LogAlroza and
' replaced by a default result: False, an empty string, a blank OFT_LENTES or the list built so
' far.
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.EntidadesDAO
Imports System.Data.Objects

Namespace DAO
Partial Public Class OfertaDAO

#Region "PLANTILLAS DE LENTES OFT"

    ''' <summary>
    ''' True only when an OFT_LENTRA row with this code exists and its SERVICIO is exactly "P" or
    ''' "PL". The Count check guards the following First, so a missing code gives False without an
    ''' exception, at the cost of running the query twice.
    ''' </summary>
    Public Shared Function esDeStock(ByVal lente As String) As Boolean
        Dim bReturn As Boolean = False
        Using modelEntity As New ZenveNiaEntities(BaseDaoManager.formatConectionString(ModelLocator.GetInstance.Cliente.CLIENTE))

            Try

                If modelEntity.OFT_LENTRA.Where(Function(lentes) lentes.JER_EDI_NET = lente).Select(Function(lentes) lentes).Count > 0 Then
                    Dim lente_OFT As OFT_LENTRA = modelEntity.OFT_LENTRA.Where(Function(lentes) lentes.JER_EDI_NET = lente).Select(Function(lentes) lentes).First
                    If (lente_OFT.SERVICIO = "P") Or (lente_OFT.SERVICIO = "PL") Then
                        bReturn = True
                    End If
                End If


            Catch ex As Exception
                LogAlroza.EscribirEventLog(ex.ToString, "esDeStock")
            End Try

        End Using
        Return bReturn
    End Function

    ''' <summary>
    ''' Looks only at the in-memory favourites list from configuration, not the database; a null or
    ''' empty code, or a code with no matching entry, gives False.
    ''' </summary>
    Public Shared Function esFavorito(ByVal lente As String) As Boolean

        Dim bReturn As Boolean = False

        Using modelEntity As New ZenveNiaEntities(BaseDaoManager.formatConectionString(ModelLocator.GetInstance.Cliente.CLIENTE))
            Try
                If (Not String.IsNullOrEmpty(lente)) Then
                    Dim favoritos As Integer = ModelLocator.GetInstance.DatosConfig.listaFavoritos.Where(Function(fav) fav.JER_EDI_NET = lente).Select(Function(f) f).Count
                    If favoritos > 0 Then
                        bReturn = True
                    End If

                End If

            Catch ex As Exception
                LogAlroza.EscribirEventLog(ex.ToString & "|| esFavorito" & " Jerga= " & lente, "")
            End Try
        End Using

        Return bReturn

    End Function

    Public Shared Function bTieneAlturaPasilloOpcional(ByVal lente As String) As Boolean
        Dim bReturn As Boolean = False

        Using modelEntity As New ZenveNiaEntities(BaseDaoManager.formatConectionString(ModelLocator.GetInstance.Cliente.CLIENTE))
            Dim lente_OFT As New OFT_LENTES
            Try
                If (Not String.IsNullOrEmpty(lente)) Then
                    ' First throws when no OFT_LENTES row matches, and Trim throws when PERSONAL
                    ' is null; both are caught and logged, so either case yields False.
                    lente_OFT = modelEntity.OFT_LENTES.Where(Function(l) l.JER_EDI_NET = lente).Select(Function(l) l).First
                    Dim personal As String = lente_OFT.PERSONAL
                    ' Trim lets padded values such as "AA " match; any PERSONAL other than AA, AK
                    ' or AT gives False.
                    If (personal.Trim = "AA") Or (personal.Trim = "AK") Or (personal.Trim = "AT") Then
                        bReturn = True
                    End If

                End If

            Catch ex As Exception
                LogAlroza.EscribirEventLog(ex.ToString & "|| bTieneAlturaPasilloOpcional" & " Jerga= " & lente, "")
            End Try
        End Using

        Return bReturn
    End Function

    Public Shared Function esFavoritoQuitable(ByVal lente As String) As Boolean

        Dim bReturn As Boolean = False

        Using modelEntity As New ZenveNiaEntities(BaseDaoManager.formatConectionString(ModelLocator.GetInstance.Cliente.CLIENTE))
            Try
                If (Not String.IsNullOrEmpty(lente)) Then
                    ' First throws when the code is not in the favourites list, so an unknown code
                    ' is logged and reported as not removable.
                    Dim favorito As clsFavoritos = ModelLocator.GetInstance.DatosConfig.listaFavoritos.Where(Function(fav) fav.JER_EDI_NET = lente).Select(Function(f) f).First
                    ' A favourite counts as removable only while its Activado flag is False; for
                    ' example, Activado = True returns False.
                    bReturn = Not favorito.Activado

                End If

            Catch ex As Exception
                LogAlroza.EscribirEventLog(ex.ToString & "|| esFavoritoQuitable" & " Jerga= " & lente, "")
            End Try
        End Using

        Return bReturn
    End Function

    Public Shared Function getLenteOFT(ByVal lente As String) As OFT_LENTES

        Using modelEntity As New ZenveNiaEntities(BaseDaoManager.formatConectionString(ModelLocator.GetInstance.Cliente.CLIENTE))
            ' Starts as a new, empty OFT_LENTES, so an empty code or an unmatched one (First
            ' throws and is logged) still returns a non-null object; callers cannot tell that case
            ' from a real row by checking for null.
            Dim oReturn As New OFT_LENTES
            Try
                If (Not String.IsNullOrEmpty(lente)) Then
                    oReturn = modelEntity.OFT_LENTES.Where(Function(l) l.JER_EDI_NET = lente).Select(Function(l) l).First
                End If

            Catch ex As Exception
                LogAlroza.EscribirEventLog(ex.ToString & "|| getLenteOFT" & " Jerga= " & lente, "")
            End Try

            ' Returning inside Using disposes the context after the value is taken, so the entity
            ' is handed back from a context that is already disposed.
            Return oReturn

        End Using

    End Function

    Public Shared Function getFocoMaterialFromJerga(ByVal sJerga As String) As String

        Using modelEntity As New ZenveNiaEntities(BaseDaoManager.formatConectionString(ModelLocator.GetInstance.Cliente.CLIENTE))
            ' Stays empty for an empty code and for a code with no row; a matching row returns
            ' FOCO_MATERIAL as stored, which may itself be null.
            Dim sReturn As String = ""
            Try

                If (Not String.IsNullOrEmpty(sJerga)) Then
                    Dim lente As OFT_LENTES = _
                    modelEntity.OFT_LENTES.
                    Where(Function(l) l.JER_EDI_NET = sJerga).
                    Select(Function(l) l).First

                    sReturn = lente.FOCO_MATERIAL
                End If

            Catch ex As Exception
                LogAlroza.EscribirEventLog(ex.ToString & "|| GetFocoMaterialFromJerga" & " Jerga= " & sJerga, "")
            End Try

            Return sReturn
        End Using


    End Function

    Public Shared Function getPersonalFromJerga(ByVal sJerga As String) As String

        Using modelEntity As New ZenveNiaEntities(BaseDaoManager.formatConectionString(ModelLocator.GetInstance.Cliente.CLIENTE))
            ' Same fallback as getFocoMaterialFromJerga, but returns PERSONAL, the field
            ' bTieneAlturaPasilloOpcional tests.
            Dim sReturn As String = ""
            Try
                If (Not String.IsNullOrEmpty(sJerga)) Then
                    Dim lente As OFT_LENTES = _
                    modelEntity.OFT_LENTES.
                    Where(Function(l) l.JER_EDI_NET = sJerga).
                    Select(Function(l) l).First

                    sReturn = lente.PERSONAL
                End If

            Catch ex As Exception
                LogAlroza.EscribirEventLog(ex.ToString & "|| getPersonalFromJerga" & " Jerga= " & sJerga, "")
            End Try

            Return sReturn
        End Using


    End Function

    ''' <summary>
    ''' Builds non-activated clsFavoritos entries for every catalogue lens whose code is absent from
    ''' the configured favourites, keeping ORDEN_LEN order. For example, lenses A(1), B(2) and C(3)
    ''' with favourites {B} give A with ORDEN 1, then C with ORDEN 3.
    ''' </summary>
    Public Shared Function getListaNoFavoritos() As List(Of clsFavoritos)
        ' This context is not in a Using block; the Finally block disposes it on both the success
        ' and failure paths.
        Dim modelEntity As New ZenveNiaEntities(BaseDaoManager.formatConectionString(ModelLocator.GetInstance.Cliente.CLIENTE))
        Dim lRuler As New List(Of OFT_LENTES)
        Dim lReturn As New List(Of clsFavoritos)
        Dim bEsFavorito As Boolean
        Dim listaFavs As List(Of clsFavoritos)
        Dim fav As clsFavoritos
        Try

            listaFavs = ModelLocator.GetInstance.DatosConfig.listaFavoritos

            lRuler = modelEntity.
                    OFT_LENTES.
                    Select(Function(lentes) lentes).
                    OrderBy(Function(lentes) lentes.ORDEN_LEN).
                    ToList

            bEsFavorito = False
            For Each lente As OFT_LENTES In lRuler

                bEsFavorito = False
                ' A linear scan per lens, so the cost grows with lenses times favourites; Exit For
                ' stops at the first matching code.
                For Each elem As clsFavoritos In listaFavs

                    If lente.JER_EDI_NET = elem.JER_EDI_NET Then
                        bEsFavorito = True
                        Exit For
                    End If

                Next
                If bEsFavorito = False Then
                    fav = New clsFavoritos
                    fav.Activado = False
                    fav.JER_EDI_NET = lente.JER_EDI_NET
                    fav.DESC_EDI_NET = lente.DESC_EDI_NET
                    fav.ORDEN = lente.ORDEN_LEN
                    lReturn.Add(fav)
                End If
            Next

        Catch ex As Exception
            ' Returns whatever was added before the failure. If listaFavs is null and there is at
            ' least one lens, the first inner For Each throws, so the result is an empty list.
            LogAlroza.EscribirEventLog(ex.ToString & "|| getListaNoFavoritos", "")
        Finally
            modelEntity.Dispose()
        End Try

        Return lReturn
    End Function


#End Region

End Class
End Namespace
