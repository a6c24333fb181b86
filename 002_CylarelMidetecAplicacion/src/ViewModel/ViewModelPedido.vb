' Part of the order screen's view model: it refills the offer lists from OfertaDAO for the current
' order, per eye ("D" right, "I" left). It also holds the bindable list properties those lists go
' into, the send entry points, and the screen-state commands. The filters form a cascade:
' coloration depends on the photochromic option and materials, colors on coloration, tones on
' color, indices and treatments on material, lenses on all of them, and diameters on the chosen
' lens code. rellenaValoresDesplegables runs the cascade in that order with cargandoPedido set.
' Any non-empty list gets a prompt entry. The treatment and lens filters set
' AvisoPuedeCopiarPedido when the order's stored code is not among the freshly loaded options.
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.Aplicacion.DAO
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.ClassLibraryAlroza.ClasesHelper
Imports Cylarel.Midetec.Aplicacion.Comunes
Imports System.Windows

Namespace ViewModel
Partial Public Class ViewModelPedido
    Inherits ViewModelBase

    ''' <summary>
    ''' Loads the photochromic options, which do not depend on any order value. Only a non-empty
    ''' list gets the prompt text, so an empty result reaches the combo as an empty list.
    ''' </summary>
    Private Sub filterFotrocromaticos()
        Fotocromaticos = OfertaDAO.getFotocromaticosList()
        If Fotocromaticos.Count > 0 Then
            Utilidades.SetValorPrompt(Fotocromaticos, Resources.Strings.sin_fotocromatico)
        End If
    End Sub

    ''' <summary>
    ''' Coloration options depend on both eyes' materials and the order's photochromic choice, so
    ''' this must run again after either of them changes.
    ''' </summary>
    Private Sub filterColoraciones()
        Dim sOnlyStock As String = ""
        ' One stock-only eye is enough to restrict the shared list to stock for both eyes. Or
        ' evaluates both sides, so both eye objects must exist.
        If pedido.ojoInIzquierdo.SOLO_STOCK = "X" Or pedido.ojoInDerecho.SOLO_STOCK = "X" Then
            sOnlyStock = "X"
        End If
        Coloraciones = OfertaDAO.getColoracionList(pedido.ojoInDerecho.FOCO_MATERIAL, pedido.ojoInIzquierdo.FOCO_MATERIAL, pedido.FOTOCROMICO, sOnlyStock)
        If Coloraciones.Count > 0 Then
            Utilidades.SetValorPrompt(Coloraciones, Resources.Strings.sin_coloracion)
        End If
    End Sub

    ''' <summary>
    ''' Colors are keyed by the selected coloration, so this belongs after filterColoraciones and
    ''' the user's coloration choice.
    ''' </summary>
    Private Sub filterColores()
        Dim sOnlyStock As String = ""
        If pedido.ojoInIzquierdo.SOLO_STOCK = "X" Or pedido.ojoInDerecho.SOLO_STOCK = "X" Then
            sOnlyStock = "X"
        End If
        Colores = OfertaDAO.getColorList(pedido.COLORACION, sOnlyStock)
        If Colores.Count > 0 Then
            Utilidades.SetValorPrompt(Colores, Resources.Strings.selecciona)
        End If
    End Sub

    ''' <summary>
    ''' Tones need both the color and the coloration, which makes this the last step of the tint
    ''' cascade.
    ''' </summary>
    Private Sub filterTonos()
        Dim sOnlyStock As String = ""
        If pedido.ojoInIzquierdo.SOLO_STOCK = "X" Or pedido.ojoInDerecho.SOLO_STOCK = "X" Then
            sOnlyStock = "X"
        End If
        Tonos = OfertaDAO.getTonosList(pedido.COLOR, pedido.COLORACION, sOnlyStock)
        If Tonos.Count > 0 Then
            Utilidades.SetValorPrompt(Tonos, Resources.Strings.selecciona)
        End If
    End Sub

    ''' <summary>
    ''' Materials are filtered by the eye's addition. The comparator receives whichever eye was
    ''' filtered last; in rellenaValoresDesplegables that is the left eye, since "I" runs after "D".
    ''' Any other eye code changes nothing.
    ''' </summary>
    Private Sub filterFocoMaterial(ByVal ojo As String)
        If ojo = "D" Then
            FocoMaterialesOD = OfertaDAO.getFocoMaterialesList(pedido.ojoInDerecho.ADICION)
            If FocoMaterialesOD.Count > 0 Then
                Utilidades.SetValorPrompt(FocoMaterialesOD, Resources.Strings.selecciona)
            End If
            viewModelComparador.listMateriales = FocoMaterialesOD
        ElseIf ojo = "I" Then
            FocoMaterialesOI = OfertaDAO.getFocoMaterialesList(pedido.ojoInIzquierdo.ADICION)
            If FocoMaterialesOI.Count > 0 Then
                Utilidades.SetValorPrompt(FocoMaterialesOI, Resources.Strings.selecciona)
            End If
            viewModelComparador.listMateriales = FocoMaterialesOI
        End If

    End Sub

    Private Sub filterRawMaterial(ByVal ojo As String)

    End Sub

    ''' <summary>
    ''' Unlike the shared tint filters, each eye uses only its own SOLO_STOCK flag here. The list is
    ''' finished before the property is assigned, so the single notification already carries the
    ''' prompt.
    ''' </summary>
    Private Sub filterIndices(ByVal ojo As String)
        If ojo = "D" Then
            Dim lista = OfertaDAO.getIndicesList(pedido.ojoInDerecho.FOCO_MATERIAL, pedido.FOTOCROMICO, pedido.COLORACION, pedido.ojoInDerecho.SOLO_STOCK)
            If lista.Count > 0 Then
                Utilidades.SetValorPrompt(lista, Resources.Strings.selecciona)
            End If
            IndicesOD = lista
        ElseIf ojo = "I" Then
            Dim lista = OfertaDAO.getIndicesList(pedido.ojoInIzquierdo.FOCO_MATERIAL, pedido.FOTOCROMICO, pedido.COLORACION, pedido.ojoInIzquierdo.SOLO_STOCK)
            If lista.Count > 0 Then
                Utilidades.SetValorPrompt(lista, Resources.Strings.selecciona)
            End If
            IndicesOI = lista
        End If
    End Sub

