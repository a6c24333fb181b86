' Code-behind for the tab where clip frames are chosen and added to an order. Cascading combo
' handlers narrow brand, then model, then size and colour through MonturasDAO lookups filtered by
' "CLIPS", and end at an EAN code. All selections and lists live on a late-bound DataContext, so
' member names are resolved only at run time. Adding or removing a clip rebuilds ListaClipsPedido
' as a new List and reassigns it. Stock for an EAN is checked either behind a wait window, which
' shows a message, or on a background thread that writes the result into the matching order lines.
Imports System.Windows.Controls.Primitives
Imports Microsoft.Windows.Controls
Imports System.Drawing
Imports System.Windows.Controls
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.Componentes
Imports Cylarel.Midetec.Aplicacion.Servicios
Imports Cylarel.Midetec.Aplicacion.DAO

Namespace View.Pedido.FormasEspesores

Partial Public Class ClipsSegundaGafaView

    ''' <summary>
    ''' Nothing happens while the tab is hidden, so loading and enabling wait until the tab is
    ''' actually shown.
    ''' </summary>
    Private Sub ClipsSegundaGafaView_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        If Me.IsVisible Then
            ' Frame data is loaded only while the shared brand list is empty. The brand combo
            ' starts disabled in XAML and is enabled here or by FormaSegundaGafa, which shows
            ' this tab.
            If ModelLocator.GetInstance().listaMarcaMonturasCLIPS.Count = 0 Then
                Cylarel.Midetec.Aplicacion.Modulos.Utilidades.obtenerMonturasSegundaGafa()
                Me.RefrescaListaMarcasClips()
            End If
            ' The combo is enabled on every visible load, whether or not the frame data was just
            ' fetched.
            Me.cmbClipsMarca.IsEnabled = True

            ' Con vista obliga a refrescar 
            If Me.DataContext.ListaMarcasClips.count = 0 Then
                Me.RefrescaListaMarcasClips()
            End If
        End If
    End Sub

    Private Sub BorrarClipHandler(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ' Each row's delete button carries its clip as DataContext, and that object is what gets
        ' removed; compactarLista then swaps in a fresh list.
        Me.DataContext.pedido.ListaClipsPedido.Remove(sender.datacontext) ' Lo quita de lista
        Me.compactarLista()
    End Sub

    ''' <summary>
    ''' Worker for BuscaExistencias; Parametros must be in the order {EAN, error text, clip list}.
    ''' </summary>
    Private Sub BuscaExistenciasThread(ByVal Parametros As Object)
        Dim sEAN As String = Parametros(0)
        Dim sError As String = Parametros(1)
        Dim [error] As Integer

        [error] = ServicioSegundaGafa.ComprobarDispSegundaGafa(sError, sEAN, ModelLocator.GetInstance.Cliente)

        ' A negative service code leaves every line's existencias unchanged.
        If [error] < 0 Then
            Exit Sub
        End If

        Dim listaClips As System.Collections.IEnumerable = Parametros(2)
        ' Every line with the same codigoEAN is updated, so two lines for one EAN both get the
        ' same stock.
        For Each op As Object In listaClips
            If op.codigoEAN = sEAN Then
                op.existencias = Val(sError)
            End If
        Next
    End Sub

    Private Sub BuscaExistencias(ByVal sEAN As String, ByRef iExistencias As Integer)
        Dim sError As String = ""
        Dim parametros As Object() = {sEAN, sError, Me.DataContext.pedido.ListaClipsPedido}
        ' The worker is STA and a background thread, so it does not keep the application alive on
        ' exit.
        Dim thread As New System.Threading.Thread(AddressOf BuscaExistenciasThread)

        With thread
            .Priority = System.Threading.ThreadPriority.Highest
            .SetApartmentState(System.Threading.ApartmentState.STA)
            .IsBackground = True
        End With
        thread.Start(parametros)
    End Sub

    Private Sub cmbClipsMarca_SelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs) Handles cmbClipsMarca.SelectionChanged
        ' A brand change reloads models and colours and recomputes the EAN with an empty size,
        ' using whatever MODELO_CLIPS currently holds.
        Me.DataContext.MARCA_CLIPS = e.OriginalSource.selectedItem
        Me.DataContext.ListaModelosClips = MonturasDAO.filterListaModelos(Me.DataContext.MARCA_CLIPS, "CLIPS")
        Me.DataContext.ListaColoresClips = MonturasDAO.filterListaColoresSegundaGafa(Me.DataContext.MARCA_CLIPS, Me.DataContext.MODELO_CLIPS, "CLIPS")
        Me.DataContext.EAN11_CLIPS = MonturasDAO.filterEAN11SegundaGafa(Me.DataContext.MARCA_CLIPS, Me.DataContext.MODELO_CLIPS, "CLIPS", Me.DataContext.COLOR_TXT_CLIPS, "")
    End Sub

    Private Sub cmbClipsModelos_SelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs) Handles cmbClipsModelos.SelectionChanged
        ' Size is cleared first, so colour and EAN lookups after a model change start without a
        ' size.
        Me.DataContext.CALIBRE_CLIPS = ""
        Me.DataContext.MODELO_CLIPS = e.OriginalSource.selectedItem
        Me.DataContext.ListaCalibresClips = MonturasDAO.filterListaCalibre(Me.DataContext.MODELO_CLIPS, "CLIPS", Me.DataContext.MARCA_CLIPS)
        Me.DataContext.ListaMonturasClips = MonturasDAO.filterListaMontura(Me.DataContext.MARCA_CLIPS, Me.DataContext.MODELO_CLIPS, "CLIPS", "")
        Me.DataContext.ListaColoresClips = MonturasDAO.filterListaColoresSegundaGafa(Me.DataContext.MARCA_CLIPS, Me.DataContext.MODELO_CLIPS, "CLIPS")
    End Sub

    Private Sub cmbClipsColores_SelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs) Handles cmbClipsColores.SelectionChanged
        Me.DataContext.COLOR_TXT_CLIPS = e.OriginalSource.selectedItem
        Dim ean As String = ""
        ' The EAN uses all four selections and is written to both the DataContext and the text
        ' box.
        ean = MonturasDAO.filterEAN11SegundaGafa(Me.DataContext.MARCA_CLIPS, Me.DataContext.MODELO_CLIPS, "CLIPS", Me.DataContext.COLOR_TXT_CLIPS, Me.DataContext.CALIBRE_CLIPS)
        Me.DataContext.EAN11_CLIPS = ean
        Me.txtClipEAN11.Text = ean
    End Sub

    Private Sub cmbClipsCalibres_SelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs) Handles cmbClipsCalibres.SelectionChanged
        Me.DataContext.CALIBRE_CLIPS = e.OriginalSource.selectedItem
        Dim ean As String
        ean = MonturasDAO.filterEAN11SegundaGafa(Me.DataContext.MARCA_CLIPS, Me.DataContext.MODELO_CLIPS, "CLIPS", Me.DataContext.COLOR_TXT_CLIPS, Me.DataContext.CALIBRE_CLIPS)
        Me.txtClipEAN11.Text = ean
    End Sub

    Private Sub txtClipEAN11_TextChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.TextChangedEventArgs) Handles txtClipEAN11.TextChanged
        Dim ean As List(Of clsZGAFAS)
        ean = MonturasDAO.BuscaDatosSegundaGafa(Me.DataContext.EAN11_CLIPS)
    End Sub

    Public Sub RefrescaListaMarcasClips()
        ' Only frames of type "CLIPS" make up the brand list.
        Me.DataContext.ListaMarcasClips = MonturasDAO.filterListaMarcasSegundaGafa("CLIPS")
    End Sub

    Private Sub VerDisponibilidad()
        VerDisponibilidadClips(Me.DataContext.EAN11_CLIPS)
    End Sub

    Private Sub VerDisponibilidadClips(ByVal sEAN11 As String)
        Dim iError As Integer = -1

        ' An empty or Nothing EAN stops here before the wait window opens.
        If String.IsNullOrEmpty(sEAN11) Then
            MsgBox("Debe seleccionar un CLIP con código EAN", , "Atención")
            Exit Sub
        End If

        Dim sError As String = ""
        ' The wait window runs the eComprobarDispSegundaGafa service with the EAN among its
        ' positional arguments; the stock text is read back from sError.
        Cylarel.Midetec.Aplicacion.Modulos.Utilidades.AbrirVentanaEspera(Cylarel.Midetec.Aplicacion.Modulos.Enumeraciones.eServicios.eComprobarDispSegundaGafa, Cylarel.Midetec.Aplicacion.Resources.Strings.comprobar_disponibilidad, iError, "", Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, Nothing, "", "", "", Nothing, "", "", "", Nothing, Nothing, False, Nothing, sEAN11, sError, "", "", "", Nothing, Nothing, Nothing, Nothing)
        ' A ',' is turned into '.', the only separator Val reads, so "12.5" and
        ' "12,5" become the same text.
        sError = sError.Replace(",", ".")
        ' Val reads only the leading number, so "12.5 uds" gives 12.5 and non-numeric text gives
        ' 0.
        MsgBox("Existencia: " & Val(sError).ToString)
    End Sub

    Private Sub AnadirClip()
        ' Two limits apply: at most 5 lines, and a total quantity of at most 5.
        If Me.DataContext.pedido.ListaClipsPedido.count = 5 Then
            MsgBox("Solo se permiten 5 clips en un mismo pedido")
            Exit Sub
        End If

        Dim iCantidadPedido As Integer = 0
        For Each o As Object In Me.DataContext.pedido.ListaClipsPedido
            ' Quantities are summed with Val: lines of 2 and 2 give 4, so adding 2 more gives 6
            ' and is refused, while adding 1 gives 5 and is accepted.
            iCantidadPedido += Val(o.cantidad)
        Next

        If (iCantidadPedido + Me.DataContext.cantidad_CLIPS) > 5 Then
            MsgBox("Solo se permiten 5 clips en un mismo pedido")
            Exit Sub
        End If

        Dim nuevoClip As New clsClip()
        nuevoClip.marca = Me.DataContext.marca_clips
        nuevoClip.modelo = Me.DataContext.modelo_clips
        nuevoClip.calibre = Me.DataContext.calibre_clips
        nuevoClip.color = Me.DataContext.color_txt_clips
        nuevoClip.codigoEAN = Me.DataContext.ean11_clips
        nuevoClip.cantidad = Me.DataContext.cantidad_CLIPS

        Me.DataContext.pedido.ListaClipsPedido.Add(nuevoClip)

        ' The list is copied and the property set to Nothing before the new reference is assigned,
        ' so bindings see a different list and refresh.
        Dim listaNueva As New List(Of clsClip)
        For Each o As Object In Me.DataContext.pedido.ListaClipsPedido
            listaNueva.Add(o)
        Next
        Me.DataContext.pedido.ListaClipsPedido = Nothing
        Me.DataContext.pedido.ListaClipsPedido = listaNueva

        Dim existencias As Integer = 0
        ' The stock lookup runs after the line is added and uses the EAN just added.
        Me.DataContext.BuscaExistencias(Me.DataContext.ean11_clips, existencias)

    End Sub

    ''' <summary>
    ''' Same rebuild-and-reassign as in AnadirClip, used after a removal so bound views refresh.
    ''' </summary>
    Private Sub compactarLista()
        Dim ListaNueva As New List(Of clsClip)
        For Each o As Object In Me.DataContext.pedido.ListaClipsPedido
            ListaNueva.Add(o)
        Next
        Me.DataContext.pedido.ListaClipsPedido = Nothing
        Me.DataContext.pedido.ListaClipsPedido = ListaNueva
    End Sub

End Class
End Namespace
