' Lets the user pick a remote tracer shape and an optional second frame for an order, showing the
' result in txtFormaElegida and txtMonturaSeleccionada. A shape comes from one of three sources: a
' modal list dialog, a file import through the first tracer agent, or the last reading of a chosen
' tracer. The file and last-reading paths also hand the readings to the DataContext's
' recuperarLecturas. Each of the three shape handlers ends by logging a usage entry whose token
' comes from the DataContext's dHoraRegistroEntradaPantallaRealizarPedido, with its own action
' code. The DataContext is used through late-bound calls, so its members are resolved at run time.
Imports System.Windows
Imports System.Windows.Controls
Imports Cylarel.Midetec.Aplicacion.DTO
Imports Cylarel.Midetec.Aplicacion.Componentes
Namespace View.Pedido.FormasEspesores.Formas
''' <summary>
''' Lógica de interacción para FormaRemotas.xaml
''' </summary>
Partial Public Class FormaRemotas
    Inherits UserControl
    ''' <summary>
    ''' Kept as a field so closeDialog can close the same dialog instance when its view model raises
    ''' RequestClose.
    ''' </summary>
    Private obtenerFormasView As ObtenerFormasRemotasView
    Private Sub ObtenerFormas(sender As Object, e As RoutedEventArgs)
        obtenerFormasView = New ObtenerFormasRemotasView()
        ' Taken before the modal dialog opens, so the logged interval includes the time the dialog
        ' stays open.
        Dim tiempoEntrada As DateTime = Now


        ' The order's view model (inherited DataContext) supplies the screen entry time used to
        ' build the usage-log token.
        Dim dc As Object = Me.DataContext


        Dim forma As String
        With obtenerFormasView
            .DataContext = New ViewModel.ViewModelFormasRemotas()
            .DataContext.view = obtenerFormasView
            ' The view model's Formas list is passed to LecturasAgenteTrazador and then assigned
            ' back through the property setter.
            Dim lecturas As List(Of ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador) = .DataContext.Formas
            Modulos.Utilidades.LecturasAgenteTrazador(lecturas)
            .DataContext.Formas = lecturas
            ' Subscribed before ShowDialog so the view model can close the modal window itself.
            AddHandler CType(.DataContext, ViewModel.ViewModelFormasRemotas).RequestClose, AddressOf closeDialog
            .Owner = Me.DataContext.ParentWindow
            .ShowDialog()
            ' When the dialog closes without a selection, the text box and the duplicate flags
            ' stay as they were.
            If (.DataContext.selectedForma IsNot Nothing) Then
                forma = .DataContext.selectedForma.JOB
                ' Concatenating with "" turns a Nothing JOB into "", so the comparison cannot
                ' fail; only a JOB of exactly "?" falls back to ID_JOB, for example JOB "?" with
                ' ID_JOB "123" shows "123".
                If ("" & forma = "?") Then
                    forma = .DataContext.selectedForma.ID_JOB
                End If
                Me.txtFormaElegida.Text = forma

                ' Clears the flag both on the order's view model and on the ModelLocator
                ' singleton, so the two copies stay in step once a shape is chosen.
                If (Me.DataContext.vienededuplicar = True) Then
                    Me.DataContext.vienededuplicar = False
                    Model.ModelLocator.GetInstance().VieneDeDuplicar = False
                End If
            End If
        End With

        ' Runs whether or not a shape was chosen; the INICIAR action code marks this path in the
        ' usage log.
        Modulos.Utilidades.GuardaRegistroUsos(Model.ModelLocator.GetInstance.AreaVenta.CLIENTESAP, _
                                                Modulos.Utilidades.TokenRegistro(CDate(dc.dHoraRegistroEntradaPantallaRealizarPedido)), _
                                                "REALIZAR PEDIDO", tiempoEntrada, Now, "FORMASYESPESORES.BISELADORREMOTO.INICIAR", _
                                                "FormaRemotas.xaml.vb", "", "", "", "", "", "", "", "", "")
    End Sub

    Private Sub ImportarFichero(sender As Object, e As RoutedEventArgs)
        ' Always uses the first tracer, unlike CargarUltimaLectura, which lets the user choose
        ' one.
        Dim trazador As INFO_AGENTESTRAZADOR = DAO.TrazadorDAO.getPrimerTrazador
        Dim lecturas As New List(Of ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador)
        Dim msgError As String = ""
        Dim tiempoEntrada As DateTime = Now
        Dim dc As Object = Me.DataContext
        ' Starts as enumERROR, so an empty tracer address shows the connection message and skips
        ' all result handling.
        Dim resultado As Cylarel.Midetec.Aplicacion.Modulos.Enumeraciones.eErrores = Modulos.Enumeraciones.eErrores.enumERROR
        If (Not String.IsNullOrEmpty(trazador.DIRECCION)) Then
            resultado = Servicios.ServicioAgenteTrazador.ImportarFormaDesdeFichero(trazador, lecturas, "", msgError)
        Else
            MsgBox(My.Resources.Strings.error_conexion_agente_trazador)
        End If
        If (resultado = Modulos.Enumeraciones.eErrores.enumOK) Then
            ' A non-empty msgError after the import takes priority over any readings, and nothing
            ' is loaded.
            If (Not String.IsNullOrEmpty(msgError)) Then
                MsgBox(msgError)
            Else
                ' An empty list only shows a notice, and txtFormaElegida keeps its previous value.
                If (lecturas.Count = 0) Then
                    MsgBox(My.Resources.Strings.aviso_lecturas_no_cargadas)
                Else
                    Dim forma As String = ""
                    forma = lecturas(0).JOB
                    If ("" & forma = "?") Then
                        forma = lecturas(0).ID_JOB
                    End If
                    ' Every reading goes to the view model, but only the first reading's
                    ' identifier is shown and reported.
                    Me.DataContext.recuperarLecturas(lecturas)
                    Me.txtFormaElegida.Text = forma
                    MsgBox(My.Resources.Strings.aviso_lectura_importada.Replace("{0}", forma))
                End If
            End If
        End If

        Modulos.Utilidades.GuardaRegistroUsos(Model.ModelLocator.GetInstance.AreaVenta.CLIENTESAP, _
                                               Modulos.Utilidades.TokenRegistro(CDate(dc.dHoraRegistroEntradaPantallaRealizarPedido)), _
                                               "REALIZAR PEDIDO", tiempoEntrada, Now, "FORMASYESPESORES.BISELADORREMOTO.IMPORTAR", _
                                               "FormaRemotas.xaml.vb", "", "", "", "", "", "", "", "", "")


    End Sub
    Private Sub CargarUltimaLectura(sender As Object, e As RoutedEventArgs)
        Dim trazador As INFO_AGENTESTRAZADOR = DAO.TrazadorDAO.getPrimerTrazador
        Dim lecturas As New List(Of ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador)
        Dim msgError As String = ""
        Dim tiempoEntrada As DateTime = Now
        Dim dc As Object = Me.DataContext

        'Elegir trazador de destino
        If (DAO.TrazadorDAO.getTrazadores.Count > 1) Then
            Dim ventana As View.Comun.PopupElegirTrazador = New View.Comun.PopupElegirTrazador
            ventana.Height = 190
            ventana.lista = DAO.TrazadorDAO.getTrazadores
            ' The popup is owned by the first visible window in the application's window
            ' collection.
            For Each v In Application.Current.Windows()
                If (v.isvisible) Then
                    ventana.Owner = v
                    Exit For
                End If
            Next
            ventana.ShowDialog()
            If (ventana.trazador IsNot Nothing) Then
                trazador = ventana.trazador
            End If
        End If

        Dim resultado As Cylarel.Midetec.Aplicacion.Modulos.Enumeraciones.eErrores = Modulos.Enumeraciones.eErrores.enumERROR
        If (Not String.IsNullOrEmpty(trazador.DIRECCION)) Then
            resultado = Servicios.ServicioAgenteTrazador.CargarUltimaLectura(trazador, lecturas)
        Else
            MsgBox(My.Resources.Strings.error_conexion_agente_trazador)
        End If
        If (resultado = Modulos.Enumeraciones.eErrores.enumOK) Then
            If (Not String.IsNullOrEmpty(msgError)) Then
                MsgBox(msgError)
            Else
                If (lecturas.Count = 0) Then
                    MsgBox(My.Resources.Strings.aviso_lecturas_no_cargadas)
                Else
                    Me.DataContext.recuperarLecturas(lecturas)
                    Dim forma As String = ""
                    forma = lecturas(0).JOB
                    If ("" & forma = "?") Then
                        forma = lecturas(0).ID_JOB
                    End If
                    Me.txtFormaElegida.Text = forma
                    Dim msg As String = ""
                    msg = My.Resources.Strings.aviso_lectura_cargada.Replace("{0}", forma)
                    Dim numTrazadores As Integer = 0
                    ' The tracer count is read again here; any exception is swallowed and the
                    ' message is shown without the tracer suffix.
                    Try
                        numTrazadores = DAO.TrazadorDAO.getTrazadores.Count
                        If (numTrazadores > 1) Then
                            ' For example, tracer "T2" at address "X" adds two carriage returns
                            ' and then " (TRAZADOR: T2, X)", with the label upper-cased from the
                            ' resource.
                            msg = msg & vbCr & vbCr & " (" & My.Resources.Strings.trazador.ToUpper & ": " & trazador.NOMBRE_TRAZADOR & ", " & trazador.DIRECCION & ")"
                        End If
                    Catch ex As Exception
                    End Try
                    MsgBox("" & msg)
                End If
            End If
        End If

        ' The ULTIMA action code marks this path; the entry is written even when the load failed.
        Modulos.Utilidades.GuardaRegistroUsos(Model.ModelLocator.GetInstance.AreaVenta.CLIENTESAP, _
                                               Modulos.Utilidades.TokenRegistro(CDate(dc.dHoraRegistroEntradaPantallaRealizarPedido)), _
                                               "REALIZAR PEDIDO", tiempoEntrada, Now, "FORMASYESPESORES.BISELADORREMOTO.ULTIMA", _
                                               "FormaRemotas.xaml.vb", "", "", "", "", "", "", "", "", "")

    End Sub
    ''' <summary>
    ''' Handler for the view model's RequestClose event, wired in ObtenerFormas.
    ''' </summary>
    Private Sub closeDialog(ByVal sender As Object, ByVal e As EventArgs)
        obtenerFormasView.Close()
    End Sub

    Private Sub CustomComboBox_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
    End Sub

    Public Sub New()
        ' Llamada necesaria para el diseñador.
        InitializeComponent()

    End Sub


    ''' <summary>
    ''' btnAnadirMontura: picks the frame that goes with the remote tracing (PopUpBRSegundaGafa);
    ''' on Continuar it becomes the order's MonturaAdicional.
    ''' </summary>
    Public Sub AbrirVentanaSegundaGafa()
        ' The popup shares this control's DataContext, so it works on the same order.
        Dim oPopUp As New PopUpBRSegundaGafa
        oPopUp.DataContext = Me.DataContext
        oPopUp.Owner = Window.GetWindow(Me)
        ' The order is changed only when the dialog returns True and a frame was actually chosen.
        If oPopUp.ShowDialog() = True AndAlso oPopUp.MonturaElegida IsNot Nothing Then
            With Me.DataContext.pedido.MonturaAdicional
                .MARCA = oPopUp.MonturaElegida.MARCA
                .MODELO = oPopUp.MonturaElegida.MODELO
                .CALIBRE = oPopUp.MonturaElegida.CALIBRE
                .COLOR_TXT = oPopUp.MonturaElegida.COLOR
                .PUENTE = oPopUp.MonturaElegida.PUENTE
                ' EAN11 is read from the popup's text box rather than from the chosen frame
                ' object.
                .EAN11 = oPopUp.txtSegundaGafaEAN11.Text
            End With
            txtMonturaSeleccionada.Text = oPopUp.MonturaElegida.MARCA & " " & oPopUp.MonturaElegida.MODELO
            ' Enabled as soon as a frame is assigned; the visibility handler applies the same rule
            ' when the control is shown or hidden.
            btnEstado.IsEnabled = True
        End If
    End Sub
    ''' <summary>
    ''' Button handler that delegates to the public overload, so the popup can also be opened from
    ''' code.
    ''' </summary>
    Private Sub AbrirVentanaSegundaGafa(sender As Object, e As RoutedEventArgs)
        AbrirVentanaSegundaGafa()
    End Sub

    Private Sub btnEstado_ToolTipOpening(sender As Object, e As System.Windows.Controls.ToolTipEventArgs)
    End Sub

    Private Sub FormaRemotas_GotFocus(sender As Object, e As System.Windows.RoutedEventArgs) Handles Me.GotFocus

    End Sub

    Private Sub FormaRemotas_GotKeyboardFocus(sender As Object, e As System.Windows.Input.KeyboardFocusChangedEventArgs) Handles Me.GotKeyboardFocus
    End Sub

    Private Sub FormaRemotas_IsVisibleChanged(sender As Object, e As System.Windows.DependencyPropertyChangedEventArgs) Handles Me.IsVisibleChanged
        ' Re-evaluated on every visibility change: btnEstado is enabled only when the second frame
        ' has a MODELO, so an empty MODELO disables it.
        btnEstado.IsEnabled = Me.DataContext.pedido.MonturaAdicional.MODELO <> ""
        'Actualizar el estado
    End Sub

    Private Sub FormaRemotas_Loaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded
    End Sub
End Class
End Namespace