#Region "Lentes"
    ''' <summary>
    ''' Treatments depend on the photochromic choice, the coloration, and the eye's material and
    ''' refractive index. If the order's TRATAM1 is no longer offered, the copy warning flag is set;
    ''' nothing shown here clears it.
    ''' </summary>
    Private Sub filterTratamientos(ByVal ojo As String)
        Dim lista As New List(Of ValuePair)
        If ojo = "D" Then
            lista = OfertaDAO.getTratamientosList(pedido.FOTOCROMICO, pedido.COLORACION, pedido.ojoInDerecho.FOCO_MATERIAL, pedido.ojoInDerecho.IND_REF)
            If lista.Count > 0 Then
                Utilidades.SetValorPrompt(lista, Resources.Strings.selecciona)
            End If
            ' The pair uses the code as both id and name; ValuePair compares by id, so it finds
            ' the list's entry of that code.
            Dim oPairTrat1 As New ValuePair(pedido.ojoInDerecho.TRATAM1, pedido.ojoInDerecho.TRATAM1)
            ' The prompt has an empty id (see filterDiametrosEsp), so an order with no treatment
            ' matches it in any non-empty list. With an empty list, the flag is raised even for an
            ' empty TRATAM1.
            If Not lista.Contains(oPairTrat1) Then
                AvisoPuedeCopiarPedido = True
            End If
            TratamientosOD = lista
        ElseIf ojo = "I" Then
            lista = OfertaDAO.getTratamientosList(pedido.FOTOCROMICO, pedido.COLORACION, pedido.ojoInIzquierdo.FOCO_MATERIAL, pedido.ojoInIzquierdo.IND_REF)
            If lista.Count > 0 Then
                Utilidades.SetValorPrompt(lista, Resources.Strings.selecciona)
            End If
            Dim oPairTrat1 As New ValuePair(pedido.ojoInIzquierdo.TRATAM1, pedido.ojoInIzquierdo.TRATAM1)
            If Not lista.Contains(oPairTrat1) Then
                AvisoPuedeCopiarPedido = True
            End If
            TratamientosOI = lista
        End If
    End Sub

    Public Sub ReCalculaListaLentes(Optional ByVal sOjo As String = "D")
        ' Any exception from filterLentes is shown to the user, and the lens list keeps its
        ' previous contents. The caller carries on, as the views restore the order's codes after
        ' this call.
        Try
            filterLentes(sOjo)
        Catch ex As Exception
            Dim ex2 As Exception = ex
            MsgBox(ex.Message, , "ALROZA")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the lens list from every header and eye value, including the prescription and the
    ''' favourites-only switch. Nothing here catches errors: ReCalculaListaLentes shows them, and
    ''' rellenaValoresDesplegables lets them propagate after its Finally clears cargandoPedido.
    ''' </summary>
    Private Sub filterLentes(ByVal ojo As String)
        Dim lista As List(Of ValuePair) = Nothing
        If ojo = "D" Then
            lista = OfertaDAO.getLentesSoloFavoritosList(pedido.ojoInDerecho.FOCO_MATERIAL, pedido.FOTOCROMICO, pedido.COLORACION, pedido.COLOR, pedido.TONO, pedido.ojoInDerecho.IND_REF, pedido.ojoInDerecho.TRATAM1, pedido.ojoInDerecho.TRATAM2, pedido.ojoInDerecho.SOLO_STOCK, pedido.ojoInDerecho.CILINDRO_CON_SIGNO, pedido.ojoInDerecho.ESFERA_CON_SIGNO, SOLO_FAVORITOS, pedido.ojoInDerecho.RAWMATERIAL, False)
            If lista.Count > 0 Then
                Utilidades.SetValorPrompt(lista, Resources.Strings.selecciona)
            End If
            Dim oPairLente As New ValuePair(pedido.ojoInDerecho.JER_EDI_INET, pedido.ojoInDerecho.JER_EDI_INET)
            ' The lens code is compared by id against the new list. A stored lens that the current
            ' filters no longer return raises the copy warning flag.
            If Not lista.Contains(oPairLente) Then
                AvisoPuedeCopiarPedido = True
            End If
            LentesOD = lista

        ElseIf ojo = "I" Then
            lista = OfertaDAO.getLentesSoloFavoritosList(pedido.ojoInIzquierdo.FOCO_MATERIAL, pedido.FOTOCROMICO, pedido.COLORACION,
                                               pedido.COLOR, pedido.TONO, pedido.ojoInIzquierdo.IND_REF, pedido.ojoInIzquierdo.TRATAM1, pedido.ojoInIzquierdo.TRATAM2, pedido.ojoInIzquierdo.SOLO_STOCK, pedido.ojoInIzquierdo.CILINDRO_CON_SIGNO, pedido.ojoInIzquierdo.ESFERA_CON_SIGNO, SOLO_FAVORITOS, pedido.ojoInIzquierdo.RAWMATERIAL, False)
            If lista.Count > 0 Then
                Utilidades.SetValorPrompt(lista, Resources.Strings.selecciona)
            End If
            Dim oPairLente As New ValuePair(pedido.ojoInIzquierdo.JER_EDI_INET, pedido.ojoInIzquierdo.JER_EDI_INET)
            If Not lista.Contains(oPairLente) Then
                AvisoPuedeCopiarPedido = True
            End If
            LentesOI = lista
        End If
    End Sub

