' Builds the list of lens choices (id and name pairs) for an offer filter, taking lens rows either
' from a remote service when the offer is in the cloud or from the client's local database by
' joining OFT_LENTRA with OFT_LENTES. Rows from either source are gathered into one intermediate
' list. That list is then narrowed to the promotion generators, collapsed on repeated codes,
' tagged against the configured favourites and, if asked, cut down to favourites only. All shared
' state comes from the ModelLocator singleton, so the cloud flag, client, sales area,
' configuration, favourites and generators must be loaded before the call.
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Model

Namespace DAO
Partial Public Class OfertaDAO

#Region "Filtro Offline"

    ''' <summary>
    ''' Returns one ValuePair per kept lens code, in query order. The id is the lens code,
    ''' oObjetoACargar holds "S" or "N" for favourite, and the name gets " (Fav)" appended for
    ''' favourites. Empty filter strings mean "any value" for focoMaterial, color, tono, indice and
    ''' sRawMaterial, but fotocromatico and coloracion are always matched exactly.
    ''' </summary>
    Public Shared Function getLentesSoloFavoritosList(ByVal focoMaterial As String, ByVal fotocromatico As String, ByVal _
                                          coloracion As String, ByVal color As String, ByVal tono As String, ByVal indice As String, ByVal _
                                          tratamiento As String, ByVal tratamiento2 As String, ByVal soloStock As String, ByVal cp As String, ByVal ep As String, Optional bSoloFavoritos As Boolean = False, _
                                          Optional sRawMaterial As String = "", Optional bSoloPromos As Boolean = False) As List(Of ValuePair)
        ' Reassigned for each emitted code, so every entry added to the result is a separate
        ' ValuePair.
        Dim listaLentes As ValuePair
        Dim listaResultante = New List(Of ValuePair)()
        Dim listaEsferica = New List(Of struc_lente)()
        ' Reused for every row. Only its code and description fields are set before each Add.
        Dim w As struc_lente
        Dim lentesList As IQueryable

        ' In the cloud case, the filters plus the four sales-area fields go to the remote service.
        ' sRawMaterial is not passed there, so raw-material filtering only happens in the local
        ' path.
        If ModelLocator.GetInstance().OfertaEnCloud Then
            Dim sCodCliente As String = ModelLocator.GetInstance().Cliente.CLIENTE
            Dim cloud As New ValriRia.Service1
            Dim arrLentes() As ValriRia.ValuePair = cloud.getLentesSoloFavoritosList(focoMaterial, fotocromatico, coloracion, color, tono, _
               indice, tratamiento, tratamiento2, soloStock, cp, ep, ModelLocator.GetInstance().AreaVenta.CLIENTE, ModelLocator.GetInstance().AreaVenta.ORG_VENTA, ModelLocator.GetInstance().AreaVenta.CANAL_DIST, ModelLocator.GetInstance().AreaVenta.SECTOR)
            For Each objLente As ValriRia.ValuePair In arrLentes
                w.JER_EDI_NET = objLente.id
                w.DESC_EDI_NET = objLente.name
                listaEsferica.Add(w)
            Next
        Else
            ' The connection string is built from the current client code, so each client reads
            ' its own database.
            Using db As New ZenveNiaEntities(BaseDaoManager.formatConectionString(ModelLocator.GetInstance().Cliente.CLIENTE))
                Try
                    ' A non-empty soloStock restricts rows to SERVICIO "P" or "PL" in the two
                    ' branches that apply that filter. The treatment filter here is chosen by
                    ' which of the two treatment values is present.
                    If (Not String.IsNullOrEmpty(soloStock)) Then
                        ' Null treatments become "" so that the Equals comparisons below compare
                        ' against an empty string rather than Nothing.
                        If String.IsNullOrEmpty(tratamiento) Then tratamiento = ""
                        If String.IsNullOrEmpty(tratamiento2) Then tratamiento2 = ""
                        If String.IsNullOrEmpty(tratamiento) And String.IsNullOrEmpty(tratamiento2) Then
                           ' Neither treatment was given, so no treatment filter is applied. The
                           ' projected rows are made distinct and then ordered by ZFLAG_MB
                           ' descending, then ORDEN_LEN, then the upper-cased description.
                           Dim lentesListq = (From lentes In db.OFT_LENTRA _
                                         Join l In db.OFT_LENTES On lentes.JER_EDI_NET Equals l.JER_EDI_NET _
                                         Where (String.IsNullOrEmpty(focoMaterial) Or lentes.FOCO_MATERIAL.Equals(focoMaterial)) _
                                         And lentes.FOTOCROMICO.Equals(fotocromatico) _
                                         And lentes.COLORACION.Equals(coloracion) _
                                         And (String.IsNullOrEmpty(color) Or lentes.COLOR.Equals(color)) _
                                         And (String.IsNullOrEmpty(tono) Or lentes.TONO.Equals(tono)) _
                                         And (String.IsNullOrEmpty(indice) Or lentes.IND_REFR.Equals(indice)) _
                                         And (String.IsNullOrEmpty(sRawMaterial) Or l.RAWMATERIAL.Equals(sRawMaterial)) _
                                         And (lentes.SERVICIO.Equals("P") Or lentes.SERVICIO.Equals("PL"))
                                                Select New _
                                                    With {.ORDEN_LEN = l.ORDEN_LEN, .DESC_EDI_NET = l.DESC_EDI_NET, .JER_EDI_NET = l.JER_EDI_NET, .ZFLAG_MB = l.ZFLAG_MB}).Distinct _
                                               .OrderByDescending(Function(l) l.ZFLAG_MB).ThenBy(Function(l) l.ORDEN_LEN).ThenBy(Function(l) l.DESC_EDI_NET.ToUpper())
                           lentesList = From l In lentesListq _
                                         Select l
                        ElseIf (Not String.IsNullOrEmpty(tratamiento) And String.IsNullOrEmpty(tratamiento2)) Then
                           ' Only the first treatment was given, so the match is positional.
                           ' TRATAM1 must equal it and TRATAM2 must equal tratamiento2, which is
                           ' "" at this point.
                           Dim lentesListq = (From lentes In db.OFT_LENTRA _
                                                  Join l In db.OFT_LENTES On lentes.JER_EDI_NET Equals l.JER_EDI_NET _
                                                  Where (String.IsNullOrEmpty(focoMaterial) Or lentes.FOCO_MATERIAL.Equals(focoMaterial)) _
                                                  And lentes.FOTOCROMICO.Equals(fotocromatico) _
                                                  And lentes.COLORACION.Equals(coloracion) _
                                                  And (String.IsNullOrEmpty(color) Or lentes.COLOR.Equals(color)) _
                                                  And (String.IsNullOrEmpty(tono) Or lentes.TONO.Equals(tono)) _
                                                  And (String.IsNullOrEmpty(indice) Or lentes.IND_REFR.Equals(indice)) _
                                                  And (lentes.SERVICIO.Equals("P") Or lentes.SERVICIO.Equals("PL")) _
                                                  And (String.IsNullOrEmpty(sRawMaterial) Or l.RAWMATERIAL.Equals(sRawMaterial)) _
                                                  And lentes.TRATAM1.Equals(tratamiento) _
                                                  And lentes.TRATAM2.Equals(tratamiento2)
                                                  Select New _
                                                      With {.ORDEN_LEN = l.ORDEN_LEN, .DESC_EDI_NET = l.DESC_EDI_NET, .JER_EDI_NET = l.JER_EDI_NET, .ZFLAG_MB = l.ZFLAG_MB}).Distinct _
                                                 .OrderByDescending(Function(l) l.ZFLAG_MB).ThenBy(Function(l) l.ORDEN_LEN).ThenBy(Function(l) l.DESC_EDI_NET.ToUpper())
                           lentesList = From l In lentesListq _
                                         Select l
                        Else
                           ' The second treatment was given, so each treatment value may sit in
                           ' either TRATAM1 or TRATAM2. For example, tratamiento "A" with
                           ' tratamiento2 "B" matches a row with TRATAM1 "B" and TRATAM2 "A".
                           Dim lentesListq = (From lentes In db.OFT_LENTRA _
                                                  Join l In db.OFT_LENTES On lentes.JER_EDI_NET Equals l.JER_EDI_NET _
                                                  Where (String.IsNullOrEmpty(focoMaterial) Or lentes.FOCO_MATERIAL.Equals(focoMaterial)) _
                                                  And lentes.FOTOCROMICO.Equals(fotocromatico) _
                                                  And lentes.COLORACION.Equals(coloracion) _
                                                  And (String.IsNullOrEmpty(color) Or lentes.COLOR.Equals(color)) _
                                                  And (String.IsNullOrEmpty(tono) Or lentes.TONO.Equals(tono)) _
                                                  And (String.IsNullOrEmpty(indice) Or lentes.IND_REFR.Equals(indice)) _
                                                  And (String.IsNullOrEmpty(sRawMaterial) Or l.RAWMATERIAL.Equals(sRawMaterial)) _
                                                  And (lentes.TRATAM1.Equals(tratamiento) Or lentes.TRATAM2.Equals(tratamiento)) _
                                                  And (lentes.TRATAM1.Equals(tratamiento2) Or lentes.TRATAM2.Equals(tratamiento2))
                                                  Select New _
                                                      With {.ORDEN_LEN = l.ORDEN_LEN, .DESC_EDI_NET = l.DESC_EDI_NET, .JER_EDI_NET = l.JER_EDI_NET, .ZFLAG_MB = l.ZFLAG_MB}).Distinct _
                                                 .OrderByDescending(Function(l) l.ZFLAG_MB).ThenBy(Function(l) l.ORDEN_LEN).ThenBy(Function(l) l.DESC_EDI_NET.ToUpper())
                           lentesList = From l In lentesListq _
                                         Select l
                        End If

                    Else
                        'RQ-01 - Despiece ext', se añade una columna extra(ZFLAG_MB) cuyo valor a mayusc./minusc. indica si forma parte de msj de bienvenida.

                        'Si no hay stock MM, se recuperan lentes directamente de OFT_LENTES, OFT_LENTRA, etc.
                        Dim listaFavoritos As List(Of clsFavoritos) = ModelLocator.GetInstance().DatosConfig.listaFavoritos '11 ago
                        ' Without soloStock, SERVICIO is not filtered and each treatment is
                        ' optional. When a treatment is set, it may match either treatment column.
                        ' Ordering is the same as in the stock branches.
                        Dim lentesListq = (From lentes In db.OFT_LENTRA _
                                     Join l In db.OFT_LENTES On lentes.JER_EDI_NET Equals l.JER_EDI_NET _
                                     Where (String.IsNullOrEmpty(focoMaterial) Or lentes.FOCO_MATERIAL.Equals(focoMaterial)) _
                                     And lentes.FOTOCROMICO.Equals(fotocromatico) _
                                     And lentes.COLORACION.Equals(coloracion) _
                                     And (String.IsNullOrEmpty(color) Or lentes.COLOR.Equals(color)) _
                                     And (String.IsNullOrEmpty(tono) Or lentes.TONO.Equals(tono)) _
                                     And (String.IsNullOrEmpty(indice) Or lentes.IND_REFR.Equals(indice)) _
                                     And (String.IsNullOrEmpty(sRawMaterial) Or l.RAWMATERIAL.Equals(sRawMaterial)) _
                                     And (String.IsNullOrEmpty(tratamiento) Or lentes.TRATAM1.Equals(tratamiento) Or lentes.TRATAM2.Equals(tratamiento)) _
                                     And (String.IsNullOrEmpty(tratamiento2) Or lentes.TRATAM1.Equals(tratamiento2) Or lentes.TRATAM2.Equals(tratamiento2))
                                            Select New _
                                                With {.ORDEN_LEN = l.ORDEN_LEN, .DESC_EDI_NET = l.DESC_EDI_NET, .JER_EDI_NET = l.JER_EDI_NET, .ZFLAG_MB = l.ZFLAG_MB}).Distinct _
                                           .OrderByDescending(Function(l) l.ZFLAG_MB).ThenBy(Function(l) l.ORDEN_LEN).ThenBy(Function(l) l.DESC_EDI_NET.ToUpper())
                        lentesList = From l In lentesListq _
                                     Select l
                    End If

                    ' The queries are deferred, so the database is actually read during this loop,
                    ' inside the Try. Members are read late-bound from the anonymous projection,
                    ' which is why their casing does not matter.
                    If (Not lentesList Is Nothing) Then
                        For Each l In lentesList
                            w.JER_EDI_NET = l.jer_edi_net
                            w.DESC_EDI_NET = l.desc_edi_net
                            listaEsferica.Add(w)
                        Next
                    End If
                Catch ex As Exception
                    ' The error is logged and swallowed. Rows added before the failure stay in
                    ' listaEsferica, so the caller may get a partial or empty list instead of an
                    ' exception.
                    LogAlroza.EscribirEventLog(ex.ToString(), "getLentesList")
                Finally
                End Try
            End Using
        End If

        '======= Añadidos 09/02/2016 ======= 
        Dim cadena As String = "+"
        ' Only the first character of ep is inspected.
        If Not String.IsNullOrEmpty(ep) Then
            Dim car As String = ep.ElementAt(0)
            If car = "-" Then cadena = "-"
        End If
        '======= Añadidos 09/02/2016 =======

        Dim existeCategoria As Boolean = False

        'PAra saver si en al XML se entra con esféricas o jergas
        If ModelLocator.GetInstance().DatosConfig.DETALLES.ENTRA_JERGA = "S" Then
            ' With ENTRA_JERGA set to "S", entries are labelled with the lens code itself instead
            ' of its description.
            existeCategoria = True
        Else
            existeCategoria = False
        End If

        ' Holds the last emitted code so that repeated rows with the same code are emitted only
        ' once while they stay adjacent.
        Dim jerga As String = ""
        listaResultante.Clear()

        Dim primeraVez = True
        Dim i As Integer = 0
        Dim bEsFavorito As Boolean = False
        Dim bHayGeneradores As Boolean = False

        'NO PUEDEN FALTAR AQUI LAS PROMOS SINO NO APARECEN!!!!!!!
        bHayGeneradores = ((Not ModelLocator.GetInstance().SOLO_PROMO_ESCOGIDA = "") Or (Not ModelLocator.GetInstance().datosGeneradoresFiltrados Is Nothing AndAlso ModelLocator.GetInstance().datosGeneradoresFiltrados.Count > 0))

        ' Items are processed in query order, so the result keeps the ZFLAG_MB, ORDEN_LEN and
        ' description ordering.
        For Each item As Object In listaEsferica

            ' When generators are active, any lens whose code has no matching JERGA_EDI in
            ' datosGeneradoresFiltrados is dropped before any favourite check.
            If (bHayGeneradores = True) Then
                Dim bJergaEsta As Boolean = False
                For Each obj As clsZES_PROM_PROD In ModelLocator.GetInstance().datosGeneradoresFiltrados
                    If (obj.JERGA_EDI = item.jer_edi_net) Then
                        bJergaEsta = True
                        Exit For
                    End If
                Next
                If (bJergaEsta = False) Then
                    Continue For
                End If
            End If

            i = i + 1
            ' The equality test only collapses consecutive rows. The same code appearing later,
            ' after a different code, would be emitted again.
            If jerga <> item.jer_edi_net Then
                bEsFavorito = False
                Dim fav As clsFavoritos
                ' This is a linear scan of the configured favourites, repeated for each new code.
                ' A code counts as a favourite if any entry has the same JER_EDI_NET.
                For Each fav In ModelLocator.GetInstance().DatosConfig.listaFavoritos
                    If (fav.JER_EDI_NET = item.JER_EDI_NET) Then
                        bEsFavorito = True
                        Exit For
                    End If
                Next
                ' When bSoloFavoritos is set, non-favourites are skipped. Here jerga is not
                ' updated, so an adjacent repeat of the same code is checked again and skipped
                ' again.
                If bEsFavorito = False And bSoloFavoritos = True Then
                    Continue For
                End If
                primeraVez = True
                listaLentes = New ValuePair
                ' For example, with code "ABC", description "Lens X" and the code marked as a
                ' favourite, this branch gives name "ABC (Fav)". The other branch gives "Lens X
                ' (Fav)". Both give id "ABC" and oObjetoACargar "S".
                If (existeCategoria) Then
                    listaLentes.id = item.JER_EDI_NET
                    listaLentes.name = item.JER_EDI_NET
                    listaLentes.oObjetoACargar = "N" 'soloFavorita => S/N
                    If bEsFavorito = True Then
                        listaLentes.oObjetoACargar = "S" 'soloFavorita => S/N
                        listaLentes.name = item.JER_EDI_NET & " (Fav)"
                    End If
                    listaResultante.Add(listaLentes)
                Else
                    listaLentes.id = item.JER_EDI_NET
                    listaLentes.name = item.DESC_EDI_NET
                    listaLentes.oObjetoACargar = "N" 'soloFavorita => S/N
                    If bEsFavorito = True Then
                        listaLentes.oObjetoACargar = "S" 'soloFavorita => S/N
                        listaLentes.name = item.DESC_EDI_NET & " (Fav)"
                    End If
                    listaResultante.Add(listaLentes)
                End If
                ' Updated only after an entry was added, which marks this code as already emitted
                ' for the following rows.
                jerga = item.jer_edi_net
            End If
        Next

        ' The result may be empty when no rows survive the filters or the data source failed.
        Return listaResultante
    End Function

#End Region



End Class
End Namespace
