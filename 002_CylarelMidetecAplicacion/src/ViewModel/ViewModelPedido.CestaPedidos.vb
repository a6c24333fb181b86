Imports System.Windows.Input
Imports System.Windows
Imports System.Threading
Imports Cylarel.Midetec.Aplicacion.View
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Commands
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports Cylarel.Midetec.Aplicacion.View.Comun

Namespace ViewModel
    Partial Public Class ViewModelPedido
        Inherits ViewModelBase

        Dim _aceptarCondicionesMontajeEnCesta As Boolean
        Private _EnviarPedidosCestaCommand As RelayCommand
        Private _ModificarPedidoCestaCommand As RelayCommand
        Private _lenteStock As clsLenteStock

#Region "Propiedades"
        Public Property aceptarCondicionesMontajeEnCesta() As Boolean
            Get
                Return _aceptarCondicionesMontajeEnCesta
            End Get
            Set(value As Boolean)
                _aceptarCondicionesMontajeEnCesta = value
                Me.OnPropertyChanged("aceptarCondicionesMontajeEnCesta")
            End Set
        End Property

#End Region


#Region "Commands"

#Region "CESTA PEDIDOS"

        ''' <summary>
        ''' Blocks the calling thread, polling every 500 ms while bSemaforo is set. The list is
        ''' rebuilt in the same order as a new instance before it is written to disk.
        ''' </summary>
        Public Sub CompactarListaPedidosCesta()
            TomarSemaforo()
            'Se rectifican los indexos puestos manualmente para que el pedido mas arriba del grid tenga el index 1
            'Para esto es necesario rehacer la lista, que estará sincronizada con el grid tanto en contenido como en orden
            Dim listaTemp As New List(Of clsPedidoEnCesta)
            For Each pedidoCesta In Model.listaPedidosCesta
                listaTemp.Add(pedidoCesta)
            Next
            Model.listaPedidosCesta = listaTemp

            Utilidades.PersistenciaCestaPedidos()
            bSemaforo = False

            ' Runs after the flag is released, and reads the rebuilt list.
            actualizaHayMontajeEnCesta()

        End Sub

        Public ReadOnly Property EnviarPedidosCestaCommand() As ICommand
            Get
                If Me._EnviarPedidosCestaCommand Is Nothing Then
                    ' The command parameter is discarded, because the send takes no arguments.
                    Dim execute As New Action(Of Object)(AddressOf EnviarPedidosCestaPaso2Consecutivos)
                    Dim canExecute As New Predicate(Of Object)(AddressOf Me.CanExecute)
                    Me._EnviarPedidosCestaCommand = New RelayCommand(execute, canExecute)
                End If
                Return Me._EnviarPedidosCestaCommand
            End Get
        End Property
        Private Sub EnviarPedidosCestaPaso2()
            'Marcamos cada pedido para detectar si se ha mezclado Digital y Uniprog
            Dim generadoresDigital, premiosDigital As Boolean
            For Each pedidoCesta In Model.listaPedidosCesta
                generadoresDigital = False
                For Each generador In Model.datosGeneradores
                    If pedidoCesta.pedido.ojoInDerecho.JER_EDI_INET = generador.JERGA_EDI Then
                        generadoresDigital = True
                        Exit For

                    End If
                    If pedidoCesta.pedido.ojoInIzquierdo.JER_EDI_INET = generador.JERGA_EDI Then
                        generadoresDigital = True
                        Exit For

                    End If
                Next

                premiosDigital = False
                For Each premio In Model.datosPremios
                    If pedidoCesta.pedido.ojoInDerecho.JER_EDI_INET = premio.JERGA_EDI Then
                        premiosDigital = True
                        Exit For

                    End If
                    If pedidoCesta.pedido.ojoInIzquierdo.JER_EDI_INET = premio.JERGA_EDI Then
                        premiosDigital = True
                        Exit For

                    End If
                Next

                ' Example: right eye matches a generator and left eye matches a premio, giving
                ' "3". An order that matches neither kind stays "1".
                pedidoCesta.TIPO_PEDIDO_EN_PROMOCION = "1"
                If generadoresDigital And premiosDigital = False Then pedidoCesta.TIPO_PEDIDO_EN_PROMOCION = "2"
                If generadoresDigital And premiosDigital Then pedidoCesta.TIPO_PEDIDO_EN_PROMOCION = "3"
                If generadoresDigital = False And premiosDigital Then pedidoCesta.TIPO_PEDIDO_EN_PROMOCION = "4"
            Next
            'Fin marcaje
            'Vamos a enviar los pedidos en el orden en el que están en el grid de la cesta
            'De modo que hay que ordenar la lista de pedidos que tenemos en el modelo
            'y enviarla ordenada
            Model.listaPedidosCesta.Sort(Function(x, y) x.TIPO_PEDIDO_EN_PROMOCION.CompareTo(y.TIPO_PEDIDO_EN_PROMOCION))
            Dim listaPedidos As New List(Of String)
            Dim cadenaMsg As String = ""
            Dim numPedidosEnviado As Integer = 0
            Dim numPedidosCorrectos As Integer = 0
            Dim txtPedidosEnviados As String = ""
            Dim hayMontaje As Boolean = False
            For Each fila In Model.listaPedidosCesta
                If fila.enviadoEnPaso2 Then
                    Continue For
                End If
                'Si el pedido no es SERVICIO, podemos hacer el paso 2 con el paso 1 ya hecho
                'Pero para los servicios habrá que esperar a hacer el paso 1 y el 2
                'En definitiva: 
                'Paso2 de pedidos Rx, premios, pedidos generador con pedido ya calculado (paso1)  
                'Pedidos generador pendientes de calcular paso1
                If (fila.SERVICIO = True And fila.bPaso1Calculado = True) And fila.EnCalculo = False Then
                    numPedidosEnviado = numPedidosEnviado + 1
                    fila.EnCalculo = True
                    fila.pedido.cRETURN.MESSAGE = ""
                    fila.pedido.cRETURN = New clsBAPIRET1
                    fila.pedido.VBELN = ""
                    'Hay que recordar que se quito el cAviso, porque si no salia no se hacia el paso2 y aqui se va a calcular el paso2 sin aviso
                    fila.pedido.CABIN.ACEPTA_DUPLI = "X"

                    'Hay que inicializar los controles que se utilizan
                    fila.TieneAvisos = False
                    fila.tipoAviso = ""
                    fila.enviadoEnPaso2 = False
                    fila.dHoraInicioRegistro = Now()
                    ' Orders are sent one at a time. This loop polls EnCalculo every 500 ms and
                    ' has no timeout, so only a reset of EnCalculo lets the batch move on to the
                    ' next order.
                    EnviarPedidoPaso2CestaBackground(fila)

                    'Esperamos a que acabe el calculo del paso2 abandonado de esta background sin respuesta adecuada
                    Do While fila.EnCalculo = True
                        System.Threading.Thread.Sleep(500)
                    Loop

                    If fila.enviadoEnPaso2 = False Then
                        ' cadenaMsg is cleared after each entry is added to listaPedidos, so an
                        ' entry carries the messages gathered since the previous one, including these failure lines. The
                        ' reference is padded or cut to 30 characters: "ABC" gets 27 trailing
                        ' spaces, and a 35-character reference loses its last 5.
                        cadenaMsg = cadenaMsg + fila.pedido.CABIN.REF_CLIENT.PadRight(30, " "c).Substring(0, 30) + fila.pedido.cRETURN.MESSAGE + Chr(10)
                        fila.pedido.CABIN.ACEPTA_DUPLI = ""
                        fila.verCheckBoxSERVICIO = True
                        If fila.pedido.MODO_FUNCIONAM <> "A" Then MarcaPremiosComRevisarPedido(fila)
                    Else
                        fila.verCheckBoxSERVICIO = False
                        If fila.pedido.CABIN.MONTAJE = "X" Then hayMontaje = True
                        numPedidosCorrectos = numPedidosCorrectos + 1
                        If fila.pedido.cRETURN.TYPE = "E" Then
                            cadenaMsg = cadenaMsg + fila.pedido.cRETURN.MESSAGE
                            listaPedidos.Add(cadenaMsg)
                            cadenaMsg = ""
                        Else
                            If fila.pedido.ListaClipsPedido.Count > 0 Then
                                cadenaMsg = cadenaMsg + fila.pedido.cRETURN.MESSAGE
                                listaPedidos.Add(cadenaMsg)
                                cadenaMsg = ""
                            End If
                        End If
                        ' An order counted as correct still triggers marking when it returns an
                        ' error type or an empty VBELN.
                        If fila.pedido.cRETURN.TYPE = "E" Or fila.pedido.CABOUT.VBELN.ToString = "" Then

                            If fila.pedido.MODO_FUNCIONAM <> "A" Then MarcaPremiosComRevisarPedido(fila)
                        End If
                    End If
                End If
            Next

            'Si se han enviado pedidos hay que informar al usuario cuales han ido bien y cuales no.
            If numPedidosEnviado > 0 Then
                ' Example: 5 sent and 3 correct gives "De los 5 pedidos: 3 ... y 2 han dado
                ' error."
                If numPedidosEnviado - numPedidosCorrectos > 0 Then

                    txtPedidosEnviados = "De los " & numPedidosEnviado.ToString & " pedidos:" & Chr(13) & Chr(10) & numPedidosCorrectos.ToString & " se han enviado a CYLAREL y " & Chr(13) & Chr(10) & (numPedidosEnviado - numPedidosCorrectos).ToString & " han dado error." & Chr(13) & Chr(10)
                    txtPedidosEnviados = txtPedidosEnviados + "Por favor revisa los errores y vuelve a intentarlo." & Chr(13) & Chr(10) & Chr(13) & Chr(10)
                Else

                    txtPedidosEnviados = "Se han enviado " & numPedidosCorrectos.ToString & " pedidos" & Chr(13) & Chr(10) & Chr(13) & Chr(10)
                End If
                For Each mensaje In listaPedidos
                    txtPedidosEnviados = txtPedidosEnviados + mensaje + Chr(13) & Chr(10)
                Next

                If hayMontaje Then txtPedidosEnviados = txtPedidosEnviados + Resources.Strings.aviso_montaje + Chr(13) & Chr(10) + " Puedes imprimir los pedidos mediante el botón de impresión o más tarde a través de la pestaña de pedidos realizados"
            End If

            Dim lista As New List(Of Object)
            lista.Add(txtPedidosEnviados)
            lista.Add(hayMontaje)
            ' When nothing was sent the text stays empty and no form is shown. The list holds the
            ' text at index 0 and hayMontaje at index 1.
            If Not String.IsNullOrEmpty(txtPedidosEnviados) Then Mediator.NotifyColleagues("MuestraFrmDesdeProceso", lista)
        End Sub

        ''' <summary>
        ''' Has no Return statement, so the result is always False, and callers ignore it. The
        ''' marked order is found by scanning Model.listaPedidosCesta in its current, sorted order.
        ''' </summary>
        Private Function MarcaPremiosComRevisarPedido(fila As clsPedidoEnCesta) As Boolean
            'Para los premios comodin hay que marcar los pedidos siguientes no SERVICIO en los que cumplan las condiciones
            'Pero solo hay que marcarlos si el pedido que se marca no es SERVICIO por el premio comodin, no por error
            'O sea PENDIENTE_PROCESAR o REVISAR_PEDIDO
            'Para los generadores pendientes hay que marcar los pedidos siguientes no SERVICIO que cumplan las condiciones
            'Que estén en los premios
            'Pero en este caso cualquier pedido que no es SERVICIO es de recalcular

            If fila.TIPO_PEDIDO_EN_PROMOCION > "1" And fila.TIPO_PEDIDO_EN_PROMOCION < "4" Then
                ' Reached only for types "2" and "3", compared as strings, meaning the failed
                ' order matched a generator on either eye.
                Dim tipoPromocion As String = fila.TIPO_PEDIDO_EN_PROMOCION
                'Hay que obtener las promociones de los clips de ese pedido
                'El ojo derecho y el izquiero pueden tener promociones diferentes
                'Los generadores del pedido a marcar se obtendrian de las promociones
                Dim GeneradoresPedido As New List(Of clsZES_PROM_PROD)
                For Each generador In Model.datosGeneradores
                    'Solo me interesan los generadores que provoquen graduosas
                    'Los pedidos de tipo 3 es decir "generador y premio" son aquellos en los que el pedido provoca graduosas
                    'Y además ese pedioso tiene premio asociado
                    If generador.GEN_PREM <> "01" Then Continue For
                    'Los generadores del pedido mandmian sobre los generadores de la cesta
                    If generador.JERGA_EDI <> fila.pedido.ojoInDerecho.JER_EDI_INET And generador.JERGA_EDI <> fila.pedido.ojoInIzquierdo.JER_EDI_INET Then Continue For
                    GeneradoresPedido.Add(generador)
                Next

                Dim listaPremios As New List(Of clsZES_PROM_PROD)
                'Premiosd que cumplen la condición de pedidos generador promo de los pedidos de la cesta
                For Each generador In GeneradoresPedido
                    For Each premio In Model.datosPremios
                        If premio.GEN_PREM <> "02" Then Continue For
                        ' Skipped only when both GRUPO and PROMO differ, so a match on either is
                        ' enough. A premio that matches several generators is added once for each
                        ' of them.
                        If premio.GRUPO <> generador.GRUPO And premio.PROMO <> generador.PROMO Then Continue For
                        listaPremios.Add(premio)
                    Next
                Next
                'Hay que mirar si al hacer un pedido Premio tipo--> "4"
                'Hay que marcar algún pedido tipo Generador 01
                'Deberá hacerse de izquierda a derecha

                Dim bhayQueSeguirBuscando As Boolean = False
                ' Marks at most one other order per call. The outer loop ends at the first order
                ' set to SERVICIO = False.
                For Each pedidoCesta In Model.listaPedidosCesta
                    bhayQueSeguirBuscando = False
                    If pedidoCesta.TOKEN = fila.pedido.TOKEN Then
                        Continue For
                    End If
                    'Si el pedido ya se ha enviado no vamos a examinar si hay que modificarlo
                    If pedidoCesta.enviadoEnPaso2 Then Continue For
                    'Si el tipo del pedido a tratar son premios sueltos no hay que mirar nada por que no habrá graduosas
                    If pedidoCesta.TIPO_PEDIDO_EN_PROMOCION = "1" Then Continue For
                    'Hay que examinar cada uno de los premios
                    For Each premio In listaPremios
                        'Miro si el premio esta provocando graduosas
                        Dim bPremioProvocaGraduosas As Boolean = False
                        'Un mismo premio puede aparecer en varios generadores
                        'Obtenemos la promo y los grupos del premio que esta en cesta
                        For Each Promo In Model.ListaPromos
                            ' The first promo with the same PROMO decides the flag. If none
                            ' matches, the premio counts as not changing the prescription.
                            If premio.PROMO <> Promo.PROMO Then Continue For
                            'Indica que el premio provoca graduosas
                            bPremioProvocaGraduosas = If(Promo.FLAG_GRAD = "X", True, False)
                            Exit For
                        Next
                        If pedidoCesta.pedido.ojoInDerecho.JER_EDI_INET = premio.JERGA_EDI Or pedidoCesta.pedido.ojoInIzquierdo.JER_EDI_INET = premio.JERGA_EDI Then
                            'El premio encaja en pedidos generador del pedido que he dado paso2
                            'Ahora hay que mirar si lentes y prisma han cabiado
                            'REGLA DE ORO
                            'ES QUE SI EL PREMIO LLEVA PRISMA, EL PEDIDO LLEVARIA EN OJOIN EN EL MISMO
                            'ojoin  derecho e izquieero tendrian otros datos y el premio cedro

                            If bPremioProvocaGraduosas Then
                                'Si el premio provoca graduosas, si el pedido que miramos coincide con el cambiado, marcamos EnvioPaso2
                                'Si no es servicio 
                                'ya no puede haber error del prisma
                                If ((pedidoCesta.pedido.ojoInDerecho.ESFERA_CON_SIGNO = fila.pedido.ojoInDerecho.ESFERA_CON_SIGNO) And (pedidoCesta.pedido.ojoInDerecho.CILINDRO_CON_SIGNO = fila.pedido.ojoInDerecho.CILINDRO_CON_SIGNO) And (pedidoCesta.pedido.ojoInDerecho.ADICION = fila.pedido.ojoInDerecho.ADICION)) Then
                                    ' When the premio changes the prescription, the order is
                                    ' marked only if the sphere, cylinder and addition of one eye
                                    ' all equal the failed order's. The right eye is checked
                                    ' first, then the left.
                                    pedidoCesta.SERVICIO = False
                                    bhayQueSeguirBuscando = True
                                    Exit For
                                Else
                                    If Not ((pedidoCesta.pedido.ojoInIzquierdo.ESFERA_CON_SIGNO = fila.pedido.ojoInIzquierdo.ESFERA_CON_SIGNO) And (pedidoCesta.pedido.ojoInIzquierdo.CILINDRO_CON_SIGNO = fila.pedido.ojoInIzquierdo.CILINDRO_CON_SIGNO) And (pedidoCesta.pedido.ojoInIzquierdo.ADICION = fila.pedido.ojoInIzquierdo.ADICION)) Then
                                        ' Neither eye matches, so the next premio is tried for
                                        ' this order.
                                        Continue For
                                    Else
                                        'Si coincide la graduación del premio con el pedido influido lens le pongo una marca para que se recalcule
                                        pedidoCesta.SERVICIO = False
                                        bhayQueSeguirBuscando = True
                                        Exit For
                                    End If
                                End If
                                'Proceso para todos los casos
                                'Como se trata de un premio comodin que provoca modificación de graduación
                                'Pero por tener promo dominante no provoca prisma, hay que recalcular todos los pedidos que provoquen graduosas
                                'Y que no estén ya en recálculo
                            Else
                                ' When the premio does not change the prescription, any order that
                                ' holds the premio's JERGA_EDI on either eye is marked.
                                pedidoCesta.SERVICIO = False
                                bhayQueSeguirBuscando = True
                                Exit For
                            End If
                        End If
                    Next
                    If bhayQueSeguirBuscando Then Exit For
                Next

            End If
        End Function
        Public Sub UpdateApplicationDataUi()

        End Sub
        ''' <summary>
        ''' The send runs off the UI thread. IsBackground means it does not keep the process alive,
        ''' so a batch still running when the application closes is dropped.
        ''' </summary>
        Private Sub EnviarPedidosCestaPaso2Consecutivos()
            Utilidades.GuardaRegistroUsos(Model.Cliente.CLIENTE, "", "REALIZAR PEDIDO", Now, Now, "BOTON CESTA ENVIAR PASO2", "ViewModelPedido.vb", "", "", "", "", "", "", "", "", "")
            Dim thr As New System.Threading.Thread(AddressOf EnviarPedidosCestaPaso2)
            With thr
                .Priority = ThreadPriority.Highest
                .SetApartmentState(ApartmentState.STA)
                .IsBackground = True
            End With
            thr.Start()
        End Sub

        ''' <summary>
        ''' Editing flags are set before the order becomes Model.pedido and is loaded into the form.
        ''' </summary>
        Public Sub mostrarPedido(ByVal oPedido As clsPedido)
            oPedido.EDITABLE = True
            oPedido.FORMAS_EDITABLE = True
            Model.pedido = oPedido
            CargaPedido(oPedido)
            enableBloques()
        End Sub
        Public ReadOnly Property ModificarPedidoCestaCommand() As ICommand
            Get
                If Me._ModificarPedidoCestaCommand Is Nothing Then
                    Dim execute As New Action(Of Object)(AddressOf ModificarPedidoCesta)
                    Dim canExecute As New Predicate(Of Object)(AddressOf Me.CanExecute)
                    Me._ModificarPedidoCestaCommand = New RelayCommand(execute, canExecute)
                End If
                Return Me._ModificarPedidoCestaCommand
            End Get
        End Property

        Private Sub ModificarPedidoCesta(isChecked As Boolean)
            If ControlaCondicionesIniciales() = False Then Exit Sub
            If miraSiRepetidoEnCesta(pedido) Then
                Dim oMsg As New PopUpMsgBoxGeneral
                With oMsg
                    .btnDcho.Visibility = Visibility.Collapsed
                    .btnIzqdo.Visibility = Visibility.Visible
                    .btnIzqdo.Content = Resources.Strings.si
                    .btnCentral.Visibility = Visibility.Visible
                    .btnCentral.Content = Resources.Strings.no
                    .txtTextoMsgBox.Text = Resources.Strings.posible_pedido_repetido_en_cesta + Chr(13) & Chr(10) + Resources.Strings.desea_añadir_pedido_a_cesta
                End With
                oMsg.ShowDialog()
                ' "C" is the central button, labelled no, which cancels the edit.
                If oMsg.sBotonSeleccionado = "C" Then Exit Sub
            End If
            ' Set early for the new order. actualizaHayMontajeEnCesta recomputes it from the whole
            ' basket after the loop.
            If pedido.CABIN.MONTAJE = "X" Then Model.HayMontajeEnCesta = True
            Dim oFita As clsPedidoEnCesta
            For Each oFita In Model.listaPedidosCesta
                If oFita.TOKEN = pedido.TOKEN Then
                    'Hay que ver si el pedido esta en cálculo. Si esta en cálculo hay que abandonar ese calculo
                    If oFita.EnCalculo Then
                        ' A running calculation for this token is aborted before the edited order
                        ' replaces it. This relies on every started thread being registered in
                        ' listaHilosPedidosCesta under its token.
                        For Each PairHilo In Model.listaHilosPedidosCesta

                            If PairHilo.id = pedido.TOKEN Then
                                If PairHilo.oObjetoACargar.isalive Then

                                    PairHilo.oObjetoACargar.abort()
                                End If
                            End If
                        Next

                    End If

                    ' The mode and AUGRU are reset on the first CABIN entry, and EnCalculo is set
                    ' before the thread starts.
                    pedido.MODO_FUNCIONAM = "V"
                    pedido.listCABIN.Item(0).AUGRU = "INET"
                    oFita.pedido = pedido
                    oFita.bPaso1Calculado = False
                    oFita.bPaso2Calculado = False
                    oFita.EnCalculo = True
                    'Hay que añadir a la lista de hilos activos
                    'Necesito crear las descripciones para guardar enlista
                    oFita.DescripcionOD = buscaDescripcionParaPedidoEnCesta(oFita.pedido.ojoInDerecho)
                    oFita.DescripcionOI = buscaDescripcionParaPedidoEnCesta(oFita.pedido.ojoInIzquierdo)
                    'Grabamos los pedidos de la cesta en disco para recargarlos si la aplicación se cierra
                    TomarSemaforo()
                    Utilidades.PersistenciaCestaPedidos()
                    bSemaforo = False
                    Dim lParams(1) As Object
                    Dim oPedidoLimpio As clsPedido
                    ' The thread gets the result of deepCopy2 after limpiaPedido, not oFita.pedido
                    ' itself.
                    oPedidoLimpio = deepCopy2(oFita.pedido)
                    limpiaPedido(oPedidoLimpio, False)
                    lParams(0) = oPedidoLimpio
                    lParams(1) = ""

                    Dim thr As New System.Threading.Thread(New System.Threading.ParameterizedThreadStart(AddressOf EnviarPedidoThread))
                    With thr
                        .Priority = ThreadPriority.Highest
                        .SetApartmentState(ApartmentState.STA)
                        .IsBackground = True
                    End With

                    Dim hiloActivo As New ValuePair
                    ' The thread is registered under the order's token before it starts, so a
                    ' later edit of the same order can find and abort it.
                    hiloActivo.id = lParams(0).token
                    hiloActivo.oObjetoACargar = thr

                    Model.listaHilosPedidosCesta.Add(hiloActivo)

                    thr.Start(lParams)
                End If
            Next
            actualizaHayMontajeEnCesta()
            Mediator.NotifyColleagues(Of Integer)("RecargaPantallaPedido", 0)
        End Sub

        ''' <summary>
        ''' An empty basket leaves HayMontajeEnCesta False. One order with MONTAJE "X" is enough to
        ''' set it.
        ''' </summary>
        Private Sub actualizaHayMontajeEnCesta()
            'Comprueba si hay montaje en cesta para activar o dasactivar la segunda aceptación en las condiciones generales de acetación del pedido
            Model.HayMontajeEnCesta = False
            For Each pedidoCesta In Model.listaPedidosCesta
                If pedidoCesta.pedido.CABIN.MONTAJE = "X" Then
                    Model.HayMontajeEnCesta = True
                End If
            Next
        End Sub

        ''' <summary>
        ''' Unlike ModificarPedidoCesta, this passes oFila.pedido itself, does not persist the
        ''' basket and does not abort a thread already running for the same token.
        ''' </summary>
        Public Sub RecalcularPedidoCesta(oFila As clsPedidoEnCesta)
            oFila.TieneAvisos = False
            oFila.tipoAviso = ""
            oFila.pedido.MODO_FUNCIONAM = "V"
            oFila.pedido.listCABIN.Item(0).AUGRU = "INET"
            oFila.bPaso1Calculado = False
            oFila.bPaso2Calculado = False
            oFila.EnCalculo = True
            'Hay que añadir a la lista de hilos activos
            'Necesito crear las descripciones para guardar enlista
            oFila.DescripcionOD = buscaDescripcionParaPedidoEnCesta(oFila.pedido.ojoInDerecho)
            oFila.DescripcionOI = buscaDescripcionParaPedidoEnCesta(oFila.pedido.ojoInIzquierdo)
            Dim lParams(1) As Object
            lParams(0) = oFila.pedido
            lParams(1) = ""

            Dim thr As New System.Threading.Thread(New System.Threading.ParameterizedThreadStart(AddressOf EnviarPedidoThread))
            With thr
                .Priority = ThreadPriority.Highest
                .SetApartmentState(ApartmentState.STA)
                .IsBackground = True
            End With

            Dim hiloActivo As New ValuePair
            hiloActivo.id = lParams(0).token
            hiloActivo.oObjetoACargar = thr

            Model.listaHilosPedidosCesta.Add(hiloActivo)

            thr.Start(lParams)

        End Sub
#End Region


#Region "LENTE STOCK"
        ''' <summary>
        ''' Raises no PropertyChanged, so bindings do not see a replaced value.
        ''' </summary>
        Public Property lenteStock() As clsLenteStock
            Get
                Return Me._lenteStock
            End Get
            Set(value As clsLenteStock)
                Me._lenteStock = value
            End Set
        End Property