#End Region

    ''' <summary>
    ''' filterDiametros already ends with filterDiametrosEsp, so a non-stock eye gets its special
    ''' list built a second time here, from the same standard list. A Nothing SOLO_STOCK compares
    ''' equal to "" in VB, so it counts as non-stock too.
    ''' </summary>
    Public Sub FiltraDiametros(ojo As String)
        filterDiametros(ojo)
        If ojo = "D" And pedido.ojoInDerecho.SOLO_STOCK = "" Then
            filterDiametrosEsp("D")
        End If
        If ojo = "I" And pedido.ojoInIzquierdo.SOLO_STOCK = "" Then
            filterDiametrosEsp("I")
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds both eyes' standard and special diameters, then separates the eyes when their
    ''' diameter choices cannot match.
    ''' </summary>
    Public Sub FiltraDiametros2ojos()
        filterDiametros("D")
        If pedido.ojoInDerecho.SOLO_STOCK = "" Then
            filterDiametrosEsp("D")
        End If
        filterDiametros("I")
        If pedido.ojoInIzquierdo.SOLO_STOCK = "" Then
            filterDiametrosEsp("I")
        End If
        ' AndAlso binds tighter than Or, so the IgualOjos test belongs to the second case only.
        ' The first case fires whenever the right eye has at most one diameter and the left more
        ' than one, for example 1 against 3. The second case is the reverse, but only with both
        ' lens codes set and IgualOjos on. When it fires, IgualOjos is turned off and a differing
        ' left diameter is cleared.
        If (DiametrosOD.Count <= 1 And DiametrosOI.Count > 1) Or (DiametrosOD.Count > 1 And DiametrosOI.Count <= 1 And Not String.IsNullOrEmpty(pedido.ojoInDerecho.JER_EDI_INET) And Not String.IsNullOrEmpty(pedido.ojoInIzquierdo.JER_EDI_INET)) AndAlso True = IgualOjos Then
            IgualOjos = False
            If pedido.ojoInDerecho.DIAMETRO <> pedido.ojoInIzquierdo.DIAMETRO Then
                pedido.ojoInIzquierdo.DIAMETRO = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the lens type and the standard diameters for the eye's lens code and prescription,
    ''' then builds the special list from them. It then collapses the standard list to a single "OK"
    ''' entry when bMiraSiMaximaAPartirJerga is true for the eye. Finally it shows the
    ''' special-diameter panel unless the list is the lone empty-id entry.
    ''' </summary>
    Private Sub filterDiametros(ByVal ojo As String)
#Region "Calcula Signo"
        Dim sSignoEsfera As String = "+"
        Dim tipo_lente As String
#End Region

        If ojo = "D" Then
            tipo_lente = OfertaDAO.getTipoLente(pedido.ojoInDerecho.JER_EDI_INET)
            If Not String.IsNullOrEmpty(pedido.ojoInDerecho.SIGNO_ESF) Then
                sSignoEsfera = pedido.ojoInDerecho.SIGNO_ESF
            End If

            Dim lista = OfertaDAO.getDiametrosList(pedido.ojoInDerecho.JER_EDI_INET, tipo_lente, pedido.ojoInDerecho.CILINDRO_CON_SIGNO, pedido.ojoInDerecho.ESFERA_CON_SIGNO,
                                         pedido.ojoInDerecho.SOLO_STOCK)
            ' No prompt goes in for a single diameter or when bMiraSiMaximaAPartirJerga holds. For
            ' the right eye, a list whose first id is already empty is also left as it is.
            If lista.Count > 1 And (Not bMiraSiMaximaAPartirJerga(ojo)) AndAlso Not lista.Item(0).id = "" Then
                Utilidades.SetValorPrompt(lista, Resources.Strings.selecciona_abrv)
            End If
            DiametrosOD = lista
        ElseIf ojo = "I" Then
            tipo_lente = OfertaDAO.getTipoLente(pedido.ojoInIzquierdo.JER_EDI_INET)
            If Not String.IsNullOrEmpty(pedido.ojoInIzquierdo.SIGNO_ESF) Then
                sSignoEsfera = pedido.ojoInIzquierdo.SIGNO_ESF
            End If
            Dim lista = OfertaDAO.getDiametrosList(pedido.ojoInIzquierdo.JER_EDI_INET, tipo_lente, pedido.ojoInIzquierdo.CILINDRO_CON_SIGNO, pedido.ojoInIzquierdo.ESFERA_CON_SIGNO,
            pedido.ojoInIzquierdo.SOLO_STOCK)
            If lista.Count > 1 And Not bMiraSiMaximaAPartirJerga(ojo) Then
                Utilidades.SetValorPrompt(lista, Resources.Strings.selecciona_abrv)
            End If
            DiametrosOI = lista
        End If
        ' This must follow the assignment of the standard list, because the special list leaves
        ' out every diameter the standard list already has.
        filterDiametrosEsp(ojo)
        If ojo = "D" Then
            ' The empty branch keeps a list made of a single empty-id entry unchanged. Otherwise,
            ' when bMiraSiMaximaAPartirJerga holds, the list becomes the single entry "OK".
            If DiametrosOD.Count = 1 AndAlso DiametrosOD.Item(0).id = "" Then

            ElseIf bMiraSiMaximaAPartirJerga(ojo) Then

                Dim lista As New List(Of ValuePair)
                Dim o As New ValuePair("OK", "OK")
                lista.Add(o)

                ' The two assignments raise two notifications, so the combo is given Nothing and
                ' then the new one-entry list.
                DiametrosOD = Nothing
                DiametrosOD = lista

                ' Overwrites the value filterDiametrosEsp just copied from the list the DAO
                ' returned, so the right eye ends on "OK".
                pedido.ojoInDerecho.DIAMETRO = DiametrosOD.Item(0).name
            End If

            ' Goes through the application's windows. For every visible one it casts to MainView
            ' and shows the right eye's special-diameter panel. A visible window of another type
            ' makes the cast throw, which ends the loop inside the empty Catch. The panel is only
            ' ever made visible here.
            Try
                For Each v In Application.Current.Windows
                    If v.isvisible Then
                        Dim vv As MainView = v

                        If DiametrosOD.Count = 1 AndAlso DiametrosOD.Item(0).id = "" Then

                        Else
                            vv.viewPedido.frmDatosBasicos.DatosPedidoOD.stpDiametroEspecial.Visibility = Visibility.Visible

                        End If

                    End If
                Next
            Catch ex As Exception

            End Try

        End If
        If ojo = "I" Then
            ' Same rules as the right eye, but DIAMETRO is not set to "OK" here; it keeps what
            ' filterDiametrosEsp assigned.
            If DiametrosOI.Count = 1 AndAlso DiametrosOI.Item(0).id = "" Then

            ElseIf bMiraSiMaximaAPartirJerga(ojo) Then

                Dim lista As New List(Of ValuePair)
                Dim o As New ValuePair("OK", "OK")
                lista.Add(o)

                DiametrosOI = Nothing
                DiametrosOI = lista
            End If

            Try
                For Each v In Application.Current.Windows
                    If v.isvisible Then
                        Dim vv As MainView = v

                        If DiametrosOI.Count = 1 AndAlso DiametrosOI.Item(0).id = "" Then

                        Else
                            vv.viewPedido.frmDatosBasicos.DatosPedidoOI.stpDiametroEspecial.Visibility = Visibility.Visible

                        End If

                    End If
                Next
            Catch ex As Exception

            End Try
        End If

        ' A blank right diameter gets two writes, a space and then empty, so the property sees a
        ' change even when it was already empty. IgualOjos is saved and put back around them,
        ' undoing whatever the writes do to it.
        If String.IsNullOrEmpty(pedido.ojoInDerecho.DIAMETRO.ToString.Trim) Then
            Dim ig As Boolean = IgualOjos
            pedido.ojoInDerecho.DIAMETRO = " "  'Diametro no habilitado
            pedido.ojoInDerecho.DIAMETRO = ""
            IgualOjos = ig
        End If
        If String.IsNullOrEmpty(pedido.ojoInIzquierdo.DIAMETRO.ToString.Trim) Then
        End If


    End Sub
    ''' <summary>
    ''' The special list holds the lens code's special diameters minus those already in the eye's
    ''' standard list, with pairs compared by id. For example, standard 65 and 70 with specials 65,
    ''' 75 and 80 give 75 and 80, plus the prompt. DiametrosOD or DiametrosOI must be set first.
    ''' </summary>
    Private Sub filterDiametrosEsp(ByVal ojo As String)

        Dim lista As New List(Of ValuePair)
        If ojo = "D" Then

            Dim list = OfertaDAO.getDiametrosEspecialesList(pedido.ojoInDerecho.JER_EDI_INET)
            For Each ldia In list
                If Not DiametrosOD.Contains(ldia) Then lista.Add(ldia)
            Next

            ' The prompt goes in only when at least one special diameter remains.
            If lista.Count > 0 Then
                Utilidades.SetValorPrompt(lista, Resources.Strings.selecciona_abrv)
            End If
            DiametrosEspOD = lista
        ElseIf ojo = "I" Then
            Dim list = OfertaDAO.getDiametrosEspecialesList(pedido.ojoInIzquierdo.JER_EDI_INET)
            For Each ldia In list
                If Not DiametrosOI.Contains(ldia) Then lista.Add(ldia)
            Next

            If lista.Count > 0 Then
                Utilidades.SetValorPrompt(lista, Resources.Strings.selecciona_abrv)
            End If
            DiametrosEspOI = lista
        End If

        ' When bMiraSiMaximaAPartirJerga holds, the special list loses its prompt, and the eye's
        ' diameter is taken from the first standard entry.
        If ojo = "D" Then
            If bMiraSiMaximaAPartirJerga(ojo) Then

                Dim list1 As New List(Of ValuePair)
                ' list1 refers to the same list as DiametrosEspOD, so the Remove below changes
                ' both.
                list1 = DiametrosEspOD

                Dim vp2Sobra As New ValuePair("", "Selec.")

                ' Pairs compare by id, so this removes the prompt (empty id) whatever its text.
                If DiametrosEspOD.Contains(vp2Sobra) Then DiametrosEspOD.Remove(vp2Sobra)

                ' List(Of T) raises no notification on Remove. Assigning Nothing and then the same
                ' list gives the binding a different value before the edited list comes back.
                DiametrosEspOD = Nothing
                DiametrosEspOD = list1
                ' Called from filterDiametros, this picks the first entry the DAO returned,
                ' because no prompt was added in that case. Called again from FiltraDiametros, the
                ' list is already the lone "OK", so DIAMETRO becomes "OK".
                If DiametrosOD.Count > 0 Then
                    pedido.ojoInDerecho.DIAMETRO = DiametrosOD.Item(0).name
                End If
            End If

        ElseIf ojo = "I" Then
            If bMiraSiMaximaAPartirJerga(ojo) Then

                Dim list1 As New List(Of ValuePair)
                list1 = DiametrosEspOI

                Dim vp2Sobra As New ValuePair("", "Selec.")

                If DiametrosEspOI.Contains(vp2Sobra) Then DiametrosEspOI.Remove(vp2Sobra)

                DiametrosEspOI = Nothing
                DiametrosEspOI = list1
                If DiametrosOI.Count > 0 Then
                    pedido.ojoInIzquierdo.DIAMETRO = DiametrosOI.Item(0).name
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Merges both eyes' additional-data rows by ID, with the right eye's rows first. listRes is
    ''' the same list as listOD, so the left eye's new rows are appended to it. For example, right
    ''' IDs 1 and 2 with left IDs 2, 3 and 3 give 1, 2, 3, because the second 3 meets the first one
    ''' already appended. Duplicates within the right eye's rows stay.
    ''' </summary>
    Private Sub filterDatosAdicionales()
        Dim listOD As List(Of OFT_LENDAT) = OfertaDAO.getDatosAdicionales(pedido.ojoInDerecho.JER_EDI_INET)
        Dim listOI As List(Of OFT_LENDAT) = OfertaDAO.getDatosAdicionales(pedido.ojoInIzquierdo.JER_EDI_INET)
        Dim listRes As List(Of OFT_LENDAT) = listOD
        For Each itemOI As OFT_LENDAT In listOI
            Dim uniq As Boolean = True
            For Each itemOD As OFT_LENDAT In listOD
                ' The inner loop has finished before the Add, so listOD is never changed while it
                ' is being enumerated.
                If itemOD.ID = itemOI.ID Then uniq = False
            Next
            If uniq Then
                listRes.Add(itemOI)
            End If
        Next
        DatosAdicionales = listRes
    End Sub

    ''' <summary>
    ''' The same merge, for the lens codes of an order that need not be the current one. The result
    ''' still replaces DatosAdicionales.
    ''' </summary>
    Private Sub filterDatosAdicionales(ByVal oPedido As clsPedido)
        Dim listOD As List(Of OFT_LENDAT) = OfertaDAO.getDatosAdicionales(oPedido.ojoInDerecho.JER_EDI_INET)
        Dim listOI As List(Of OFT_LENDAT) = OfertaDAO.getDatosAdicionales(oPedido.ojoInIzquierdo.JER_EDI_INET)
        Dim listRes As List(Of OFT_LENDAT) = listOD
        For Each itemOI As OFT_LENDAT In listOI
            Dim uniq As Boolean = True
            For Each itemOD As OFT_LENDAT In listOD
                If itemOD.ID = itemOI.ID Then uniq = False
            Next
            If uniq Then
                listRes.Add(itemOI)
            End If
        Next
        DatosAdicionales = listRes
    End Sub

