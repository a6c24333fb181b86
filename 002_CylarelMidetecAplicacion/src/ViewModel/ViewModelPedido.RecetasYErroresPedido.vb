' Sends or deletes the receta entries selected in Model.RecetasListaBusqueda, marks order errors
' on the form, and checks the cart for repeated orders. EnviarReceta and BorrarReceta copy the
' channel, customer, sales organisation and sector into a clsRecetasLista. They keep only the rows
' flagged Seleccionado and hand the list to Utilidades.AbrirVentanaEspera with a service value,
' then read the result from eError. presentaErroresPedido matches the comma-separated codes in
' each pedido.listTRETURN message against rows of Model.oTablaFormatoErrores and restyles the
' matches through cambiaFormatoAError.
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports Cylarel.Midetec.Aplicacion.Resources
Imports Cylarel.Midetec.ClassLibraryAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports Cylarel.Midetec.Aplicacion.Modulos.Enumeraciones

Namespace ViewModel
Partial Public Class ViewModelPedido
    Inherits ViewModelBase
#Region "Propiedades"
    ''' <summary>
    ''' In this part of the class it is set True only by AnadirPedidoACesta, just before
    ''' enviarPedido runs, and nothing here resets it.
    ''' </summary>
    Private AnadirACesta As Boolean
