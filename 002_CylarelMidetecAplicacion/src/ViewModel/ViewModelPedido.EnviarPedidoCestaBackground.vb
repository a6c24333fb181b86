' Adds a copy of an order to the shared basket and sends it on a background thread. The caller's
' order gets fresh output containers and a basket flag. A copy is then cleaned, logged as a usage
' record and wrapped with a time-based token and per-eye descriptions. The basket list and its
' persistence are changed only while bSemaforo is held. A background thread then runs
' EnviarPedidoThread on the copy; its handle is registered under the order's token, and finished
' threads are pruned.
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.Aplicacion.Modulos

Namespace ViewModel

    Partial Public Class ViewModelPedido
        Inherits ViewModelBase

        ''' <summary>
        ''' Public, so code outside TomarSemaforo can also read or clear it; here it is cleared once
        ''' the basket has been persisted.
        ''' </summary>
        Public bSemaforo As Boolean

        ''' <summary>
        ''' Waits in 500 ms steps, with no timeout, until whoever holds bSemaforo clears it, then
        ''' sets it. The wait and the set are one step under the lock on this view model, so no two
        ''' basket writers find the flag clear together; the holder clears it without the lock.
        ''' </summary>
        Private Sub TomarSemaforo()
            SyncLock Me
                While bSemaforo
                    Threading.Thread.Sleep(500)
                End While
                bSemaforo = True
            End SyncLock
        End Sub

        Private Sub EnviarPedidoCestaBackground(ByVal oPedido As clsPedido)
            ' Crear el array de ojos de salida
            oPedido.listOJOOUT = New List(Of clsZES_OJO_OUTPUT)
            Dim newOjoOut As New clsZES_OJO_OUTPUT("D")
            oPedido.listOJOOUT.Add(newOjoOut)
            newOjoOut = New clsZES_OJO_OUTPUT("I")
            oPedido.listOJOOUT.Add(newOjoOut)

            oPedido.listCABOUT = New List(Of clsZES_CAB_OUTPUT)
            oPedido.cRETURN = New clsBAPIRET1

            oPedido.bVieneDeCesta = True

            ' From here on the basket entry and the thread use this returned object, not oPedido.
            Dim oPedidoCesta As clsPedido = Utilidades.deepCopy2(oPedido)
            Utilidades.limpiaPedido(oPedidoCesta, False)

            ' These values are read into locals before the screen reload is notified, and only the
            ' locals are used afterwards.
            Dim dTokenRegistro As DateTime = dHoraRegistroEntradaPantallaRealizarPedido
            Dim dHoraInicioRegistro As DateTime = Me.dHoraInicioRegistro
            Mediator.NotifyColleagues(Of Integer)("RecargaPantallaPedido", 0)

            ' "S" when ORIGEN_DATOS is set; for precalibrado both eyes are concatenated, so "" and
            ' "X" still gives "S".
            Dim diseño As String = IIf(String.IsNullOrEmpty(oPedidoCesta.CABFRM.ORIGEN_DATOS), "N", "S")
            Dim precalibrado As String = IIf(String.IsNullOrEmpty(oPedidoCesta.ojoInDerecho.PRECALIBRADO & oPedidoCesta.ojoInIzquierdo.PRECALIBRADO), "N", "S")
            Dim foco As String = oPedidoCesta.ojoInDerecho.FOCO_MATERIAL & oPedidoCesta.ojoInIzquierdo.FOCO_MATERIAL
            Utilidades.GuardaRegistroUsos(Me.Model.Cliente.CLIENTE, Utilidades.TokenRegistro(dTokenRegistro), "REALIZAR PEDIDO", dHoraInicioRegistro, Now, "GUARDAR EN CESTA", "ViewModelPedido.vb", "", "", "", diseño, precalibrado, foco, "", "", "")


            Dim oPedidoEnCesta As New clsPedidoEnCesta
            ' FFF drops trailing zeros, so day 15 at 14:30:05.120 gives "1514300512"; two entries
            ' created in the same millisecond get equal tokens.
            oPedidoEnCesta.TOKEN = Format(Now, "ddHHmmssFFF")
            oPedidoEnCesta.pedido = oPedidoCesta
            oPedidoEnCesta.pedido.TOKEN = oPedidoEnCesta.TOKEN
            oPedidoEnCesta.DescripcionOD = buscaDescripcionParaPedidoEnCesta(oPedidoCesta.ojoInDerecho)
            oPedidoEnCesta.DescripcionOI = buscaDescripcionParaPedidoEnCesta(oPedidoCesta.ojoInIzquierdo)
            oPedidoEnCesta.dHoraInicioRegistro = Now
            oPedidoEnCesta.dTokenReg = dTokenRegistro
            ' Everything up to clearing the flag runs with bSemaforo held.
            TomarSemaforo()
            oPedidoEnCesta.EnCalculo = True
            LogAlroza.EscribirEventLog("EnviarPedidoCestaBackground.Ha marcado en cálculo", "")
            ' Only sets the basket-wide mounting flag; nothing here clears it.
            If oPedidoEnCesta.pedido.CABIN.MONTAJE = "X" Then
                Model.HayMontajeEnCesta = True
            End If
            Model.listaPedidosCesta.Add(oPedidoEnCesta)
            LogAlroza.EscribirEventLog("EnviarPedidoCestaBackground.Ha añadido en cesta", "")
            Utilidades.PersistenciaCestaPedidos()
            bSemaforo = False
            ' The thread receives both values as one object array: the order copy and an empty
            ' string.
            Dim lObjects(1) As Object
            lObjects(0) = oPedidoCesta
            lObjects(1) = ""
            Dim oThread As Threading.Thread = New Threading.Thread(AddressOf EnviarPedidoThread)
            LogAlroza.EscribirEventLog("EnviarPedidoCestaBackground.Arranca hilo", "")
            With oThread
                .Priority = Threading.ThreadPriority.Highest
                .SetApartmentState(Threading.ApartmentState.STA)
                .IsBackground = True
            End With
            Dim oPair As New ValuePair
            ' Late-bound read of the TOKEN set above, which ties this thread to its basket entry.
            oPair.id = lObjects(0).token
            oPair.oObjetoACargar = oThread
            Me.Model.listaHilosPedidosCesta.Add(oPair)
            oThread.Start(lObjects)
            ' Rebuilds the list with only live threads; the new thread is dropped too if it has
            ' already finished.
            Dim listaAux As New List(Of ValuePair)
            For Each oValue In Me.Model.listaHilosPedidosCesta
                If oValue.oObjetoACargar.isalive Then listaAux.Add(oValue)
            Next
            Me.Model.listaHilosPedidosCesta = listaAux
        End Sub

        ''' <summary>
        ''' Gives, for example, "name +1.25 -0.50 90 a2.00 70". If the name lookup throws, the name
        ''' stays empty and the text starts with a space.
        ''' </summary>
        Private Function buscaDescripcionParaPedidoEnCesta(ByVal oOjo As clsZES_OJO_INPUT) As String
            Dim cadenaNombre As String = ""
            Try
                cadenaNombre = DAO.OfertaDAO.getLenteNameByJer(oOjo.JER_EDI_INET)
            Catch ex As Exception

            End Try
            cadenaNombre &= " " & oOjo.ESFERA_CON_SIGNO
            cadenaNombre &= " " & oOjo.CILINDRO_CON_SIGNO
            cadenaNombre &= " " & oOjo.EJE
            ' The " a" prefix and the addition are added only when ADICION is not empty.
            cadenaNombre &= IIf(String.IsNullOrEmpty(oOjo.ADICION), "", " a" & oOjo.ADICION)
            cadenaNombre &= " " & oOjo.DIAMETRO
            Return cadenaNombre
        End Function
    End Class
End Namespace