#Region "Constructores y Mediator"

    ''' <summary>
    ''' Comparator that the material filter hands its list to; ComparadorView binds to it.
    ''' </summary>
    Public ReadOnly Property viewModelComparador As New ViewModelComparador

    ''' <summary>
    ''' The order screen's view model: starts a new, empty order. The caller registers it with
    ''' RegisterMediator once it is the DataContext.
    ''' </summary>
    Public Sub New()
        ' Records when the order screen was entered, then reads the stored send mode.
        dHoraRegistroEntradaPantallaRealizarPedido = Now
        PedidoRapidoClasico = ConfiguracionDAO.GetPEDIDORAPIDO()
        nuevoPedido()
        ' Must follow nuevoPedido, so that Model shares the order just created and not an earlier
        ' one.
        Model.pedido = pedido
    End Sub

    ''' <summary>
    ''' A helper instance with no order: the caller assigns pedido or calls nuevoPedido. The
    ''' argument only selects this overload.
    ''' </summary>
    Public Sub New(ByVal sSinPedido As String)
    End Sub

    Public Sub RegisterMediator()
        ' Mediator.Register receives this instance; RegisterMediator is called separately from
        ' construction, as the constructor's summary says.
        Mediator.Register(Me)
    End Sub

#End Region

#Region "Listas de la oferta"

    ''' <summary>
    ''' Backing fields for the offer lists. Raw materials exist only for the left eye.
    ''' </summary>
    Private _fotocromaticos, _coloraciones, _colores, _tonos As List(Of ValuePair)
    Private _focoMaterialesOD, _focoMaterialesOI, _rawMaterialesOI As List(Of ValuePair)
    Private _indicesOD, _indicesOI, _tratamientosOD, _tratamientosOI As List(Of ValuePair)
    Private _tratamientosAdicionalesOD, _tratamientosAdicionalesOI As List(Of ValuePair)
    Private _diametrosOD, _diametrosOI, _diametrosEspOD, _diametrosEspOI As List(Of ValuePair)
    Private _lentesOD, _lentesOI As List(Of ValuePair)
    Private _lista_ST_FFS_OD, _lista_ST_FFS_OI, _lista_MacrosTalla_OD, _lista_MacrosTalla_OI As List(Of ValuePair)

    ''' <summary>
    ''' The filter* methods replace these lists whole; each setter notifies the bound combo.
    ''' </summary>
    Public Property Fotocromaticos As List(Of ValuePair)
        Get
            Return _fotocromaticos
        End Get
        Set(ByVal value As List(Of ValuePair))
            _fotocromaticos = value
            ' Every assignment notifies, even of the same list. The Nothing-then-list sequences in
            ' the diameter filters rely on the binding seeing a change between the two.
            OnPropertyChanged("Fotocromaticos")
        End Set
    End Property
    Public Property Coloraciones As List(Of ValuePair)
        Get
            Return _coloraciones
        End Get
        Set(ByVal value As List(Of ValuePair))
            _coloraciones = value
            OnPropertyChanged("Coloraciones")
        End Set
    End Property
    Public Property Colores As List(Of ValuePair)
        Get
            Return _colores
        End Get
        Set(ByVal value As List(Of ValuePair))
            _colores = value
            OnPropertyChanged("Colores")
        End Set
    End Property
    Public Property Tonos As List(Of ValuePair)
        Get
            Return _tonos
        End Get
        Set(ByVal value As List(Of ValuePair))
            _tonos = value
            OnPropertyChanged("Tonos")
        End Set
    End Property
    Public Property FocoMaterialesOD As List(Of ValuePair)
        Get
            Return _focoMaterialesOD
        End Get
        Set(ByVal value As List(Of ValuePair))
            _focoMaterialesOD = value
            OnPropertyChanged("FocoMaterialesOD")
        End Set
    End Property
    Public Property FocoMaterialesOI As List(Of ValuePair)
        Get
            Return _focoMaterialesOI
        End Get
        Set(ByVal value As List(Of ValuePair))
            _focoMaterialesOI = value
            OnPropertyChanged("FocoMaterialesOI")
        End Set
    End Property
    Public Property RawMaterialesOI As List(Of ValuePair)
        Get
            Return _rawMaterialesOI
        End Get
        Set(ByVal value As List(Of ValuePair))
            _rawMaterialesOI = value
            OnPropertyChanged("RawMaterialesOI")
        End Set
    End Property
    Public Property IndicesOD As List(Of ValuePair)
        Get
            Return _indicesOD
        End Get
        Set(ByVal value As List(Of ValuePair))
            _indicesOD = value
            OnPropertyChanged("IndicesOD")
        End Set
    End Property
    Public Property IndicesOI As List(Of ValuePair)
        Get
            Return _indicesOI
        End Get
        Set(ByVal value As List(Of ValuePair))
            _indicesOI = value
            OnPropertyChanged("IndicesOI")
        End Set
    End Property
    Public Property TratamientosOD As List(Of ValuePair)
        Get
            Return _tratamientosOD
        End Get
        Set(ByVal value As List(Of ValuePair))
            _tratamientosOD = value
            OnPropertyChanged("TratamientosOD")
        End Set
    End Property
    Public Property TratamientosOI As List(Of ValuePair)
        Get
            Return _tratamientosOI
        End Get
        Set(ByVal value As List(Of ValuePair))
            _tratamientosOI = value
            OnPropertyChanged("TratamientosOI")
        End Set
    End Property
    Public Property TratamientosAdicionalesOD As List(Of ValuePair)
        Get
            Return _tratamientosAdicionalesOD
        End Get
        Set(ByVal value As List(Of ValuePair))
            _tratamientosAdicionalesOD = value
            OnPropertyChanged("TratamientosAdicionalesOD")
        End Set
    End Property
    Public Property TratamientosAdicionalesOI As List(Of ValuePair)
        Get
            Return _tratamientosAdicionalesOI
        End Get
        Set(ByVal value As List(Of ValuePair))
            _tratamientosAdicionalesOI = value
            OnPropertyChanged("TratamientosAdicionalesOI")
        End Set
    End Property
    Public Property DiametrosOD As List(Of ValuePair)
        Get
            Return _diametrosOD
        End Get
        Set(ByVal value As List(Of ValuePair))
            _diametrosOD = value
            OnPropertyChanged("DiametrosOD")
        End Set
    End Property
    Public Property DiametrosOI As List(Of ValuePair)
        Get
            Return _diametrosOI
        End Get
        Set(ByVal value As List(Of ValuePair))
            _diametrosOI = value
            OnPropertyChanged("DiametrosOI")
        End Set
    End Property
    Public Property DiametrosEspOD As List(Of ValuePair)
        Get
            Return _diametrosEspOD
        End Get
        Set(ByVal value As List(Of ValuePair))
            _diametrosEspOD = value
            OnPropertyChanged("DiametrosEspOD")
        End Set
    End Property
    Public Property DiametrosEspOI As List(Of ValuePair)
        Get
            Return _diametrosEspOI
        End Get
        Set(ByVal value As List(Of ValuePair))
            _diametrosEspOI = value
            OnPropertyChanged("DiametrosEspOI")
        End Set
    End Property
    Public Property LentesOD As List(Of ValuePair)
        Get
            Return _lentesOD
        End Get
        Set(ByVal value As List(Of ValuePair))
            _lentesOD = value
            OnPropertyChanged("LentesOD")
        End Set
    End Property
    Public Property LentesOI As List(Of ValuePair)
        Get
            Return _lentesOI
        End Get
        Set(ByVal value As List(Of ValuePair))
            _lentesOI = value
            OnPropertyChanged("LentesOI")
        End Set
    End Property
    Public Property Lista_ST_FFS_OD As List(Of ValuePair)
        Get
            Return _lista_ST_FFS_OD
        End Get
        Set(ByVal value As List(Of ValuePair))
            _lista_ST_FFS_OD = value
            OnPropertyChanged("Lista_ST_FFS_OD")
        End Set
    End Property
    Public Property Lista_ST_FFS_OI As List(Of ValuePair)
        Get
            Return _lista_ST_FFS_OI
        End Get
        Set(ByVal value As List(Of ValuePair))
            _lista_ST_FFS_OI = value
            OnPropertyChanged("Lista_ST_FFS_OI")
        End Set
    End Property
    Public Property Lista_MacrosTalla_OD As List(Of ValuePair)
        Get
            Return _lista_MacrosTalla_OD
        End Get
        Set(ByVal value As List(Of ValuePair))
            _lista_MacrosTalla_OD = value
            OnPropertyChanged("Lista_MacrosTalla_OD")
        End Set
    End Property
    Public Property Lista_MacrosTalla_OI As List(Of ValuePair)
        Get
            Return _lista_MacrosTalla_OI
        End Get
        Set(ByVal value As List(Of ValuePair))
            _lista_MacrosTalla_OI = value
            OnPropertyChanged("Lista_MacrosTalla_OI")
        End Set
    End Property

#End Region

#Region "Enviar pedido"

    ''' <summary>
    ''' btnEnviar and btnEnviarRapido ("R"). Counts the press that the send logs report.
    ''' </summary>
    Public Sub EnviarPedidoDesdeBoton(Optional ByVal sModo As String = "")
        ' iContadorEnvios counts button presses, not successful sends. dHoraInicioRegistro marks
        ' the start of this send for the logs.
        Model.iContadorEnvios += 1
        dHoraInicioRegistro = Now
        enviarPedido(sModo)
    End Sub

    ''' <summary>
    ''' Step 1 of a send: the checks, then SAP validates the order (MODO_FUNCIONAM "V") and
    ''' cargaPaso1 shows the result in the send dialog, where Aceptar sends it. When
    ''' AnadirPedidoACesta asked for it, the order goes to the basket and is validated there in the
    ''' background instead. sModo "A" sends it for review (provisional) from the dialog; sModo "R"
    ''' (quick send) asks only for recipient and remarks before the definitive send.
    ''' </summary>
    Public Sub enviarPedido(ByVal sModo As Object)
        ' The basket request is read and cleared before any check runs, so a send that fails the
        ' checks also drops it.
        Dim bACesta As Boolean = AnadirACesta
        AnadirACesta = False
        ' ControlaCondicionesIniciales may put "-1" in ESP_BORDE; cargaPaso1 restores these.
        Dim sEspPrevioOD As String = pedido.ojoInDerecho.ESP_BORDE
        Dim sEspPrevioOI As String = pedido.ojoInIzquierdo.ESP_BORDE
        If Not ControlaCondicionesIniciales() Then Exit Sub
        pedido.MODO_FUNCIONAM = "V"
        ' The first header entry must exist; it is marked as coming from INET before validation.
        pedido.listCABIN.Item(0).AUGRU = "INET"
        If bACesta Then
            EnviarPedidoCestaBackground(pedido)
            Exit Sub
        End If
        ' The order is validated with MODO_FUNCIONAM "V" first. Only afterwards does mode "A"
        ' switch it to review, so the dialog's Aceptar sends it provisionally.
        Dim resultado As Enumeraciones.eErrores = Servicios.ServicioPedidos.EnviarPedido(pedido)
        ' sModo is Object; concatenating it with "" turns Nothing into "" before the comparison.
        If "" & sModo = "A" Then pedido.MODO_FUNCIONAM = "A"
        ' Set only for the duration of cargaPaso1 and cleared right after, so later dialogs open
        ' in the normal form.
        bEnvioRapido = ("" & sModo = "R")
        cargaPaso1(pedido, resultado, Nothing, sEspPrevioOD, sEspPrevioOI)
        bEnvioRapido = False
    End Sub

    ''' <summary>
    ''' True while cargaPaso1 runs for btnEnviarRapido: EntraDestinatarioRapidoView then stands in
    ''' for the send dialog.
    ''' </summary>
    Private bEnvioRapido As Boolean

    Private Function canEnviarPedido() As Boolean
        Return canSendPedido()
    End Function

    ''' <summary>
    ''' btnEnviarRevision: the order goes through step 1 and is then sent for review.
    ''' </summary>
    Private Sub enviarARevisarPedido()
        dHoraInicioRegistro = Now
        enviarPedido("A")
    End Sub

    Private Sub anadirPedido()
        enviarARevisarPedido()
    End Sub

    ''' <summary>
    ''' btnAnadirCesta: adds the order to the basket.
    ''' </summary>
    Private Sub MulitpedidoListo()
        AnadirPedidoACesta()
    End Sub

    Private Function canMultipedidoListo() As Boolean
        Return canAnadirPedido()
    End Function

    ''' <summary>
    ''' Sends each clip unit of the order as its own order in mode sModo ("V" validates) and keeps
    ''' the answer in the clip's mensaje, which cargaPaso1 shows. oPedido Nothing means this
    ''' order.
    ''' </summary>
    Private Sub enviarClips(ByVal sModo As String, ByVal bPaso1 As Boolean, ByVal bOculto As Boolean, ByVal oPedido As clsPedido)
        ' Each clip unit becomes a separate order. It copies the customer, the receiver number and
        ' the header fields, and takes the frame data from the clip. It is marked SERVIR_GAFA and
        ' sent in mode sModo.
        If oPedido Is Nothing Then oPedido = pedido
        ' The counter runs across all clips. Two clips with quantities 2 and 1 produce Clip#1 and
        ' Clip#2 on the first and Clip#3 on the second.
        Dim iContador As Integer = 0
        For Each clip As clsClip In oPedido.ListaClipsPedido
            clip.mensaje = ""
            ' A quantity of zero or less sends nothing and leaves the clip's message empty.
            For i As Integer = 1 To clip.cantidad
                iContador += 1
                Dim cPedidoClip As New clsPedido()
                cPedidoClip.CLIENTE = oPedido.CLIENTE
                cPedidoClip.NUM_REC = oPedido.NUM_REC
                cPedidoClip.listCABFRM.Clear()
                With cPedidoClip.CABFRM
                    .ORIGEN_DATOS = "G"
                    .CALIBRE = clip.calibre
                    .COLOR_TXT = clip.color
                    .EAN11 = clip.codigoEAN
                    .MARCA = clip.marca
                    .MODELO = clip.modelo
                End With
                With cPedidoClip.CABIN
                    .AUGRU = oPedido.CABIN.AUGRU
                    .KUNNR = oPedido.CABIN.KUNNR
                    .KUNWE = oPedido.CABIN.KUNWE
                    .OBSERV = oPedido.CABIN.OBSERV
                    .REF_CLIENT = oPedido.CABIN.REF_CLIENT
                    .SERVIR_GAFA = "X"
                    .EAN11 = clip.codigoEAN
                End With
                cPedidoClip.MODO_FUNCIONAM = sModo
                ' A line is added only for an OK result with at least one return message, and only
                ' the first message is used. Failed sends leave no trace in mensaje.
                If Servicios.ServicioPedidos.EnviarPedido(cPedidoClip) = Enumeraciones.eErrores.enumOK AndAlso cPedidoClip.listTRETURN.Count > 0 Then
                    Dim ret As ClassLibraryAlroza.Estructuras.clsBAPIRET1 = cPedidoClip.listTRETURN.Item(0)
                    clip.mensaje &= "Clip#" & iContador.ToString() & ": " & clip.marca & ". " & clip.modelo & ". " & clip.color & ". " & ret.MESSAGE & vbCrLf
                End If
            Next
        Next
    End Sub

