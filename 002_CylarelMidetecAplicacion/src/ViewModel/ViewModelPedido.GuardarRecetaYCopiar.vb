' Saves the current order as a recipe and supports the order screen's copy, navigation, forms and
' stock-check actions. guardarReceta validates the order, settles the delivery address, converts
' the order with Utilidades.pedidoToReceta and sends it through the waiting window, then logs the
' outcome, reports it and may trigger a reload of the order screen. Each ICommand property builds
' its RelayCommand on first read, caches it in a backing field and returns that same instance
' afterwards, pairing an action with its can-execute check. copiarSuplementos copies right-eye
' add-ons to the left eye, and copiaOjo fills whichever eye lacks a valid recipe from the other
' eye. The forms dialog is kept in a field so that its RequestClose handler can close it.
Imports Cylarel.Midetec.Aplicacion.DAO
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.View.Pedido
Imports Cylarel.Midetec.Aplicacion.View.Pedido.FormasEspesores.Formas
Imports Cylarel.Midetec.Aplicacion.ValriRia
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras

Namespace ViewModel
Partial Public Class ViewModelPedido
    Inherits ViewModelBase
#Region "Declaraciones"
    ''' <summary>
    ''' Backing fields for the lazily built commands below; each stays Nothing until its property is
    ''' first read.
    ''' </summary>
    Dim _copiarCommand As Commands.RelayCommand
    Dim _copiarSuplementosCommand As Commands.RelayCommand
    Dim _actualizarCommand As Commands.RelayCommand
    Dim _JalmeNiaCommand As Commands.RelayCommand

    Dim _SaltaPantallaFormasCommand As Commands.RelayCommand
    Dim _SaltaPantallaBlankRangeCommand As Commands.RelayCommand
    Dim _SaltaPantallaBasicDataCommand As Commands.RelayCommand
    Dim _VerDisponibilidadCommand As Commands.RelayCommand

    ''' <summary>
    ''' Holds the dialog opened by JalmeNia so that closeDialog, which only receives the event
    ''' sender and args, can reach it.
    ''' </summary>
    Dim obtenerJalmeNiaView As ObtenerDatosJalmeNia


    ''' <summary>
    ''' In copiaOjo, a True value lets one eye's recipe be copied to the other even when the source
    ''' eye has no ADICION.
    ''' </summary>
    Dim bPersonalEsMoN As Boolean
