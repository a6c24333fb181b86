' Asks for the proxy user name and password and makes them available to the rest of the
' application through the ModelLocator singleton. Window_Loaded and btnAceptar_Click build the
' client database path the same way. Each reaches ConfiguracionDAO only when that file exists.
' Loading fills the fields from stored values, and accepting writes them back only if chkGuardar
' is checked. Only btnAceptar_Click sets DialogResult to True.
Imports System.IO
Imports System.Configuration
Imports Cylarel.Midetec.Aplicacion.DAO
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports System.Windows
Imports System.Windows.Input

Namespace View.Comun
    ''' <summary>
    ''' Interaction logic for PopupProxy.xaml
    ''' </summary>
    Partial Public Class PopUpProxy
        Public Sub New()

            ' This call is required by the designer.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.

        End Sub

        Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs)
            ' The client database path is client code, then an environment suffix outside
            ' PRODUCCION, then NombreBD, under FolderAlroza. Example: "C1", "PRUEBAS", "datos.db"
            ' gives FolderAlroza\C1_PRUEBAS_datos.db.
            Dim nomFichDB As String = ModelLocator.GetInstance().Cliente.CLIENTE.Trim()
            Dim EntornoAppConfig As String = ConfigurationManager.AppSettings("EntornoAppConfig")

            ' The comparison is exact and case-sensitive, so a value such as "Produccion" still
            ' adds the suffix.
            If EntornoAppConfig <> "PRODUCCION" Then
                nomFichDB = nomFichDB + "_" + EntornoAppConfig
            End If

            nomFichDB = nomFichDB + "_" + ConfigurationManager.AppSettings("NombreBD")

            nomFichDB = Utilidades.FolderAlroza + "\" + nomFichDB

            ' Without the database file, nothing is read, the fields keep their design-time
            ' contents, and ModelLocator is left untouched.
            If File.Exists(nomFichDB) Then
                Me.txtPassword.Password = ConfiguracionDAO.getPwdProxy()
                Me.txtUsuario.Text = ConfiguracionDAO.getUsuarioProxy()

                ' The loaded credentials reach the shared model as soon as the window opens, so
                ' they are in place even if the user then cancels.
                ModelLocator.GetInstance.sPasswordProxy = Me.txtPassword.Password
                ModelLocator.GetInstance.sUsuarioProxy = Me.txtUsuario.Text
            End If


        End Sub
        Private Sub Grid_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
            DragMove()
        End Sub
        Private Sub btnClose_Click(sender As Object, e As RoutedEventArgs)
            ' Setting DialogResult closes a window shown with ShowDialog, returning False to the
            ' caller.
            DialogResult = False
        End Sub
        Private Sub btnAceptar_Click(sender As Object, e As RoutedEventArgs)

            ' This repeats the path rule of Window_Loaded, and the two must stay identical or
            ' credentials would be read from one file and saved to another.
            Dim nomFichDB As String = ModelLocator.GetInstance().Cliente.CLIENTE.Trim()
            Dim EntornoAppConfig As String = ConfigurationManager.AppSettings("EntornoAppConfig")

            If EntornoAppConfig <> "PRODUCCION" Then
                nomFichDB = nomFichDB + "_" + EntornoAppConfig
            End If

            nomFichDB = nomFichDB + "_" + ConfigurationManager.AppSettings("NombreBD").ToString

            nomFichDB = Utilidades.FolderAlroza + "\" + nomFichDB

            If File.Exists(nomFichDB) Then
                ' IsChecked is a nullable Boolean, so an indeterminate box behaves like an
                ' unchecked one here.
                If chkGuardar.IsChecked Then
                    ConfiguracionDAO.updateUsuarioProxy(txtUsuario.Text)
                    ConfiguracionDAO.updatePwdProxy(txtPassword.Password)

                End If
                ' The session values are updated even when nothing is saved, so an unchecked box
                ' still applies the credentials for this run.
                ModelLocator.GetInstance.sPasswordProxy = Me.txtPassword.Password
                ModelLocator.GetInstance.sUsuarioProxy = Me.txtUsuario.Text

                ModelLocator.GetInstance.bGuardarCredenciales = chkGuardar.IsChecked

            End If

            ' This is outside the file check, so Aceptar returns True even when no credentials
            ' were stored or copied.
            DialogResult = True

        End Sub
        Private Sub btnCancelar_Click(sender As Object, e As RoutedEventArgs)
            DialogResult = False
        End Sub
    End Class

End Namespace
