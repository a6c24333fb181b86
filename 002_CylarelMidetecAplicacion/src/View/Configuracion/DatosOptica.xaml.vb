' Lets the user choose a logo image for the configuration data, previews it and saves it along
' with the rest of the configuration. On load, the logo name in txtLogoTipo is resolved against
' FolderAlroza() and shown. Browsing replaces both the preview and RutaFicheroImagen, the full
' source path. Accept copies that file into FolderAlroza() under its bare name, or falls back to
' an embedded default logo. It then stores the name in the database and runs the save service.
' MainForm is set on load and serves as the owner of the conditions dialog.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports System.Windows.Media.Imaging
Imports System.Windows.Media.Animation
Imports Microsoft.Win32

Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.Resources
Imports Cylarel.Midetec.Aplicacion.View.Comun
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza

Namespace View.Configuracion
''' <summary>
''' Lógica de interacción para DatosOptica.xaml
''' </summary>
Partial Public Class DatosOptica
    Inherits System.Windows.Controls.UserControl

    Private RutaFicheroImagen As String = ""
    Private NombreFichero As String = ""

    ''' <summary>
    ''' Placeholder window until Loaded replaces it with the top parent, so AbreCondiciones should
    ''' only run after the control has loaded.
    ''' </summary>
    Private MainForm As New System.Windows.Window

    Private Sub DatosOptica_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded

        Try

            IniciarDatosOptica()

            'VALOR PARA VENTANA OWNER
            MainForm = GetTopParent(Me, "MAINVIEW")

        Catch ex As Exception

            MsgBox(ex.ToString, MsgBoxStyle.Exclamation)

        End Try

    End Sub

    Private Sub IniciarDatosOptica()

        Dim imagen As New BitmapImage

        Try

            ' An empty logo name leaves the preview blank and RutaFicheroImagen empty.
            If String.IsNullOrEmpty(Me.txtLogoTipo.Text.Trim()) Then Exit Sub

            NombreFichero = FolderAlroza() & "\" & Me.txtLogoTipo.Text.Trim()

            CargarImagen(imagen, NombreFichero)

            ' When CargarImagen leaves imagen as Nothing, the name is cleared so a missing or
            ' unreadable file is not kept as the configured logo.
            If imagen Is Nothing Then

                Me.txtLogoTipo.Text = ""
                Me.imgPrevisualizacion.Source = Nothing

            Else

                'INDICAMOS EL FORMATO PARA MOSTRAR 
                'DE MOMENTO PARA ALROZA, PONEMOS JUST
                'PARA INDOSALUD, SERÁ DIFERENTE

                Me.imgPrevisualizacion.Stretch = AdaptacionTamanoImagen(imagen, Me.imgPrevisualizacion.Width, Me.imgPrevisualizacion.Height)

                Me.imgPrevisualizacion.Source = imagen

                RutaFicheroImagen = NombreFichero
                ' Mid is 1-based while LastIndexOf is 0-based, hence the +1 after Len. For
                ' example, "C:\Datos\logo.png" has its last backslash at index 8, so Mid starts at
                ' 10 and returns "logo.png".
                NombreFichero = Mid(NombreFichero, NombreFichero.LastIndexOf("\") + Len("\") + 1)

                Me.txtLogoTipo.Text = NombreFichero

            End If

        Catch ex As Exception
            LogAlroza.EscribirEventLog(ex.ToString, "IniciarDatosOptica")
            ' Rethrown after logging, so the Loaded handler shows it in a message box.
            Throw ex
        Finally
            ' Only the local reference is dropped; the preview's Source still holds the image.
            imagen = Nothing
        End Try

    End Sub

    Private Sub AbreCondiciones(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim OwnerForm As Object = Nothing

        Try
            Dim condiciones As String
            Dim condicionesmed As String

            Try
                ' Either MediCare flag selects the alternate conditions URL; otherwise the default
                ' one is used.
                If ModelLocator.GetInstance.bParamEsCylarelMediCareOFT Or ModelLocator.GetInstance.bParamEsCylarelMediCare Then
                    condicionesmed = Strings.url_condiciones_lorsarex_new
                    OwnerForm = New CondicionesView2(condicionesmed)
                Else
                    condiciones = Strings.url_condiciones_alroza_new
                    OwnerForm = New CondicionesView2(condiciones)
                End If

                ' OwnerForm is typed Object, so Owner and showdialog are resolved late-bound at
                ' run time; the dialog blocks until it is closed.
                OwnerForm.Owner = MainForm
                OwnerForm.showdialog()
            Catch ex As Exception

            End Try

        Finally
            OwnerForm = Nothing
        End Try

    End Sub

    Private Sub btnExplorar_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnExplorar.Click

        Try

            BuscarImagen(Me.txtLogoTipo.Text.Trim())

        Catch ex As Exception

            MsgBox(ex.ToString, MsgBoxStyle.Exclamation)

        End Try

    End Sub

    Private Sub BuscarImagen(ByVal NombreImagen As String)

        Dim openFileDlg As New OpenFileDialog()
        Dim imagen As New BitmapImage

        Try

            With openFileDlg

                ' With no current name, browsing starts in the user's documents folder; otherwise
                ' it starts in the logo folder.
                If NombreImagen = "" Then

                    .InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal).ToString.Trim

                Else

                    .InitialDirectory = FolderAlroza()

                End If


                .DefaultExt = "*.bmp;*.gif;*.jpg;*.jpeg;*.png;*.ico;*.emf;*.wmf"
                .Filter = "Image files|*.bmp;*.gif;*.jpg;*.jpeg;*.png;*.ico;*.emf;*.wmf|File bitmap (*.bmp)|*.bmp|File GIF (*.gif)|*.gif|File JPEG (*.jpg, *.jpeg)|*.jpg;*.jpeg|File PNG (*.png)|*.png|Icone (*.ico)|*.ico|Metafile (*.emf, *.wmf)|*.emf;*.wmf"
                .CheckPathExists = True
                .CheckFileExists = True

                ' ShowDialog returns a nullable Boolean, and cancelling gives False, which leaves
                ' the current preview and paths untouched.
                If .ShowDialog() = False Then Exit Sub

                CargarImagen(imagen, .FileName)

                If imagen Is Nothing Then Exit Sub

                'INDICAMOS EL FORMATO PARA MOSTRAR 
                'DE MOMENTO PARA ALROZA, PONEMOS JUST
                'PARA INDOSALUD, SERÁ DIFERENTE

                Me.imgPrevisualizacion.Stretch = AdaptacionTamanoImagen(imagen, Me.imgPrevisualizacion.Width, Me.imgPrevisualizacion.Height)

                Me.imgPrevisualizacion.Source = imagen

                RutaFicheroImagen = .FileName

                ' Same 1-based cut as on load. Only the bare name is kept, and it becomes the copy
                ' target inside FolderAlroza().
                NombreFichero = Mid(.FileName, .FileName.LastIndexOf("\") + Len("\") + 1)

                Me.txtLogoTipo.Text = NombreFichero

            End With

        Catch ex As Exception
            LogAlroza.EscribirEventLog(ex.ToString, "BuscarImagen")
            Throw ex
        End Try

    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnAceptar.Click

        Try

            GuardarDatosOptica()

        Catch ex As Exception

            MsgBox(ex.ToString, MsgBoxStyle.Exclamation)

        End Try

    End Sub

    Private Sub GuardarDatosOptica()

        Dim rc As Integer

        Try

            If Not String.IsNullOrEmpty(Me.txtLogoTipo.Text.Trim()) Then

                'SI LA RUTA ES DISTINTA AL FICHERO DESTINO CREADO EN LA CARPETA , HACEMOS UNA COPIA DE FICHEROS
                If Not (RutaFicheroImagen = FolderAlroza() & "\" & NombreFichero) Then

                    ' Overwrite is True, so a same-named logo already in the folder is replaced.
                    System.IO.File.Copy(RutaFicheroImagen, FolderAlroza() & "\" & NombreFichero, True)

                End If

            Else
                ' The {0} placeholder in the warning text becomes a blank line.
                MsgBox(Strings.datosoptica_aviso_logotipo.Replace("{0}", vbCrLf & vbCrLf), MsgBoxStyle.Information, Strings.alroza)
                Me.txtLogoTipo.Text = "logoapp.png"

                Dim assembly = System.Reflection.Assembly.GetExecutingAssembly
                ' WPF compiles XAML and resource files into the assembly's ".g" resource set; its
                ' keys are lowercase relative paths, as used below.
                Dim _resourceManager As New System.Resources.ResourceManager(assembly.GetName().Name & ".g", assembly)
                Dim _resourceSet As System.Resources.ResourceSet
                _resourceSet = _resourceManager.GetResourceSet(System.Globalization.CultureInfo.CurrentCulture, True, True)

                Dim imagen As New BitmapImage

                imagen.BeginInit()
                ' The resource stream must be assigned between BeginInit and EndInit for the image
                ' to decode it.
                imagen.StreamSource = _resourceSet.GetObject("resources/assets/logoapp.png")
                imagen.EndInit()

                Me.imgPrevisualizacion.Stretch = AdaptacionTamanoImagen(imagen, Me.imgPrevisualizacion.Width, Me.imgPrevisualizacion.Height)

                Me.imgPrevisualizacion.Source = imagen

                imagen = Nothing

            End If

            'GUARDAMOS EL TIPO

            'Actualizamos valores en la tabla INFO_ALROZA
            BBDD.Conectar()

            ' Try/Finally closes the connection even if the update throws.
            Try
                ' Only the file name is stored, not the path. Loading rebuilds the path from
                ' FolderAlroza().
                BBDD.Actualizar_INFO_ALROZA(Enumeraciones.eTipoActualizacionBD.etafUPDATELogo, Nothing, Me.txtLogoTipo.Text.Trim())
            Finally
                BBDD.Cerrar()
            End Try

            ' DataContext is late-bound, so Model and DatosConfig are resolved at run time; the
            ' contact e-mail is copied into NEW_MAIL before the save service runs.
            Me.DataContext.Model.DatosConfig.NEW_MAIL = Me.DataContext.Model.DatosConfig.DIRECCIONCONTACTO.E_MAIL

            ' rc is filled with the service result; the check below treats 0 as success and any
            ' other value as failure.
            AbrirVentanaEspera(eServicios.eConfiguracionGuardar, Strings.ventana_espera_guardar_datos_optica, rc, "", Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, Nothing, "", "", "", Nothing, "", "", "", Nothing, Nothing, False, Nothing, "", "", "", "", "", Nothing, Nothing, Nothing, Nothing)

            If rc <> 0 Then
                MsgBox(Strings.error_guardando_datos_optica, MsgBoxStyle.Exclamation, Strings.alroza)

            Else

                MsgBox(Strings.datosoptica_guardados_correctamente, MsgBoxStyle.Information, Strings.alroza)

            End If

        Catch ex As Exception
            LogAlroza.EscribirEventLog(ex.ToString, "GuardarDatosOptica")
            Throw ex
        End Try

    End Sub

    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        ' Añado chequeo de Indosalud u otro
        If ModelLocator.GetInstance.Mode <> "ALROZA" Then
            TV_QS.Visibility = Windows.Visibility.Hidden
        End If

    End Sub

    ' Abrimos web al pulsar.
    Private Sub Hyperlink_BRIDAVIA_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ' Process.Start opens the URL with the shell's default handler.
        System.Diagnostics.Process.Start(Strings.url_contacto_bridavia)
    End Sub

    ' Abrimos web o ejecutable al pulsar.
    Private Sub Hyperlink_TeamViewer_QS_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ' The target may be a web address or an executable path; the shell decides how to open it.
        System.Diagnostics.Process.Start(Strings.url_TeamViewerQS)
    End Sub


End Class
End Namespace