#End Region
#Region "Metodos"
    <MediatorLib.MediatorMessageSink("EnviarReceta")>
    Private Sub EnviarReceta()
        Try
            ' The header fields come from the search model, so the list sent carries the same
            ' customer context as the rows it holds.
            Dim ListRecetas As New clsRecetasLista
            With ListRecetas
                .CANAL_DIST = Model.RecetasListaBusqueda.CANAL_DIST
                .CLIENTE = Model.RecetasListaBusqueda.CLIENTE
                .ORG_VENTA = Model.RecetasListaBusqueda.ORG_VENTA
                .SECTOR = Model.RecetasListaBusqueda.SECTOR
            End With

            ' DefaultButton2 makes No the default, so pressing Enter skips the whole send.
            Dim vRes As MsgBoxResult = MsgBox(Strings.confirmar_envio_receta & vbCrLf & vbCrLf & Strings.confirmar_envio_recetas_2,
                                              MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, Strings.recetas_envio)

            If vRes = MsgBoxResult.Yes Then
                ' Unlike BorrarReceta, there is no count check here, so an empty selection still
                ' reaches the dialog and the service call.
                ListRecetas.listRECETAS = (From Reg In Model.RecetasListaBusqueda.listRECETAS
                                           Where Reg.Seleccionado = True).ToList

                Dim winEnvioRecetas As New View.RecetasGuardadas.EnvioRecetasView
                With winEnvioRecetas
                    .DataContext = New ViewModelRecetas
                    .Owner = ParentWindow
                    Dim vRespWin As Boolean = .ShowDialog
                    ' Exit Sub inside Try skips guardarReceta and the service call, and it also
                    ' skips the fBuscarRecetas refresh after End Try.
                    If .ANULADO Then Exit Sub

                    ' guardarReceta runs before the dialog's recipient and observations are
                    ' stamped on the selected rows.
                    guardarReceta(True)

                    ' Every selected receta gets the same DESTINATARIO and OBSERVACIONES from the
                    ' dialog.
                    For Each receta In ListRecetas.listRECETAS
                        receta.KUNWE = .DESTINATARIO
                        receta.OBSERV = .OBSERVACIONES
                    Next
                End With

                Dim eError As eErrores = eErrores.enumNULO
                Utilidades.AbrirVentanaEspera(eServicios.eRecetasEnvio, Strings.ventana_espera_envio_recetas, eError, , , , , , , , ListRecetas)
                ' Only enumOK counts as success, so a status still at its starting enumNULO also
                ' shows the error box.
                If eError <> eErrores.enumOK Then
                    Dim vboxRes As MsgBoxResult = MsgBox("Error")
                End If

                ' The reload is requested whether or not the service reported an error.
                Mediator.NotifyColleagues("RecargaPantallaPedido", 0)

            End If

        Catch ex As Exception
            LogAlroza.EscribirEventLog(ex.ToString, "ViewModelRecetas.EnviarListaRecetas")
            MsgBox(Strings.error_enviando_lista_recetas, MsgBoxStyle.Exclamation, Strings.recetas_envio)
        Finally

        End Try
        'Buscar todas las recetas para que corrija los iconos
        Dim recetasbusqueda As New ViewModelRecetas
        ' This runs after a declined confirmation, a completed send, or a caught exception, but
        ' not after the early exit on ANULADO.
        recetasbusqueda.fBuscarRecetas()
    End Sub

    <MediatorLib.MediatorMessageSink("BorrarReceta")>
    Private Sub BorrarReceta()

        Dim eError As eErrores = eErrores.enumNULO
        Dim cRecetasBorrar As Integer

        Try
            Dim ListRecetas As New clsRecetasLista
            With ListRecetas
                .CANAL_DIST = Model.RecetasListaBusqueda.CANAL_DIST
                .CLIENTE = Model.RecetasListaBusqueda.CLIENTE
                .ORG_VENTA = Model.RecetasListaBusqueda.ORG_VENTA
                .SECTOR = Model.RecetasListaBusqueda.SECTOR
            End With

            ' The selection is counted first so that an empty selection does nothing and shows no
            ' message.
            cRecetasBorrar = (From Reg In Model.RecetasListaBusqueda.listRECETAS
                              Where Reg.Seleccionado = True).Count


            If cRecetasBorrar > 0 Then
                ListRecetas.listRECETAS = (From Reg In Model.RecetasListaBusqueda.listRECETAS
                                           Where Reg.Seleccionado = True).ToList

                Utilidades.AbrirVentanaEspera(eServicios.eRecetasBorrado, Strings.ventana_espera_borrar_recetas, eError, , , , , , , , ListRecetas)

                ' A non-OK status is turned into an exception so it reaches the same logging and
                ' message as any other failure.
                If eError <> eErrores.enumOK Then Throw New Exception

            End If

        Catch ex As Exception
            LogAlroza.EscribirEventLog(ex.ToString, "ViewModelPedido.BorrarReceta")
            MsgBox(Strings.error_borrando_recetas, MsgBoxStyle.Exclamation, Strings.recetas_borrado)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' This records the start time in dHoraInicioRegistro and then sends with an empty string
    ''' argument.
    ''' </summary>
    Private Sub AnadirPedidoACesta()
        AnadirACesta = True
        dHoraInicioRegistro = Now
        enviarPedido("")
    End Sub

    Public Sub presentaErroresPedido(conError As Boolean)
        Dim ArrOmas As Array
        For Each retm As clsBAPIRET1 In pedido.listTRETURN
            ArrOmas = Nothing
            ' Concatenating with "" turns a Nothing INET_FOCO into an empty string. For example,
            ' "oma1, OMA2" becomes "OMA1" and " OMA2", and the second is trimmed below.
            ArrOmas = String.Concat("", retm.INET_FOCO).ToUpper.Split(",")
            Dim sOma As String

            For Each sOma In ArrOmas
                sOma = sOma.ToString.Trim
                ' Empty pieces, such as those from a trailing comma, are skipped.
                If String.IsNullOrEmpty(sOma) Then Continue For
                Try
                    ' Every row whose OMA equals the code is restyled. The inner Try lets one
                    ' failing row leave the rest unaffected.
                    For Each rw In Model.oTablaFormatoErrores.Rows
                        If rw("OMA") = sOma Then
                            Try
                                cambiaFormatoAError(rw, conError)
                            Catch ex As Exception

                            End Try
                        End If
                    Next
                Catch ex As Exception

                End Try
            Next
        Next
    End Sub

    ''' <summary>
    ''' Every error-format row is passed to cambiaFormatoAError with conError unchanged, whatever
    ''' the order's return messages contain.
    ''' </summary>
    Public Sub borrarTodosLosErroresPedido(conError As Boolean)
        Try
            For Each rw In Model.oTablaFormatoErrores.Rows
                Try
                    cambiaFormatoAError(rw, conError)
                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns True on the first cart entry that matches, or False when the cart has none.
    ''' </summary>
    Private Function miraSiRepetidoEnCesta(oPedido As clsPedido) As Boolean
        For Each pedi In Me.Model.listaPedidosCesta
            ' Entries with the same TOKEN are skipped, so an order already in the cart is not
            ' reported as a repeat of itself.
            If oPedido.TOKEN = pedi.TOKEN Then Continue For
            With pedi
                ' The client reference is compared trimmed and Nothing-safe. The plain And
                ' operators evaluate every right-eye field, and AndAlso adds the left-eye group
                ' only when all of those match.
                If String.Concat("", .pedido.CABIN.REF_CLIENT).Trim = String.Concat("", oPedido.CABIN.REF_CLIENT).Trim And
                   .pedido.ojoInDerecho.ESFERA = oPedido.ojoInDerecho.ESFERA _
                   And .pedido.ojoInDerecho.CILINDRO = oPedido.ojoInDerecho.CILINDRO _
                   And .pedido.ojoInDerecho.EJE = oPedido.ojoInDerecho.EJE _
                   And .pedido.ojoInDerecho.ADICION = oPedido.ojoInDerecho.ADICION _
                   And .pedido.ojoInDerecho.JER_EDI_INET = oPedido.ojoInDerecho.JER_EDI_INET _
                   And .pedido.ojoInDerecho.DIAMETRO = oPedido.ojoInDerecho.DIAMETRO _
                   And .pedido.ojoInDerecho.COLOR = oPedido.ojoInDerecho.COLOR _
                   And .pedido.ojoInDerecho.COLORACION = oPedido.ojoInDerecho.COLORACION _
                   And .pedido.ojoInDerecho.TONO = oPedido.ojoInDerecho.TONO _
                   AndAlso (.pedido.ojoInIzquierdo.ESFERA = oPedido.ojoInIzquierdo.ESFERA _
                   And .pedido.ojoInIzquierdo.CILINDRO = oPedido.ojoInIzquierdo.CILINDRO _
                   And .pedido.ojoInIzquierdo.EJE = oPedido.ojoInIzquierdo.EJE _
                   And .pedido.ojoInIzquierdo.ADICION = oPedido.ojoInIzquierdo.ADICION _
                   And .pedido.ojoInIzquierdo.JER_EDI_INET = oPedido.ojoInIzquierdo.JER_EDI_INET _
                   And .pedido.ojoInIzquierdo.DIAMETRO = oPedido.ojoInIzquierdo.DIAMETRO _
                   And .pedido.ojoInIzquierdo.COLOR = oPedido.ojoInIzquierdo.COLOR _
                   And .pedido.ojoInIzquierdo.COLORACION = oPedido.ojoInIzquierdo.COLORACION _
                   And .pedido.ojoInIzquierdo.TONO = oPedido.ojoInIzquierdo.TONO) Then
                    Return True
                End If
            End With
        Next
        Return False
    End Function
#End Region
End Class
End Namespace
