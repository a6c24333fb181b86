' A WPF dialog that logs one usage record for the order-sending step from the late-bound
' DataContext order, then fills the recipient combo box from the shared ModelLocator sales area.
' Its accept and close handlers set DialogResult, which closes a dialog shown with ShowDialog. The
' observations box rejects any trailing character that takes two bytes in code page 932.
Imports System.Windows
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.Modulos


Namespace View.Pedido.EnviarPedido
Public Class EntraDestinatarioRapidoView


    ''' <summary>
    ''' Loaded can fire more than once, so this flag keeps the usage record to a single write per
    ''' dialog instance.
    ''' </summary>
    Dim bEsPrimeraVez As Boolean = True

    Private Sub appBar_MouseLeftButtonDown(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles appBar.MouseLeftButtonDown
        Me.DragMove()
    End Sub
    Private Sub Form_Loaded(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles Me.Loaded
        Try
            ' And evaluates both sides; the record is written only while the window is visible.
            If (bEsPrimeraVez And Me.IsVisible) Then

                Dim CABFRM_ORIGEN_DATOS As String = IIf(String.IsNullOrEmpty(Me.DataContext.Pedido.CABFRM.ORIGEN_DATOS), "N", "S") 'MODIF Cabin

                ' Both eyes' values are concatenated, so the flag is "N" only when both are empty;
                ' "" and "X" gives "S".
                Dim PRECALIBRADO As String = IIf(String.IsNullOrEmpty("" & Me.DataContext.Pedido.ojoInDerecho.PRECALIBRADO & Me.DataContext.Pedido.ojoInIzquierdo.PRECALIBRADO), "N", "S")
                Dim FOCO_MATERIAL As String = Me.DataContext.Pedido.ojoInDerecho.FOCO_MATERIAL & Me.DataContext.Pedido.ojoInIzquierdo.FOCO_MATERIAL

                Dim sMensError As String = ""
                Dim mensError As Object
                Try
                    ' Each entry is late-bound; only entries of TYPE "E" are kept, each ending in
                    ' vbCr, and a failure partway keeps the text gathered so far.
                    For Each mensError In Me.DataContext.Pedido.listTRETURN
                        If (mensError.TYPE = "E") Then
                            sMensError = sMensError & mensError.MESSAGE & vbCr
                        End If
                    Next

                Catch ex As Exception

                End Try

                Dim eErrores As Enumeraciones.eErrores = Enumeraciones.eErrores.enumERROR
                ' The three calls differ only in the action label and the last argument; an empty
                ' error text marks a clean send.
                If (Me.DataContext.MODO_FUNCIONAM <> "A") Then
                    If String.IsNullOrEmpty(sMensError) Then
                        Utilidades.GuardaRegistroUsos(Me.DataContext.Pedido.CLIENTE,
                            Utilidades.TokenRegistro(CDate(Me.DataContext.dHoraRegistroEntradaPantallaRealizarPedido)),
                                          "REALIZAR PEDIDO", CDate(Me.DataContext.dHoraInicioRegistro), Now,
                                          "ENVIAR PEDIDO PASO1", "Paso1View.xaml.vb", "", "", "",
                                          CABFRM_ORIGEN_DATOS, PRECALIBRADO, FOCO_MATERIAL, sMensError, Me.DataContext.Pedido.VBELN, "")
                    Else
                        Utilidades.GuardaRegistroUsos(Me.DataContext.Pedido.CLIENTE,
                                  Utilidades.TokenRegistro(CDate(Me.DataContext.dHoraRegistroEntradaPantallaRealizarPedido)),
                                            "REALIZAR PEDIDO", CDate(Me.DataContext.dHoraInicioRegistro), Now,
                                            "ENVIAR PASO1 CON ERROR", "Paso1View.xaml.vb", "", "", "",
                                            CABFRM_ORIGEN_DATOS, PRECALIBRADO, FOCO_MATERIAL, sMensError, Me.DataContext.Pedido.VBELN, "")
                    End If
                Else 'This.DataContext.MODO_FUNCIONAM = 'A'
                    ' The last argument carries the colour-reposition marker only when the header
                    ' observations contain it.
                    Utilidades.GuardaRegistroUsos(Me.DataContext.Pedido.CLIENTE,
                                                  Utilidades.TokenRegistro(CDate(Me.DataContext.dHoraRegistroEntradaPantallaRealizarPedido)),
                                            "REALIZAR PEDIDO", CDate(Me.DataContext.dHoraInicioRegistro), Now,
                                            "ENVIAR PEDIDO REVISION PASO1", "Paso1View.xaml.vb", "", "", "",
                                            CABFRM_ORIGEN_DATOS, PRECALIBRADO, FOCO_MATERIAL, sMensError, Me.DataContext.Pedido.VBELN, IIf(Me.DataContext.Pedido.CABIN.OBSERV.Contains("==REPOSICION COLOR=="), "==REPOSICION COLOR==", ""))
                End If

                ' Reached only if logging did not throw, so a failed attempt is retried on the
                ' next load.
                bEsPrimeraVez = False
            End If
        Catch ex As Exception

        End Try
        ' A separate Try fills the combo box even when the usage logging failed.
        Try
            Me.cmbDestinatarios.ItemsSource = ModelLocator.GetInstance().AreaVenta.listDESTINATARIOS
        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        e.Handled = True
        Me.DialogResult = False
    End Sub

    Private Sub btnAceptar_Click()
        Try
            ' A logging failure is swallowed so it never blocks acceptance.
            LogAlroza.EscribirEventLog("UID:", "EnviarPedidoView->btnAceptar_Click" & Me.GetHashCode)
        Catch ex As Exception

        End Try
        Me.DialogResult = True
    End Sub


    Private Sub txtObservaciones_TextChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.TextChangedEventArgs) Handles txtObservaciones.TextChanged
        If Me.txtObservaciones.Text.Length = 0 Then
            Exit Sub
        End If
        ' Only the last character is checked, since each keystroke raises this event once.
        Dim c As Char = Me.txtObservaciones.Text.Substring(Me.txtObservaciones.Text.Length - 1, 1)
        Dim asc As Byte() = Utilidades.RetornaBytesDeChar(c, 932)
        ' A two-byte result rejects the character; one-byte characters are left in place.
        If asc.Length = 2 Then
            ' Removing the character raises TextChanged again, which checks the new last character.
            Me.txtObservaciones.Text = Me.txtObservaciones.Text.Substring(0, Me.txtObservaciones.Text.Length - 1)
            ' Assigning Text resets the caret, so it is moved back to the end to keep typing in
            ' place.
            Me.txtObservaciones.CaretIndex = Me.txtObservaciones.Text.Length
            MsgBox(Cylarel.Midetec.Aplicacion.Resources.Strings.aviso_caracter_no_valido)
            e.Handled = True
        End If


    End Sub
End Class
End Namespace
