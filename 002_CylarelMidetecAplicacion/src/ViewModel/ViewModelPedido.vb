Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.Aplicacion.DAO
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.ClassLibraryAlroza.ClasesHelper
Imports Cylarel.Midetec.Aplicacion.Comunes
Imports System.Windows

Namespace ViewModel
Partial Public Class ViewModelPedido
    Inherits ViewModelBase

    Private Sub filterFotrocromaticos()
        Fotocromaticos = OfertaDAO.getFotocromaticosList()
        ' An empty list gets no prompt entry and stays empty.
        If Fotocromaticos.Count > 0 Then
            Utilidades.SetValorPrompt(Fotocromaticos, Resources.Strings.sin_fotocromatico)
        End If
    End Sub

    Private Sub filterColoraciones()
        Dim sOnlyStock As String = ""
        ' Colourings, colours and shades are shared by both eyes. Stock-only on either eye
        ' restricts them for the whole order.
        If pedido.ojoInIzquierdo.SOLO_STOCK = "X" Or pedido.ojoInDerecho.SOLO_STOCK = "X" Then
            sOnlyStock = "X"
        End If
        Coloraciones = OfertaDAO.getColoracionList(pedido.ojoInDerecho.FOCO_MATERIAL, pedido.ojoInIzquierdo.FOCO_MATERIAL, pedido.FOTOCROMICO, sOnlyStock)
        If Coloraciones.Count > 0 Then
            Utilidades.SetValorPrompt(Coloraciones, Resources.Strings.sin_coloracion)
        End If
    End Sub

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

    Private Sub filterFocoMaterial(ByVal ojo As String)
        If ojo = "D" Then
            FocoMaterialesOD = OfertaDAO.getFocoMaterialesList(pedido.ojoInDerecho.ADICION)
            If FocoMaterialesOD.Count > 0 Then
                Utilidades.SetValorPrompt(FocoMaterialesOD, Resources.Strings.selecciona)
            End If
            ' The comparator receives the materials of whichever eye was filtered last. It is the
            ' same list, not a copy.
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
    ''' Any ojo other than "D" or "I" leaves all lists untouched. The same holds for the other
    ''' per-eye filters.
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
    Private Sub filterTratamientos(ByVal ojo As String)
        Dim lista As New List(Of ValuePair)
        If ojo = "D" Then
            lista = OfertaDAO.getTratamientosList(pedido.FOTOCROMICO, pedido.COLORACION, pedido.ojoInDerecho.FOCO_MATERIAL, pedido.ojoInDerecho.IND_REF)
            If lista.Count > 0 Then
                Utilidades.SetValorPrompt(lista, Resources.Strings.selecciona)
            End If
            ' The pair uses the code as both id and name. It is found only if ValuePair compares
            ' by value and the list's entries follow that shape.
            Dim oPairTrat1 As New ValuePair(pedido.ojoInDerecho.TRATAM1, pedido.ojoInDerecho.TRATAM1)
            If Not lista.Contains(oPairTrat1) Then
                ' The flag is only ever set here, never cleared. It marks a copied order whose
                ' treatment is no longer offered.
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
        ' Any exception from filterLentes is swallowed, so on failure the lens list keeps its
        ' previous contents.
        Try
            filterLentes(sOjo)
        Catch ex As Exception
            Dim ex2 As Exception = ex
        End Try
    End Sub

    Private Sub filterLentes(ByVal ojo As String)
        Dim lista As List(Of ValuePair) = Nothing
        If ojo = "D" Then
            lista = OfertaDAO.getLentesSoloFavoritosList(pedido.ojoInDerecho.FOCO_MATERIAL, pedido.FOTOCROMICO, pedido.COLORACION, pedido.COLOR, pedido.TONO, pedido.ojoInDerecho.IND_REF, pedido.ojoInDerecho.TRATAM1, pedido.ojoInDerecho.TRATAM2, pedido.ojoInDerecho.SOLO_STOCK, pedido.ojoInDerecho.CILINDRO_CON_SIGNO, pedido.ojoInDerecho.ESFERA_CON_SIGNO, SOLO_FAVORITOS, pedido.ojoInDerecho.RAWMATERIAL, False)
            If lista.Count > 0 Then
                Utilidades.SetValorPrompt(lista, Resources.Strings.selecciona)
            End If
            ' Same check for the lens model: a copied lens no longer in the list raises the
            ' warning.
            Dim oPairLente As New ValuePair(pedido.ojoInDerecho.JER_EDI_INET, pedido.ojoInDerecho.JER_EDI_INET)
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

    Public Sub FiltraDiametros(ojo As String)
        filterDiametros(ojo)
        ' filterDiametros already fills the special list. This repeats it only when the eye is not
        ' restricted to stock.
        If ojo = "D" And pedido.ojoInDerecho.SOLO_STOCK = "" Then
            filterDiametrosEsp("D")
        End If
        If ojo = "I" And pedido.ojoInIzquierdo.SOLO_STOCK = "" Then
            filterDiametrosEsp("I")
        End If
    End Sub

    Public Sub FiltraDiametros2ojos()
        filterDiametros("D")
        If pedido.ojoInDerecho.SOLO_STOCK = "" Then
            filterDiametrosEsp("D")
        End If
        filterDiametros("I")
        If pedido.ojoInIzquierdo.SOLO_STOCK = "" Then
            filterDiametrosEsp("I")
        End If
        ' AndAlso binds tighter than Or, so the IgualOjos test guards only the second case. When
        ' the right eye has at most one diameter and the left has several, IgualOjos is always
        ' cleared. The left diameter is emptied only when it differs from the right one.
        If (DiametrosOD.Count <= 1 And DiametrosOI.Count > 1) Or (DiametrosOD.Count > 1 And DiametrosOI.Count <= 1 And Not String.IsNullOrEmpty(pedido.ojoInDerecho.JER_EDI_INET) And Not String.IsNullOrEmpty(pedido.ojoInIzquierdo.JER_EDI_INET)) AndAlso True = IgualOjos Then
            IgualOjos = False
            If pedido.ojoInDerecho.DIAMETRO <> pedido.ojoInIzquierdo.DIAMETRO Then
                pedido.ojoInIzquierdo.DIAMETRO = ""
            End If
        End If
    End Sub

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
            ' A single diameter gets no prompt, so it stays the only choice. For the right eye no
            ' prompt is added either when the first entry already has an empty id. And evaluates
            ' both sides, so bMiraSiMaximaAPartirJerga is always called.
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
        ' This must run after DiametrosOD/OI are assigned, because special diameters already
        ' present in the standard list are left out.
        filterDiametrosEsp(ojo)
        If ojo = "D" Then
            ' A single entry with an empty id means no diameter is available, so the
            ' special-diameter panel is left as it is.
            If DiametrosOD.Count = 1 AndAlso DiametrosOD.Item(0).id = "" Then

            ElseIf bMiraSiMaximaAPartirJerga(ojo) Then

                ' When bMiraSiMaximaAPartirJerga holds, the choice collapses to one "OK" entry,
                ' and for the right eye it becomes the diameter.
                Dim lista As New List(Of ValuePair)
                Dim o As New ValuePair("OK", "OK")
                lista.Add(o)

                DiametrosOD = Nothing
                DiametrosOD = lista

                pedido.ojoInDerecho.DIAMETRO = DiametrosOD.Item(0).name
            End If

            Try
                ' A visible window that is not a MainView makes the cast fail. The empty Catch
                ' then ends the loop. The panel is only ever made visible here, never hidden.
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

        ' DIAMETRO must not be Nothing here, or ToString fails. IgualOjos is saved and restored so
        ' the two writes below leave it unchanged.
        If String.IsNullOrEmpty(pedido.ojoInDerecho.DIAMETRO.ToString.Trim) Then
            Dim ig As Boolean = IgualOjos
            ' Passing through " " makes the final "" a change of value even when the diameter was
            ' already empty.
            pedido.ojoInDerecho.DIAMETRO = " "  'Diametro no habilitado
            pedido.ojoInDerecho.DIAMETRO = ""
            IgualOjos = ig
        End If
        If String.IsNullOrEmpty(pedido.ojoInIzquierdo.DIAMETRO.ToString.Trim) Then
        End If


    End Sub
    Private Sub filterDiametrosEsp(ByVal ojo As String)

        Dim lista As New List(Of ValuePair)
        If ojo = "D" Then

            Dim list = OfertaDAO.getDiametrosEspecialesList(pedido.ojoInDerecho.JER_EDI_INET)
            For Each ldia In list
                If Not DiametrosOD.Contains(ldia) Then lista.Add(ldia)
            Next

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

        If ojo = "D" Then
            If bMiraSiMaximaAPartirJerga(ojo) Then

                Dim list1 As New List(Of ValuePair)
                ' list1 refers to the same list, so the removal below is kept. The property goes
                ' through Nothing so it gets a different value before the list comes back.
                list1 = DiametrosEspOD

                Dim vp2Sobra As New ValuePair("", "Selec.")

                ' Only an entry equal to ("", "Selec.") is removed. A prompt with any other text
                ' stays in the list.
                If DiametrosEspOD.Contains(vp2Sobra) Then DiametrosEspOD.Remove(vp2Sobra)

                DiametrosEspOD = Nothing
                DiametrosEspOD = list1
                ' With the prompt gone, the eye takes the name of the first standard diameter.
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


    Private Sub filterDatosAdicionales()
        Dim listOD As List(Of OFT_LENDAT) = OfertaDAO.getDatosAdicionales(pedido.ojoInDerecho.JER_EDI_INET)
        Dim listOI As List(Of OFT_LENDAT) = OfertaDAO.getDatosAdicionales(pedido.ojoInIzquierdo.JER_EDI_INET)
        ' listRes is the same list as listOD, so each added left-eye entry also takes part in the
        ' later ID checks. An ID repeated in listOI is added once, and right-eye entries keep
        ' their place first.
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

    ''' <summary>
    ''' Same merge as above, but for the given order instead of the current one.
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

End Class
End Namespace
