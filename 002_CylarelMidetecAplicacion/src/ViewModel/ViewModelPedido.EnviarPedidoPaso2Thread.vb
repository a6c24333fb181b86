' Sends a basket order through step 2 on a worker thread and writes the outcome back into the
' shared basket list; it also fills the read-only step 1 summary of the send form and exposes two
' commands. EnviarPedidoPaso2Thread touches Model.listaPedidosCesta twice, each time between
' TomarSemaforo() and clearing bSemaforo, and persists the basket after each pass. In between,
' with the flag cleared, it runs the slow send through a ViewModelEnviarPedido. Both passes find
' the basket entry by comparing TOKEN with Parametros(1). rellenaNuevosCampos turns stored codes
' into display names from the view model's lookup lists and collapses the blocks that have no
' data. The command properties create their RelayCommand on first read and reuse it after that.
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.View.Pedido.EnviarPedido
Imports Cylarel.Midetec.ClassLibraryAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Modulos
Imports System.Threading
Imports System.Windows
Imports System.Windows.Input


Namespace ViewModel

Partial Public Class ViewModelPedido
    Inherits ViewModelBase
    ''' <summary>
    ''' Parametros is read late-bound by index, so it must hold the order at index 0 and the basket
    ''' token at index 1. The order object is replaced at index 0 when the send finishes.
    ''' </summary>
    Private Sub EnviarPedidoPaso2Thread(ByVal Parametros As Object)

        'El parámetro contiene:
        '[0] --> Pedido a enviar en el Paso2
        '[1] --> token del pedido en la cesta

        TomarSemaforo()

        'Actualizamos las horas de lanzamiento de todos los trabajos
        For Each oPedidoEnCesta In Model.listaPedidosCesta
            ' Only the first entry whose token matches is stamped, because of Exit For. The
            ' customer arrival date and time are cleared, and the launch time is set from the
            ' local clock, for example 14:05:09.
            If oPedidoEnCesta.TOKEN = Parametros(1) Then
                oPedidoEnCesta.pedido.CABOUT.FP_LLEGADA_CTE = Nothing
                oPedidoEnCesta.pedido.CABOUT.HP_LLEGADA_CTE = ""
                oPedidoEnCesta.horaLanzamiento = Format(Now, "HH:mm:ss")
                Exit For
            End If
        Next

        ' The list is rebuilt with the same entry objects. The setter therefore receives a new
        ' list instance, while every entry stays shared with the old list.
        Dim listaAux As New List(Of clsPedidoEnCesta)
        For Each oPedidoEnCesta In Model.listaPedidosCesta
            listaAux.Add(oPedidoEnCesta)
        Next

        Model.listaPedidosCesta = listaAux
        ' The launch time is saved before the send starts, so it survives even if the send takes
        ' long or fails.
        Modulos.Utilidades.PersistenciaCestaPedidos()

        'Quitamos el semáforo
        bSemaforo = False

        'Cuando se encola se calcula todo pero no se revisa que sea conmutable o no para poder anadirPedido
        If Parametros(0).ojoInDerecho.DIAMETRO = "OK" Then
            ' "OK" is a marker, not a number. It is swapped for "80" so the send sees a numeric
            ' diameter, and it is put back after the send.
            Parametros(0).ojoInDerecho.DIAMETRO = "80"
        End If

        If Parametros(0).ojoInIzquierdo.DIAMETRO = "OK" Then
            Parametros(0).ojoInIzquierdo.DIAMETRO = "80"
        End If

        ' The send runs synchronously on this thread. Its results are read afterwards from
        ' RESULTADO, RESULTADO_CLIPS, referenciaPedido and the order's cRETURN and listTRETURN.
        Dim oEnviarPedido As New ViewModelEnviarPedido
        oEnviarPedido.pedido = Parametros(0)
        oEnviarPedido.MODO_FUNCIONAM = oEnviarPedido.pedido.MODO_FUNCIONAM
        oEnviarPedido.pedido.enviadoDesdeCesta = True
        oEnviarPedido.CondicionesAceptadas = oEnviarPedido.pedido.condicionesMontajeAceptadas
        oEnviarPedido.enviarPedido()

        'tratamos paso 2 de conmutables, ocultando diametro en selección de montura.
        If bMiraSiMaximaAPartirJergaSinOjo(oEnviarPedido.pedido.ojoInDerecho.JER_EDI_INET) = True Then
            ' The "OK" marker comes back whenever bMiraSiMaximaAPartirJergaSinOjo is True for the
            ' eye's JER_EDI_INET, whether or not that eye held "OK" before the send.
            oEnviarPedido.pedido.ojoInDerecho.DIAMETRO = "OK"
        End If
        If bMiraSiMaximaAPartirJergaSinOjo(oEnviarPedido.pedido.ojoInIzquierdo.JER_EDI_INET) = True Then
            oEnviarPedido.pedido.ojoInIzquierdo.DIAMETRO = "OK"
        End If
        'fin paso 2 conmutables

        Dim sAux As String = ""
        ' When the send left no message but did return an order reference, the reference becomes
        ' the message, so a successful entry shows its reference.
        If String.IsNullOrEmpty(oEnviarPedido.pedido.cRETURN.MESSAGE) And (Not String.IsNullOrEmpty(oEnviarPedido.referenciaPedido)) Then
            oEnviarPedido.pedido.cRETURN.MESSAGE = oEnviarPedido.referenciaPedido
        End If

        ' sAux collects the main message only for type "E". A non-empty sAux later marks the
        ' basket entry as having warnings.
        If oEnviarPedido.pedido.cRETURN.TYPE = "E" Then
            sAux &= oEnviarPedido.pedido.cRETURN.MESSAGE
        End If

        Dim sMensajeAux As String = ""
        ' Every "W" and "E" line from listTRETURN is added, each followed by a newline. Other
        ' types are dropped.
        For Each oTReturn In oEnviarPedido.pedido.listTRETURN
            If oTReturn.TYPE = "W" Or oTReturn.TYPE = "E" Then
                sMensajeAux &= oTReturn.MESSAGE & vbNewLine
            End If
        Next

        ' For example, main message "X" with warnings "A" and "B" becomes "X", newline, "A",
        ' newline, "B", newline. With no warnings, the message still gains one trailing newline.
        oEnviarPedido.pedido.cRETURN.MESSAGE = oEnviarPedido.pedido.cRETURN.MESSAGE & vbNewLine & sMensajeAux

        ' The updated order goes back into slot 0, so the second pass and any holder of the same
        ' array see the post-send object.
        Parametros(0) = oEnviarPedido.pedido

        'Debo poner el semáforo por si el ViewModelRecuperarOferta termina a la vez.
        TomarSemaforo()

        ' Unlike the first pass, this loop has no Exit For. Every entry with the matching token is
        ' updated and logged.
        For Each oPedidoEnCesta In Model.listaPedidosCesta
            If oPedidoEnCesta.TOKEN = Parametros(1) Then
                oPedidoEnCesta.pedido = Parametros(0)
                ' On success the entry counts as both calculated and sent in step 2. If clips were
                ' ordered but RESULTADO_CLIPS is False, sAux becomes the order reference and the
                ' type is forced to "E", so the entry shows as an error.
                If oEnviarPedido.RESULTADO = True Then
                    oPedidoEnCesta.bPaso2Calculado = True
                    oPedidoEnCesta.enviadoEnPaso2 = True
                    If oEnviarPedido.RESULTADO_CLIPS = False And oEnviarPedido.pedido.ListaClipsPedido.Count > 0 Then
                        sAux = oEnviarPedido.referenciaPedido
                        If oPedidoEnCesta.pedido.cRETURN.TYPE <> "E" Then
                            oPedidoEnCesta.pedido.cRETURN.TYPE = "E"
                        End If
                    End If
                End If
                ' The in-calculation flag is cleared whatever the result, so the entry never stays
                ' marked as running after a send.
                oPedidoEnCesta.EnCalculo = False
                ' Warnings are only ever set here, never cleared. An entry that already had
                ' TieneAvisos keeps it when sAux is empty.
                If Not String.IsNullOrEmpty(sAux) Then
                    oPedidoEnCesta.TieneAvisos = True
                    oPedidoEnCesta.tipoAviso = oPedidoEnCesta.pedido.cRETURN.TYPE
                End If

                ' RegOK is "S" when the frame header has a data origin. CalibrajeOK is "S" when
                ' either eye has PRECALIBRADO, since the two values are concatenated before the
                ' empty check.
                Dim RegOK As String = IIf(String.IsNullOrEmpty(oPedidoEnCesta.pedido.CABFRM.ORIGEN_DATOS), "N", "S")
                Dim CalibrajeOK As String = IIf(String.IsNullOrEmpty("" & oPedidoEnCesta.pedido.ojoInDerecho.PRECALIBRADO & oPedidoEnCesta.pedido.ojoInIzquierdo.PRECALIBRADO), "N", "S")
                Dim Material As String = oPedidoEnCesta.pedido.ojoInDerecho.FOCO_MATERIAL & oPedidoEnCesta.pedido.ojoInIzquierdo.FOCO_MATERIAL
                ' The usage record spans from the entry's own start time to now and carries the
                ' final merged message and the order number VBELN.
                Modulos.Utilidades.GuardaRegistroUsos(Model.Cliente.CLIENTE, Modulos.Utilidades.TokenRegistro(oPedidoEnCesta.dTokenReg), "REALIZAR PEDIDO", oPedidoEnCesta.dHoraInicioRegistro, Now, "GUARDAR EN CESTA PASO 2", "ViewModelPedido.vb", "", "", "", RegOK, CalibrajeOK, Material, oPedidoEnCesta.pedido.cRETURN.MESSAGE, oPedidoEnCesta.pedido.VBELN, "")
            End If
        Next
        ' The second save stores the returned order and flags, so a restarted app sees the step 2
        ' outcome.
        Modulos.Utilidades.PersistenciaCestaPedidos()
        'Quitamos el semáforo
        bSemaforo = False
    End Sub

    ''' <summary>
    ''' Each optional value either shows its name on Paso1 or collapses its block. A code that is
    ''' set but not in the lookup list behaves differently per field, as noted on each block below.
    ''' </summary>
    Private Sub rellenaNuevosCampos(ByRef oForm As EnviarPedidoView, ByVal oPedido As clsPedido)

        If Not String.IsNullOrEmpty(oPedido.FOTOCROMICO) Then
            ' The fallback pair has an empty name, so an unknown photochromic code shows a blank
            ' text while its block stays visible.
            Dim oFoto _
                As New ClassLibraryAlroza.EntidadesAlroza.ValuePair(oPedido.FOTOCROMICO,
                                                                      "")
            For Each oFotoFilas As ClassLibraryAlroza.EntidadesAlroza.ValuePair In Me.Fotocromaticos
                If oFotoFilas.id = oPedido.FOTOCROMICO Then
                    oFoto = oFotoFilas
                    Exit For
                End If
            Next oFotoFilas
            oForm.Paso1.fotocromatico.Text = oFoto.name
        Else
            oForm.Paso1.BloqueFotocromatico.Visibility = Visibility.Collapsed
        End If

        If Not String.IsNullOrEmpty(oPedido.ojoInDerecho.TRATAM1) Then
            Dim oTratam1 As New ClassLibraryAlroza.EntidadesAlroza.ValuePair(oPedido.ojoInDerecho.TRATAM1, "")
            For Each oTratamientoFilas As ClassLibraryAlroza.EntidadesAlroza.ValuePair In Me.TratamientosOD
                If oTratamientoFilas.id = oPedido.ojoInDerecho.TRATAM1 Then
                    oTratam1 = oTratamientoFilas
                    ' The text is set only on a match. An unknown TRATAM1 leaves the existing text
                    ' in place and the block visible.
                    oForm.Paso1.tratamientoOD.Text = oTratam1.name
                    Exit For
                End If
            Next oTratamientoFilas
        Else
            oForm.Paso1.BloqueTratamientoOD.Visibility = Visibility.Collapsed
        End If
        If Not String.IsNullOrEmpty(oPedido.ojoInDerecho.TRATAM2) Then
            Dim oTratam2 As New ClassLibraryAlroza.EntidadesAlroza.ValuePair(oPedido.ojoInDerecho.TRATAM2, "")
            For Each oTratamientoFilas As ClassLibraryAlroza.EntidadesAlroza.ValuePair In Me.TratamientosOD
                If oTratamientoFilas.id = oPedido.ojoInDerecho.TRATAM2 Then
                    oTratam2 = oTratamientoFilas
                    ' The second treatment is appended with "/ ", for example "A/ B". If TRATAM1
                    ' is empty, the block is already collapsed and the text begins with "/ ".
                    oForm.Paso1.tratamientoOD.Text = oForm.Paso1.tratamientoOD.Text & "/ " & oTratam2.name
                    Exit For
                End If
            Next oTratamientoFilas
        End If

        ' The left eye repeats the right-eye logic using TratamientosOI.
        If Not String.IsNullOrEmpty(oPedido.ojoInIzquierdo.TRATAM1) Then
            Dim oTratam1 As New ClassLibraryAlroza.EntidadesAlroza.ValuePair(oPedido.ojoInIzquierdo.TRATAM1, "")
            For Each oTratamientoFilas As ClassLibraryAlroza.EntidadesAlroza.ValuePair In Me.TratamientosOI
                If oTratamientoFilas.id = oPedido.ojoInIzquierdo.TRATAM1 Then
                    oTratam1 = oTratamientoFilas
                    oForm.Paso1.tratamientoOI.Text = oTratam1.name
                    Exit For
                End If
            Next oTratamientoFilas
        Else
            oForm.Paso1.BloqueTratamientoOI.Visibility = Visibility.Collapsed
        End If
        If Not String.IsNullOrEmpty(oPedido.ojoInIzquierdo.TRATAM2) Then
            Dim oTratam2 As New ClassLibraryAlroza.EntidadesAlroza.ValuePair(oPedido.ojoInIzquierdo.TRATAM2, "")
            For Each oTratamientoFilas As ClassLibraryAlroza.EntidadesAlroza.ValuePair In Me.TratamientosOI
                If oTratamientoFilas.id = oPedido.ojoInIzquierdo.TRATAM2 Then
                    oTratam2 = oTratamientoFilas
                    oForm.Paso1.tratamientoOI.Text = oForm.Paso1.tratamientoOI.Text & "/ " & oTratam2.name
                    Exit For
                End If
            Next oTratamientoFilas
        End If

        ' Colouring, colour and tone all build one text joined by "/ ". If only the colour is set,
        ' the result is "/ B".
        If Not String.IsNullOrEmpty(oPedido.COLORACION) Then
            Dim oColoracion _
                As New ClassLibraryAlroza.EntidadesAlroza.ValuePair(oPedido.COLORACION,
                                                                      "")
            For Each oColFilas As ClassLibraryAlroza.EntidadesAlroza.ValuePair In Me.Coloraciones
                If oColFilas.id = oPedido.COLORACION Then
                    oColoracion = oColFilas
                    oForm.Paso1.coloracion.Text = oColoracion.name
                    Exit For
                End If
            Next oColFilas
        End If
        If Not String.IsNullOrEmpty(oPedido.COLOR) Then
            Dim oColor As New ClassLibraryAlroza.EntidadesAlroza.ValuePair(oPedido.COLOR, "")
            For Each oColFilas As ClassLibraryAlroza.EntidadesAlroza.ValuePair In Colores
                If oColFilas.id = oPedido.COLOR Then
                    oColor = oColFilas
                    oForm.Paso1.coloracion.Text = oForm.Paso1.coloracion.Text & "/ " & oColor.name
                    Exit For
                End If
            Next oColFilas
        End If
        If Not String.IsNullOrEmpty(oPedido.TONO) Then
            Dim oTono As New ValuePair(oPedido.TONO, "")
            For Each oTonosFilas As ValuePair In Me.Tonos
                If oTonosFilas.id = oPedido.TONO Then
                    oTono = oTonosFilas
                    oForm.Paso1.coloracion.Text = oForm.Paso1.coloracion.Text & "/ " & oTono.name

                    Exit For
                End If
            Next oTonosFilas
        End If
        ' The colouring block is collapsed only when none of the three codes matched anything,
        ' judged by the final text.
        If String.IsNullOrEmpty(oForm.Paso1.coloracion.Text) Then
            oForm.Paso1.BloqueColoracion.Visibility = Visibility.Collapsed
        End If

        If Not String.IsNullOrEmpty(oPedido.ojoInDerecho.BASE) Then
            oForm.Paso1.baseOD.Text = oPedido.ojoInDerecho.BASE
        Else
            oForm.Paso1.BloqueBaseOD.Visibility = Visibility.Collapsed
        End If
        ' Comma decimals are turned into dots before Val, so "1,50" gives 1.5 and shows, while
        ' "0,00" or "" gives 0 and collapses. DIOP_PR1 must not be Nothing, because Replace is
        ' called on it.
        If Val(oPedido.ojoInDerecho.DIOP_PR1.Replace(",", ".")) <> 0 Then
            oForm.Paso1.prisma1OD.Text = oPedido.ojoInDerecho.DIOP_PR1
        Else
            oForm.Paso1.BloquePrisma1OD.Visibility = Visibility.Collapsed
        End If
        ' An angle in degrees wins over a base code. For example, "2" with GRAD_PR1 "90" shows "2/
        ' 90º". Otherwise the base code is looked up in BasesPrisma by VALOR_PARAM, and its
        ' NOM_PARAM is appended.
        If Not String.IsNullOrEmpty(oPedido.ojoInDerecho.GRAD_PR1) Then
            oForm.Paso1.prisma1OD.Text = oForm.Paso1.prisma1OD.Text & "/ " & oPedido.ojoInDerecho.GRAD_PR1 & "º"
        ElseIf Not String.IsNullOrEmpty(oPedido.ojoInDerecho.BASE_PR1) Then
            For Each oBases As OFT_VALFIJ In Me.BasesPrisma
                If oBases.VALOR_PARAM = oPedido.ojoInDerecho.BASE_PR1 Then
                    oForm.Paso1.prisma1OD.Text = oForm.Paso1.prisma1OD.Text & "/ " & oBases.NOM_PARAM
                    Exit For
                End If
            Next
        End If

        If Val(oPedido.ojoInDerecho.DIOP_PR2.Replace(",", ".")) <> 0 Then
            oForm.Paso1.prisma2OD.Text = oPedido.ojoInDerecho.DIOP_PR2
        Else
            oForm.Paso1.BloquePrisma2OD.Visibility = Visibility.Collapsed
        End If
        If Not String.IsNullOrEmpty(oPedido.ojoInDerecho.GRAD_PR2) Then
            oForm.Paso1.prisma2OD.Text = oForm.Paso1.prisma2OD.Text & "/ " & oPedido.ojoInDerecho.GRAD_PR2 & "º"
        ElseIf Not String.IsNullOrEmpty(oPedido.ojoInDerecho.BASE_PR2) Then
            For Each oBases As OFT_VALFIJ In Me.BasesPrisma
                If oBases.VALOR_PARAM = oPedido.ojoInDerecho.BASE_PR2 Then
                    oForm.Paso1.prisma2OD.Text = oForm.Paso1.prisma2OD.Text & "/ " & oBases.NOM_PARAM
                    Exit For
                End If
            Next
        End If

        ' The supplement is hidden as soon as BASE or either prism value is non-empty. A prism of
        ' "0" counts as non-empty here, even though its own block was collapsed above.
        If String.IsNullOrEmpty(oPedido.ojoInDerecho.BASE) And String.IsNullOrEmpty(oPedido.ojoInDerecho.DIOP_PR1) _
            And String.IsNullOrEmpty(oPedido.ojoInDerecho.DIOP_PR2) Then
            '// no hacer nada
        Else
            oForm.Paso1.txtSuplementoOD.Visibility = Visibility.Collapsed
            oForm.Paso1.bloqueSuplementoOD.Visibility = Visibility.Collapsed
        End If


        ' The left eye repeats the right-eye base, prism and supplement rules field for field.
        If Not String.IsNullOrEmpty(oPedido.ojoInIzquierdo.BASE) Then
            oForm.Paso1.baseOI.Text = oPedido.ojoInIzquierdo.BASE
        Else
            oForm.Paso1.BloqueBaseOI.Visibility = Visibility.Collapsed
        End If
        If Val(oPedido.ojoInIzquierdo.DIOP_PR1.Replace(",", ".")) <> 0 Then
            oForm.Paso1.prisma1OI.Text = oPedido.ojoInIzquierdo.DIOP_PR1
        Else
            oForm.Paso1.BloquePrisma1OI.Visibility = Visibility.Collapsed
        End If
        If Not String.IsNullOrEmpty(oPedido.ojoInIzquierdo.GRAD_PR1) Then
            oForm.Paso1.prisma1OI.Text = oForm.Paso1.prisma1OI.Text & "/ " & oPedido.ojoInIzquierdo.GRAD_PR1 & "º"
        ElseIf Not String.IsNullOrEmpty(oPedido.ojoInIzquierdo.BASE_PR1) Then
            For Each oBases As OFT_VALFIJ In Me.BasesPrisma
                If oBases.VALOR_PARAM = oPedido.ojoInIzquierdo.BASE_PR1 Then
                    oForm.Paso1.prisma1OI.Text = oForm.Paso1.prisma1OI.Text & "/ " & oBases.NOM_PARAM
                    Exit For
                End If
            Next
        End If

        If Val(oPedido.ojoInIzquierdo.DIOP_PR2.Replace(",", ".")) <> 0 Then
            oForm.Paso1.prisma2OI.Text = oPedido.ojoInIzquierdo.DIOP_PR2
        Else
            oForm.Paso1.BloquePrisma2OI.Visibility = Visibility.Collapsed
        End If
        If Not String.IsNullOrEmpty(oPedido.ojoInIzquierdo.GRAD_PR2) Then
            oForm.Paso1.prisma2OI.Text = oForm.Paso1.prisma2OI.Text & "/ " & oPedido.ojoInIzquierdo.GRAD_PR2 & "º"
        ElseIf Not String.IsNullOrEmpty(oPedido.ojoInIzquierdo.BASE_PR2) Then
            For Each oBases As OFT_VALFIJ In Me.BasesPrisma
                If oBases.VALOR_PARAM = oPedido.ojoInIzquierdo.BASE_PR2 Then
                    oForm.Paso1.prisma2OI.Text = oForm.Paso1.prisma2OI.Text & "/ " & oBases.NOM_PARAM
                    Exit For
                End If
            Next
        End If

        If String.IsNullOrEmpty(oPedido.ojoInIzquierdo.BASE) And String.IsNullOrEmpty(oPedido.ojoInIzquierdo.DIOP_PR1) _
            And String.IsNullOrEmpty(oPedido.ojoInIzquierdo.DIOP_PR2) Then
            '// no hacer nada
        Else
            oForm.Paso1.txtSuplementoOI.Visibility = Visibility.Collapsed
            oForm.Paso1.bloqueSuplementoOI.Visibility = Visibility.Collapsed
        End If


    End Sub

    'proyectos PASO 2
    Public ReadOnly Property enviarARevisarPedidoCommand() As ICommand
        Get
            ' The command runs anadirPedido, but whether it is enabled comes from canSendPedido.
            If _enviarARevisarPedidoCommand Is Nothing Then
                _enviarARevisarPedidoCommand _
                    = New Commands.RelayCommand(Sub(o) anadirPedido(), Function(o) canSendPedido())
            End If
            Return _enviarARevisarPedidoCommand
        End Get
    End Property

    ''' <summary>
    ''' Only customers of TIPO "0" or "2" may send, and only while the order is editable. Or and And
    ''' evaluate every operand.
    ''' </summary>
    Private Function canSendPedido() As Boolean
        Return (Model.Cliente.TIPO = "0" Or Model.Cliente.TIPO = "2") And pedido.EDITABLE
    End Function

    ''' <summary>
    ''' True when at least one eye has a JER_EDI_INET value and the order is editable.
    ''' </summary>
    Private Function canAnadirPedido() As Boolean
        Return (Not String.IsNullOrEmpty(pedido.ojoInDerecho.JER_EDI_INET) Or
                Not String.IsNullOrEmpty(pedido.ojoInIzquierdo.JER_EDI_INET)) And pedido.EDITABLE
    End Function

    ''' <summary>
    ''' Backing field for guardarRecetaCommand, filled on the first read of that property.
    ''' </summary>
    Private _guardarRecetaCommand As Commands.RelayCommand

    ''' <summary>
    ''' Backing field for enviarARevisarPedidoCommand, filled on the first read of that property.
    ''' </summary>
    Private _enviarARevisarPedidoCommand As Commands.RelayCommand

    Public ReadOnly Property guardarRecetaCommand() As ICommand
        Get
            If _guardarRecetaCommand Is Nothing Then
                ' Running the command only sets Message to "GuardarReceta"; nothing else is done
                ' here. Whether it is enabled follows canUseRecetas.
                _guardarRecetaCommand = New Commands.RelayCommand(Sub() Me.Message = "GuardarReceta",
                                                                  Function() canUseRecetas)
            End If
            Return _guardarRecetaCommand
        End Get
    End Property
End Class
End Namespace
