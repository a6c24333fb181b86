' Sends a basket order in the background and writes the result back into its basket entry.
' EnviarPedidoThread resets the entry whose token matches the order, adjusts the order, then calls
' ServicioPedidos.EnviarPedido and cargaPaso1 after clearing bSemaforo. It then calls
' TomarSemaforo again to store the returned order, classify its messages, log the use and persist
' the basket. EnviarPedidoPaso2CestaBackground sets the working mode, registers a background
' thread under the order's token and starts EnviarPedidoPaso2Thread on it.
Imports Cylarel.Midetec.Aplicacion.Modulos.Utilidades
Imports Cylarel.Midetec.Aplicacion.View.Pedido.EnviarPedido
Imports Cylarel.Midetec.Aplicacion.ViewModel.ViewModelPedido
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Modulos.Enumeraciones
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports Cylarel.Midetec.ClassLibraryAlroza.Repositorios
Imports Cylarel.Midetec.ClassLibraryAlroza.RepositoriosEF
Imports Cylarel.Midetec.Aplicacion.Servicios
Imports System.Threading
Namespace ViewModel
Partial Public Class ViewModelPedido
    Inherits ViewModelBase


    ''' <summary>
    ''' Parametros(0) is the order, used late-bound. Its token selects the basket entry, and the
    ''' same object is changed in place, sent and then stored back into that entry.
    ''' </summary>
    Private Sub EnviarPedidoThread(ByVal Parametros As Object)
        ' The pending-promotions warning this send adds; the basket's message text leaves it out.
        Const sAvisoPromociones As String = "Tiene promociones pendientes. Puedes ver el detalle apretando el botón de información"
        TomarSemaforo()
        Dim iEnvio As eTipoConsultaBD
        Dim oPasoEnviarPedido As EnviarPedidoView
        For Each ocesta As clsPedidoEnCesta In Me.Model.listaPedidosCesta
            ' Only the first entry with a matching token is reset. If none matches, nothing is
            ' reset.
            If ocesta.TOKEN = Parametros(0).token Then
                ocesta.pedido.cRETURN.MESSAGE = ""
                ocesta.pedido.CABOUT.FP_LLEGADA_CTE = Nothing
                ocesta.pedido.CABOUT.HP_LLEGADA_CTE = ""

                ' "HH" is the 24-hour clock, so 14:05:09 is stored as 14:05:09.
                ocesta.horaLanzamiento = Format(Now, "HH:mm:ss")
                ocesta.TieneAvisos = False

                If ocesta.pedido.CABIN.KUNWE = Nothing Then
                    ocesta.pedido.CABIN.KUNWE = ""
                End If

                ocesta.listDESTINATARIOS = Me.Model.AreaVenta.listDESTINATARIOS

                Exit For
            End If
        Next

        ' Replaces the basket with a new List that holds the same entries in the same order, so
        ' the model property gets a new instance.
        Dim listaCestaPedido As New List(Of clsPedidoEnCesta)
        For Each oPedidoEnCesta As clsPedidoEnCesta In Me.Model.listaPedidosCesta
            listaCestaPedido.Add(oPedidoEnCesta)
        Next

        If Parametros(0).CABIN.KUNWE = Nothing Then
            Parametros(0).CABIN.KUNWE = ""
        End If


        ' A diameter of "OK" is sent as "80". After the send it goes back to "OK" only if
        ' bMiraSiMaximaAPartirJergaSinOjo accepts that eye's jer_edi_inet.
        If Parametros(0).ojoInDerecho.DIAMETRO = "OK" Then
            Parametros(0).ojoInDerecho.DIAMETRO = "80"
        End If
        If Parametros(0).ojoInIzquierdo.DIAMETRO = "OK" Then
            Parametros(0).ojoInIzquierdo.DIAMETRO = "80"
        End If
        Me.Model.listaPedidosCesta = listaCestaPedido
        bSemaforo = False

        iEnvio = ServicioPedidos.EnviarPedido(Parametros(0))

        oPasoEnviarPedido = Nothing
        cargaPaso1(Parametros(0), 0, oPasoEnviarPedido, Parametros(0).ojoinderecho.esp_borde, Parametros(0).ojoinizquierdo.esp_borde, True)

        Try
            ' A change code on either eye adds the promotions warning twice: as a "W" return entry
            ' and as a new line of the result message. If an exception is thrown here, only the
            ' warning is skipped.
            If Not String.IsNullOrEmpty(Parametros(0).cabin.jer_edi_camb_od) Or Not String.IsNullOrEmpty(Parametros(0).cabin.jer_edi_camb_oi) Then
                Dim Aviso As New clsBAPIRET1
                Aviso.MESSAGE = sAvisoPromociones
                Aviso.TYPE = "W"
                Parametros(0).listtreturn.add(Aviso)
                Parametros(0).creturn.message = Parametros(0).creturn.message.ToString & vbCr & sAvisoPromociones
            End If
        Catch ex As Exception

        End Try

        Try
            If Parametros(0).listtreturn.count > 0 Then
            End If
        Catch ex As Exception

        End Try

        If Me.bMiraSiMaximaAPartirJergaSinOjo(Parametros(0).ojoInDerecho.jer_edi_inet) Then
            Parametros(0).ojoInDerecho.DIAMETRO = "OK"
        End If
        If Me.bMiraSiMaximaAPartirJergaSinOjo(Parametros(0).ojoInIzquierdo.jer_edi_inet) Then
            Parametros(0).ojoInIzquierdo.DIAMETRO = "OK"
        End If

        TomarSemaforo()

        For Each ocesta As clsPedidoEnCesta In Me.Model.listaPedidosCesta
            If ocesta.TOKEN = Parametros(0).token Then
                ' The returned order replaces the entry's order. TieneAvisos starts true whenever
                ' the result message is not blank, and that includes the promotions line added
                ' above.
                ocesta.pedido = Parametros(0)
                ocesta.bPaso1Calculado = True
                ocesta.EnCalculo = False
                ocesta.SERVICIO = True
                ocesta.TieneAvisos = Not String.IsNullOrEmpty(("" & ocesta.pedido.cRETURN.MESSAGE).Trim())

                Dim sMensaje As String = ""

                ocesta.tipoAviso = ""
                ' Warnings and errors other than number 552 mark the entry as having warnings and
                ' clear SERVICIO. Their texts are collected, except the promotions warning, which
                ' MESSAGE already holds. tipoAviso keeps the strongest type seen: E is final, W
                ' replaces S, and S is set only when the field is empty. For example, types S, W,
                ' S give W, and W, E, W give E.
                For Each baprret1 As clsBAPIRET1 In ocesta.pedido.listTRETURN
                    If (baprret1.TYPE = "W" Or baprret1.TYPE = "E") And Not baprret1.NUMBER = "552" Then
                        If Not baprret1.MESSAGE = sAvisoPromociones Then
                            sMensaje = sMensaje & baprret1.MESSAGE & vbCrLf
                        End If
                        ocesta.TieneAvisos = True
                        ocesta.SERVICIO = False
                    End If

                    If ocesta.tipoAviso = "E" Then
                        Continue For
                    End If
                    If baprret1.TYPE = "E" Then
                        ocesta.tipoAviso = "E"
                    ElseIf baprret1.TYPE = "W" And Not ocesta.tipoAviso = "E" And Not baprret1.NUMBER = "552" Then
                        ocesta.tipoAviso = "W"
                    ElseIf baprret1.TYPE = "S" And "" & ocesta.tipoAviso = "" Then
                        ocesta.tipoAviso = "S"
                    End If
                Next


                ocesta.pedido.cRETURN.MESSAGE = ocesta.pedido.cRETURN.MESSAGE & vbCrLf & "" & sMensaje


                ' origen is "S" when ORIGEN_DATOS is set. precalibrado is "S" when either eye has
                ' PRECALIBRADO. focos joins FOCO_MATERIAL of the right eye, then the left.
                Dim origen As String = IIf(String.IsNullOrEmpty(ocesta.pedido.CABFRM.ORIGEN_DATOS), "N", "S")
                Dim precalibrado As String = IIf(String.IsNullOrEmpty(ocesta.pedido.ojoInDerecho.PRECALIBRADO & ocesta.pedido.ojoInIzquierdo.PRECALIBRADO), "N", "S")
                Dim focos As String = ocesta.pedido.ojoInDerecho.FOCO_MATERIAL & ocesta.pedido.ojoInIzquierdo.FOCO_MATERIAL

                GuardaRegistroUsos(Me.Model.Cliente.CLIENTE, TokenRegistro(ocesta.dTokenReg), "REALIZAR PEDIDO", ocesta.dHoraInicioRegistro, Now(), "GUARDAR EN CESTA PASO 1", "ViewModelPedido.vb", "", "", "", origen, precalibrado, focos, ocesta.pedido.cRETURN.MESSAGE, "", "")


                Exit For
            End If
        Next


        ' The list is replaced the same way as before the send, and the basket is persisted before
        ' bSemaforo is cleared.
        Dim cestaPedido As New List(Of clsPedidoEnCesta)
        For Each oPedidoEnCesta As clsPedidoEnCesta In Me.Model.listaPedidosCesta
            cestaPedido.Add(oPedidoEnCesta)
        Next
        Me.Model.listaPedidosCesta = cestaPedido
        Utilidades.PersistenciaCestaPedidos()
        bSemaforo = False
    End Sub

    ''' <summary>
    ''' MODO_FUNCIONAM ends as COLOR, A or L. FORZAR A B becomes A and any other value becomes L, so
    ''' "B" becomes "L".
    ''' </summary>
    Private Sub EnviarPedidoPaso2CestaBackground(oCestaPedido As clsPedidoEnCesta)
        If oCestaPedido.pedido.MODO_FUNCIONAM <> "COLOR" And oCestaPedido.pedido.MODO_FUNCIONAM <> "A" And oCestaPedido.pedido.MODO_FUNCIONAM <> "FORZAR A B" Then
            oCestaPedido.pedido.MODO_FUNCIONAM = "L"
        End If
        If oCestaPedido.pedido.MODO_FUNCIONAM = "FORZAR A B" Then
            oCestaPedido.pedido.MODO_FUNCIONAM = "A"
        End If

        ' args(1) declares two slots, the order and then the token, which reach the thread as its
        ' single parameter.
        Dim args(1) As Object
        args(0) = oCestaPedido.pedido
        args(1) = oCestaPedido.TOKEN

        Dim oThread As New Threading.Thread(AddressOf EnviarPedidoPaso2Thread)
        With oThread
            .Priority = Threading.ThreadPriority.Highest
            .SetApartmentState(ApartmentState.STA)
            .IsBackground = True
        End With

        ' The thread is added to listaHilosPedidosCesta under the order's token before Start, so
        ' the list already holds it while it runs.
        Dim oHilo As ClassLibraryAlroza.EntidadesAlroza.ValuePair
        oHilo = New ClassLibraryAlroza.EntidadesAlroza.ValuePair
        oHilo.id = args(0).token
        oHilo.oObjetoACargar = oThread

        Me.Model.listaHilosPedidosCesta.Add(oHilo)

        oThread.Start(args)


    End Sub

End Class

End Namespace
