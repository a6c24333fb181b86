' Code-behind for a WPF dialog that sends an order held by its late-bound DataContext. Closing the
' dialog clears a set of order header fields and the shared PrimerPedidoParaPremio values on the
' ModelLocator singleton, then returns DialogResult False. Accepting logs the click and stops
' early if the order already carries a VBELN. Otherwise it may prefix the observations with a
' no-colour-guarantee note, then disables the validate button, stamps a start time and calls
' enviarPedido.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports Cylarel.AlroZa.WSForm
Imports System.Windows.Threading
Imports System.Windows.Media
Imports System.Windows.Input
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.Modulos
Namespace View.Pedido.EnviarPedido
Partial Public Class EnviarPedidoView
    Inherits Window
    Private bEsPrimeraVez As Boolean = True
    ''' <summary>
    ''' Set from outside the window; when True, accepting puts the colour-guarantee note at the
    ''' front of OBSERV.
    ''' </summary>
    Public bConformeNoGarantiaColor As Boolean = False
    Private Sub appBar_MouseLeftButtonDown(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        ' Drag window.
        Me.DragMove()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        ' Each change, promotion and points field is cleared in _OD and _OI pairs, so nothing from
        ' this attempt stays on the order.
        Me.DataContext.Pedido.CABIN.BONO_ORIG_OD = ""
        Me.DataContext.Pedido.CABIN.BONO_ORIG_OI = ""
        Me.DataContext.Pedido.CABIN.FLAG_CAMB_PROMO_OD = ""
        Me.DataContext.Pedido.CABIN.FLAG_CAMB_PROMO_OI = ""
        Me.DataContext.Pedido.CABIN.JER_EDI_CAMB_OD = ""
        Me.DataContext.Pedido.CABIN.JER_EDI_CAMB_OI = ""
        Me.DataContext.Pedido.CABIN.JER_EXT_CAMB_OD = ""

        Me.DataContext.Pedido.CABIN.JER_EXT_CAMB_OI = ""

        Me.DataContext.Pedido.CABIN.JER_INT_CAMB_OD = ""

        Me.DataContext.Pedido.CABIN.JER_INT_CAMB_OI = ""

        Me.DataContext.Pedido.CABIN.MVGR5_CAMB_OD = ""

        Me.DataContext.Pedido.CABIN.MVGR5_CAMB_OI = ""

        Me.DataContext.Pedido.CABIN.PNETO_CAMB_OD = ""

        Me.DataContext.Pedido.CABIN.PNETO_CAMB_OI = ""

        Me.DataContext.Pedido.CABIN.PROMO_CAMB_OD = ""

        Me.DataContext.Pedido.CABIN.PROMO_CAMB_OI = ""

        Me.DataContext.Pedido.CABIN.PUNTOS_MENOS_OD = ""

        Me.DataContext.Pedido.CABIN.PUNTOS_MENOS_OI = ""

        ' The lowercase member names still resolve because late binding in VB ignores case.
        Me.DataContext.pedido.cabin.observ = ""
        Me.DataContext.pedido.cabin.name = ""
        Me.DataContext.pedido.cabin.street = ""
        Me.DataContext.pedido.cabin.postl_code = ""
        Me.DataContext.pedido.cabin.city = ""
        Me.DataContext.pedido.cabin.telephone = ""
        Me.DataContext.pedido.cabin.country = ""
        Me.DataContext.pedido.cabin.kunwe = ""

        'Borramos toda esta info si cierran la ventana 
        ModelLocator.GetInstance().PrimerPedidoParaPremio_jerga_OD = ""
        ModelLocator.GetInstance().PrimerPedidoParaPremio_jerga_OI = ""
        ModelLocator.GetInstance().PrimerPedidoParaPremio_Fotocromico = ""
        ModelLocator.GetInstance().PrimerPedidoParaPremio_Coloracion = ""
        ModelLocator.GetInstance().PrimerPedidoParaPremio_Color = ""
        ModelLocator.GetInstance().PrimerPedidoParaPremio_Tono = ""

        e.Handled = True
        ' Setting DialogResult closes the window when it was opened with ShowDialog.
        Me.DialogResult = False
    End Sub

    Private Sub btnAceptar_Click()
        ' Any logging failure is swallowed so it cannot block sending.
        Try
            LogAlroza.EscribirEventLog("UID:", "EnviarPedidoView->btnAceptar_Click" & Me.GetHashCode())
        Catch ex As Exception

        End Try


        ' If cabout.vbeln holds any text, the method returns without sending, so the order is not
        ' sent a second time.
        If (Not String.IsNullOrEmpty(Me.DataContext.pedido.cabout.vbeln)) Then
            LogAlroza.EscribirEventLog("El pedido tiene VBELN", "EnviarPedidoView->btnAceptar_Click")
            Exit Sub
        End If

        If bConformeNoGarantiaColor = True Then
            ' Both forms of the note are removed before the prefix is added, so repeated accepts
            ' keep a single copy. For example, "SIN GARANTÍA DE COLOR urgente" becomes "()SIN
            ' GARANTÍA DE COLOR.  urgente".
            Me.DataContext.Pedido.CABIN.OBSERV = Me.DataContext.Pedido.CABIN.OBSERV.Replace("()SIN GARANTÍA DE COLOR. ", "").Replace("SIN GARANTÍA DE COLOR", "")
            Me.DataContext.Pedido.CABIN.OBSERV = "()SIN GARANTÍA DE COLOR. " & Me.DataContext.Pedido.CABIN.OBSERV
        End If

        DataContext.BotonValidarEnabled = False
        Midetec.Aplicacion.Modulos.LogAlroza.EscribirEventLog("Apretar botón aceptar en paso 1: Contador pulsaciones:" & ModelLocator.GetInstance().iContadorEnvios.ToString, "")
        ' The button stays disabled while enviarPedido runs. If that call throws, the line that
        ' re-enables it is not reached.
        BotonValidar.IsEnabled = False
        DataContext.dHoraInicioRegistro = Now
        DataContext.enviarPedido()
        BotonValidar.IsEnabled = True
    End Sub
    Public Sub New()
        InitializeComponent()
    End Sub
    Private Sub EnviarPedidoView_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
    End Sub

    Private Sub EnviarPedidoView_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
    End Sub
End Class
End Namespace
