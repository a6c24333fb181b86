' Lets the user turn the first order in PedidoParaDevolucion into either a return or a
' verification request, add it to the shared returns basket and optionally print it. The
' constructor loads the reason definitions through ServicioPedidos, and ClicaOD, UnclicaOD,
' ClicaOI and UnclicaOI each rebuild both the return and the verification class and reason lists
' from ModelLocator data, filtered for the order. The selection handlers keep the return side and
' the verification side mutually exclusive. btnAceptar_Click validates and confirms, then fills
' oDevolucion and a clsZES_IT_LIST_DEVOL, adds the latter to ModelLocator's basket unless its
' VBELN is already there, and persists the basket. PedidoParaDevolucion must hold at least one
' element before any handler that reads it runs.
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.Aplicacion.Servicios
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.View.Comun
Imports Cylarel.Midetec.Aplicacion.Modulos.Enumeraciones

Namespace View.Devoluciones

''' <summary>
''' Window code-behind; state is held in the fields below and in the first PedidoParaDevolucion
''' element, whose SELECCION_OD and SELECCION_OI flags drive both the list filtering and the lens
''' code.
''' </summary>
Public Class DevolucionPedidoView


    ''' <summary>
    ''' Only element 0 is ever read or written; its selection flags are cleared on cancel and its
    ''' DEVOL_POSIBLE is blanked after a successful submission.
    ''' </summary>
    Property PedidoParaDevolucion As List(Of clsZLISTPEDIDOS)
    Private ListaMotivosDevolucion As List(Of String)
    Private CodigoDevolucion As String
    ''' <summary>
    ''' Set to Now only after the return is added to the basket, so btnImprimir_Click reports that
    ''' time as FECOFE.
    ''' </summary>
    Private FechaDevolucion As Date
    ''' <summary>
    ''' Stays Nothing until the user confirms in btnAceptar_Click, which is why printing does
    ''' nothing before then.
    ''' </summary>
    Private oDevolucion As clsDevolucion
    Private DevolucionParaListado As clsZES_IT_LIST_DEVOL
    ''' <summary>
    ''' Rebuilds a listing record from oDevolucion and the order and opens the single-return preview
    ''' dialog; FECOFE comes from FechaDevolucion rather than the current time.
    ''' </summary>
    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        If oDevolucion Is Nothing Then Return
        DevolucionParaListado = New clsZES_IT_LIST_DEVOL
        With DevolucionParaListado
            .FECOFE = FechaDevolucion
            .FECPED = _PedidoParaDevolucion(0).FECHA_REC
            .MOTDEV = oDevolucion.MOTIVO
            .OBSERV = oDevolucion.OBSERVACIONES
            .OFEDEV = oDevolucion.OFERTADEVOLUCION
            .OJO = oDevolucion.LENTES
            If .OJO = "D" Then
                .OJO = Aplicacion.Resources.Strings.OD
            End If
            If .OJO = "I" Then
                .OJO = Aplicacion.Resources.Strings.OI
            End If
            If .OJO = "P" Then
                .OJO = Aplicacion.Resources.Strings.OD & "," & Aplicacion.Resources.Strings.OI
            End If
            Dim opt1 = Cylarel.Midetec.Aplicacion.Resources.Strings.OD
            Dim opt2 = Cylarel.Midetec.Aplicacion.Resources.Strings.OI
            Dim opt3 = Cylarel.Midetec.Aplicacion.Resources.Strings.OD & "," & Cylarel.Midetec.Aplicacion.Resources.Strings.OI
            .PRODUCTO_OD = IIf(.OJO = opt1 Or .OJO = opt3, _PedidoParaDevolucion(0).PROD_OD, "X")
            .PRODUCTO_OI = IIf(.OJO = opt2 Or .OJO = opt3, _PedidoParaDevolucion(0).PROD_OI, "X")
            .REF_CLIENTE = _PedidoParaDevolucion(0).REF_CLIENTE
            .VBELN = oDevolucion.NUMPEDIDO
        End With
        Dim Reporte As New Reporting.PrevisualizacionDevoluciones(Enumeraciones.eTipoReport.eDevolucionUnica, DevolucionParaListado)
        Reporte.ShowDialog()
    End Sub
    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        ' At least one eye of the order must be ticked before anything else is checked.
        If _PedidoParaDevolucion(0).SELECCION_OD = False And _PedidoParaDevolucion(0).SELECCION_OI = False Then
            MsgBox(Aplicacion.Resources.Strings.debe_escoger_una_lente)
            Return
        End If

        ' A selection holding the placeholder "selecciona" value counts as no selection; the
        ' request is refused only when neither the return list nor the verification list has a
        ' real reason.
        If (lvMotivoDevolucion.SelectedValue = Aplicacion.Resources.Strings.selecciona Or lvMotivoDevolucion.SelectedValue Is Nothing) And (lvMotivoComprobacion.SelectedValue = Aplicacion.Resources.Strings.selecciona Or lvMotivoComprobacion.SelectedValue Is Nothing) Then
            MsgBox(Aplicacion.Resources.Strings.debe_escoger_un_motivo_devolucion)
            Return
        End If

        'tiene que haber obsrevaciones mandatorias?
        If Not lvMotivoDevolucion.SelectedItem Is Nothing AndAlso lvMotivoDevolucion.SelectedItem.NecesitaObservaciones Then
            ' When the chosen return reason is flagged NecesitaObservaciones, observations that
            ' are empty or only whitespace block the submission.
            If String.IsNullOrEmpty(txtObservaciones.Text.Trim) Then
                MsgBox("Debe especificar el defecto en observaciones")
                Return
            End If
        End If

        Dim MsgBox1 As New PopUpMsgBoxGeneral2
        Dim Mensaje As String = ""
        If Not lvMotivoDevolucion.SelectedItem Is Nothing Then
            ' The "(Especificar en observaciones)" suffix that actualizaCMB appends to the
            ' description is stripped so the confirmation shows the plain reason text.
            Mensaje = Aplicacion.Resources.Strings.ha_escogido_esta_devolucion & ": " & vbNewLine & Aplicacion.Resources.Strings.pedido & ": " & _PedidoParaDevolucion(0).PEDIDO & vbNewLine & Aplicacion.Resources.Strings.motivo_devolucion & " " & lvMotivoDevolucion.SelectedItem.bezei.ToString.Replace("(Especificar en observaciones)", "") & vbNewLine
        ElseIf Not lvMotivoComprobacion.SelectedItem Is Nothing Then
            Mensaje = Aplicacion.Resources.Strings.ha_escogido_esta_comprobación & ": " & vbNewLine & Aplicacion.Resources.Strings.pedido & ": " & _PedidoParaDevolucion(0).PEDIDO & vbNewLine & Aplicacion.Resources.Strings.motivo_comprobacion & " " & lvMotivoComprobacion.SelectedItem.bezei.ToString.Replace("(Especificar en observaciones)", "") & vbNewLine
        End If

        Mensaje = Mensaje & Aplicacion.Resources.Strings.observaciones & ": " & txtObservaciones.Text & vbNewLine & vbNewLine
        Mensaje = Mensaje & Aplicacion.Resources.Strings.pregunta_desea_continuar & vbNewLine

        ' The text area is made 50 units taller so the multi-line summary fits; the right button
        ' is labelled yes and the centre one no.
        MsgBox1.txtTextoMsgBox.Height = MsgBox1.txtTextoMsgBox.Height + 50
        MsgBox1.txtTextoMsgBox.Text = Mensaje
        MsgBox1.btnIzqdo.Visibility = Windows.Visibility.Hidden
        MsgBox1.btnCentral.Visibility = Windows.Visibility.Visible
        MsgBox1.btnDcho.Visibility = Windows.Visibility.Visible
        MsgBox1.btnDcho.Content = Aplicacion.Resources.Strings.si
        MsgBox1.btnCentral.Content = Aplicacion.Resources.Strings.no
        MsgBox1.Owner = Me
        MsgBox1.ShowDialog()

        ' "D" is the right (yes) button; any other answer skips to Me.Close, so the window closes
        ' without creating anything.
        If MsgBox1.sBotonSeleccionado = "D" Then
            MsgBox1.Close()
            Dim D As Integer = 0
            Dim Error_Retorno As String = ""
            oDevolucion = New clsDevolucion
            With oDevolucion
                .CLIENTE = ModelLocator.GetInstance.Cliente.CLIENTESAP
                If _PedidoParaDevolucion(0).SELECCION_OD Then
                    .LENTES = "D"
                    If _PedidoParaDevolucion(0).SELECCION_OI Then
                        .LENTES = "P"
                    End If
                ElseIf _PedidoParaDevolucion(0).SELECCION_OI Then
                    .LENTES = "I"
                End If

                .MENSAJEERROR = ""
                ' Both lists' selected values are concatenated, and the leading "" keeps the
                ' result a String when either is Nothing; the selection handlers clear the other
                ' side, so normally only one value contributes.
                .MOTIVO = "" & lvMotivoDevolucion.SelectedValue & lvMotivoComprobacion.SelectedValue
                .NUMPEDIDO = _PedidoParaDevolucion(0).PEDIDO
                .OBSERVACIONES = txtObservaciones.Text
                .OFERTADEVOLUCION = ""
                .PEDIRRECOGIDA = False
            End With

            DevolucionParaListado = New clsZES_IT_LIST_DEVOL
            With DevolucionParaListado
                ' The offer date and the client date are both stamped with the current time at
                ' submission.
                .FECOFE = Now
                .FECPED = _PedidoParaDevolucion(0).FECHA_REC
                .MOTDEV = oDevolucion.MOTIVO
                .OBSERV = oDevolucion.OBSERVACIONES
                .OFEDEV = oDevolucion.OFERTADEVOLUCION
                .FECCLI = Now
                .OJO = oDevolucion.LENTES

                ' Unlike the confirmation text, the stored description keeps any "(Especificar en
                ' observaciones)" suffix.
                If Not lvMotivoDevolucion.SelectedItem Is Nothing Then
                    .DESCRIPCION_MOTIVO = lvMotivoDevolucion.SelectedItem.bezei
                ElseIf Not lvMotivoComprobacion.SelectedItem Is Nothing Then
                    .DESCRIPCION_MOTIVO = lvMotivoComprobacion.SelectedItem.bezei
                End If

                If .OJO = "D" Then
                    .OJO = Aplicacion.Resources.Strings.OD
                End If
                If .OJO = "I" Then
                    .OJO = Aplicacion.Resources.Strings.OI
                End If
                If .OJO = "P" Then
                    .OJO = Aplicacion.Resources.Strings.OD & "," & Aplicacion.Resources.Strings.OI
                End If


                Dim opt1 = Aplicacion.Resources.Strings.OD
                Dim opt2 = Aplicacion.Resources.Strings.OI
                Dim opt3 = Aplicacion.Resources.Strings.OD & "," & Aplicacion.Resources.Strings.OI
                .PRODUCTO_OD = IIf(.OJO = opt1 Or .OJO = opt3, _PedidoParaDevolucion(0).PROD_OD, "X")
                .PRODUCTO_OI = IIf(.OJO = opt2 Or .OJO = opt3, _PedidoParaDevolucion(0).PROD_OI, "X")

                .REF_CLIENTE = _PedidoParaDevolucion(0).REF_CLIENTE
                .VBELN = oDevolucion.NUMPEDIDO
                .DESTMERC = PedidoParaDevolucion(0).DESTMERC
                .CLIENTE = PedidoParaDevolucion(0).KUNNR
                ' The request is marked as a verification with "S" only when the verification
                ' class value is "999"; any other class leaves it blank.
                .ES_COMPROBACION = IIf(lvClaseComprobacion.SelectedValue = "999", "S", "")
            End With



            Dim contiene As Boolean = False
            ' The basket is keyed by order number: a second request for a VBELN already in it is
            ' rejected further down.
            For Each oDev As clsZES_IT_LIST_DEVOL In ModelLocator.GetInstance().listaDevolucionesCesta
                If oDev.VBELN = DevolucionParaListado.VBELN Then
                    contiene = True
                    Exit For
                End If
            Next

            If Not contiene Then
                DevolucionParaListado.SELECCION = True
                ' After adding and persisting, the basket property is replaced by a new List with
                ' the same items, so code reading that property gets a different list instance.
                ModelLocator.GetInstance().listaDevolucionesCesta.Add(DevolucionParaListado)
                Utilidades.PersistenciaCestaDevoluciones()
                Dim ListaDevoluciones As New List(Of clsZES_IT_LIST_DEVOL)
                For Each oDev As clsZES_IT_LIST_DEVOL In ModelLocator.GetInstance().listaDevolucionesCesta
                    ListaDevoluciones.Add(oDev)
                Next
                ModelLocator.GetInstance().listaDevolucionesCesta = ListaDevoluciones
                D = 0

            Else
                ' D = -1 marks the duplicate case; its message is stored in MENSAJEERROR and shown
                ' in the error box below.
                D = -1
                oDevolucion.MENSAJEERROR = Aplicacion.Resources.Strings.devolucion_en_tramite
            End If


            If D = 0 Then

                ' Success path: the second popup offers adding more returns (left button) or going
                ' to process them (right button).
                FechaDevolucion = Now
                Dim MsgBox2 As New PopUpMsgBoxGeneral2
                MsgBox2.btnCentral.Visibility = Windows.Visibility.Hidden
                MsgBox2.btnIzqdo.Content = Aplicacion.Resources.Strings.añadir_mas_devoluciones

                MsgBox2.btnDcho.Content = Aplicacion.Resources.Strings.ir_a_tramitar
                MsgBox2.txtTextoMsgBox.Text = Aplicacion.Resources.Strings.oferta_devolucion_creada

                MsgBox2.Height = 200
                MsgBox2.Owner = Me
                MsgBox2.ShowDialog()
                ' Blanking DEVOL_POSIBLE and disabling Aceptar stop a second return from this
                ' window for the same order.
                _PedidoParaDevolucion(0).DEVOL_POSIBLE = "" 'ya ha hecho una devolucion, no puede hacer más
                btnAceptar.IsEnabled = False

                btnCancelar.Content = Aplicacion.Resources.Strings.salir

                ' Choosing "go to process" points DataContext at the returns view model, refreshes
                ' its search and switches the main workflow to the returns view.
                If MsgBox2.sBotonSeleccionado = "D" Then
                    Dim sRetorno As String
                    sRetorno = MsgBox2.sBotonSeleccionado
                    MsgBox2.Close()
                    DataContext = ModelLocator.GetInstance().DataContextDevolucionesView
                    DataContext.BuscarDevolucionesDesdeCrearDevoluciones()
                    ModelLocator.GetInstance().DataContextMainView.ChangeWorkFlow(VistasWF.DEVOLUCIONES)
                    ModelLocator.GetInstance().DataContextDevolucionesView.ChangeWorkFlow(1)

                End If
            Else

                MsgBox(Aplicacion.Resources.Strings.error_en_devolucion & ":" & vbCr & oDevolucion.MENSAJEERROR)

            End If

        End If
        ' Reached on every path past the three validation checks, including a "no" answer, a
        ' duplicate and a success.
        Me.Close()

    End Sub

    ''' <summary>
    ''' The order's eye flags are reset on the shared order object before the dialog returns False.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        _PedidoParaDevolucion(0).SELECCION_OD = False
        _PedidoParaDevolucion(0).SELECCION_OI = False
        Me.DialogResult = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Lets the user drag the borderless window by its bar.
    ''' </summary>
    Private Sub appBar_MouseLeftButtonDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        Me.DragMove()
    End Sub

    Private Sub BorrarPedido()

    End Sub

    ''' <summary>
    ''' Reason definitions are requested up to three times (D from 0 to 2), stopping at the first
    ''' enumOK; if all three fail the user is told and Close is called from inside the constructor.
    ''' </summary>
    Sub New()
        InitializeComponent()

        Dim Result As eErrores
        For D As Integer = 0 To 2
            Result = ServicioPedidos.ObtenerListaTodosLosMotivos()
            If Result = eErrores.enumOK Then
                Exit For
            End If
        Next
        If Result <> eErrores.enumOK Then
            MsgBox("Error al obtener definición de motivos devolución")
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Each tick change rebuilds both the return and the verification lists, since the applicable
    ''' reasons depend on which eyes are selected.
    ''' </summary>
    Private Sub ClicaOD()
        actualizaCMB()
        actualizaCMB_Comprobacion()
    End Sub
    Private Sub UnclicaOD()
        actualizaCMB()
        actualizaCMB_Comprobacion()
    End Sub
    Private Sub ClicaOI()
        actualizaCMB()
        actualizaCMB_Comprobacion()
    End Sub
    Private Sub UnclicaOI()
        actualizaCMB()
        actualizaCMB_Comprobacion()
    End Sub

    ''' <summary>
    ''' These lists are reused and mutated in place; assigning ItemsSource = Nothing before
    ''' re-assigning the same instance makes the control re-read its contents.
    ''' </summary>
    Private _ListaMotivos As New List(Of clsZES_IT_MOT_DEVOL)
    Private _ListaClasificacion As New List(Of clsZUNL_INET_CLSDEV)

    ''' <summary>
    ''' Rebuilds return classes and reasons for the current eye selection while trying to keep the
    ''' user's previous choices; it returns True only in the nothing-ticked branch, otherwise the
    ''' default False.
    ''' </summary>
    Private Function actualizaCMB() As Boolean

        If _PedidoParaDevolucion(0).SELECCION_OD = False And _PedidoParaDevolucion(0).SELECCION_OI = False Then
            _ListaMotivos.Clear()
            _ListaClasificacion.Clear()

            lvClaseDevolucion.ItemsSource = Nothing
            lvMotivoDevolucion.ItemsSource = Nothing

            lvClaseDevolucion.ItemsSource = _ListaClasificacion
            lvMotivoDevolucion.ItemsSource = _ListaMotivos

            Return True
        End If

        ' Current selections are captured before the lists are cleared, so they can be reapplied
        ' afterwards if they are still present.
        Dim MotivoSeleccionado As String = lvMotivoDevolucion.SelectedValue
        Dim ClaseSeleccionada As String = lvClaseDevolucion.SelectedValue

        _ListaMotivos.Clear()
        'para cada motivo, miramos si corresponde segun la OD o OI seleccionada
        '------------------------------------------------------------------------

        _ListaMotivos.AddRange(Utilidades.MotivosDevolucionAplicables(ModelLocator.GetInstance().MotivosLista.listLISTAMOTIVOS, _PedidoParaDevolucion(0)))
        'para las clases
        _ListaClasificacion.Clear()
        ' A class is kept only if at least one applicable reason has its CODCLS; Exit For adds
        ' each class once, in the order of the master classification list.
        For Each ListClase As clsZUNL_INET_CLSDEV In ModelLocator.GetInstance().MotivosLista.listLISTACLASIFICACION
            For Each ListMotivo As clsZES_IT_MOT_DEVOL In _ListaMotivos
                If ListMotivo.CODCLS = ListClase.CD_CLS Then
                    _ListaClasificacion.Add(ListClase)
                    Exit For
                End If
            Next
        Next

        'Para los motivos, a los que necesitan observaciones, lo añadimos en la descripcion
        For Each ListMotivo As clsZES_IT_MOT_DEVOL In _ListaMotivos
            ' The Contains check keeps repeated refreshes from appending the suffix twice to the
            ' same reason item.
            If ListMotivo.BEZEI.Contains("(Especificar en observaciones)") Then

            ElseIf ListMotivo.NecesitaObservaciones Then
                ListMotivo.BEZEI = ListMotivo.BEZEI & " (Especificar en observaciones)"
            End If
        Next


        lvClaseDevolucion.ItemsSource = Nothing
        lvClaseDevolucion.ItemsSource = _ListaClasificacion
        lvClaseDevolucion.DisplayMemberPath = "TX_CLS"
        lvClaseDevolucion.SelectedValuePath = "CD_CLS"
        lvClaseDevolucion.SelectedValue = ClaseSeleccionada
        ' If the previously chosen class is no longer applicable, the reason list is emptied so no
        ' orphan reason stays selectable.
        If lvClaseDevolucion.SelectedItem Is Nothing Then lvMotivoDevolucion.ItemsSource = Nothing

        If MotivoSeleccionado IsNot Nothing Then

            lvMotivoDevolucion.SelectedValue = MotivoSeleccionado

        End If

    End Function


    Private _ListaMotivosComprobacion As New List(Of clsZES_IT_MOT_DEVOL)
    Private _ListaClasificacionComprobacion As New List(Of clsZUNL_INET_CLSDEV)

    ''' <summary>
    ''' Same rebuild as actualizaCMB but for verification classes and reasons; here the reason list
    ''' is not emptied when the previous class disappears.
    ''' </summary>
    Private Function actualizaCMB_Comprobacion() As Boolean

        If _PedidoParaDevolucion(0).SELECCION_OD = False And _PedidoParaDevolucion(0).SELECCION_OI = False Then
            _ListaMotivosComprobacion.Clear()
            _ListaClasificacionComprobacion.Clear()

            lvClaseComprobacion.ItemsSource = Nothing
            lvMotivoComprobacion.ItemsSource = Nothing

            lvClaseComprobacion.ItemsSource = _ListaClasificacionComprobacion
            lvMotivoComprobacion.ItemsSource = _ListaMotivosComprobacion

            Return True
        End If

        Dim MotivoSeleccionado As String = lvMotivoComprobacion.SelectedValue
        Dim ClaseSeleccionada As String = lvClaseComprobacion.SelectedValue

        _ListaMotivosComprobacion.Clear()
        'para cada motivo, miramos si corresponde segun la OD o OI seleccionada
        '------------------------------------------------------------------------

        _ListaMotivosComprobacion.AddRange(Utilidades.MotivosDevolucionAplicables(ModelLocator.GetInstance().MotivosLista.listLISTAMOTIVOS_COMPROBACIONES, _PedidoParaDevolucion(0)))
        'para las clases
        _ListaClasificacionComprobacion.Clear()
        For Each ListClase As clsZUNL_INET_CLSDEV In ModelLocator.GetInstance().MotivosLista.listLISTACLASIFICACION_COMPROBACIONES
            For Each ListMotivo As clsZES_IT_MOT_DEVOL In _ListaMotivosComprobacion
                If ListMotivo.CODCLS = ListClase.CD_CLS Then
                    _ListaClasificacionComprobacion.Add(ListClase)
                    Exit For
                End If
            Next
        Next

        'Para los motivos, a los que necesitan observaciones, lo añadimos en la descripcion
        For Each ListMotivo As clsZES_IT_MOT_DEVOL In _ListaMotivosComprobacion
            If ListMotivo.BEZEI.Contains("(Especificar en observaciones)") Then

            ElseIf ListMotivo.NecesitaObservaciones Then
                ListMotivo.BEZEI = ListMotivo.BEZEI & " (Especificar en observaciones)"
            End If
        Next


        lvClaseComprobacion.ItemsSource = Nothing
        lvClaseComprobacion.ItemsSource = _ListaClasificacionComprobacion
        lvClaseComprobacion.DisplayMemberPath = "TX_CLS"
        lvClaseComprobacion.SelectedValuePath = "CD_CLS"

        lvClaseComprobacion.SelectedValue = ClaseSeleccionada

        If MotivoSeleccionado IsNot Nothing Then

            lvMotivoComprobacion.SelectedValue = MotivoSeleccionado

        End If


    End Function

    ''' <summary>
    ''' Choosing a return class clears the verification side, then shows only reasons whose CODCLS
    ''' matches; e.g. with class "01" only reasons coded "01" remain, and if the remembered reason
    ''' is not among them, setting SelectedValue leaves nothing selected.
    ''' </summary>
    Private Sub lvClaseDevolucion_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs) Handles lvClaseDevolucion.SelectionChanged
        If e.AddedItems.Count = 0 Then Return
        lvClaseComprobacion.SelectedItem = Nothing
        lvMotivoComprobacion.ItemsSource = Nothing
        Dim Clase As String = e.AddedItems(0).cd_cls
        Dim Motivo As String = lvMotivoDevolucion.SelectedValue
        Try
            ' With nothing selected, the first applicable reason becomes the default; when the
            ' list is empty the index error is swallowed and Motivo stays Nothing.
            If Motivo Is Nothing Then Motivo = _ListaMotivos(0).MOTIVO
        Catch ex As Exception
        End Try

        Dim ListaFiltrada As New List(Of clsZES_IT_MOT_DEVOL)
        For Each _Motivo As clsZES_IT_MOT_DEVOL In _ListaMotivos
            If _Motivo.CODCLS = Clase Then
                ListaFiltrada.Add(_Motivo)
            End If
        Next
        lvMotivoDevolucion.ItemsSource = Nothing

        lvMotivoDevolucion.ItemsSource = ListaFiltrada
        lvMotivoDevolucion.DisplayMemberPath = "BEZEI"
        lvMotivoDevolucion.SelectedValuePath = "MOTIVO"
        lvMotivoDevolucion.SelectedValue = Motivo

    End Sub

    ''' <summary>
    ''' Mirror of the return class handler for the verification side: it clears the return selection
    ''' and filters the verification reasons by the chosen class.
    ''' </summary>
    Private Sub lvClaseComprobacion_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs) Handles lvClaseComprobacion.SelectionChanged
        If e.AddedItems.Count = 0 Then Return
        lvClaseDevolucion.SelectedItem = Nothing
        lvMotivoDevolucion.ItemsSource = Nothing
        Dim Clase As String = e.AddedItems(0).cd_cls
        Dim Motivo As String = lvMotivoComprobacion.SelectedValue
        Try
            If Motivo Is Nothing Then Motivo = _ListaMotivosComprobacion(0).MOTIVO
        Catch ex As Exception
        End Try

        Dim ListaFiltrada As New List(Of clsZES_IT_MOT_DEVOL)
        For Each _Motivo As clsZES_IT_MOT_DEVOL In _ListaMotivosComprobacion
            If _Motivo.CODCLS = Clase Then
                ListaFiltrada.Add(_Motivo)
            End If
        Next
        lvMotivoComprobacion.ItemsSource = Nothing

        lvMotivoComprobacion.ItemsSource = ListaFiltrada
        lvMotivoComprobacion.DisplayMemberPath = "BEZEI"
        lvMotivoComprobacion.SelectedValuePath = "MOTIVO"
        lvMotivoComprobacion.SelectedValue = Motivo


    End Sub

    ''' <summary>
    ''' Choosing a return reason clears the verification selections, so at most one side carries a
    ''' reason at submission.
    ''' </summary>
    Private Sub lvMotivoDevolucion_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs) Handles lvMotivoDevolucion.SelectionChanged
        lvMotivoComprobacion.SelectedItem = Nothing
        lvClaseComprobacion.SelectedItem = Nothing
    End Sub

    ''' <summary>
    ''' Choosing a verification reason clears the return selections, keeping the two sides
    ''' exclusive.
    ''' </summary>
    Private Sub lvMotivoComprobacion_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs) Handles lvMotivoComprobacion.SelectionChanged
        lvMotivoDevolucion.SelectedItem = Nothing
        lvClaseDevolucion.SelectedItem = Nothing
    End Sub
    ''' <summary>
    ''' On every activation, a FLAG_NODEV of "X" in the configuration hides the three return panels,
    ''' leaving only the verification controls visible.
    ''' </summary>
    Private Sub DevolucionPedidoView_Activated(sender As System.Object, e As System.EventArgs) Handles Me.Activated
        If ModelLocator.GetInstance().DatosConfig.FLAG_NODEV = "X" Then
            stkMotivosDevoluciones.Visibility = Windows.Visibility.Hidden
            stkClaseDevoluciones.Visibility = Windows.Visibility.Hidden
            stkDevoluciones.Visibility = Windows.Visibility.Hidden
        End If

    End Sub
End Class


End Namespace