#End Region

#Region "Estado de la pantalla"

    ''' <summary>
    ''' "C" classic send (basket and send buttons) or "R" quick send; the last choice is kept in
    ''' the local configuration.
    ''' </summary>
    Public Property PedidoRapidoClasico As String

    ''' <summary>
    ''' Bevel defaults read by the special-bevel dialog.
    ''' </summary>
    Public DEFAULT_GWIDTH_STEPBACK, DEFAULT_GWIDTH_MINIBISEL, DEFAULT_GWIDTH_BISEL_ESPECIAL As String
    Public DEFAULT_GDEPTH_BASICA, DEFAULT_GDEPTH_SEGURIDAD As String

    Public Sub ObtenerMisBiselados()
        Utilidades.obtenerMisBiselados()
    End Sub

    ''' <summary>
    ''' Set by filterTratamientos and filterLentes when the order's treatment or lens code is
    ''' missing from the reloaded list.
    ''' </summary>
    Public Property AvisoPuedeCopiarPedido As Boolean
    Public Property bPedidoEsCopiado As Boolean
    ''' <summary>
    ''' True while rellenaValoresDesplegables loads an order, so OjoInChange skips its per-edit work.
    ''' </summary>
    Public Property cargandoPedido As Boolean
    ''' <summary>
    ''' Set by an ALT_PAS change so the following ALT_ARO change does not warn twice.
    ''' </summary>
    Private bVieneDeAltPas As Boolean

    Private _showAyudaAltPas_1c, _showAyudaAltPas_2c As Boolean
    Public Property showAyudaAltPas_1c As Boolean
        Get
            Return _showAyudaAltPas_1c
        End Get
        Set(ByVal value As Boolean)
            _showAyudaAltPas_1c = value
            OnPropertyChanged("showAyudaAltPas_1c")
        End Set
    End Property
    Public Property showAyudaAltPas_2c As Boolean
        Get
            Return _showAyudaAltPas_2c
        End Get
        Set(ByVal value As Boolean)
            _showAyudaAltPas_2c = value
            OnPropertyChanged("showAyudaAltPas_2c")
        End Set
    End Property

    ''' <summary>
    ''' Shows the corridor-height warning as an exclamation box under the application's title.
    ''' </summary>
    Private Sub PresentaAvisoAlturaDePasillo(ByVal sMensaje As String)
        MsgBox(sMensaje, MsgBoxStyle.Exclamation, Resources.Strings.alroza)
    End Sub

    ''' <summary>
    ''' Started on its own thread by an ALT_PAS change that exceeds the frame height: once that
    ''' change has finished, the corridor height is brought down to the frame height on each eye.
    ''' </summary>
    Private Sub ModificaAlt_Pas()
        ' The short pause lets the ALT_PAS assignment that started this thread finish before its
        ' value is read.
        System.Threading.Thread.Sleep(100)
        For Each ojo As ClassLibraryAlroza.Estructuras.clsZES_OJO_INPUT In {pedido.ojoInDerecho, pedido.ojoInIzquierdo}
            ' The "0" prefix makes a blank or Nothing height read as 0, and Val stops at the first
            ' character it cannot read. Frame height 30 and corridor 34 leave ALT_PAS at "30". A
            ' blank frame height skips the eye, and "-5" reads as "0-5", which is 0.
            Dim dAro As Double = Val("0" & ("" & ojo.ALT_ARO).Trim)
            If dAro > 0 And dAro < Val("0" & ("" & ojo.ALT_PAS).Trim) Then ojo.ALT_PAS = ojo.ALT_ARO
        Next
    End Sub

    Private _message As String
    ''' <summary>
    ''' guardarRecetaCommand names its action here: "GuardarReceta" saves the prescription.
    ''' </summary>
    Public Property Message As String
        Get
            Return _message
        End Get
        Set(ByVal value As String)
            _message = value
            OnPropertyChanged("Message")
            ' The save runs on every assignment of "GuardarReceta", even when the value has not
            ' changed, and after the change notification.
            If value = "GuardarReceta" Then guardarReceta()
        End Set
    End Property

    Public ReadOnly Property canUseRecetas As Boolean
        Get
            Return canGuardarReceta()
        End Get
    End Property

    ''' <summary>
    ''' actualizarCommand saves the prescription, under the same rule as guardarRecetaCommand.
    ''' </summary>
    Private Sub Actualizar()
        guardarReceta()
    End Sub

    Private Function canActualizar() As Boolean
        Return canGuardarReceta()
    End Function

    ''' <summary>
    ''' These commands are enabled only while the order is editable.
    ''' </summary>
    Private Function canCopiarDatos() As Boolean
        Return pedido.EDITABLE
    End Function

    Private Function canCopiarSuplementos() As Boolean
        Return pedido.EDITABLE
    End Function

    Private Function canJalmeNia() As Boolean
        Return pedido.EDITABLE
    End Function

    Private Function canSelectFormaBasica() As Boolean
        Return pedido.EDITABLE
    End Function

    Private Function canSaltaPantallaFormas() As Boolean
        Return True
    End Function

    Private Function canSaltaPantallaBasicData() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' The blank range is the FFS step.
    ''' </summary>
    Private Function canSaltaPantallaBlankRange() As Boolean
        Return Model.Mode = "ALROZAFFS"
    End Function

    Private Function canVerCommand() As Boolean
        Return True
    End Function

    Private Function canImprimir() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Always true, so any command using this predicate is always enabled.
    ''' </summary>
    Private Function CanExecute(ByVal parameter As Object) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' BiselarCommand switches edging on or off.
    ''' </summary>
    Private Sub biselar()
        ' "X" becomes empty; any other value, including Nothing, becomes "X".
        pedido.CABIN.BISEL = If(pedido.CABIN.BISEL = "X", "", "X")
    End Sub

    ''' <summary>
    ''' A shape can be saved as "my bevel" once the order has one.
    ''' </summary>
    Private Function guardarFormaPuedeEjecutar() As Boolean
        Return bMiraSiTieneFormas()
    End Function

    Private Sub EjecutarSelectPositionBevel(ByVal opcion As Object)
        ' The command parameter goes through CInt, so a text parameter such as "2" selects
        ' position 2.
        selectPositionBevel(CInt(opcion))
    End Sub

    Private Function PuedeEjecutarSelectPositionBevel() As Boolean
        Return True
    End Function

    Private Sub EjecutarAbrirFrmBiselEspecial()
        AbrirFrmBiselEspecial()
    End Sub

    Private Function PuedeEjecutarAbrirFrmBiselEspecial() As Boolean
        Return pedido.EDITABLE
    End Function

    ''' <summary>
    ''' CargarListaSegundaGafasCommand: reloads the second-pair and clip frames.
    ''' </summary>
    Private Sub ExecuteLoadData()
        CargaMonturasSegundaGafa()
    End Sub

    Private Function MiraTodo() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Orders promotion products by promotion, group and product, so equal products of one
    ''' promotion end up together.
    ''' </summary>
    Private Function ComparaSoloPromosIndiceGrupo(ByVal x As ClassLibraryAlroza.Estructuras.clsZES_PROM_PROD, ByVal y As ClassLibraryAlroza.Estructuras.clsZES_PROM_PROD) As Integer
        ' Compares promotion, then group, then product code, with String.Compare. For example,
        ' ("P1","G2","A") against ("P1","G1","Z") is decided by the group and comes out positive.
        Dim r As Integer = String.Compare(x.PROMO, y.PROMO)
        If r = 0 Then r = String.Compare(x.GRUPO, y.GRUPO)
        If r = 0 Then r = String.Compare(x.JERGA_EDI, y.JERGA_EDI)
        Return r
    End Function

    ''' <summary>
    ''' Makes pedidoToLoad the current order and refills every offer list from its values.
    ''' </summary>
    Private Sub rellenaValoresDesplegables(ByVal pedidoToLoad As clsPedido, ByVal changeWorkflow As Boolean)
        ' OjoInChange skips its per-edit work while this is true. Finally clears it even when a
        ' filter throws.
        cargandoPedido = True
        Try
            ' The order is assigned before any filter runs, because every filter reads pedido.
            pedido = pedidoToLoad
            filterFotrocromaticos()
            filterColoraciones()
            filterColores()
            filterTonos()
            ' For each eye, the order follows the dependencies: material, then index, treatment,
            ' lens and diameter, each built from values the previous lists offer. The left eye
            ' runs last, so it decides which material list the comparator keeps.
            For Each ojo As String In {"D", "I"}
                filterFocoMaterial(ojo)
                filterIndices(ojo)
                filterTratamientos(ojo)
                filterLentes(ojo)
                filterDiametros(ojo)
                filterSuplementos(ojo)
            Next
            ' Merges both eyes' additional data.
            filterDatosAdicionales()
            filterBases()
            enableBloques()
        Finally
            cargandoPedido = False
        End Try
    End Sub

    ''' <summary>
    ''' A header change can enable or disable the commands that read it (edging, mounting).
    ''' </summary>
    Private Sub OnDatosCabINCambiados(ByVal sender As ClassLibraryAlroza.Estructuras.clsZES_CAB_INPUT, ByVal e As System.ComponentModel.PropertyChangedEventArgs)
        ' WPF's command manager re-queries the CanExecute of all commands, so buttons whose state
        ' depends on header values are refreshed.
        System.Windows.Input.CommandManager.InvalidateRequerySuggested()
    End Sub

#End Region

End Class
End Namespace
