Imports System.Threading
Imports Cylarel.Midetec.Aplicacion.DAO
Imports Cylarel.Midetec.Aplicacion.DAO.DescuentosDAO
Imports Cylarel.Midetec.Aplicacion.DTO
Imports Cylarel.Midetec.Aplicacion.View
Imports Cylarel.Midetec.ClassLibraryAlroza.BO
Imports Cylarel.Midetec.ClassLibraryAlroza.BO.OPTI
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports XML

Namespace ViewModel
    Partial Public Class ViewModelPedido
        Inherits ViewModelBase

        ''' <summary>
        ''' sender.ZOJO picks the eye branch and es.PropertyName picks the case. Both are compared
        ''' as exact strings, so a property name the Select does not list only runs the common steps
        ''' at the top of the method.
        ''' </summary>
        Private Sub OjoInChange(sender As clsZES_OJO_INPUT, es As System.ComponentModel.PropertyChangedEventArgs)
            ' enableBloques runs before any case on every property change of either eye, whatever
            ' the property is.
            enableBloques()
            EnableSoloOjoInformado = False

            ' VB And/Or do not short-circuit, so both recetaValida calls and both ADICION reads
            ' happen on every event. bPersonalEsMoN is read here before any case below resets it,
            ' so the outcome reflects the value left by the previous event. Example: both
            ' prescriptions valid, bPersonalEsMoN False and only the D ADICION filled gives False.
            If recetaValida("OD") And recetaValida("OI") And (bPersonalEsMoN Or (Not String.IsNullOrEmpty(pedido.ojoInIzquierdo.ADICION) And Not String.IsNullOrEmpty(pedido.ojoInDerecho.ADICION))) Then
                EnableSoloOjoInformado = True
            End If

            ' A property listed here is also run through the eye-specific Select further down, but
            ' none of these four names has a case there.
            Select Case es.PropertyName

                ' A photochromic change refilters the coloration list once, then refilters
                ' indices, treatments and lenses for the eye that raised the change.
                Case "FOTOCROMICO"
                    filterColoraciones()
                    If sender.ZOJO = "D" Then
                        filterIndices("D")
                        filterTratamientos("D")
                        filterLentes("D")
                    End If
                    ' When the eyes are not linked, bPermiteEditarLenteOI is False while the I-eye
                    ' lists are refiltered and True afterwards. With linked eyes the flag is left
                    ' as it was.
                    If IgualOjos = False Then
                        bPermiteEditarLenteOI = False
                    End If
                    If sender.ZOJO = "I" Then
                        filterIndices("I")
                        filterTratamientos("I")
                        filterLentes("I")
                    End If
                    If IgualOjos = False Then
                        bPermiteEditarLenteOI = True
                    End If


                ' The filter cascade runs from coloration to colors to tones, then indices,
                ' treatments and lenses. Each coloration-level case refilters its own list and
                ' everything after it.
                Case "COLORACION"

                    Dim bVerBotonActualizador As Boolean
                    ' The update button's visibility is saved, hidden while the lists are
                    ' refiltered, and restored only if it was visible. In "ALROZAFFS" mode a
                    ' visible button stays hidden after this change. A left-eye change with linked
                    ' eyes does not hide it.
                    bVerBotonActualizador = pedido.bVerBotonActualizar

                    If (bVerBotonActualizador = True And sender.ZOJO = "D") Or (bVerBotonActualizador = True And sender.ZOJO = "I" And IgualOjos = False) Then
                        pedido.bVerBotonActualizar = False
                    End If

                    bPermiteEditarLenteOD = False

                    ' An empty coloration clears both tone and gradient options and empties
                    ' Colores, so a later COLOR change starts from an empty color list.
                    If Not String.IsNullOrEmpty(pedido.COLORACION) Then
                        filterColores()
                        Thread.Sleep(500)
                    Else
                        pedido.OpcionTonoColor = ""
                        pedido.OpcionAlturaGradal = ""
                        Colores = New List(Of ValuePair)
                    End If
                    If Colores.Count = 3 Then

                    End If

                    ' For the D eye, indices are refiltered before treatments and treatments
                    ' before lenses, so each filter works on the lists just produced.
                    If sender.ZOJO = "D" Then
                        filterIndices("D")
                        filterTratamientos("D")
                        filterLentes("D")
                    End If
                    If sender.ZOJO = "I" Then
                        If IgualOjos = False Then
                            bPermiteEditarLenteOI = False
                        End If
                        filterIndices("I")
                        filterTratamientos("I")
                        filterLentes("I")
                        If IgualOjos = False Then
                            bPermiteEditarLenteOI = True
                        End If
                    End If

                    If bVerBotonActualizador = True Then
                        If Not Me.Model.Mode = "ALROZAFFS" Then
                            pedido.bVerBotonActualizar = True
                        End If
                    End If
                    bPermiteEditarLenteOD = True

                ' A color change refilters the tones and then only treatments and lenses. Indices
                ' do not depend on color here.
                Case "COLOR"

                    Dim bVerBotonActualizador As Boolean
                    ' The update button is saved, hidden and restored by the same rules as in the
                    ' COLORACION case.
                    bVerBotonActualizador = pedido.bVerBotonActualizar

                    If (bVerBotonActualizador = True And sender.ZOJO = "D") Or (bVerBotonActualizador = True And sender.ZOJO = "I" And IgualOjos = False) Then
                        pedido.bVerBotonActualizar = False
                    End If

                    bPermiteEditarLenteOD = False
                    ' An empty color leaves Tonos as a new empty list instead of refiltering it.
                    If Not String.IsNullOrEmpty(pedido.COLOR) Then
                        filterTonos()
                        Thread.Sleep(500)
                    Else
                        Tonos = New List(Of ValuePair)
                    End If

                    If sender.ZOJO = "D" Then
                        filterTratamientos("D")
                        filterLentes("D")
                    End If
                    If sender.ZOJO = "I" Then
                        If IgualOjos = False Then
                            bPermiteEditarLenteOI = False
                        End If
                        filterTratamientos("I")
                        filterLentes("I")
                        If IgualOjos = False Then
                            bPermiteEditarLenteOI = True
                        End If
                    End If
                    If bVerBotonActualizador = True Then
                        If Not Me.Model.Mode = "ALROZAFFS" Then
                            pedido.bVerBotonActualizar = True
                        End If
                    End If
                    bPermiteEditarLenteOD = True

                ' A tone change is the end of the coloration chain. It only refilters treatments
                ' and lenses for the eye that changed.
                Case "TONO"

                    Dim bVerBotonActualizador As Boolean
                    bVerBotonActualizador = pedido.bVerBotonActualizar

                    If (bVerBotonActualizador = True And sender.ZOJO = "D") Or (bVerBotonActualizador = True And sender.ZOJO = "I" And IgualOjos = False) Then
                        pedido.bVerBotonActualizar = False
                    End If

                    bPermiteEditarLenteOD = False

                    If sender.ZOJO = "D" Then
                        filterTratamientos("D")
                        filterLentes("D")
                    End If
                    If sender.ZOJO = "I" Then
                        If IgualOjos = False Then
                            bPermiteEditarLenteOI = False
                        End If
                        filterTratamientos("I")
                        filterLentes("I")
                        If IgualOjos = False Then
                            bPermiteEditarLenteOI = True
                        End If
                    End If

                    If bVerBotonActualizador = True Then
                        If Not Me.Model.Mode = "ALROZAFFS" Then
                            pedido.bVerBotonActualizar = True
                        End If
                    End If
                    bPermiteEditarLenteOD = True

            End Select

            'OJO DERECHO
            If sender.ZOJO = "D" Then
                Select Case es.PropertyName

                    ' A sphere or cylinder change marks the D eye's bases, FFS bases and macros
                    ' for fetching again, and resets ST_FFS and MT_FFS to
                    ' Resources.Strings.selecciona so no stale choice stays selected.
                    Case "ESFERA_CON_SIGNO", "CILINDRO_CON_SIGNO"
                        hayQueObtenerBasesFFSOD = True
                        hayQueObtenerBasesOD = True
                        pedido.ojoInDerecho.ST_FFS = Cylarel.Midetec.Aplicacion.Resources.Strings.selecciona
                        hayQueObtenerMacrosOD = True
                        pedido.ojoInDerecho.MT_FFS = Cylarel.Midetec.Aplicacion.Resources.Strings.selecciona


                    ' ADICION invalidates the same three sets as sphere or cylinder and also
                    ' refilters FocoMaterial for the D eye, because that list depends on the
                    ' addition.
                    Case "ADICION"
                        hayQueObtenerBasesFFSOD = True
                        hayQueObtenerBasesOD = True
                        pedido.ojoInDerecho.ST_FFS = Cylarel.Midetec.Aplicacion.Resources.Strings.selecciona
                        hayQueObtenerMacrosOD = True
                        pedido.ojoInDerecho.MT_FFS = Cylarel.Midetec.Aplicacion.Resources.Strings.selecciona

                        filterFocoMaterial("D")

                    ' Setting SOLO_INFOR to "X" on one eye clears it on the other, so through this
                    ' handler at most one eye carries the flag. Clearing it does not touch the
                    ' other eye.
                    Case "SOLO_INFOR"
                        If sender.SOLO_INFOR = "X" Then
                            pedido.ojoInIzquierdo.SOLO_INFOR = ""
                        End If
                    ' Unlike the coloration cases, a visible update button is hidden here no
                    ' matter which eye is linked. It is restored at the end except in ALROZAFFS
                    ' mode.
                    Case "SOLO_STOCK"

                        Dim bVerBotonActualizador As Boolean
                        bVerBotonActualizador = pedido.bVerBotonActualizar

                        If bVerBotonActualizador = True Then
                            pedido.bVerBotonActualizar = False
                        End If

                        bPermiteEditarLenteOD = False

                        ' SOLO_STOCK can narrow every list, so the whole chain is refiltered:
                        ' coloration, colors, tones, indices, treatments, lenses and both diameter
                        ' lists.
                        filterColoraciones()
                        filterColores()
                        filterTonos()
                        filterIndices("D")
                        filterTratamientos("D")
                        filterLentes("D")
                        filterDiametros("D")
                        filterDiametrosEsp("D")
                        Thread.Sleep(300)

                        ' The stock tooltip is shown whenever SOLO_STOCK holds any non-empty value
                        ' and removed when it is empty.
                        If String.IsNullOrEmpty(sender.SOLO_STOCK) Then
                            tooltipStockOD = Nothing
                        Else
                            tooltipStockOD = Cylarel.Midetec.Aplicacion.Resources.Strings.aviso_desactivar_solo_stock
                        End If

                        copiarValoresOjo(pedido.ojoInIzquierdo.SOLO_STOCK, pedido.ojoInDerecho.SOLO_STOCK, "SOLO_STOCK")
                        ' This checks both eyes after the copy, so a stock-only flag on either eye
                        ' disables the supplements.
                        If pedido.ojoInDerecho.SOLO_STOCK = "X" Or pedido.ojoInIzquierdo.SOLO_STOCK = "X" Then

                            ' filterSuplementos runs before the prism, decentration and base
                            ' fields are blanked, so the supplement list is rebuilt before those
                            ' values are emptied.
                            If pedido.ojoInDerecho.SOLO_STOCK = "X" Then
                                filterSuplementos("D")

                                pedido.ojoInDerecho.COTA_DESN = ""
                                pedido.ojoInDerecho.BASE = ""

                                pedido.ojoInDerecho.DIOP_PR1 = ""
                                pedido.ojoInDerecho.GRAD_PR1 = ""
                                pedido.ojoInDerecho.BASE_PR1 = ""

                                pedido.ojoInDerecho.DIOP_PR2 = ""
                                pedido.ojoInDerecho.GRAD_PR2 = ""
                                pedido.ojoInDerecho.BASE_PR2 = ""

                            End If

                            If pedido.ojoInIzquierdo.SOLO_STOCK = "X" Then
                                filterSuplementos("I")
                                pedido.ojoInIzquierdo.COTA_DESN = ""
                                pedido.ojoInIzquierdo.BASE = ""

                                pedido.ojoInIzquierdo.DIOP_PR1 = ""
                                pedido.ojoInIzquierdo.GRAD_PR1 = ""
                                pedido.ojoInIzquierdo.BASE_PR1 = ""

                                pedido.ojoInIzquierdo.DIOP_PR2 = ""
                                pedido.ojoInIzquierdo.GRAD_PR2 = ""
                                pedido.ojoInIzquierdo.BASE_PR2 = ""
                            End If
                            ' enableSuplementos is False while either eye is stock-only and True
                            ' only when neither is. For example, D "X" and I "" gives False.
                            enableSuplementos = False

                        Else
                            enableSuplementos = True
                        End If


                        ' The saved visibility decides the restore. If the button was hidden
                        ' before the change, it stays hidden.
                        If bVerBotonActualizador = True Then
                            If Not Me.Model.Mode = "ALROZAFFS" Then
                                pedido.bVerBotonActualizar = True
                            End If
                        End If
                        bPermiteEditarLenteOD = True

                    ' A focus or material change rebuilds the index list, or empties it when the
                    ' field is cleared. Coloration, treatments and lenses are then refiltered
                    ' either way.
                    Case "FOCO_MATERIAL"
                        bPermiteEditarLenteOD = False
                        If Not String.IsNullOrEmpty(sender.FOCO_MATERIAL) Then
                            filterIndices("D")
                        Else
                            IndicesOD = New List(Of ValuePair)
                        End If
                        copiarValoresOjo(pedido.ojoInIzquierdo.FOCO_MATERIAL, pedido.ojoInDerecho.FOCO_MATERIAL, "FOCO_MATERIAL")
                        filterColoraciones()
                        filterTratamientos("D")
                        filterLentes("D")
                        bPermiteEditarLenteOD = True
                        ' Any change to a lens-defining field clears bPersonalEsMoN. Only a
                        ' JER_EDI_INET change can set it again, and EnableSoloOjoInformado reads
                        ' the new value on the next event.
                        bPersonalEsMoN = False

                    ' A refraction-index change invalidates the FFS bases and macros but, unlike
                    ' sphere or ADICION, does not set hayQueObtenerBasesOD.
                    Case "IND_REF"

                        hayQueObtenerBasesFFSOD = True
                        pedido.ojoInDerecho.ST_FFS = Cylarel.Midetec.Aplicacion.Resources.Strings.selecciona
                        hayQueObtenerMacrosOD = True
                        pedido.ojoInDerecho.MT_FFS = Cylarel.Midetec.Aplicacion.Resources.Strings.selecciona


                        bPermiteEditarLenteOD = False

                        ' An empty index empties TratamientosOD and skips the treatment filter.
                        ' filterLentes still runs afterwards.
                        If Not String.IsNullOrEmpty(sender.IND_REF) Then
                            filterTratamientos("D")
                        Else
                            TratamientosOD = New List(Of ValuePair)
                        End If
                        copiarValoresOjo(pedido.ojoInIzquierdo.IND_REF, pedido.ojoInDerecho.IND_REF, "IND_REF")
                        filterLentes("D")
                        ' The warning uses an exact string comparison on the index. With
                        ' TIPO_MONTURA "I", "1.53" shows the box, while "1.530" or "1.6" do not.
                        If pedido.CABFRM.TIPO_MONTURA = "I" And (pedido.ojoInDerecho.IND_REF = "1.5" Or pedido.ojoInDerecho.IND_REF = "1.53" Or pedido.ojoInDerecho.IND_REF = "1.523") Then
                            MsgBox(Cylarel.Midetec.Aplicacion.Resources.Strings.aviso_escoger_alto_indice, vbInformation, "ALROZA")
                        End If
                        bPermiteEditarLenteOD = True
                        bPersonalEsMoN = False

                    ' TRATAM1 decides which treatments are offered as the second one: the full
                    ' treatment list without the entry chosen first.
                    Case "TRATAM1"
                        bPermiteEditarLenteOD = False
                        If String.IsNullOrEmpty(sender.TRATAM1) Then
                            TratamientosAdicionalesOD = New List(Of ValuePair)
                        Else
                            ' Example: TratamientosOD holds ids A, B and C and TRATAM1 is "B", so
                            ' the list becomes A and C. An id that is not in the list leaves a
                            ' full copy.
                            Dim tempListaTratamAd As New List(Of ValuePair)

                            For Each t As ValuePair In TratamientosOD
                                If Not t.id = sender.TRATAM1 Then
                                    tempListaTratamAd.Add(t)
                                End If
                            Next
                            TratamientosAdicionalesOD = tempListaTratamAd
                        End If
                        copiarValoresOjo(pedido.ojoInIzquierdo.TRATAM1, pedido.ojoInDerecho.TRATAM1, "TRATAM1")
                        filterLentes("D")
                        bPermiteEditarLenteOD = True
                        bPersonalEsMoN = False

                    Case "TRATAM2"
                        bPermiteEditarLenteOD = False
                        ' The probe pair carries the code as both fields and is found by its id.
                        ' A TRATAM2 the list does not offer is cleared before it is copied to the
                        ' left eye.
                        Dim valorPair As ValuePair = New ValuePair(pedido.ojoInDerecho.TRATAM2, pedido.ojoInDerecho.TRATAM2)
                        If (Not TratamientosAdicionalesOD.Contains(valorPair)) Then
                            pedido.ojoInDerecho.TRATAM2 = ""
                        End If
                        copiarValoresOjo(pedido.ojoInIzquierdo.TRATAM2, pedido.ojoInDerecho.TRATAM2, "TRATAM2")
                        filterLentes("D")
                        bPermiteEditarLenteOD = True
                        bPersonalEsMoN = False

                    ' A lens code change on the D eye drives most dependent state: FFS lists, the
                    ' personal flags, activity, extra-data help, diameters, the DNP label,
                    ' supplements, thickness, diameter linkage, favourites and promotions.
                    Case "JER_EDI_INET"

                        ' IgualOjos is saved before the copy and the filters below, so the
                        ' diameter check at the end can tell whether the eyes were linked when the
                        ' change began.
                        Dim bIgualOjos As Boolean = IgualOjos

                        ' The FFS stock list for the D eye is always emptied. The three fetch
                        ' flags are set only when there is a lens code, so clearing the code stops
                        ' any pending fetch.
                        Lista_ST_FFS_OD = New List(Of ValuePair)
                        If sender.JER_EDI_INET = "" Then
                            hayQueObtenerBasesOD = False
                            hayQueObtenerBasesFFSOD = False
                            hayQueObtenerMacrosOD = False
                        Else
                            hayQueObtenerBasesOD = True
                            hayQueObtenerBasesFFSOD = True
                            hayQueObtenerMacrosOD = True
                        End If

                        copiarValoresOjo(pedido.ojoInIzquierdo.JER_EDI_INET, pedido.ojoInDerecho.JER_EDI_INET, "JER_EDI_INET")

                        ' This runs before bEsMaxima is read further down, so hasAditionalData
                        ' sees the result for the new code.
                        bMiraSiPedidoEsMaximaAPartirJerga()

                        bPersonalEsMoN = False

                        ' For the D eye, personal codes L, M and N set bPersonalEsMoN. AA, AK and
                        ' AT mark the eye as active, and any other code leaves both False.
                        Dim personal As String = OfertaDAO.getPersonalFromJerga(pedido.ojoInDerecho.JER_EDI_INET)
                        If personal = "L" Or personal = "M" Or personal = "N" Then
                            bPersonalEsMoN = True
                        End If

                        pedido.bEsActivaOD = False

                        If personal = "AA" Or personal = "AK" Or personal = "AT" Then
                            pedido.bEsActivaOD = True
                        End If

                        pedido.bEsActiva = (pedido.bEsActivaOD Or pedido.bEsActivaOI)

                        ' Both ALT_PAS help flags are reset before the SOLO_INFOR check, so they
                        ' stay False for an information-only eye. This whole step is skipped while
                        ' an order is being loaded.
                        If cargandoPedido = False Then
                            showAyudaAltPas_1c = False
                            showAyudaAltPas_2c = False

                            If Not sender.SOLO_INFOR = "X" Then
                                filterDatosAdicionales()
                                ' The first extra-data entry whose BAPI_CAMPO is "ALT_PAS" turns
                                ' on help column 1. Column 2 is turned on as well only when
                                ' neither the supplements panel nor the technical data panel is
                                ' open.
                                Dim bMostrarAltPas As Boolean = False
                                For Each dato As OFT_LENDAT In DatosAdicionales
                                    If dato.BAPI_CAMPO = "ALT_PAS" Then
                                        bMostrarAltPas = True
                                        showAyudaAltPas_1c = True
                                        If Not _isExpandedSuplementos And Not _showDatosTecnicos Then
                                            showAyudaAltPas_2c = True
                                        End If
                                        Exit For

                                    End If
                                Next
                                ' If the new lens offers no ALT_PAS field, any old ALT_PAS value
                                ' on the D eye is blanked so it is not carried into the order.
                                If bMostrarAltPas = False Then
                                    pedido.ojoInDerecho.ALT_PAS = ""
                                End If
                            End If
                        End If

                        ' With a lens code, diameters are refiltered for both eyes. Without one,
                        ' only the D eye's diameter lists are emptied.
                        If Not String.IsNullOrEmpty(sender.JER_EDI_INET) Then
                            FiltraDiametros2ojos()
                        Else
                            DiametrosOD = New List(Of ValuePair)
                            DiametrosEspOD = New List(Of ValuePair)
                        End If

                        ' hasAditionalData is only ever set to True in this handler, never back to
                        ' False.
                        If Me.Model.pedido.bEsMaxima Then
                            hasAditionalData = True
                        End If

                        ' lblDNP is shared by both eyes, so whichever eye changed its lens code
                        ' last decides the label. Lens type "B" selects dnp_de_cerca.
                        If OfertaDAO.getTipoLente(sender.JER_EDI_INET) = "B" Then
                            lblDNP = Cylarel.Midetec.Aplicacion.Resources.Strings.dnp_de_cerca
                        Else
                            lblDNP = Cylarel.Midetec.Aplicacion.Resources.Strings.dnp
                        End If

                        ' Supplements are refiltered and thickness values set only from the D eye
                        ' branch.
                        filterSuplementos("D")
                        SetValoresESPESOR()
                        ' If no index has been chosen yet, the index for the warning comes from
                        ' the lens code, checked against the same three strings as in the IND_REF
                        ' case.
                        If String.IsNullOrEmpty(pedido.ojoInDerecho.IND_REF) Then

                            Dim indiceRefraccion As String = ""
                            indiceRefraccion = OfertaDAO.getIndiceRefraccion(pedido.ojoInDerecho.JER_EDI_INET)
                            If pedido.CABFRM.TIPO_MONTURA = "I" And (indiceRefraccion = "1.5" Or indiceRefraccion = "1.53" Or indiceRefraccion = "1.523") Then
                                MsgBox(Cylarel.Midetec.Aplicacion.Resources.Strings.aviso_escoger_alto_indice, vbInformation, "ALROZA")
                            End If
                        End If

                        If bIgualOjos Then
                            If Not IgualOjos Then
                                If Not pedido.ojoInIzquierdo.DIAMETRO = pedido.ojoInDerecho.DIAMETRO Then
                                    pedido.ojoInIzquierdo.DIAMETRO = ""
                                End If
                            Else
                                If Not pedido.ojoInIzquierdo.DIAMETRO = pedido.ojoInDerecho.DIAMETRO Then
                                    pedido.ojoInIzquierdo.DIAMETRO = ""
                                    IgualOjos = False
                                End If
                            End If
                        End If

                        ' An empty code marks no lens as selected and leaves the favourite flags
                        ' untouched.
                        If String.IsNullOrEmpty(pedido.ojoInDerecho.JER_EDI_INET) Then
                            bLenteSeleccionada = False
                        Else
                            bLenteSeleccionada = True
                            ' A favourite that can be removed gives bEsFavorita True and
                            ' bFavoritoEnabled False. A favourite that cannot be removed gives
                            ' both True. A non-favourite clears bEsFavorita, sets bNoEsFavorita
                            ' and leaves bFavoritoEnabled as it was.
                            If OfertaDAO.esFavorito(pedido.ojoInDerecho.JER_EDI_INET) Then
                                If OfertaDAO.esFavoritoQuitable(pedido.ojoInDerecho.JER_EDI_INET) Then
                                    bEsFavorita = True
                                    bFavoritoEnabled = False
                                Else
                                    bEsFavorita = True
                                    bFavoritoEnabled = True
                                End If
                                bNoEsFavorita = False
                            Else
                                bEsFavorita = False
                                bNoEsFavorita = True
                            End If
                        End If

                        ' Premium generators are checked only when the promotion guide is on,
                        ' prize-only mode is off and no promotion has been chosen yet.
                        If Me.Model.VerGuiaPromociones Then
                            If Not Me.Model.SOLO_PREMIOS And Me.Model.SOLO_PROMO_ESCOGIDA = "" Then
                                miraSiHayGeneradoresParaPremio()
                            End If
                        End If

                    ' A diameter change invalidates the FFS bases and macros but not the plain
                    ' bases.
                    Case "DIAMETRO"
                        hayQueObtenerBasesFFSOD = True
                        pedido.ojoInDerecho.ST_FFS = Cylarel.Midetec.Aplicacion.Resources.Strings.selecciona
                        hayQueObtenerMacrosOD = True
                        pedido.ojoInDerecho.MT_FFS = Cylarel.Midetec.Aplicacion.Resources.Strings.selecciona

                        ' IgualOjos is read before and after copiarValoresOjo, so any unlinking
                        ' done inside that call is detected here.
                        Dim es_igual_ojos As Boolean
                        es_igual_ojos = IgualOjos
                        copiarValoresOjo(pedido.ojoInIzquierdo.DIAMETRO, pedido.ojoInDerecho.DIAMETRO, "DIAMETRO")
                        If es_igual_ojos Then
                            If Not IgualOjos Then
                                If Not pedido.ojoInDerecho.DIAMETRO.ToString.Trim = pedido.ojoInIzquierdo.DIAMETRO And Not pedido.ojoInIzquierdo.DIAMETRO = "" Then
                                    pedido.ojoInIzquierdo.DIAMETRO = ""
                                End If
                            End If
                        End If


                    Case "INICIALES"
                        pedido.ojoInIzquierdo.INICIALES = pedido.ojoInDerecho.INICIALES

                    Case "GARANTIA_NOM"
                        pedido.ojoInIzquierdo.GARANTIA_NOM = pedido.ojoInDerecho.GARANTIA_NOM

                    Case "GARANTIA_1AP"
                        pedido.ojoInIzquierdo.GARANTIA_1AP = pedido.ojoInDerecho.GARANTIA_1AP

                    Case "VMAP"
                        pedido.ojoInIzquierdo.VMAP = pedido.ojoInDerecho.VMAP

                    Case "GRAD_ENVOLV"
                        pedido.ojoInIzquierdo.GRAD_ENVOLV = pedido.ojoInDerecho.GRAD_ENVOLV

                    Case "GRAD_PANTOS"
                        pedido.ojoInIzquierdo.GRAD_PANTOS = pedido.ojoInDerecho.GRAD_PANTOS

                    Case "DIST_TRAB"
                        pedido.ojoInIzquierdo.DIST_TRAB = pedido.ojoInDerecho.DIST_TRAB

                    Case "COTA_DESN"

                        If enableDHNOI Then
                            copiarValoresSuplementos(pedido.ojoInIzquierdo.COTA_DESN, pedido.ojoInDerecho.COTA_DESN)

                        End If

                    Case "BASE"
                        If enableBNEOI Then
                            copiarValoresSuplementos(pedido.ojoInIzquierdo.BASE, pedido.ojoInDerecho.BASE)

                        End If

                    Case "DIOP_PR1"
                        If enablePR1OI Then
                            copiarValoresSuplementos(pedido.ojoInIzquierdo.DIOP_PR1, pedido.ojoInDerecho.DIOP_PR1)

                        End If

                    Case "DIOP_PR2"
                        If enablePR2OI Then
                            copiarValoresSuplementos(pedido.ojoInIzquierdo.DIOP_PR2, pedido.ojoInDerecho.DIOP_PR2)

                        End If

                    ' Once the D eye has a prism value in GRAD_PR1, its BASE_PR1 is blanked. This
                    ' happens after the copy to I, which only sends GRAD_PR1.
                    Case "GRAD_PR1"
                        If enablePR1OI Then
                            copiarValoresSuplementos(pedido.ojoInIzquierdo.GRAD_PR1, pedido.ojoInDerecho.GRAD_PR1)
                        End If
                        If Not String.IsNullOrEmpty(pedido.ojoInDerecho.GRAD_PR1) Then
                            pedido.ojoInDerecho.BASE_PR1 = ""
                        End If

                    Case "GRAD_PR2"
                        If enablePR2OI Then
                            copiarValoresSuplementos(pedido.ojoInIzquierdo.GRAD_PR2, pedido.ojoInDerecho.GRAD_PR2)
                        End If
                        If Not String.IsNullOrEmpty(pedido.ojoInDerecho.GRAD_PR2) Then
                            pedido.ojoInDerecho.BASE_PR2 = ""
                        End If

                    Case "BASE_PR1"
                        If enablePR1OI Then
                            copiarValoresSuplementos(pedido.ojoInIzquierdo.BASE_PR1, pedido.ojoInDerecho.BASE_PR1)
                        End If

                    Case "BASE_PR2"
                        If enablePR2OI Then
                            copiarValoresSuplementos(pedido.ojoInIzquierdo.BASE_PR2, pedido.ojoInDerecho.BASE_PR2)
                        End If

                    ' The near-pupil distance is also written into the frame header, so CABFRM
                    ' tracks each eye's value.
                    Case "DIST_NP"
                        pedido.CABFRM.DIST_NP_OD = pedido.ojoInDerecho.DIST_NP

                    ' ALT_ARO is stored in the frame header before the check, so the header gets
                    ' the new height even when ALT_PAS is then adjusted.
                    Case "ALT_ARO"
                        pedido.CABFRM.ALTURA_OD = pedido.ojoInDerecho.ALT_ARO
                        ' "0" is prefixed and Nothing becomes "" so Val never sees an empty
                        ' string. Example: ALT_PAS "22" and ALT_ARO "18" give 22 and 18; since 0 <
                        ' 18 < 22 the warning applies. Val reads only a period as the decimal
                        ' point and stops at a sign after the prefix, so "-3" reads as 0.
                        If (Not Val("0" & ("" & pedido.ojoInDerecho.ALT_PAS).Trim) = 0) And (Val("0" & ("" & pedido.ojoInDerecho.ALT_ARO).Trim) > 0) And (Val("0" & ("" & pedido.ojoInDerecho.ALT_ARO).Trim) < Val("0" & ("" & pedido.ojoInDerecho.ALT_PAS).Trim)) Then
                            Dim msg As String = Cylarel.Midetec.Aplicacion.Resources.Strings.altura_pasillo_mayor_altura_aro
                            msg = msg.Replace("{1}", pedido.ojoInDerecho.ALT_PAS)
                            msg = msg.Replace("{2}", pedido.ojoInDerecho.ALT_ARO)
                            ' bVieneDeAltPas is True when the ALT_PAS case already showed this
                            ' warning. In that case the box is not shown twice, and the flag is
                            ' then reset.
                            If bVieneDeAltPas = False Then
                                PresentaAvisoAlturaDePasillo(msg)
                            End If
                            bVieneDeAltPas = False
                            ' ALT_PAS is lowered to the frame height. In the example, 22 becomes
                            ' 18.
                            pedido.ojoInDerecho.ALT_PAS = pedido.ojoInDerecho.ALT_ARO
                        End If
                        bVieneDeAltPas = False

                    Case "INSET0"

                    ' The same height rule runs when ALT_PAS is the field that changed. Here the
                    ' value is not lowered directly; ModificaAlt_Pas runs on its own thread
                    ' instead.
                    Case "ALT_PAS"
                        If (Not Val("0" & ("" & pedido.ojoInDerecho.ALT_PAS).Trim) = 0) And (Val("0" & ("" & pedido.ojoInDerecho.ALT_ARO).Trim) > 0) And (Val("0" & ("" & pedido.ojoInDerecho.ALT_ARO).Trim) < Val("0" & ("" & pedido.ojoInDerecho.ALT_PAS).Trim)) Then
                            Dim msg As String = Cylarel.Midetec.Aplicacion.Resources.Strings.altura_pasillo_mayor_altura_aro
                            msg = msg.Replace("{1}", pedido.ojoInDerecho.ALT_PAS)
                            msg = msg.Replace("{2}", pedido.ojoInDerecho.ALT_ARO)
                            If bVieneDeAltPas = False Then
                                PresentaAvisoAlturaDePasillo(msg)
                            End If
                            ' The flag is set before the thread starts, so an ALT_ARO event that
                            ' follows does not show the warning again.
                            bVieneDeAltPas = True

                            ' SetApartmentState must be called before Start, or it throws. Because
                            ' IsBackground is False, the thread keeps the process running until it
                            ' finishes.
                            Dim thread As System.Threading.Thread = New System.Threading.Thread(AddressOf Me.ModificaAlt_Pas)
                            With thread
                                .Priority = ThreadPriority.Normal
                                .SetApartmentState(ApartmentState.STA)
                                .IsBackground = False
                            End With
                            thread.Start()
                        End If
                        pedido.ojoInIzquierdo.ALT_PAS = pedido.ojoInDerecho.ALT_PAS

                    Case "FFW_MIN"
                        pedido.ojoInIzquierdo.FFW_MIN = pedido.ojoInDerecho.FFW_MIN

                    Case "FFW_MAX"
                        pedido.ojoInIzquierdo.FFW_MAX = pedido.ojoInDerecho.FFW_MAX

                    Case "ST_FFS_FRNT"
                        If IgualSuplementos Then
                            pedido.ojoInIzquierdo.ST_FFS_FRNT = pedido.ojoInDerecho.ST_FFS_FRNT
                        End If

                    Case "ST_FFS_DIA"
                        If IgualSuplementos Then
                            pedido.ojoInIzquierdo.ST_FFS_DIA = pedido.ojoInDerecho.ST_FFS_DIA
                        End If
                    Case "ST_FFS_BCTHK"
                        If IgualSuplementos Then
                            pedido.ojoInIzquierdo.ST_FFS_BCTHK = pedido.ojoInDerecho.ST_FFS_BCTHK
                        End If
                    Case "ST_FFS_BACK"
                        If IgualSuplementos Then
                            pedido.ojoInIzquierdo.ST_FFS_BACK = pedido.ojoInDerecho.ST_FFS_BACK
                        End If
                    Case "BASE_AD"
                        pedido.ojoInIzquierdo.BASE_AD = pedido.ojoInDerecho.BASE_AD

                    Case "RAWMATERIAL"
                        hayQueObtenerBasesFFSOD = True
                        pedido.ojoInDerecho.ST_FFS = Cylarel.Midetec.Aplicacion.Resources.Strings.selecciona

                        hayQueObtenerMacrosOD = True
                        pedido.ojoInDerecho.MT_FFS = Cylarel.Midetec.Aplicacion.Resources.Strings.selecciona

                        bPermiteEditarLenteOD = False

                        If Not String.IsNullOrEmpty(sender.RAWMATERIAL) Then
                            filterTratamientos("D")
                        Else
                            TratamientosOD = New List(Of ValuePair)
                        End If
                        copiarValoresOjo(pedido.ojoInIzquierdo.RAWMATERIAL, pedido.ojoInDerecho.RAWMATERIAL, "RAWMATERIAL")
                        filterLentes("D")

                        ' The warning checks the eye's IND_REF, not the material, with the same
                        ' three exact strings.
                        If pedido.CABFRM.TIPO_MONTURA = "I" And (pedido.ojoInDerecho.IND_REF = "1.5" Or pedido.ojoInDerecho.IND_REF = "1.53" Or pedido.ojoInDerecho.IND_REF = "1.523") Then
                            MsgBox(Cylarel.Midetec.Aplicacion.Resources.Strings.aviso_escoger_alto_indice, vbInformation, "ALROZA")
                        End If

                        bPermiteEditarLenteOD = True
                        bPersonalEsMoN = False

                    Case "CVITA"
                        pedido.ojoInIzquierdo.CVITA = pedido.ojoInDerecho.CVITA
                    Case "ISOTIPO"
                        pedido.ojoInIzquierdo.ISOTIPO = pedido.ojoInDerecho.ISOTIPO
                    Case "CALURA"
                        ' An exception raised while copying CALURA is caught and discarded, so the
                        ' handler returns normally.
                        Try
                            pedido.ojoInIzquierdo.CALURA = pedido.ojoInDerecho.CALURA
                        Catch ex As Exception

                        End Try

                End Select

            ElseIf sender.ZOJO = "I" Then
                Select Case es.PropertyName
                    Case "ESFERA_CON_SIGNO", "CILINDRO_CON_SIGNO"
                        hayQueObtenerBasesFFSOI = True
                        hayQueObtenerBasesOI = True
                        pedido.ojoInIzquierdo.ST_FFS = Cylarel.Midetec.Aplicacion.Resources.Strings.selecciona
                        hayQueObtenerMacrosOI = True
                        pedido.ojoInIzquierdo.MT_FFS = Cylarel.Midetec.Aplicacion.Resources.Strings.selecciona


                    Case "ADICION"
                        hayQueObtenerBasesFFSOI = True
                        hayQueObtenerBasesOI = True
                        pedido.ojoInIzquierdo.ST_FFS = Cylarel.Midetec.Aplicacion.Resources.Strings.selecciona
                        hayQueObtenerMacrosOI = True
                        pedido.ojoInIzquierdo.MT_FFS = Cylarel.Midetec.Aplicacion.Resources.Strings.selecciona

                        filterFocoMaterial("I")

                    ' This is the mirror of the D rule: an "X" here clears SOLO_INFOR on the D
                    ' eye.
                    Case "SOLO_INFOR"
                        If sender.SOLO_INFOR = "X" Then
                            pedido.ojoInDerecho.SOLO_INFOR = ""
                        End If

                    Case "SOLO_STOCK"

                        If IgualOjos = False Then
                            bPermiteEditarLenteOI = False
                        End If

                        Dim bVerBotonActualizador As Boolean
                        bVerBotonActualizador = pedido.bVerBotonActualizar

                        If bVerBotonActualizador = True Then
                            pedido.bVerBotonActualizar = False
                        End If


                        filterColoraciones()
                        filterColores()
                        filterTonos()
                        filterIndices("I")
                        filterTratamientos("I")
                        filterLentes("I")
                        filterDiametros("I")
                        filterDiametrosEsp("I")

                        If String.IsNullOrEmpty(sender.SOLO_STOCK) Then
                            tooltipStockOI = Nothing
                        Else
                            tooltipStockOI = Cylarel.Midetec.Aplicacion.Resources.Strings.aviso_desactivar_solo_stock
                        End If


                        ' enableSuplementos uses the same both-eye rule as the D branch.
                        If pedido.ojoInDerecho.SOLO_STOCK = "X" Or pedido.ojoInIzquierdo.SOLO_STOCK = "X" Then
                            enableSuplementos = False
                        Else
                            enableSuplementos = True
                        End If


                        If bVerBotonActualizador = True Then
                            If Not Me.Model.Mode = "ALROZAFFS" Then
                                pedido.bVerBotonActualizar = True
                            End If
                        End If

                        If IgualOjos = False Then
                            bPermiteEditarLenteOI = True
                        End If

                    Case "FOCO_MATERIAL"

                        If IgualOjos = False Then
                            bPermiteEditarLenteOI = False
                        End If

                        If Not String.IsNullOrEmpty(sender.FOCO_MATERIAL) Then
                            filterIndices("I")
                        Else
                            IndicesOI = New List(Of ValuePair)
                        End If

                        filterColoraciones()
                        filterTratamientos("I")
                        filterLentes("I")
                        bMiraSiPedidoEsMaximaAPartirJerga()

                        If IgualOjos = False Then
                            bPermiteEditarLenteOI = True
                        End If
                        bPersonalEsMoN = False

                    Case "IND_REF"
                        hayQueObtenerBasesFFSOI = True
                        pedido.ojoInIzquierdo.ST_FFS = Cylarel.Midetec.Aplicacion.Resources.Strings.selecciona
                        hayQueObtenerMacrosOI = True
                        pedido.ojoInIzquierdo.MT_FFS = Cylarel.Midetec.Aplicacion.Resources.Strings.selecciona

                        If IgualOjos = False Then
                            bPermiteEditarLenteOI = False
                        End If

                        If Not String.IsNullOrEmpty(sender.IND_REF) Then
                            filterTratamientos("I")
                        Else
                            TratamientosOI = New List(Of ValuePair)
                        End If
                        filterLentes("I")
                        ' The low-index warning is shown only when the eyes are not linked.
                        If IgualOjos = False And pedido.CABFRM.TIPO_MONTURA = "I" And (pedido.ojoInIzquierdo.IND_REF = "1.5" Or pedido.ojoInIzquierdo.IND_REF = "1.53" Or pedido.ojoInIzquierdo.IND_REF = "1.523") Then
                            MsgBox(Cylarel.Midetec.Aplicacion.Resources.Strings.aviso_escoger_alto_indice, vbInformation, "ALROZA")
                        End If

                        If IgualOjos = False Then
                            bPermiteEditarLenteOI = True
                        End If
                        bPersonalEsMoN = False


                    Case "TRATAM1"
                        If IgualOjos = False Then
                            bPermiteEditarLenteOI = False
                        End If

                        If String.IsNullOrEmpty(sender.TRATAM1) Then
                            TratamientosAdicionalesOI = New List(Of ValuePair)
                        Else
                            Dim tempListaTratamAd As New List(Of ValuePair)

                            For Each t As ValuePair In TratamientosOI
                                If Not t.id = sender.TRATAM1 Then
                                    tempListaTratamAd.Add(t)
                                End If
                            Next
                            TratamientosAdicionalesOI = tempListaTratamAd
                        End If

                        filterLentes("I")
                        If IgualOjos = False Then
                            bPermiteEditarLenteOI = True
                        End If
                        bPersonalEsMoN = False


                    Case "TRATAM2"

                        If IgualOjos = False Then
                            bPermiteEditarLenteOI = False
                        End If
                        filterLentes("I")
                        If IgualOjos = False Then
                            bPermiteEditarLenteOI = True
                        End If
                        bPersonalEsMoN = False

                    Case "JER_EDI_INET"
                        hayQueObtenerBasesOI = True
                        hayQueObtenerBasesFFSOI = True
                        pedido.ojoInIzquierdo.ST_FFS = Cylarel.Midetec.Aplicacion.Resources.Strings.selecciona
                        hayQueObtenerMacrosOI = True
                        pedido.ojoInIzquierdo.MT_FFS = Cylarel.Midetec.Aplicacion.Resources.Strings.selecciona

                        bMiraSiPedidoEsMaximaAPartirJerga()

                        ' Extra data is refiltered here, but the ALT_PAS help flags and ALT_PAS
                        ' clearing happen only for the D eye.
                        If Not cargandoPedido Then
                            If Not sender.SOLO_INFOR = "X" Then
                                filterDatosAdicionales()
                            End If
                        End If

                        If Me.Model.pedido.bEsMaxima Then
                            hasAditionalData = True
                        End If

                        If Not String.IsNullOrEmpty(sender.JER_EDI_INET) Then
                            FiltraDiametros2ojos()
                        Else
                            DiametrosOI = New List(Of ValuePair)
                            DiametrosEspOI = New List(Of ValuePair)
                        End If


                        If OfertaDAO.getTipoLente(sender.JER_EDI_INET) = "B" Then
                            lblDNP = Cylarel.Midetec.Aplicacion.Resources.Strings.dnp_de_cerca
                        Else
                            lblDNP = Cylarel.Midetec.Aplicacion.Resources.Strings.dnp
                        End If


                        filterSuplementos("I")
                        If IgualOjos = False Then
                            If String.IsNullOrEmpty(pedido.ojoInIzquierdo.IND_REF) Then

                                Dim indiceRefraccion As String = ""
                                indiceRefraccion = OfertaDAO.getIndiceRefraccion(pedido.ojoInIzquierdo.JER_EDI_INET)
                                If pedido.CABFRM.TIPO_MONTURA = "I" And (indiceRefraccion = "1.5" Or indiceRefraccion = "1.53" Or indiceRefraccion = "1.523") Then
                                    MsgBox(Cylarel.Midetec.Aplicacion.Resources.Strings.aviso_escoger_alto_indice, vbInformation, "ALROZA")
                                End If
                            End If
                        End If

                        bPersonalEsMoN = False

                        ' On this eye only codes M and N set bPersonalEsMoN. The activity rule for
                        ' AA, AK and AT matches the D eye.
                        Dim personal As String = OfertaDAO.getPersonalFromJerga(pedido.ojoInIzquierdo.JER_EDI_INET)
                        If personal = "M" Or personal = "N" Then
                            bPersonalEsMoN = True
                        End If

                        pedido.bEsActivaOI = False
                        If personal = "AA" Or personal = "AK" Or personal = "AT" Then
                            pedido.bEsActivaOI = True
                        End If
                        pedido.bEsActiva = (pedido.bEsActivaOD Or pedido.bEsActivaOI)

                    Case "GRAD_PR1"
                        If Not String.IsNullOrEmpty(pedido.ojoInIzquierdo.GRAD_PR1) Then
                            pedido.ojoInIzquierdo.BASE_PR1 = ""
                        End If

                    Case "GRAD_PR2"
                        If Not String.IsNullOrEmpty(pedido.ojoInIzquierdo.GRAD_PR2) Then
                            pedido.ojoInIzquierdo.BASE_PR2 = ""
                        End If

                    Case "DIAMETRO"
                        hayQueObtenerBasesFFSOI = True
                        pedido.ojoInIzquierdo.ST_FFS = Cylarel.Midetec.Aplicacion.Resources.Strings.selecciona
                        hayQueObtenerMacrosOI = True
                        pedido.ojoInIzquierdo.MT_FFS = Cylarel.Midetec.Aplicacion.Resources.Strings.selecciona

                    Case "DIST_NP"
                        pedido.CABFRM.DIST_NP_OI = pedido.ojoInIzquierdo.DIST_NP

                    Case "ALT_ARO"
                        pedido.CABFRM.ALTURA_OI = pedido.ojoInIzquierdo.ALT_ARO
                        If (Not Val("0" & ("" & pedido.ojoInIzquierdo.ALT_PAS).Trim) = 0) And (Val("0" & ("" & pedido.ojoInIzquierdo.ALT_ARO).Trim) > 0) And (Val("0" & ("" & pedido.ojoInIzquierdo.ALT_ARO).Trim) < Val("0" & ("" & pedido.ojoInIzquierdo.ALT_PAS).Trim)) Then
                            Dim msg As String = Cylarel.Midetec.Aplicacion.Resources.Strings.OI
                            msg += Cylarel.Midetec.Aplicacion.Resources.Strings.altura_pasillo_mayor_altura_aro
                            msg = msg.Replace("{1}", pedido.ojoInIzquierdo.ALT_PAS)
                            msg = msg.Replace("{2}", pedido.ojoInIzquierdo.ALT_ARO)
                            ' Unlike the D branch, the flag is reset only after the If, so a
                            ' suppressed warning still leaves bVieneDeAltPas False afterwards.
                            If bVieneDeAltPas = False Then
                                PresentaAvisoAlturaDePasillo(msg)
                            End If
                            pedido.ojoInIzquierdo.ALT_PAS = pedido.ojoInIzquierdo.ALT_ARO
                        End If
                        bVieneDeAltPas = False
                        pedido.CABFRM.ALTURA_OI = pedido.ojoInIzquierdo.ALT_ARO

                    Case "INSET0"


                    Case "ALT_PAS"
                        If (Not Val("0" & ("" & pedido.ojoInIzquierdo.ALT_PAS).Trim) = 0) And (Val("0" & ("" & pedido.ojoInIzquierdo.ALT_ARO).Trim) > 0) And (Val("0" & ("" & pedido.ojoInIzquierdo.ALT_ARO).Trim) < Val("0" & ("" & pedido.ojoInIzquierdo.ALT_PAS).Trim)) Then
                            Dim msg As String = Cylarel.Midetec.Aplicacion.Resources.Strings.OI
                            msg += Cylarel.Midetec.Aplicacion.Resources.Strings.altura_pasillo_mayor_altura_aro
                            msg = msg.Replace("{1}", pedido.ojoInIzquierdo.ALT_PAS)
                            msg = msg.Replace("{2}", pedido.ojoInIzquierdo.ALT_ARO)
                            If bVieneDeAltPas = False Then
                                PresentaAvisoAlturaDePasillo(msg)
                            End If
                            bVieneDeAltPas = True
                            Dim thread As System.Threading.Thread = New System.Threading.Thread(AddressOf Me.ModificaAlt_Pas)
                            With thread
                                .Priority = ThreadPriority.Normal
                                .SetApartmentState(ApartmentState.STA)
                                .IsBackground = False
                            End With
                            thread.Start()
                        End If

                    Case "RAWMATERIAL"
                        hayQueObtenerBasesFFSOI = True
                        pedido.ojoInIzquierdo.ST_FFS = Cylarel.Midetec.Aplicacion.Resources.Strings.selecciona
                        hayQueObtenerMacrosOI = True
                        pedido.ojoInIzquierdo.MT_FFS = Cylarel.Midetec.Aplicacion.Resources.Strings.selecciona

                        If IgualOjos = False Then
                            bPermiteEditarLenteOI = False
                        End If

                        If Not String.IsNullOrEmpty(sender.RAWMATERIAL) Then
                            filterTratamientos("I")
                        Else
                            TratamientosOI = New List(Of ValuePair)
                        End If
                        filterLentes("I")

                        If IgualOjos = False And pedido.CABFRM.TIPO_MONTURA = "I" And (pedido.ojoInIzquierdo.IND_REF = "1.5" Or pedido.ojoInIzquierdo.IND_REF = "1.53" Or pedido.ojoInIzquierdo.IND_REF = "1.523") Then
                            MsgBox(Cylarel.Midetec.Aplicacion.Resources.Strings.aviso_escoger_alto_indice, vbInformation, "ALROZA")
                        End If

                        If IgualOjos = False Then
                            bPermiteEditarLenteOI = True
                        End If
                        bPersonalEsMoN = False

                End Select
            End If

        End Sub

    End Class
End Namespace
