' Code-behind for a grid of cases (dtgBuscarPedidos) whose rows are cls_ZES_FO_EXPED items held in
' the DataContext's oListaCasos. On load it sets which columns are visible from the ModelLocator
' client-mode flags, points the wait window at the main window and starts the search list. A
' double-click turns the selected row into a clsCASOMedCare, reloads the DataContext with it and
' asks the main window's DataContext to change workflow. BorrarCaso asks for confirmation, calls
' the delete service through the wait window and, on success, rebuilds the list without the
' deleted case.
Imports System.Web
Imports System.Management
Imports System.Windows
Imports System.Windows.Controls

Imports Cylarel.Midetec.Aplicacion.Resources
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.ValriRia
Imports Cylarel.Midetec.Aplicacion.View.Comun
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Constantes
Imports Cylarel.Midetec.ClassLibraryAlroza.Modulos
Imports Cylarel.Midetec.ClassLibraryAlroza.Funciones.FuncionesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Funciones.SAPFunctions
Imports System.Windows.Controls.DatePicker
Imports System.Windows.Markup
Imports Cylarel.Midetec.ClassLibraryAlroza.Enumeraciones
Imports Cylarel.Midetec.ClassLibraryAlroza

Namespace View.LorsaRex
Partial Public Class CasosRealizadosView

 
#Region "METODOS PRIVADOS"

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        Dim bLorsaRex As Boolean = ModelLocator.GetInstance.bParamEsCylarelMediCare

    End Sub

    ''' <summary>
    ''' Funcion que se ejecuta al abrir la vista MisPedidosView
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MisPedidosView_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded

        'Revisamos si es cylarelMediCare
        If ModelLocator.GetInstance.bParamEsCylarelMediCare Then
            ColumnaReferencia_OFT.Visibility = Windows.Visibility.Hidden

            'Revisamos si es cliente Opt
        ElseIf ModelLocator.GetInstance.bParamEsCylarelMediCareOFT Then
            ColumnaReferencia_OPT.Visibility = Windows.Visibility.Hidden
        End If

        ' These two lines run after the flag checks, so whatever the flags are, the OFT column
        ' ends hidden and the OPT column ends visible.
        ColumnaReferencia_OFT.Visibility = Windows.Visibility.Hidden
        ColumnaReferencia_OPT.Visibility = Windows.Visibility.Visible

        'Creamos la ventana de espera a partir de la ventana principal
        Utilidades.SetOwnerParaVentanaEspera(Utilidades.GetTopParent(Me, "MainViewCYLARELMediCare"))

        'Revisamos si es cliente Opt
        If ModelLocator.GetInstance.bParamEsCylarelMediCareOFT Then
            
            'Oculatamos columnas no necesarias
            ColumnaPapelera.Visibility = Windows.Visibility.Hidden
        End If

        ' An empty grid marks the first visit: with 0 items the flag is True, and with rows
        ' already loaded from an earlier visit it is False.
        Dim bPrimeraEntrada As Boolean = (dtgBuscarPedidos.Items.Count <= 0)

        Utilidades.IniciamosPedidosListaBusqueda(bPrimeraEntrada)

    End Sub

    ''' <summary>
    ''' Funcion que se ejecuta cuando el usuario hace doble click sobre un pedido que realizo
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dtgBuscarPedidos_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles dtgBuscarPedidos.MouseDoubleClick
        'Navegamos a la EditarPedidosView

        Dim Pedido As cls_ZES_FO_EXPED = dtgBuscarPedidos.SelectedItem
        ' With no row selected the double-click does nothing.
        If Pedido Is Nothing Then Exit Sub

        Dim oCasoMedcare As clsCASOMedCare = New clsCASOMedCare

        ' Traducimos el Pedido desde el WS a la clase clsPedido
        Utilidades.TraduceCasoDesdeZES_FO_EXPED(oCasoMedcare, Pedido)

        'Recargamos el ViewModel de EditarPedidos
        DataContext.RecargaCasoDesdeCasos(oCasoMedcare)

        ' Si es cylarelMediCare 
        If ModelLocator.GetInstance.bParamEsCylarelMediCare Then
            ' The workflow number depends on the mode: 1 in MediCare and 3 in MediCare OFT. If
            ' neither flag is set, the DataContext has already been reloaded above but no workflow
            ' change happens.
            Utilidades.GetTopParent(Me, "MainViewCYLARELMediCare").DataContext.ChangeWorkFlow(1)
            ' Si es MediCare OFT
        ElseIf ModelLocator.GetInstance.bParamEsCylarelMediCareOFT Then
            Utilidades.GetTopParent(Me, "MainViewCYLARELMediCare").DataContext.ChangeWorkFlow(3)
        End If
        ' Marks the double-click as handled so the routed event stops bubbling to parent elements.
        e.Handled = True
    End Sub

    Private Sub btnEstado_ToolTipOpening(sender As Object, e As ToolTipEventArgs)
    End Sub

    Private Sub btnPaperera_ToolTipOpening(sender As Object, e As ToolTipEventArgs)
        sender.ToolTip = "Prova de tooltip"
    End Sub

    Private Sub NofaRes()

    End Sub

    Private Sub datepFechaRango_CalendarClosed(sender As Object, e As RoutedEventArgs) Handles datepFechaRango.CalendarClosed
    End Sub

    Private Sub datepFechaRango_SelectedDateChanged(sender As Object, e As SelectionChangedEventArgs) Handles datepFechaRango.SelectedDateChanged
    End Sub

    Private Function BorrarCaso() As Boolean
        Dim bResult As Boolean
        Dim itemBorrar As cls_ZES_FO_EXPED = New cls_ZES_FO_EXPED

        ' DirectCast gives Nothing when no row is selected, and throws InvalidCastException if the
        ' selected item is not a cls_ZES_FO_EXPED.
        itemBorrar = DirectCast(dtgBuscarPedidos.SelectedItem, cls_ZES_FO_EXPED)
        If itemBorrar Is Nothing Then
            Exit Function
        End If

        Dim mr As PopUpMsgBoxGeneral = New PopUpMsgBoxGeneral()
        Dim bAceptado As Boolean
        Dim sTexto As String
        Dim iEstado As Integer

        bAceptado = False
        sTexto = ""
        Dim oPopUp As New PopUpMsgBoxGeneral()
        With oPopUp
            .btnIzqdo.Visibility = Windows.Visibility.Hidden
            .btnCentral.Content = Strings.cancelar
            .btnDcho.Content = Strings.aceptar

            If (String.IsNullOrEmpty(itemBorrar.NUM_EXP)) Then
                sTexto = Strings.pregunta_borrar_pedido.Replace("{0}", itemBorrar.NUM_EXP)
            Else
                sTexto = Strings.pregunta_borrar_pedido.Replace("{0}", itemBorrar.NUM_EXP)
            End If

            .txtTextoMsgBox.Text = sTexto
            .ShowDialog()
            ' Only the right-hand button, labelled aceptar, sets the choice to "D", so cancelling
            ' or closing the dialog in any other way leaves bAceptado False and nothing is
            ' deleted.
            If .sBotonSeleccionado = "D" Then
                bAceptado = True
            End If
            .Close()
        End With

        If (bAceptado) Then
            oPopUp = Nothing
            mr = Nothing
            Dim sTextoEspera As String = Strings.ventana_espera_borrar_pedidos

            ' With an empty case number, the placeholder is removed and the text trimmed so the
            ' wait message has no stray spaces.
            If String.IsNullOrEmpty(itemBorrar.NUM_EXP) Then

                sTextoEspera = sTextoEspera.Replace("{0}", "")
                sTextoEspera = sTextoEspera.Trim()
            Else
                sTextoEspera = sTextoEspera.Replace("{0}", itemBorrar.NUM_EXP)
            End If

            sTexto = ""

            'Lamada a SAP
            Utilidades.AbrirVentanaEspera(eServicios.eCasosBorrar, sTextoEspera, iEstado, sTexto, Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, Nothing, ModelLocator.GetInstance.Cliente.CLIENTESAP, "", "", Nothing, "", "", "", Nothing, Nothing, False, Nothing, "", "", "", "", "", Nothing, Nothing, itemBorrar, sTexto)

            'Actualizamos la Caja de texto sTexto con el pop-up de espera
            oPopUp = New PopUpMsgBoxGeneral()
            ' A non-zero status counts as failure, and the service text in sTexto is shown with
            ' only the central button.
            If (iEstado <> 0) Then
                mr = oPopUp
                mr.btnDcho.Visibility = Windows.Visibility.Hidden
                mr.btnIzqdo.Visibility = Windows.Visibility.Hidden
                mr.btnCentral.Content = Strings.aceptar
                mr.txtTextoMsgBox.Text = sTexto

                mr.ShowDialog()
                mr.Close()
                mr = Nothing
                oPopUp = Nothing
            Else
                'Eliminamos el pedido borrado de la lista
                'Respuesta WS

                mr = oPopUp
                mr.btnDcho.Visibility = Windows.Visibility.Hidden
                mr.btnIzqdo.Visibility = Windows.Visibility.Hidden
                mr.btnCentral.Content = Strings.aceptar
                mr.txtTextoMsgBox.Text = Strings.aviso_encargo_anulado

                mr.ShowDialog()
                mr.Close()
                mr = Nothing
                oPopUp = Nothing

                ' Rebuilds the case array without every element whose NUM_EXP matches the deleted
                ' one, growing it by one slot per kept element. Example: cases A, B, C with B
                ' deleted gives A at index 0 and C at index 1, and numDelete ends at 2.
                Dim oListaCasosTemp As New clsListaCasos
                Dim numDelete As Integer = 0
                For Each elemento As cls_ZES_FO_EXPED In DataContext.oListaCasos.listaCasos
                    If elemento.NUM_EXP <> itemBorrar.NUM_EXP Then
                        With oListaCasosTemp
                            ReDim Preserve .listaCasos(numDelete)
                        End With
                        oListaCasosTemp.listaCasos(numDelete) = elemento
                        numDelete += 1
                    End If
                Next

                ' Replaces the DataContext's list object, then Items.Refresh makes the grid redraw
                ' from the new array.
                DataContext.oListaCasos = oListaCasosTemp
                DataContext.oListaCasos.listacasos = oListaCasosTemp.listaCasos

                dtgBuscarPedidos.Items.Refresh()
            End If
        End If


    End Function

    ''' <summary>
    ''' Asks the service whether an order can be cancelled and returns True only when the call
    ''' reports enumOK and the order then has BORRABLE set.
    ''' </summary>
    Private Function bMiraSiBorrable(oPedido As clsPedido) As Boolean
        Dim bResult As Boolean = False
        Dim eResultWS As Cylarel.Midetec.Aplicacion.Modulos.Enumeraciones.eErrores
        Dim oMensaje As String = ""

        oMensaje = Strings.ventana_espera_consulta_anulable
        ' Builds the wait message in the same way as the delete message: an empty VBELN drops the
        ' placeholder and trims the text.
        If String.IsNullOrEmpty(oPedido.VBELN) Then
            oMensaje = oMensaje.Replace("{0}", "")
            oMensaje = oMensaje.Trim()
        Else
            oMensaje = oMensaje.Replace("{0}", oPedido.VBELN)
        End If
        ' Starting from enumERROR makes the result False unless the call explicitly reports
        ' enumOK.
        eResultWS = Cylarel.Midetec.Aplicacion.Modulos.Enumeraciones.eErrores.enumERROR

        'Llamamos al WS para que nos diga si es anulable
        Utilidades.AbrirVentanaEspera(eServicios.ePedidosConsultaAnulabilidad, oMensaje, eResultWS, "", Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, oPedido, "", "", "", Nothing, "", "", "", Nothing, Nothing, False, Nothing, "", "", "", "", "", Nothing, Nothing, Nothing, Nothing)

        If eResultWS = Cylarel.Midetec.Aplicacion.Modulos.Enumeraciones.eErrores.enumOK Then
            'nos devuelve si es o no anulable
            bResult = oPedido.BORRABLE

        End If

        Return bResult


    End Function
#End Region


End Class
End Namespace
