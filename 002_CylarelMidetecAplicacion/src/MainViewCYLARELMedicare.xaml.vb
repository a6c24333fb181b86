' Code-behind for the application's main window. The constructor gives the window and its child
' views (viewNuevoCaso, viewInicio, viewMisCasos and, when the OFT flag is set, viewDiagnostico)
' their own view model instances, registers their mediators and starts the STD workflow. On
' Loaded, the window may first show a modal email registration dialog, then loads the logo, then
' may switch to FFS. The title-bar handlers cover dragging, resizing, exit and logout, and the
' remaining handlers open popups or external pages.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Markup
Imports System.Threading
Imports System.Globalization
Imports System.IO
Imports ClassLibraryAlroza

''' <summary>
''' Lógica de interacción para MainView.xaml
''' </summary>
Partial Public Class MainViewCYLARELMediCare
    Inherits Window

    ''' <summary>
    ''' The only use of this timer in this class is the Stop call in subCargarOferta.
    ''' </summary>
    Public tTimer As New Timers.Timer

    ''' <summary>
    ''' Kept in a field so that closeVentanaConfigEmail, which the view model's RequestClose event
    ''' calls, can reach the dialog while ShowDialog is still blocking in MainView_Loaded.
    ''' </summary>
    Private ventanaConfigEmail As View.Comun.PopupRegistrarEmail

    ''' <summary>
    ''' Replaced on each suggestions click so that closeMailPopup always acts on the dialog that is
    ''' currently open.
    ''' </summary>
    Private popupMail As View.Comun.PopupMail

    Private Declare Function GetSystemWow64Directory Lib "kernel32.dll" _
    Alias "GetSystemWow64DirectoryA" _
    (ByVal lpBuffer As String, ByVal uSize As Integer) As Integer


    Public Sub New()

        InitializeComponent()

        ' DataContext is used late-bound, so setting view and calling RegisterMediator and
        ' ChangeWorkFlow are resolved at run time against ViewModelLorsaRexMainView.
        Me.DataContext = New ViewModel.ViewModelLorsaRexMainView
        Me.DataContext.view = Me

        ' WPF bindings format with en-US unless Language is set, so this makes dates and numbers
        ' follow the current culture.
        Me.Language = XmlLanguage.GetLanguage(CultureInfo.CurrentCulture.Name)

        Me.DataContext.RegisterMediator()

        ' A second, separate instance of the main view model, so viewNuevoCaso does not share
        ' state with the window's own context.
        Me.viewNuevoCaso.DataContext = New ViewModel.ViewModelLorsaRexMainView
        Me.viewNuevoCaso.DataContext.RegisterMediator()

        ' Each of the two case views gets its own ViewModelCasos, so changes in one do not appear
        ' in the other.
        Me.viewInicio.DataContext = New ViewModel.ViewModelCasos
        Me.viewMisCasos.DataContext = New ViewModel.ViewModelCasos

        ' Without this branch viewDiagnostico keeps the DataContext it inherits from its parent
        ' element.
        If Model.ModelLocator.GetInstance.bParamEsCylarelMediCareOFT Then
            Me.viewDiagnostico.DataContext = New ViewModel.ViewModelLorsaRexMainView
            Me.viewDiagnostico.DataContext.RegisterMediator()
        End If

        ' Every window starts in STD. Loaded switches it to FFS only when Mode is
        ' "ALROZAFFS".
        Me.DataContext.ChangeWorkFlow(ViewModel.WorkFlowLorsaRex.STD)
    End Sub

    Public Sub IniciaDespuesDeNew(Optional ByRef oHilo As Thread = Nothing)

    End Sub

    Private Sub subCargarOferta()

        tTimer.Stop()

    End Sub

    ''' <summary>
    ''' Setting DialogResult closes the modal dialog and returns control to the ShowDialog call in
    ''' MainView_Loaded.
    ''' </summary>
    Private Sub closeVentanaConfigEmail()

        ventanaConfigEmail.DialogResult = True
        ventanaConfigEmail = Nothing

    End Sub

    ''' <summary>
    ''' The email dialog is modal, so the logo load and any FFS switch wait until it closes.
    ''' </summary>
    Private Sub MainView_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded

        ' AndAlso means the contact email is only read for clients whose TIPO is "0".
        If Model.ModelLocator.GetInstance.Cliente.TIPO = "0" AndAlso String.IsNullOrEmpty(Model.ModelLocator.GetInstance.DatosConfig.DIRECCIONCONTACTO.E_MAIL) Then

            ventanaConfigEmail = New View.Comun.PopupRegistrarEmail()

            ventanaConfigEmail.Owner = Me

            Dim ventanaViewModel As New ViewModel.ViewModelPopupRegistrarEmail

            AddHandler ventanaViewModel.RequestClose, AddressOf closeVentanaConfigEmail

            ventanaConfigEmail.DataContext = ventanaViewModel

            ventanaConfigEmail.ShowDialog()

        End If

        ' If the custom logo cannot be loaded, for example because logoapp.png is missing from the
        ' folder, the embedded default is tried; a failure there is not caught.
        Try
            CargarLogo(False)

        Catch ex As Exception
            CargarLogo(True)
        End Try

        If Model.ModelLocator.GetInstance.Mode = "ALROZAFFS" Then
            Me.DataContext.ChangeWorkFlow(ViewModel.WorkFlowLorsaRex.FFS)
        End If

    End Sub

    ''' <summary>
    ''' With CargarLogoDefecto False, it picks the embedded LorsaRexBlanco image when either
    ''' CylarelMediCare flag is set, otherwise logoapp.png from the FolderAlroza folder. With True,
    ''' it always uses the embedded logoapp.png. The stream must be set between BeginInit and
    ''' EndInit.
    ''' </summary>
    Private Sub CargarLogo(ByVal CargarLogoDefecto As Boolean)

        Dim img As Windows.Media.Imaging.BitmapImage = New Windows.Media.Imaging.BitmapImage()

        Try
            img.BeginInit()

            If Not CargarLogoDefecto Then
                Try

                    If Model.ModelLocator.GetInstance.bParamEsCylarelMediCare = True Or Model.ModelLocator.GetInstance.bParamEsCylarelMediCareOFT = True Then

                        ' WPF stores compiled resources in the "<assembly>.g" resource set, keyed
                        ' by lowercase relative paths.
                        Dim mgr As New System.Resources.ResourceManager(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name + ".g", System.Reflection.Assembly.GetExecutingAssembly())
                        Dim resSet As System.Resources.ResourceSet = mgr.GetResourceSet(CultureInfo.CurrentCulture, True, True)
                        img.StreamSource = resSet.GetObject("resources/assets/LorsaRexBlanco.fw.png", True)

                    Else
                        ' The bytes are read into a MemoryStream, so the file is not held open by
                        ' the image.
                        img.StreamSource = New IO.MemoryStream(IO.File.ReadAllBytes(Modulos.Utilidades.FolderAlroza() & "\logoapp.png"))
                    End If

                Catch ex As Exception
                    Throw ex
                End Try

            Else

                Dim mgr As New System.Resources.ResourceManager(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name + ".g", System.Reflection.Assembly.GetExecutingAssembly())

                Dim resSet As System.Resources.ResourceSet = mgr.GetResourceSet(CultureInfo.CurrentCulture, True, True)
                img.StreamSource = resSet.GetObject("resources/assets/logoapp.png")

            End If

            img.EndInit()

            ' The helper chooses the Stretch mode from the bitmap and the control's size, each
            ' cast to Integer.
            imgLogo.Stretch = Modulos.Utilidades.AdaptacionTamanoImagen(img, CInt(imgLogo.Width), CInt(imgLogo.Height))
            imgLogo.Source = img

        Catch ex As Exception
            Throw ex

        Finally

            img = Nothing

        End Try

    End Sub

    Private Sub appBar_MouseLeftButtonDown(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        ' DragMove is limited to the Normal state, so a maximized window is not dragged.
        If Me.WindowState = Windows.WindowState.Normal Then Me.DragMove()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        ' The result is compared against MsgBoxResult, whose Yes value (6) equals
        ' MessageBoxResult.Yes.
        Dim bClose As MsgBoxResult = MessageBox.Show(Aplicacion.Resources.Strings.seguro_que_quiere_salir, Aplicacion.Resources.Strings.alroza, MessageBoxButton.YesNo, MessageBoxImage.Exclamation, MessageBoxResult.Yes, MessageBoxOptions.None)

        If bClose = MsgBoxResult.Yes Then
            Try
                ' A failure to delete old logs is only written to the event log, and exit
                ' continues.
                Modulos.Utilidades.borraLogsAntics()
            Catch ex As Exception
                Modulos.LogAlroza.EscribirEventLog("Error borrando ficheros log", "MainView.btnClose_Click")
            End Try

            ' Usage records are sent before Shutdown ends the application.
            Servicios.ServicioClientes.EnviarRegistroUsos()

            System.Windows.Application.Current.Shutdown()
        End If
    End Sub

    Private Sub btnMaximize_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        If Me.WindowState = Windows.WindowState.Normal Then
            Me.WindowState = Windows.WindowState.Maximized
        Else
            Me.WindowState = Windows.WindowState.Normal
        End If
    End Sub

    Private Sub btnMinimize_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Me.WindowState = Windows.WindowState.Minimized
    End Sub

    Private Sub OpenAlrozaDirect(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Process.Start(Aplicacion.Resources.Strings.url_alroza_direct)
    End Sub

    Private Sub btnLogOut_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim bClose As MsgBoxResult = MessageBox.Show(Aplicacion.Resources.Strings.seguro_que_quiere_desconectarse, Aplicacion.Resources.Strings.alroza, MessageBoxButton.YesNo, MessageBoxImage.Exclamation, MessageBoxResult.Yes, MessageBoxOptions.None)

        If bClose = MsgBoxResult.Yes Then

            'Llamada al cerrado de BBDD
            DAO.BaseDaoManager.closeInstance()
            Model.ModelLocator.GetInstance.tTimer.Enabled = False

            ' Login is shown before Me.Close, so another window is already open when this one
            ' closes.
            Dim myLogin As New Login
            myLogin.Show()

            Try
                Modulos.Utilidades.borraLogsAntics()
            Catch ex As Exception
                Modulos.LogAlroza.EscribirEventLog("Error borrando ficheros log", "MainView.btnLogOut_Click")
            End Try

            Servicios.ServicioClientes.EnviarRegistroUsos()

            Me.Close()
        End If
    End Sub

    Private Sub ViewInicio_IsVisibleChanged(sender As Object, e As DependencyPropertyChangedEventArgs)

    End Sub

    Private Sub ViewPedido_IsVisibleChanged(sender As Object, e As DependencyPropertyChangedEventArgs)

        ' When the order view becomes hidden, a non-editable order is replaced with a new one,
        ' while an editable order is kept for when the view returns.
        If e.NewValue = False Then

            If sender.DataContext.pedido.EDITABLE = False Then
                sender.DataContext.nuevoPedido()
            End If

        End If

    End Sub

    Private Sub btnSugerencias_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        popupMail = New View.Comun.PopupMail()
        popupMail.Title = Aplicacion.Resources.Strings.enviar_sugerencias

        Dim mailViewModel As New ViewModel.ViewModelPopupMail

        AddHandler mailViewModel.RequestClose, AddressOf closeMailPopup
        Dim myMail = New Model.MailVO()
        myMail.Tipo = 2
        mailViewModel.Mail = myMail

        popupMail.DataContext = mailViewModel

        ' The main window stays disabled while the modal mail popup is open and is re-enabled once
        ' ShowDialog returns.
        Me.IsEnabled = False
        popupMail.ShowDialog()
        Me.IsEnabled = True


    End Sub

    Private Sub closeMailPopup()
        popupMail.DialogResult = True
    End Sub

    Private Sub btnContacto_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ' A usage entry is recorded with both start and end times set to Now before the contact
        ' dialog opens.
        Modulos.Utilidades.GuardaRegistroUsos(Model.ModelLocator.GetInstance.Cliente.CLIENTE, "", "MAINVIEWCylarelMediCare", Now, Now, "Contacto Alroza", "MAINVIEWCylarelMediCare.xaml.vb", "", "", "", "", "", "", "", "", "")

        Dim c As New View.Comun.Contacto()
        ' The contact dialog shares this window's view model rather than getting its own.
        c.DataContext = Me.DataContext
        c.Owner = Me
        c.ShowDialog()
        c.Close()
        c = Nothing

    End Sub

    Private Sub btnTutoriales_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Process.Start(Aplicacion.Resources.Strings.url_tutoriales)
    End Sub

    Private Sub btnSimulador_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        ' Any exception from launching the simulator page is swallowed, so the click has no
        ' visible effect on failure.
        Try
            Process.Start("www.simulador.example")
        Catch ex As Exception

        End Try

    End Sub

    Private Sub AbrirZaldaNix()

    End Sub

    Private Sub abrirIndobisel()

    End Sub

End Class