#End Region

    ''' <summary>
    ''' bSegundoEncargo set to True skips the screen reload after a successful save. Every early
    ''' exit below happens before anything is sent to the service, and most of them write a
    ''' usage-log entry with the failure reason.
    ''' </summary>
    Private Sub guardarReceta(Optional bSegundoEncargo As Boolean = False)
        dHoraInicioRegistro = Now
        ' The customer reference is checked for Cyrillic characters first, so nothing else runs
        ' for such an order.
        If Utilidades.bMiraSiHayCirilicos(pedido.CABIN.REF_CLIENT) Then
            MsgBox(Resources.Strings.aviso_caracter_no_valido)
            Exit Sub
        End If
        ' Recipes may not carry clips, so any clip in the order blocks the save until the user
        ' removes it.
        If pedido.ListaClipsPedido.Count > 0 Then
            Utilidades.GuardaRegistroUsos(Model.Cliente.CLIENTE, Utilidades.TokenRegistro(dHoraRegistroEntradaPantallaRealizarPedido), "PEDIDO", dHoraInicioRegistro, Now, "Guardar receta", "ViewModelPedido.vb")
            MsgBox($"Para pedir clips debes hacerlo a través de pedido.{vbCrLf }Al no poder asegurar las existencias de clips en el momento de pedir la receta, no podemos incluirlos en las recetas.{vbCrLf }Elimina los CLIPS y vuelve a guardar el pedido como receta")
            Exit Sub
        End If

        ' Customer, secondary and type/height data are filled in before the checks that read them;
        ' rellenar_datos_Tipo_altura returning False aborts the save.
        rellenar_datos_cliente(pedido.CABIN.KUNNR)

        rellenar_datos_Secundarios()

        If rellenar_datos_Tipo_altura("Guardar la receta") = False Then
            Utilidades.GuardaRegistroUsos(Model.Cliente.CLIENTE, Utilidades.TokenRegistro(dHoraRegistroEntradaPantallaRealizarPedido), "PEDIDO", dHoraInicioRegistro, Now, "Guardar receta", "ViewModelPedido.vb", "", "", "", "Error rellenar_datos_Tipo_altura")
            Exit Sub
        End If

        ' Each eye is checked separately: when bMiraSiMaximaAPartirJerga is true for that side,
        ' its diameter is forced to "80" before the conversion to a recipe.
        If bMiraSiMaximaAPartirJerga("D") Then
            pedido.ojoInDerecho.DIAMETRO = "80"
        End If
        If bMiraSiMaximaAPartirJerga("I") Then
            pedido.ojoInIzquierdo.DIAMETRO = "80"
        End If

        ' An ISOTIPO flag of "X" on either eye requires forms; without them the save stops.
        If (pedido.ojoInDerecho.ISOTIPO = "X" Or pedido.ojoInIzquierdo.ISOTIPO = "X") And Not bMiraSiTieneFormas Then
            MsgBox(Resources.Strings.aviso_desactivar_isotipo)
            Utilidades.GuardaRegistroUsos(Model.Cliente.CLIENTE, Utilidades.TokenRegistro(dHoraRegistroEntradaPantallaRealizarPedido), "PEDIDO", dHoraInicioRegistro, Now, "Guardar receta", "ViewModelPedido.vb", "", "", "", "Error isotipo sin formas")
            Exit Sub
        End If

        ' Only mounted orders for sales organisation "0803" ask about shipping to the end user,
        ' with No as the default button. Answering No leaves any existing delivery fields
        ' unchanged.
        If pedido.CABIN.MONTAJE = "X" And Model.AreaVenta.ORG_VENTA = "0803" Then
            Dim resultDirecUsu As MsgBoxResult
            If String.IsNullOrEmpty(pedido.CABIN.NAME) Then
                resultDirecUsu = MsgBox("¿Quieres enviar este pedido a tu usuario?", vbYesNo + vbDefaultButton2)
            Else
                resultDirecUsu = MsgBox("Has escogido enviar este pedido a tu usuario. ¿Quieres ver o modificar los datos de envío?", vbYesNo + vbDefaultButton2)
            End If
            If resultDirecUsu = MsgBoxResult.Ok Or resultDirecUsu = MsgBoxResult.Yes Then
                ' The recipient selector is hidden and the dialog is bound to this view model, so
                ' it edits pedido.CABIN directly; closing it without OK wipes whatever was
                ' entered.
                Dim wEnviarPedido As New Cylarel.Midetec.Aplicacion.View.Pedido.EnviarPedido.EntraDestinatarioFinalView
                wEnviarPedido.lblTextoSelecciona.Visibility = System.Windows.Visibility.Collapsed
                wEnviarPedido.cmbDestinatarios.Visibility = System.Windows.Visibility.Collapsed
                wEnviarPedido.DataContext = Me
                wEnviarPedido.Owner = ParentWindow
                Dim okButtonClicked As Boolean = wEnviarPedido.ShowDialog()
                If Not okButtonClicked Then
                    With pedido.CABIN
                        .NAME = ""
                        .STREET = ""
                        .POSTL_CODE = ""
                        .CITY = ""
                        .TELEPHONE = ""
                        .COUNTRY = ""
                        .KUNWE = ""
                    End With
                End If
            End If
        Else
            ' In every other case the delivery address and ship-to fields are cleared, so a recipe
            ' never carries a stale address.
            With pedido.CABIN
                .NAME = ""
                .STREET = ""
                .POSTL_CODE = ""
                .CITY = ""
                .TELEPHONE = ""
                .COUNTRY = ""
                .KUNWE = ""
            End With
        End If

        ' The recipe is built only after all the edits above, so it includes the forced diameters
        ' and the final address fields.
        Dim aReceta As ClassLibraryAlroza.EntidadesAlroza.clsReceta = Utilidades.pedidoToReceta(pedido)

        Dim ventanaEspera As String = Resources.Strings.ventana_espera_guardar_receta
        ' The "{0}" placeholder in the waiting text is replaced by the recipe name, for example
        ' "Saving {0}" with RECETA "R1" becomes "Saving R1".
        ventanaEspera = ventanaEspera.Replace("{0}", aReceta.RECETA)
        ' Starts at -1 so the save counts as failed unless the service call through the waiting
        ' window reports 0.
        Dim resultado As Int32 = -1
        Utilidades.AbrirVentanaEspera(eServicios.eRecetasSalvar, ventanaEspera, resultado, , , , , , , aReceta, , pedido)

        ' When the order was opened from a recipe, a fresh ViewModelRecetas runs its search,
        ' whatever the save result.
        If pedido.bVieneDeReceta Then
            Dim vmReceta As ViewModelRecetas = New ViewModelRecetas
            vmReceta.fBuscarRecetas()
        End If
        If resultado = 0 Then
            Utilidades.GuardaRegistroUsos(Model.Cliente.CLIENTE, Utilidades.TokenRegistro(dHoraRegistroEntradaPantallaRealizarPedido), "PEDIDO", dHoraInicioRegistro, Now, "Guardar receta", "ViewModelPedido.vb")
            MessageBox.Show(Resources.Strings.receta_guardada, "Alroza")
            ' After a successful save the order is marked for deletion; unless this is a second
            ' order, PasoSegundaReceta is set to "1" and colleagues are told to reload the order
            ' screen.
            Model.bBorrarPedido = True
            If Not bSegundoEncargo Then
                Model.PasoSegundaReceta = "1"
                Mediator.NotifyColleagues("RecargaPantallaPedido", 0)
            End If

        Else
            Dim sError As String = ""
            ' Failure text is built only from the returned BAPI messages, joined with vbCr; if the
            ' list is empty, nothing is logged or shown.
            If aReceta.listTRETURN.Count > 0 Then
                For Each aBAPIRET1 As ClassLibraryAlroza.Estructuras.clsBAPIRET1 In aReceta.listTRETURN
                    sError += aBAPIRET1.MESSAGE & vbCr
                Next
                Utilidades.GuardaRegistroUsos(Model.Cliente.CLIENTE, Utilidades.TokenRegistro(dHoraRegistroEntradaPantallaRealizarPedido), "PEDIDO", dHoraInicioRegistro, Date.Now, "Guardar receta", "ViewModelPedido.vb", "", "", "", "Error al guardar receta:" & sError)
                MsgBox(sError)
            End If
        End If
    End Sub

    ''' <summary>
    ''' True only for customer TIPO "0" or "2" with an editable order; Or and And evaluate every
    ''' operand.
    ''' </summary>
    Private Function canGuardarReceta() As Boolean
        Return (Model.Cliente.TIPO = "0" Or Model.Cliente.TIPO = "2") And pedido.EDITABLE
    End Function


    Public ReadOnly Property copiarCommand() As System.Windows.Input.ICommand
        Get
            If (_copiarCommand Is Nothing) Then
                Dim actionCopiarDatos As New Action(Of Object)(AddressOf copiarDatos)
                _copiarCommand = New Commands.RelayCommand(actionCopiarDatos, AddressOf canCopiarDatos)
            End If
            Return _copiarCommand
        End Get
    End Property

    ''' <summary>
    ''' Copying happens only when the command parameter is False; each left/right field pair is
    ''' passed to copiarValoresOjo together with its field name.
    ''' </summary>
    Private Sub copiarDatos(isChecked As Boolean)
        If isChecked = False Then
            copiarValoresOjo(pedido.ojoInIzquierdo.FOCO_MATERIAL, pedido.ojoInDerecho.FOCO_MATERIAL, "FOCO_MATERIAL")
            copiarValoresOjo(pedido.ojoInIzquierdo.IND_REF, pedido.ojoInDerecho.IND_REF, "IND_REF")
            copiarValoresOjo(pedido.ojoInIzquierdo.TRATAM1, pedido.ojoInDerecho.TRATAM1, "TRATAM1")
            copiarValoresOjo(pedido.ojoInIzquierdo.TRATAM2, pedido.ojoInDerecho.TRATAM2, "TRATAM2")
            copiarValoresOjo(pedido.ojoInIzquierdo.JER_EDI_INET, pedido.ojoInDerecho.JER_EDI_INET, "JER_EDI_INET")
            copiarValoresOjo(pedido.ojoInIzquierdo.DIAMETRO, pedido.ojoInDerecho.DIAMETRO, "DIAMETRO")
        End If

    End Sub

    Public ReadOnly Property copiarSuplementosCommand() As System.Windows.Input.ICommand
        Get
            If (_copiarSuplementosCommand Is Nothing) Then
                Dim actionCopiarSuplementos As New Action(Of Object)(AddressOf copiarSuplementos)
                _copiarSuplementosCommand = New Commands.RelayCommand(actionCopiarSuplementos, AddressOf canCopiarSuplementos)
            End If
            Return _copiarSuplementosCommand
        End Get
    End Property

    ''' <summary>
    ''' Copies only the add-ons whose left-eye fields are enabled. The FFS fields are copied only in
    ''' ALROZAFFS mode.
    ''' </summary>
    Private Sub copiarSuplementos(isChecked As Boolean)
        ' Add-ons always flow from the right eye (ojoInDerecho) to the left eye (ojoInIzquierdo).
        If isChecked = False Then
            If enableDHNOI Then
                pedido.ojoInIzquierdo.COTA_DESN = pedido.ojoInDerecho.COTA_DESN
            End If

            If enableBNEOI Then
                pedido.ojoInIzquierdo.BASE = pedido.ojoInDerecho.BASE
            End If


            If enablePR1OI Then
                pedido.ojoInIzquierdo.DIOP_PR1 = pedido.ojoInDerecho.DIOP_PR1
                pedido.ojoInIzquierdo.GRAD_PR1 = pedido.ojoInDerecho.GRAD_PR1
                pedido.ojoInIzquierdo.BASE_PR1 = pedido.ojoInDerecho.BASE_PR1
            End If

            If enablePR2OI Then
                pedido.ojoInIzquierdo.DIOP_PR2 = pedido.ojoInDerecho.DIOP_PR2
                pedido.ojoInIzquierdo.GRAD_PR2 = pedido.ojoInDerecho.GRAD_PR2
                pedido.ojoInIzquierdo.BASE_PR2 = pedido.ojoInDerecho.BASE_PR2
            End If

            If Model.Mode = "ALROZAFFS" Then

                pedido.ojoInIzquierdo.ST_FFS_FRNT = pedido.ojoInDerecho.ST_FFS_FRNT
                pedido.ojoInIzquierdo.ST_FFS_DIA = pedido.ojoInDerecho.ST_FFS_DIA
                pedido.ojoInIzquierdo.ST_FFS_BACK = pedido.ojoInDerecho.ST_FFS_BACK
                pedido.ojoInIzquierdo.ST_FFS_BCTHK = pedido.ojoInDerecho.ST_FFS_BCTHK
            End If

        End If
        ' A True parameter clears IgualSuplementos and, when both eyes hold valid recipes,
        ' reactivates the left-eye FFS block; a False parameter sets IgualSuplementos after the
        ' copy.
        If isChecked = True Then
            IgualSuplementos = False
            If recetaValida("OD") And recetaValida("OI") Then
                BloqueFFSOIActivo = True
            End If
        Else
            IgualSuplementos = True
        End If

    End Sub

    Public ReadOnly Property actualizarCommand() As System.Windows.Input.ICommand
        Get
            If (_actualizarCommand Is Nothing) Then
                Dim actionGuardarReceta As New Action(Of Object)(AddressOf Actualizar)
                _actualizarCommand = New Commands.RelayCommand(actionGuardarReceta, AddressOf canActualizar)
            End If
            Return _actualizarCommand
        End Get
    End Property

    Public ReadOnly Property JalmeNiaCommand() As System.Windows.Input.ICommand
        Get
            If (_JalmeNiaCommand Is Nothing) Then
                Dim actionCargarJalmenia As New Action(Of Object)(AddressOf JalmeNia)
                _JalmeNiaCommand = New Commands.RelayCommand(actionCargarJalmenia, AddressOf canJalmeNia)
            End If
            Return _JalmeNiaCommand
        End Get
    End Property


    Public ReadOnly Property SaltaPantallaFormasCommand() As System.Windows.Input.ICommand
        Get
            If (_SaltaPantallaFormasCommand Is Nothing) Then
                Dim actionSaltaPantallaFormas As New Action(Of Object)(AddressOf SaltaPantallaFormas)
                _SaltaPantallaFormasCommand = New Commands.RelayCommand(actionSaltaPantallaFormas, AddressOf canSaltaPantallaFormas)
            End If
            Return _SaltaPantallaFormasCommand
        End Get
    End Property

    ''' <summary>
    ''' Navigation, here and in the two jumps below, consists solely of assigning MainWorkFlow.
    ''' </summary>
    Private Sub SaltaPantallaFormas()
        MainWorkFlow = ClassLibraryAlroza.WorkItemName.frmEspesor1
    End Sub


    Public ReadOnly Property SaltaPantallaBlankRangeCommand() As System.Windows.Input.ICommand
        Get
            If (_SaltaPantallaBlankRangeCommand Is Nothing) Then
                Dim actionSaltaPantallaBlankRange As New Action(Of Object)(AddressOf SaltaPantallaBlankRange)
                _SaltaPantallaBlankRangeCommand = New Commands.RelayCommand(actionSaltaPantallaBlankRange, AddressOf canSaltaPantallaBlankRange)
            End If
            Return _SaltaPantallaBlankRangeCommand
        End Get
    End Property

    Private Sub SaltaPantallaBlankRange()
        MainWorkFlow = 2
    End Sub

    Public ReadOnly Property SaltaPantallaBasicDataCommand() As System.Windows.Input.ICommand
        Get
            If (_SaltaPantallaBasicDataCommand Is Nothing) Then
                Dim actionSaltaPantallaBasicData As New Action(Of Object)(AddressOf SaltaPantallaBasicData)
                _SaltaPantallaBasicDataCommand = New Commands.RelayCommand(actionSaltaPantallaBasicData, AddressOf canSaltaPantallaBasicData)
            End If
            Return _SaltaPantallaBasicDataCommand
        End Get
    End Property

    Private Sub SaltaPantallaBasicData()
        MainWorkFlow = 0
    End Sub

    Public ReadOnly Property VerDisponibilidadCommand() As System.Windows.Input.ICommand
        Get
            If (_VerDisponibilidadCommand Is Nothing) Then
                Dim actionVerDisponibilidad As New Action(Of Object)(AddressOf VerDisponibilidad)
                _VerDisponibilidadCommand = New Commands.RelayCommand(actionVerDisponibilidad, AddressOf canVerCommand)
            End If
            Return _VerDisponibilidadCommand
        End Get
    End Property
    Private Sub VerDisponibilidad()
        Dim resultado As Int32 = -1
        ' The check needs the frame's EAN; without one the user is warned and no service call is
        ' made.
        If String.IsNullOrEmpty(pedido.CABFRM.EAN11) = True Then
            MsgBox("Debe seleccionar una montura con código EAN", , "Atención")
            Exit Sub
        End If
        Dim existencias As String = ""
        ' The stock check runs behind the waiting window, passing the EAN and receiving the stock
        ' figure as text in existencias.
        Utilidades.AbrirVentanaEspera(eServicios.eComprobarDispSegundaGafa, Resources.Strings.comprobar_disponibilidad, resultado, , , , , , , , , pedido, , , , , , , , , , , , pedido.CABFRM.EAN11, existencias)
        ' A ',' is turned into '.', the separator Val reads. An empty reply shows
        ' 0.
        existencias = existencias.Replace(",", ".")
        ' For example, a reply of "3,00" becomes "3.00" and is shown as "Existencia: 3".
        MsgBox("Existencia: " & Val(existencias).ToString)
    End Sub

    ''' <summary>
    ''' Public variant of VerDisponibilidad for clips: same service and same number handling, but
    ''' the caller supplies the EAN.
    ''' </summary>
    Public Sub VerDisponibilidadClips(sEAN11 As String)
        Dim resultado As Int32 = -1
        If String.IsNullOrEmpty(sEAN11) = True Then
            MsgBox("Debe seleccionar un CLIP con código EAN", , "Atención")
            Exit Sub
        End If
        Dim existencias As String = ""
        Utilidades.AbrirVentanaEspera(eServicios.eComprobarDispSegundaGafa, Resources.Strings.comprobar_disponibilidad, resultado, , , , , , , , , pedido, , , , , , , , , , , , sEAN11, existencias)
        existencias = existencias.Replace(",", ".")
        MsgBox("Existencia: " & Val(existencias).ToString)
    End Sub

    ''' <summary>
    ''' Copia Receta de un ojo a otro y deja activada la selección para que se pueda modificar
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub copiaOjo()


        ' Copying happens only when exactly one eye has a valid recipe; if both or neither are
        ' valid, nothing changes.
        If recetaValida("OD") And Not recetaValida("OI") Then
            If Not String.IsNullOrEmpty(pedido.ojoInDerecho.ADICION) Or bPersonalEsMoN Then
                ' SOLO_INFOR is set again after copiarReceta so the target eye ends up marked "X"
                ' whatever the copy writes into it.
                pedido.ojoInIzquierdo.SOLO_INFOR = "X"
                Utilidades.copiarReceta(pedido.ojoInDerecho, pedido.ojoInIzquierdo)
                pedido.ojoInIzquierdo.SOLO_INFOR = "X"
            End If

        ElseIf recetaValida("OI") And Not recetaValida("OD") Then
            If Not String.IsNullOrEmpty(pedido.ojoInIzquierdo.ADICION) Or bPersonalEsMoN Then
                pedido.ojoInDerecho.SOLO_INFOR = "X"
                Utilidades.copiarReceta(pedido.ojoInIzquierdo, pedido.ojoInDerecho)
                pedido.ojoInDerecho.SOLO_INFOR = "X"
                ' Only the left-to-right branch clears IgualOjos; the right-to-left branch leaves
                ' it as it was.
                IgualOjos = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns True only when the eyes are not marked equal, a colour is chosen, both refraction
    ''' indices are known and differ, and neither eye is info-only; otherwise it falls through with
    ''' the False set on the next line.
    ''' </summary>
    Private Function bMiraSiColorYDistintoIndice() As Boolean
        bMiraSiColorYDistintoIndice = False
        If IgualOjos = False Then
            If Not String.IsNullOrEmpty(pedido.COLOR) Then
                Dim sRefraccionOjoDerecho As String = OfertaDAO.getIndiceRefraccion(pedido.ojoInDerecho.JER_EDI_INET)
                Dim sRefraccionOjoIzquierdo As String = OfertaDAO.getIndiceRefraccion(pedido.ojoInIzquierdo.JER_EDI_INET)
                If sRefraccionOjoDerecho <> sRefraccionOjoIzquierdo And Not String.IsNullOrEmpty(sRefraccionOjoDerecho) And Not String.IsNullOrEmpty(sRefraccionOjoIzquierdo) Then
                    If pedido.ojoInDerecho.SOLO_INFOR <> "X" And pedido.ojoInIzquierdo.SOLO_INFOR <> "X" Then
                        Return True
                    End If
                End If
            End If
        End If
    End Function

    Private Sub JalmeNia()
        ' The local start time shadows the class-level value and is used only for this dialog's
        ' usage-log entry.
        Dim dHoraInicioRegistro As DateTime = Date.Now
        ' A new view and view model are created on every call, and the field is overwritten so
        ' closeDialog always targets the latest view.
        obtenerJalmeNiaView = New ObtenerDatosJalmeNia()
        With obtenerJalmeNiaView
            .DataContext = New ViewModelDatosJalmeNia()
            .DataContext.view = obtenerJalmeNiaView
            ' The forms collection is filled before the close handler is attached and the dialog
            ' is shown.
            Utilidades.LecturasJalmeNia(.DataContext.Formas)
            AddHandler DirectCast(.DataContext, ViewModelDatosJalmeNia).RequestClose, AddressOf closeDialog
            .Owner = ParentWindow
            ' The usage entry is written before the modal ShowDialog, so its end time marks when
            ' the dialog opened, not when it closed.
            Utilidades.GuardaRegistroUsos(Model.AreaVenta.CLIENTESAP, Utilidades.TokenRegistro(dHoraRegistroEntradaPantallaRealizarPedido), "REALIZAR PEDIDO", dHoraInicioRegistro, Date.Now, "Jalmenia", "ViewModelPedido.vb")
            .ShowDialog()
        End With
    End Sub


    ''' <summary>
    ''' Closes the view stored in obtenerJalmeNiaView, which is the one opened most recently.
    ''' </summary>
    Private Sub closeDialog(sender As Object, e As EventArgs)
        obtenerJalmeNiaView.Close()
    End Sub
    Private Function BuscaListaDiametros() As List(Of ClassLibraryAlroza.EntidadesAlroza.ValuePair)
        Dim diametrosList As List(Of ClassLibraryAlroza.EntidadesAlroza.ValuePair)
        ' Lens type and diameters are looked up from the right eye only; the trailing "X" is
        ' passed as-is to getDiametrosList.
        Dim sTipoLenteOjoDerecho As String = OfertaDAO.getTipoLente(pedido.ojoInDerecho.JER_EDI_INET)
        Dim sSigno As String
        If Not String.IsNullOrEmpty(pedido.ojoInDerecho.SIGNO_ESF) Then
            sSigno = pedido.ojoInDerecho.SIGNO_ESF
        End If
        diametrosList = OfertaDAO.getDiametrosList(pedido.ojoInDerecho.JER_EDI_INET, sTipoLenteOjoDerecho, pedido.ojoInDerecho.CILINDRO_CON_SIGNO, pedido.ojoInDerecho.ESFERA_CON_SIGNO, "X")


        ' The prompt entry is added only to a non-empty list, and only when
        ' bMiraSiMaximaAPartirJerga is false for the right eye.
        If diametrosList.Count > 0 And bMiraSiMaximaAPartirJerga("D") = False Then
            Utilidades.SetValorPrompt(diametrosList, Resources.Strings.selecciona_abrv)
        End If

        Return diametrosList
    End Function
End Class
End Namespace