#End Region

#End Region

#Region "campos publicos de pedido"

#Region "BISEL ESPECIAL"

        Dim _selectBiselEspecialCommand As RelayCommand
        Public ReadOnly Property selectBiselEspecialCommand() As ICommand
            Get
                If Me._selectBiselEspecialCommand Is Nothing Then
                    Dim execute As New Action(Of Object)(AddressOf selectBiselEspecial)
                    Dim canExecute As New Predicate(Of Object)(AddressOf Me.CanExecute)
                    Me._selectBiselEspecialCommand = New RelayCommand(execute, canExecute)
                End If
                Return Me._selectBiselEspecialCommand
            End Get
        End Property
        Private Sub selectBiselEspecial(opcion As Integer)

            ' ETYP is stored even for option values no Case handles, for example 6. Those values
            ' reset no other field.
            pedido.BISEL_ESPECIAL.ETYP = opcion
            ' The cases are string literals compared with an Integer, which VB converts. Existing
            ' tilt and groove values are kept, and defaults are filled only when they are empty.
            Select Case opcion
                Case "0" 'NINGUNO
                Case "1"
                    'NORMA (POLISH)
                    NetejaCbx()
                    pedido.BISEL_ESPECIAL.GWIDTH = ""
                    pedido.BISEL_ESPECIAL.GDEPTH = ""
                    If String.IsNullOrEmpty(pedido.BISEL_ESPECIAL.BTILT) Then
                        pedido.BISEL_ESPECIAL.BTILT = "0"
                    End If
                    pedido.BISEL_ESPECIAL.POLISH = "0"
                ' Forces tilt to "0" even if the user set another value.
                Case "2"
                    pedido.BISEL_ESPECIAL.BTILT = "0"
                    pedido.BISEL_ESPECIAL.GWIDTH = ""
                    pedido.BISEL_ESPECIAL.GDEPTH = ""
                    pedido.BISEL_ESPECIAL.POLISH = "1"

                    NetejaCbx()
                ' Keeps groove values already entered and does not call NetejaCbx.
                Case "3"
                    If String.IsNullOrEmpty(pedido.BISEL_ESPECIAL.BTILT) Then
                        pedido.BISEL_ESPECIAL.BTILT = "0"
                    End If
                    If String.IsNullOrEmpty(pedido.BISEL_ESPECIAL.GWIDTH) Then
                        pedido.BISEL_ESPECIAL.GWIDTH = DEFAULT_GWIDTH
                    End If
                    If String.IsNullOrEmpty(pedido.BISEL_ESPECIAL.GDEPTH) Then
                        pedido.BISEL_ESPECIAL.GDEPTH = DEFAULT_GDEPTH
                    End If
                    pedido.BISEL_ESPECIAL.POLISH = "1"

                Case "4"
                    NetejaCbx()
                    pedido.BISEL_ESPECIAL.GWIDTH = ""
                    pedido.BISEL_ESPECIAL.GDEPTH = ""
                    If String.IsNullOrEmpty(pedido.BISEL_ESPECIAL.BTILT) Then
                        pedido.BISEL_ESPECIAL.BTILT = "0"
                    End If
                    pedido.BISEL_ESPECIAL.POLISH = "0"

                ' POLISH is left as it was.
                Case "5"
                    pedido.BISEL_ESPECIAL.SAFETY_BEVEL_ANT = ""
                    pedido.BISEL_ESPECIAL.SAFETY_BEVEL_POST = ""
                    If String.IsNullOrEmpty(pedido.BISEL_ESPECIAL.BTILT) Then
                        pedido.BISEL_ESPECIAL.BTILT = "0"
                    End If
                    If String.IsNullOrEmpty(pedido.BISEL_ESPECIAL.GWIDTH) Then
                        pedido.BISEL_ESPECIAL.GWIDTH = DEFAULT_GWIDTH
                    End If
                    If String.IsNullOrEmpty(pedido.BISEL_ESPECIAL.GDEPTH) Then
                        pedido.BISEL_ESPECIAL.GDEPTH = DEFAULT_GDEPTH
                    End If

                    NetejaCbx()
                ' Clears only the width. Depth keeps its value or gets the default.
                Case "7"
                    pedido.BISEL_ESPECIAL.SAFETY_BEVEL_ANT = ""
                    pedido.BISEL_ESPECIAL.SAFETY_BEVEL_POST = ""
                    pedido.BISEL_ESPECIAL.GWIDTH = ""

                    If String.IsNullOrEmpty(pedido.BISEL_ESPECIAL.BTILT) Then
                        pedido.BISEL_ESPECIAL.BTILT = "0"
                    End If
                    If String.IsNullOrEmpty(pedido.BISEL_ESPECIAL.GDEPTH) Then
                        pedido.BISEL_ESPECIAL.GDEPTH = DEFAULT_GDEPTH
                    End If
                    pedido.BISEL_ESPECIAL.POLISH = "0"

                    NetejaCbx()
            End Select
            ' These run for every option, including the unhandled ones. The SAFETY_BEVEL values
            ' cleared in cases 5 and 7 always end up holding the defaults.
            pedido.BISEL_ESPECIAL.SAFETY_BEVEL_POST = DEFAULT_SAFETY_BEVEL_LOWER
            pedido.BISEL_ESPECIAL.SAFETY_BEVEL_ANT = DEFAULT_SAFETY_BEVEL_UPPER

        End Sub

        ''' <summary>
        ''' These are Nothing until assigned elsewhere, and selectBiselEspecial copies whatever they
        ''' hold.
        ''' </summary>
        Public DEFAULT_SAFETY_BEVEL_LOWER As String
        Public DEFAULT_SAFETY_BEVEL_UPPER As String

        Public DEFAULT_GDEPTH As String
        Public DEFAULT_GWIDTH As String

#End Region

#End Region
    End Class
End Namespace
