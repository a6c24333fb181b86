Imports System.Data
Imports System.Data.OleDb
Imports System.IO.Compression
Imports System.ComponentModel
Imports Cylarel.Midetec.Aplicacion.ValriRia
Imports System.IO
Imports Cylarel.Midetec.Aplicacion.ViewModel
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Model
Imports Microsoft.Reporting.WinForms
Imports System.Drawing.Printing
Imports System.Security.Cryptography.Pkcs
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media.Imaging

Namespace View.LorsaRex
    Partial Public Class CASO_OFT
        Inherits UserControl
        ''' <summary>
        ''' Web service proxy. Both constructors point it at the URL in the "URLWebServiceBRIDAVIA"
        ''' app setting. It serves btnRecuperarValoracion_Click (RecuperaValoracion) and
        ''' btnRecuperaImagenes_Click (RecuperaCaso).
        ''' </summary>
        Private oWS As New ValriRia.Service1()
        ''' <summary>
        ''' Path of the .gz archive that btnCargarImagenes_Click builds in the all-users application
        ''' data folder. LimpiaCaso sets it back to an empty string.
        ''' </summary>
        Dim sRutaFicherosImagenes As String
        ''' <summary>
        ''' Manifest for the packed images, built as alternating lines: a byte count, then a
        ''' relative file path. comprimeixDirectory appends to it, it is passed to RecuperaCaso
        ''' together with the byte buffer, and DescomprimeixFitxers reads it as sEsquema to split
        ''' the single gzip stream back into files.
        ''' </summary>
        Dim sResumenFicheros As String = ""

        ''' <summary>
        ''' Brings the focused tab to the front. The sender gets Z-index 100, and every other
        ''' TabItem gets its TabIndex minus the sender's. Example: sender TabIndex 2, others 0, 1, 3
        ''' get -2, -1, 1. All of these stay below 100, and tabs after the focused one stack above
        ''' tabs before it. Parent, items and tabindex are late bound, so this only compiles with
        ''' Option Strict off.
        ''' </summary>
        Private Sub ElTabItemGotFocus(sender As Object, e As RoutedEventArgs)
            Panel.SetZIndex(sender, 100)
            Dim myTabControl = sender.parent
            For Each itemTab As Object In myTabControl.items
                If TypeOf itemTab Is TabItem Then
                    If itemTab.tabindex <> sender.tabindex Then
                        Panel.SetZIndex(itemTab, itemTab.tabindex - sender.tabindex)
                    End If
                End If
            Next
        End Sub

        Public Sub New()
            ' This call is required by the designer.

            InitializeComponent()

            ' When the client has EsVALTELOR = "S", the VALTELOR result and recommendation tabs
            ' replace the standard ones. The hidden standard recommendations tab gets DataContext
            ' Nothing, which detaches its bindings from the inherited view model. If no tab is
            ' selected yet, tab 1 is selected instead of tab 0.
            If ModelLocator.GetInstance().Cliente.EsVALTELOR = "S" Then
                If MainTab.SelectedIndex < 0 Then
                    MainTab.SelectedIndex = 1
                End If
                TabResultadosVALTELOR.Visibility = Windows.Visibility.Visible
                TabResultados.Visibility = Windows.Visibility.Collapsed
                TabRecomendacionesVALTELOR.Visibility = Windows.Visibility.Visible
                TabRecomendaciones.Visibility = Windows.Visibility.Collapsed
                TabRecomendaciones.DataContext = Nothing
            Else
                If MainTab.SelectedIndex < 0 Then
                    MainTab.SelectedIndex = 0
                End If
                TabResultadosVALTELOR.Visibility = Windows.Visibility.Collapsed
                TabResultados.Visibility = Windows.Visibility.Visible
                TabRecomendacionesVALTELOR.Visibility = Windows.Visibility.Collapsed
                TabRecomendaciones.Visibility = Windows.Visibility.Visible
                TabRecomendacionesVALTELOR.DataContext = Nothing
            End If

            ' The view model must be the DataContext before any later Me.DataContext access.
            ' Limpiar and the client code assignment below both go through it late bound.
            ' RegisterMediator is also called late bound, because DataContext is typed Object.
            Dim unViewModel As New ViewModelLorsaRexMainView
            Me.DataContext = unViewModel
            Me.DataContext.RegisterMediator()

            ' Identity fields are read-only, because BuscaDadesPacient fills them from
            ' PatientData.CSV. Comments and prior condition stay editable here.
            txtCodigoExpediente.IsEnabled = False
            txtEdad.IsEnabled = False
            txtComentarios.IsEnabled = True
            txtCondicionPrevia.IsEnabled = True
            txtCodigoPaciente.IsEnabled = False
            rbHombre.IsEnabled = False
            rbMujer.IsEnabled = False

            ' For this one client code, the unsigned-valuation and recover-valuation buttons are
            ' hidden rather than just disabled. CASO_OFT_Loaded only changes their IsEnabled.
            If Model.ModelLocator.GetInstance().Cliente.CLIENTESAP = "0000018116" Then
                btnValorarSinFirmar.Visibility = Windows.Visibility.Collapsed
                btnRecuperaValoracion.Visibility = Windows.Visibility.Collapsed
            End If

            ' Runs after the view model exists, since Limpiar resets the case and message texts
            ' through DataContext.
            Limpiar()
            oWS.Url = System.Configuration.ConfigurationManager.AppSettings("URLWebServiceBRIDAVIA")
            ' Assigned after Limpiar, so whatever the reset leaves in the client code is replaced
            ' by the logged-in client's code.
            Me.DataContext.miCaso.sCODIGO_CLIENTE = ModelLocator.GetInstance().Cliente.CLIENTESAP

            ' temp under FolderAlroza is the working area for the downloaded and unpacked case
            ' files. If creating it fails, the error is ignored so the view still opens, and later
            ' file steps report their own errors.
            Try
                If Not Directory.Exists(Utilidades.FolderAlroza() & "\temp") Then
                    Directory.CreateDirectory(Utilidades.FolderAlroza() & "\temp")
                End If
            Catch ex As Exception

            End Try


            ' The default practitioner name and registration number come from app settings.
            ' btnFirmar_Click writes the edited values back with GuardaValorEnConfig, so the last
            ' values typed are shown next time.
            Dim sNombreFacultativo As String = ""
            sNombreFacultativo = System.Configuration.ConfigurationManager.AppSettings("DoctorDefault")

            Dim sColegiado As String = ""
            sColegiado = System.Configuration.ConfigurationManager.AppSettings("ColegiadoDefault")
            txtNombreFaultativo.Text = sNombreFacultativo
            txtColegiado.Text = sColegiado

        End Sub
        ''' <summary>
        ''' Same setup as the parameterless constructor, with these differences. The VALTELOR tab
        ''' switch and the client-specific button hiding are not applied, and txtCondicionPrevia
        ''' starts disabled.
        ''' </summary>
        Public Sub New(oCaso As cls_ZES_FO_EXPED)
            ' This call is required by the designer.

            InitializeComponent()

            Dim unViewModel As New ViewModelLorsaRexMainView
            Me.DataContext = unViewModel
            Me.DataContext.RegisterMediator()

            txtCodigoExpediente.IsEnabled = False
            txtEdad.IsEnabled = False
            txtComentarios.IsEnabled = True
            txtCondicionPrevia.IsEnabled = False
            txtCodigoPaciente.IsEnabled = False
            rbHombre.IsEnabled = False
            rbMujer.IsEnabled = False

            Limpiar()
            oWS.Url = System.Configuration.ConfigurationManager.AppSettings("URLWebServiceBRIDAVIA")
            Me.DataContext.miCaso.sCODIGO_CLIENTE = ModelLocator.GetInstance().Cliente.CLIENTESAP

            Try
                If Not Directory.Exists(Utilidades.FolderAlroza() & "\temp") Then
                    Directory.CreateDirectory(Utilidades.FolderAlroza() & "\temp")
                End If
            Catch ex As Exception

            End Try


            Dim sNombreFacultativo As String = ""
            sNombreFacultativo = System.Configuration.ConfigurationManager.AppSettings("DoctorDefault")

            Dim sColegiado As String = ""
            sColegiado = System.Configuration.ConfigurationManager.AppSettings("ColegiadoDefault")
            txtNombreFaultativo.Text = sNombreFacultativo
            txtColegiado.Text = sColegiado

        End Sub

        ''' <summary>
        ''' Accept: checks the line limits first, then asks the view model to print or send in mode
        ''' "D". Any exception from the view model is shown in a message box.
        ''' </summary>
        Private Sub btnAceptar_Click(sender As Object, e As RoutedEventArgs)
            ' CompruebaTamanoCampos has already told the user which field is too long, so the
            ' handler just stops.
            If Not CompruebaTamanoCampos() Then
                Exit Sub
            End If

            Dim oCasoEnviar As New ValriRia.cls_ZES_FO_EXPED()

            Dim oCasoImprimir As New ValriRia.cls_ZES_FO_EXPED()
            oCasoImprimir.OPTICO = ModelLocator.GetInstance().Cliente.CLIENTESAP
            Dim PrintDialog1 As New System.Windows.Forms.PrintDialog
            Try
                ' The mode letter chooses the view model's action: btnValorar_Click passes "V" and
                ' btnRechazar_Click passes "R".
                Me.DataContext.ImprimirPedido("D")
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End Sub
        ''' <summary>
        ''' Checks five free-text boxes in a fixed order and reports only the first one over 5
        ''' lines. TextBox.LineCount counts wrapped visual lines, not just typed line breaks. It
        ''' returns -1 before layout, which passes the check.
        ''' </summary>
        Private Function CompruebaTamanoCampos() As Boolean
            Dim OK As Boolean = False
            If tbAlteraciones.txtOtrosHallazgosOD.LineCount > 5 Then
                MsgBox("Solo se permiten 5 líneas en Otras Alteraciones del OD")
            ElseIf tbAlteraciones.txtOtrosHallazgosOI.LineCount > 5 Then
                MsgBox("Solo se permiten 5 líneas en Otras Alteraciones del OI")
            ElseIf tbRecomendaciones.txtOtrasRecomendaciones.LineCount > 5 Then
                MsgBox("Solo se permiten 5 líneas en Otras Recomendaciones")
            ElseIf tbResultados.txtOtrosResultadosOD.LineCount > 5 Then
                MsgBox("Solo se permiten 5 líneas en Otros Resultados OD")
            ElseIf tbResultados.txtOtrosResultadosOI.LineCount > 5 Then
                MsgBox("Solo se permiten 5 líneas en Otros Resultados OI")
            Else
                OK = True
            End If

            Return OK
        End Function
        ''' <summary>
        ''' Same as Accept but in mode "V". It skips CompruebaTamanoCampos, and any exception from
        ''' the view model is dropped without a message.
        ''' </summary>
        Private Sub btnValorar_Click(sender As Object, e As RoutedEventArgs)
            Dim oCasoEnviar As New ValriRia.cls_ZES_FO_EXPED()

            Dim oCasoImprimir As New ValriRia.cls_ZES_FO_EXPED()
            oCasoImprimir.OPTICO = ModelLocator.GetInstance().Cliente.CLIENTESAP
            Dim PrintDialog1 As New System.Windows.Forms.PrintDialog
            Try
                Me.DataContext.ImprimirPedido("V")
            Catch ex As Exception

            End Try
        End Sub
        ''' <summary>
        ''' Downloads the stored valuation for the current case file, deserializes it into a
        ''' clsCASOMedCare, and makes it the view model's case. It then pushes its codes into the
        ''' radio buttons and re-ticks the image checkboxes that match the stored image names.
        ''' </summary>
        Private Sub btnRecuperarValoracion_Click(sender As Object, e As RoutedEventArgs)
            ' One-element array, so a non-null array is handed to the service call, which fills
            ' it.
            Dim datos(0) As clsFicheroFactura
            Dim sExpediente As String
            Dim miCaso As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsCASOMedCare
            Try
                sExpediente = Me.DataContext.miCaso.scodigo_Expediente
                oWS.RecuperaValoracion(ModelLocator.GetInstance().Cliente.CLIENTESAP, sExpediente, "122", "es-ES", datos)
                ' A payload counts only when there is at least one entry and its contenido has
                ' more than one element. An empty or one-element payload shows the "could not
                ' recover" message.
                If Not datos Is Nothing AndAlso datos.Count >= 1 AndAlso datos(0).contenido.Length > 1 Then
                    miCaso = New Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsCASOMedCare
                    Dim sMsg As String = ""
                    Utilidades.DesSerializaObjeto(datos(0).contenido, miCaso, sMsg)

                    ' DesSerializaObjeto reports problems through sMsg, not by throwing. A
                    ' non-empty message aborts before the current case is replaced.
                    If sMsg <> "" Then
                        MsgBox(sMsg)
                        Exit Sub
                    End If

                    Dim miCasoVacio As New Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsCASOMedCare()
                    ' Assigning Nothing first and then the recovered case makes each assignment
                    ' differ from the previous value, so the property setter sees two changes.
                    Me.DataContext.miCaso = Nothing
                    Me.DataContext.miCaso = miCaso
                    ' The radio buttons are set in code rather than through bindings, so the
                    ' recovered codes must be copied into them explicitly.
                    cargaControlesValoracion(miCaso)
                    ' ListaImagenes can hold Image thumbnails and other items that expose tag and
                    ' ischecked (accessed late bound). Image entries are skipped. Any other entry
                    ' is checked when its tag contains one of the stored image names.
                    For Each objImagen As Object In Me.DataContext.ListaImagenes
                        If TypeOf objImagen Is Image Then
                        Else
                            ' String.Contains("") is True for every tag, so an empty sImagen3 or
                            ' sImagen4 would check every box. Those two names only count when
                            ' non-empty; sImagen1 and sImagen2 are matched without that guard.
                            If objImagen.tag.contains(miCaso.sImagen1) Or objImagen.tag.contains(miCaso.sImagen2) Or (objImagen.tag.contains(miCaso.sImagen3) And Not String.IsNullOrEmpty(miCaso.sImagen3)) Or (objImagen.tag.contains(miCaso.sImagen4) And Not String.IsNullOrEmpty(miCaso.sImagen4)) Then
                                objImagen.ischecked = True
                            Else
                                objImagen.ischecked = False
                            End If
                        End If
                    Next
                Else
                    ' Shown when the service returned nothing usable. The message includes the
                    ' case file code so the user can tell which case failed.
                    MsgBox("No se ha podido recuperar ninguna valoración para el caso " & Me.DataContext.miCaso.scodigo_Expediente)
                End If
            Catch ex As Exception
                MsgBox("Error en la descarga de la valoración: " & ex.Message)
            End Try
        End Sub
        ''' <summary>
        ''' Maps each stored code onto one of three radio buttons: "S" selects the _0 button, "N"
        ''' the _1 button, "N/A" the _2 button. Any other value, including an empty string, leaves
        ''' that group as it was, so an earlier selection survives.
        ''' </summary>
        Private Sub cargaControlesValoracion(oCaso As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsCASOMedCare)
            If oCaso.sAlteracion1OD = "S" Then
                tbAlteraciones.rbAlteracion1_0_OD.IsChecked = True
            ElseIf oCaso.sAlteracion1OD = "N" Then
                tbAlteraciones.rbAlteracion1_1_OD.IsChecked = True
            ElseIf oCaso.sAlteracion1OD = "N/A" Then
                tbAlteraciones.rbAlteracion1_2_OD.IsChecked = True
            End If
            If oCaso.sAlteracion2OD = "S" Then
                tbAlteraciones.rbAlteracion2_0_OD.IsChecked = True
            ElseIf oCaso.sAlteracion2OD = "N" Then
                tbAlteraciones.rbAlteracion2_1_OD.IsChecked = True
            ElseIf oCaso.sAlteracion2OD = "N/A" Then
                tbAlteraciones.rbAlteracion2_2_OD.IsChecked = True
            End If
            If oCaso.sAlteracion3OD = "S" Then
                tbAlteraciones.rbAlteracion3_0_OD.IsChecked = True
            ElseIf oCaso.sAlteracion3OD = "N" Then
                tbAlteraciones.rbAlteracion3_1_OD.IsChecked = True
            ElseIf oCaso.sAlteracion3OD = "N/A" Then
                tbAlteraciones.rbAlteracion3_2_OD.IsChecked = True
            End If
            If oCaso.sAlteracion4OD = "S" Then
                tbAlteraciones.rbAlteracion4_0_OD.IsChecked = True
            ElseIf oCaso.sAlteracion4OD = "N" Then
                tbAlteraciones.rbAlteracion4_1_OD.IsChecked = True
            ElseIf oCaso.sAlteracion4OD = "N/A" Then
                tbAlteraciones.rbAlteracion4_2_OD.IsChecked = True
            End If

            ' Same S/N/N/A mapping for the four alteration groups of the OI eye.
            If oCaso.sAlteracion1OI = "S" Then
                tbAlteraciones.rbAlteracion1_0_OI.IsChecked = True
            ElseIf oCaso.sAlteracion1OI = "N" Then
                tbAlteraciones.rbAlteracion1_1_OI.IsChecked = True
            ElseIf oCaso.sAlteracion1OI = "N/A" Then
                tbAlteraciones.rbAlteracion1_2_OI.IsChecked = True
            End If
            If oCaso.sAlteracion2OI = "S" Then
                tbAlteraciones.rbAlteracion2_0_OI.IsChecked = True
            ElseIf oCaso.sAlteracion2OI = "N" Then
                tbAlteraciones.rbAlteracion2_1_OI.IsChecked = True
            ElseIf oCaso.sAlteracion2OI = "N/A" Then
                tbAlteraciones.rbAlteracion2_2_OI.IsChecked = True
            End If
            If oCaso.sAlteracion3OI = "S" Then
                tbAlteraciones.rbAlteracion3_0_OI.IsChecked = True
            ElseIf oCaso.sAlteracion3OI = "N" Then
                tbAlteraciones.rbAlteracion3_1_OI.IsChecked = True
            ElseIf oCaso.sAlteracion3OI = "N/A" Then
                tbAlteraciones.rbAlteracion3_2_OI.IsChecked = True
            End If
            If oCaso.sAlteracion4OI = "S" Then
                tbAlteraciones.rbAlteracion4_0_OI.IsChecked = True
            ElseIf oCaso.sAlteracion4OI = "N" Then
                tbAlteraciones.rbAlteracion4_1_OI.IsChecked = True
            ElseIf oCaso.sAlteracion4OI = "N/A" Then
                tbAlteraciones.rbAlteracion4_2_OI.IsChecked = True
            End If


            ' Results 1 to 6 for each eye use Select Case, with the same S/N/N/A to _0/_1/_2
            ' mapping as the alterations.
            Select Case oCaso.sResultado1OD
                Case "S"
                    tbResultados.rbResultado1_0_OD.IsChecked = True
                Case "N"
                    tbResultados.rbResultado1_1_OD.IsChecked = True
                Case "N/A"
                    tbResultados.rbResultado1_2_OD.IsChecked = True
            End Select
            Select Case oCaso.sResultado2OD
                Case "S"
                    tbResultados.rbResultado2_0_OD.IsChecked = True
                Case "N"
                    tbResultados.rbResultado2_1_OD.IsChecked = True
                Case "N/A"
                    tbResultados.rbResultado2_2_OD.IsChecked = True
            End Select
            Select Case oCaso.sResultado3OD
                Case "S"
                    tbResultados.rbResultado3_0_OD.IsChecked = True
                Case "N"
                    tbResultados.rbResultado3_1_OD.IsChecked = True
                Case "N/A"
                    tbResultados.rbResultado3_2_OD.IsChecked = True
            End Select
            Select Case oCaso.sResultado4OD
                Case "S"
                    tbResultados.rbResultado4_0_OD.IsChecked = True
                Case "N"
                    tbResultados.rbResultado4_1_OD.IsChecked = True
                Case "N/A"
                    tbResultados.rbResultado4_2_OD.IsChecked = True
            End Select
            Select Case oCaso.sResultado5OD
                Case "S"
                    tbResultados.rbResultado5_0_OD.IsChecked = True
                Case "N"
                    tbResultados.rbResultado5_1_OD.IsChecked = True
                Case "N/A"
                    tbResultados.rbResultado5_2_OD.IsChecked = True
            End Select
            Select Case oCaso.sResultado6OD
                Case "S"
                    tbResultados.rbResultado6_0_OD.IsChecked = True
                Case "N"
                    tbResultados.rbResultado6_1_OD.IsChecked = True
                Case "N/A"
                    tbResultados.rbResultado6_2_OD.IsChecked = True
            End Select

            Select Case oCaso.sResultado1OI
                Case "S"
                    tbResultados.rbResultado1_0_OI.IsChecked = True
                Case "N"
                    tbResultados.rbResultado1_1_OI.IsChecked = True
                Case "N/A"
                    tbResultados.rbResultado1_2_OI.IsChecked = True
            End Select
            Select Case oCaso.sResultado2OI
                Case "S"
                    tbResultados.rbResultado2_0_OI.IsChecked = True
                Case "N"
                    tbResultados.rbResultado2_1_OI.IsChecked = True
                Case "N/A"
                    tbResultados.rbResultado2_2_OI.IsChecked = True
            End Select
            Select Case oCaso.sResultado3OI
                Case "S"
                    tbResultados.rbResultado3_0_OI.IsChecked = True
                Case "N"
                    tbResultados.rbResultado3_1_OI.IsChecked = True
                Case "N/A"
                    tbResultados.rbResultado3_2_OI.IsChecked = True
            End Select
            Select Case oCaso.sResultado4OI
                Case "S"
                    tbResultados.rbResultado4_0_OI.IsChecked = True
                Case "N"
                    tbResultados.rbResultado4_1_OI.IsChecked = True
                Case "N/A"
                    tbResultados.rbResultado4_2_OI.IsChecked = True
            End Select
            Select Case oCaso.sResultado5OI
                Case "S"
                    tbResultados.rbResultado5_0_OI.IsChecked = True
                Case "N"
                    tbResultados.rbResultado5_1_OI.IsChecked = True
                Case "N/A"
                    tbResultados.rbResultado5_2_OI.IsChecked = True
            End Select
            Select Case oCaso.sResultado6OI
                Case "S"
                    tbResultados.rbResultado6_0_OI.IsChecked = True
                Case "N"
                    tbResultados.rbResultado6_1_OI.IsChecked = True
                Case "N/A"
                    tbResultados.rbResultado6_2_OI.IsChecked = True
            End Select
            ' Results 20 to 24 go to the VALTELOR results tab. They are filled whichever tab set
            ' the constructor made visible.
            Select Case oCaso.sResultado_20_OD
                Case "S"
                    tbResultadosVALTELOR.rbResultado_20_0_OD.IsChecked = True
                Case "N"
                    tbResultadosVALTELOR.rbResultado_20_1_OD.IsChecked = True
                Case "N/A"
                    tbResultadosVALTELOR.rbResultado_20_2_OD.IsChecked = True
            End Select
            Select Case oCaso.sResultado_21_OD
                Case "S"
                    tbResultadosVALTELOR.rbResultado_21_0_OD.IsChecked = True
                Case "N"
                    tbResultadosVALTELOR.rbResultado_21_1_OD.IsChecked = True
                Case "N/A"
                    tbResultadosVALTELOR.rbResultado_21_2_OD.IsChecked = True
            End Select
            Select Case oCaso.sResultado_22_OD
                Case "S"
                    tbResultadosVALTELOR.rbResultado_22_0_OD.IsChecked = True
                Case "N"
                    tbResultadosVALTELOR.rbResultado_22_1_OD.IsChecked = True
                Case "N/A"
                    tbResultadosVALTELOR.rbResultado_22_2_OD.IsChecked = True
            End Select
            Select Case oCaso.sResultado_23_OD
                Case "S"
                    tbResultadosVALTELOR.rbResultado_23_0_OD.IsChecked = True
                Case "N"
                    tbResultadosVALTELOR.rbResultado_23_1_OD.IsChecked = True
                Case "N/A"
                    tbResultadosVALTELOR.rbResultado_23_2_OD.IsChecked = True
            End Select
            Select Case oCaso.sResultado_24_OD
                Case "S"
                    tbResultadosVALTELOR.rbResultado_24_0_OD.IsChecked = True
                Case "N"
                    tbResultadosVALTELOR.rbResultado_24_1_OD.IsChecked = True
                Case "N/A"
                    tbResultadosVALTELOR.rbResultado_24_2_OD.IsChecked = True
            End Select

            Select Case oCaso.sResultado_20_OI
                Case "S"
                    tbResultadosVALTELOR.rbResultado_20_0_OI.IsChecked = True
                Case "N"
                    tbResultadosVALTELOR.rbResultado_20_1_OI.IsChecked = True
                Case "N/A"
                    tbResultadosVALTELOR.rbResultado_20_2_OI.IsChecked = True
            End Select
            Select Case oCaso.sResultado_21_OI
                Case "S"
                    tbResultadosVALTELOR.rbResultado_21_0_OI.IsChecked = True
                Case "N"
                    tbResultadosVALTELOR.rbResultado_21_1_OI.IsChecked = True
                Case "N/A"
                    tbResultadosVALTELOR.rbResultado_21_2_OI.IsChecked = True
            End Select
            Select Case oCaso.sResultado_22_OI
                Case "S"
                    tbResultadosVALTELOR.rbResultado_22_0_OI.IsChecked = True
                Case "N"
                    tbResultadosVALTELOR.rbResultado_22_1_OI.IsChecked = True
                Case "N/A"
                    tbResultadosVALTELOR.rbResultado_22_2_OI.IsChecked = True
            End Select
            Select Case oCaso.sResultado_23_OI
                Case "S"
                    tbResultadosVALTELOR.rbResultado_23_0_OI.IsChecked = True
                Case "N"
                    tbResultadosVALTELOR.rbResultado_23_1_OI.IsChecked = True
                Case "N/A"
                    tbResultadosVALTELOR.rbResultado_23_2_OI.IsChecked = True
            End Select
            Select Case oCaso.sResultado_24_OI
                Case "S"
                    tbResultadosVALTELOR.rbResultado_24_0_OI.IsChecked = True
                Case "N"
                    tbResultadosVALTELOR.rbResultado_24_1_OI.IsChecked = True
                Case "N/A"
                    tbResultadosVALTELOR.rbResultado_24_2_OI.IsChecked = True
            End Select

            ' Recommendations have only two buttons, "S" to _0 and "N" to _1. Any other code,
            ' "N/A" included, leaves the group unchanged.
            Select Case oCaso.sRecomendacion1
                Case "S"
                    tbRecomendaciones.rbRecomendacion1_0.IsChecked = True
                Case "N"
                    tbRecomendaciones.rbRecomendacion1_1.IsChecked = True
            End Select
            Select Case oCaso.sRecomendacion2
                Case "S"
                    tbRecomendaciones.rbRecomendacion2_0.IsChecked = True
                Case "N"
                    tbRecomendaciones.rbRecomendacion2_1.IsChecked = True
            End Select
            Select Case oCaso.sRecomendacion3
                Case "S"
                    tbRecomendaciones.rbRecomendacion3_0.IsChecked = True
                Case "N"
                    tbRecomendaciones.rbRecomendacion3_1.IsChecked = True
            End Select
            Select Case oCaso.sRecomendacion4
                Case "S"
                    tbRecomendaciones.rbRecomendacion4_0.IsChecked = True
                Case "N"
                    tbRecomendaciones.rbRecomendacion4_1.IsChecked = True
            End Select
        End Sub
        ''' <summary>
        ''' Copies the unpacked folder of the current case to a folder the user picks, naming the
        ''' copy after sReferenciaOFT. New folders cannot be made in the dialog, so the target must
        ''' already exist. A wait window runs on its own thread during the copy.
        ''' </summary>
        Private Sub btnCopiar_Click(sender As Object, e As RoutedEventArgs)
            Dim FolderDialog As New System.Windows.Forms.FolderBrowserDialog
            FolderDialog.ShowNewFolderButton = False
            Dim dlgResult As System.Windows.Forms.DialogResult = FolderDialog.ShowDialog()
            sResumenFicheros = ""
            ' Both OK and Yes count as acceptance here, unlike btnCargarImagenes_Click, which only
            ' accepts OK.
            If dlgResult = Windows.Forms.DialogResult.OK Or dlgResult = Windows.Forms.DialogResult.Yes Then
                Dim sSourcePath As String = FolderDialog.SelectedPath
                Dim sDestinationPath As String = FileIO.SpecialDirectories.AllUsersApplicationData
                ' ShowDialog blocks its thread, so the wait window gets a thread of its own. WPF
                ' windows need an STA thread. IsBackground keeps that thread from holding the
                ' process open.
                Dim ThreadVentanaEspera As New System.Threading.Thread(AddressOf CreaVentanaEspera)
                Try
                    With ThreadVentanaEspera
                        .SetApartmentState(System.Threading.ApartmentState.STA)
                        .IsBackground = True
                        .Start()
                    End With

                Catch ex As Exception
                    LogAlroza.EscribirEventLog("Error al abrir ventanaEspera_2", "Login")
                End Try

                Dim HayError As Boolean = False
                Dim sMensaje As String = ""
                Dim bCopiado As Boolean = False
                Try

                    ' The application data path set above is replaced by the folder the user
                    ' chose.
                    sDestinationPath = FolderDialog.SelectedPath
                    ' Every folder unpacked by btnRecuperaImagenes_Click is compared by exact,
                    ' case-sensitive string equality with the path built from sRutaFicheroCaso.
                    ' Example: sRutaFicheroCaso "ABC" matches only
                    ' ...\temp\FicheroNavisDesComprimit\ABC.
                    Dim dirs_bak As String() = Directory.GetDirectories(FolderAlroza() & "\temp\FicheroNavisDesComprimit")

                    For i As Integer = 0 To dirs_bak.Length - 1
                        Try
                            If dirs_bak(i).ToString = FolderAlroza() & "\temp\FicheroNavisDesComprimit\" & Me.DataContext.miCaso.sRutaFicheroCaso Then
                                ' The copy source is the first subfolder of the case folder, where
                                ' DescomprimeixFitxers put the archive's top-level folder. If the
                                ' case folder has no subfolder, the index fails and the error is
                                ' collected by the inner Catch.
                                Dim CarpetaACopiar As String() = Directory.GetDirectories(FolderAlroza() & "\temp\FicheroNavisDesComprimit\" & Me.DataContext.miCaso.sRutaFicheroCaso)
                                ' DirectoryCopy never overwrites. A file already present under the
                                ' target name throws and is reported, leaving a partial copy.
                                DirectoryCopy(CarpetaACopiar(0), sDestinationPath & "\" & Me.DataContext.miCaso.sReferenciaOFT, True)
                                bCopiado = True
                                ' The wait window is stopped before the message box, so the
                                ' message is not hidden behind it.
                                ThreadVentanaEspera.Abort()
                                MsgBox("Se ha copiado la carpeta")
                            End If
                        Catch Err As Exception
                            HayError = True
                            sMensaje = sMensaje & Err.Message
                            Try
                                ThreadVentanaEspera.Abort()
                                Exit For
                            Catch errT As Exception
                            End Try
                        End Try
                    Next
                Catch ExInd As Exception
                    HayError = True
                    sMensaje = sMensaje & ExInd.Message
                End Try

                ' If nothing was copied, the wait window is still running and has to be stopped
                ' here.
                If Not bCopiado Then
                    Try
                        ThreadVentanaEspera.Abort()
                    Catch errT As Exception
                    End Try
                End If

                ' Collected error text takes priority. The "not found" message appears only when
                ' there was no error and no matching folder.
                If HayError Then
                    MsgBox(sMensaje)
                ElseIf Not bCopiado Then
                    MsgBox("No se ha encontrado la carpeta a copiar")
                End If
            End If
        End Sub

        ''' <summary>
        ''' Recursive copy. It creates the destination if missing, copies the files at this level
        ''' without overwriting, and then, when copySubDirs is True, repeats for each subfolder
        ''' under the same name in the destination. The first existing target file throws and stops
        ''' the copy.
        ''' </summary>
        Private Shared Sub DirectoryCopy(ByVal sourceDirName As String, ByVal destDirName As String, ByVal copySubDirs As Boolean)
            Dim dir As DirectoryInfo = New DirectoryInfo(sourceDirName)
            Dim dirs As DirectoryInfo() = dir.GetDirectories()

            If Not dir.Exists Then
                Throw New Exception("Source directory does not exist or could not be found: " + sourceDirName)
            End If

            If Not Directory.Exists(destDirName) Then
                Directory.CreateDirectory(destDirName)
            End If

            Dim files As FileInfo() = dir.GetFiles()

            For Each file As FileInfo In files
                Dim temppath As String = Path.Combine(destDirName, file.Name)
                file.CopyTo(temppath, False)
            Next

            If copySubDirs Then
                For Each subdir As DirectoryInfo In dirs
                    Dim temppath As String = Path.Combine(destDirName, subdir.Name)
                    DirectoryCopy(subdir.FullName, temppath, copySubDirs)
                Next
            End If
        End Sub
        ''' <summary>
        ''' Body of the wait-window thread. A new thread does not inherit the UI thread's culture,
        ''' so both cultures are copied from ModelLocator before the resource text is read. Any
        ''' failure to show the dialog is swallowed, so the thread just ends.
        ''' </summary>
        Private Sub CreaVentanaEspera()
            System.Threading.Thread.CurrentThread.CurrentCulture = ModelLocator.GetInstance.ci
            System.Threading.Thread.CurrentThread.CurrentUICulture = ModelLocator.GetInstance.ci

            Try
                Dim sTextoEspera As String = Aplicacion.Resources.Strings.aviso_espera
                Dim VentanaEspera As Midetec.Aplicacion.View.ProgressBar.ProgressDialogEspera = New Midetec.Aplicacion.View.ProgressBar.ProgressDialogEspera(80, sTextoEspera.ToUpper)
                Try
                    VentanaEspera.ShowDialog()
                Catch ex As InvalidOperationException
                End Try
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Lets the user pick a certificate and builds a plain-text retinography report from the
        ''' current results. It signs the text with a detached CMS signature, appends the signature
        ''' in Base64, and writes the whole file as UTF-8. The practitioner defaults are saved
        ''' whether or not signing worked.
        ''' </summary>
        Private Sub btnFirmar_Click()
            Dim oLista As New ListaCertificados
            ' The certificate list shares this view's DataContext. After it closes, unCertificado
            ' is Nothing when the user chose none.
            oLista.DataContext = Me.DataContext
            oLista.WindowStartupLocation = WindowStartupLocation.CenterOwner
            oLista.ShowDialog()

            Dim uncertificado As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsCertificado = oLista.unCertificado

            If uncertificado Is Nothing Then
                MsgBox("No se ha seleccionado ningún certificado")
                Exit Sub
            End If

            Dim oCert As X509Certificate2 = uncertificado.Certificado

            Dim sFicheroTextoFirmado As String = ""
            ' One report file per case file code, in a fixed folder. A later signing of the same
            ' case replaces the earlier file.
            sFicheroTextoFirmado = "d:\temp\" &
                                 Me.DataContext.micaso.sCODIGO_EXPEDIENTE & ".txt"

            ' Each finding line is the label followed by SI, NO or N/A from results 1 to 4 of that
            ' eye. If no button in a group is checked, nothing and no line break follow the label,
            ' so the next label runs on the same line.
            Dim oInf As New StringBuilder()
            oInf.Append("INFORME RETINOGRAFIA" & vbNewLine)
            oInf.Append("Nº Historia clínica: " & Me.DataContext.micaso.sCODIGO_EXPEDIENTE)
            oInf.Append("       Fecha: " & Format(Now, "dd/MM/yyyy") & vbNewLine & vbNewLine)
            oInf.Append("OD: " & vbNewLine)
            oInf.Append("Presenta signos retinográficos de retinopatía diabética: ")
            If tbResultados.rbResultado1_0_OD.IsChecked Then
                oInf.Append("SI" & vbNewLine)
            ElseIf tbResultados.rbResultado1_1_OD.IsChecked Then
                oInf.Append("NO" & vbNewLine)
            ElseIf tbResultados.rbResultado1_2_OD.IsChecked Then
                oInf.Append("N/A" & vbNewLine)
            End If
            oInf.Append("Presenta signos retinográficos de retinopatía hipertensiva: ")
            If tbResultados.rbResultado2_0_OD.IsChecked Then
                oInf.Append("SI" & vbNewLine)
            ElseIf tbResultados.rbResultado2_1_OD.IsChecked Then
                oInf.Append("NO" & vbNewLine)
            ElseIf tbResultados.rbResultado2_2_OD.IsChecked Then
                oInf.Append("N/A" & vbNewLine)
            End If
            oInf.Append("Presenta signos retinográficos de degeneración Macular Asociada a la edad: ")
            If tbResultados.rbResultado3_0_OD.IsChecked Then
                oInf.Append("SI" & vbNewLine)
            ElseIf tbResultados.rbResultado3_1_OD.IsChecked Then
                oInf.Append("NO" & vbNewLine)
            ElseIf tbResultados.rbResultado3_2_OD.IsChecked Then
                oInf.Append("N/A" & vbNewLine)
            End If
            oInf.Append("Exploración dentro de la normalidad: ")
            If tbResultados.rbResultado4_0_OD.IsChecked Then
                oInf.Append("SI" & vbNewLine)
            ElseIf tbResultados.rbResultado4_1_OD.IsChecked Then
                oInf.Append("NO" & vbNewLine)
            ElseIf tbResultados.rbResultado4_2_OD.IsChecked Then
                oInf.Append("N/A" & vbNewLine)
            End If
            oInf.Append(vbNewLine)

            ' Other findings come from the alterations tab text boxes, not from the results tab.
            oInf.Append("Otros hallazgos: ")
            oInf.Append(tbAlteraciones.txtOtrosHallazgosOD.Text & vbNewLine)

            oInf.Append(vbNewLine)

            oInf.Append("OI: " & vbNewLine)
            oInf.Append("Presenta signos retinográficos de retinopatía diabética: ")
            If tbResultados.rbResultado1_0_OI.IsChecked Then
                oInf.Append("SI" & vbNewLine)
            ElseIf tbResultados.rbResultado1_1_OI.IsChecked Then
                oInf.Append("NO" & vbNewLine)
            ElseIf tbResultados.rbResultado1_2_OI.IsChecked Then
                oInf.Append("N/A" & vbNewLine)
            End If
            oInf.Append("Presenta signos retinográficos de retinopatía hipertensiva: ")
            If tbResultados.rbResultado2_0_OI.IsChecked Then
                oInf.Append("SI" & vbNewLine)
            ElseIf tbResultados.rbResultado2_1_OI.IsChecked Then
                oInf.Append("NO" & vbNewLine)
            ElseIf tbResultados.rbResultado2_2_OI.IsChecked Then
                oInf.Append("N/A" & vbNewLine)
            End If
            oInf.Append("Presenta signos retinográficos de degeneración Macular Asociada a la edad: ")
            If tbResultados.rbResultado3_0_OI.IsChecked Then
                oInf.Append("SI" & vbNewLine)
            ElseIf tbResultados.rbResultado3_1_OI.IsChecked Then
                oInf.Append("NO" & vbNewLine)
            ElseIf tbResultados.rbResultado3_2_OI.IsChecked Then
                oInf.Append("N/A" & vbNewLine)
            End If
            oInf.Append("Exploración dentro de la normalidad: ")
            If tbResultados.rbResultado4_0_OI.IsChecked Then
                oInf.Append("SI" & vbNewLine)
            ElseIf tbResultados.rbResultado4_1_OI.IsChecked Then
                oInf.Append("NO" & vbNewLine)
            ElseIf tbResultados.rbResultado4_2_OI.IsChecked Then
                oInf.Append("N/A" & vbNewLine)
            End If
            oInf.Append(vbNewLine)

            oInf.Append("Otros hallazgos: ")
            oInf.Append(tbAlteraciones.txtOtrosHallazgosOI.Text & vbNewLine)

            oInf.Append(vbNewLine)

            oInf.Append("Recomendaciones: ")
            ' Recommendations are taken from the view model's case text, not from the
            ' recommendation radio buttons.
            oInf.Append(Me.DataContext.miCaso.sRecomendaciones & vbNewLine)

            oInf.Append(vbNewLine)

            oInf.Append("Nombre Facultativo: ")
            oInf.Append(Me.DataContext.micaso.sNombreFacultativo & vbNewLine)
            oInf.Append("Colegiado: ")
            oInf.Append(Me.DataContext.micaso.sNumeroColegiado & vbNewLine)
            oInf.Append(vbNewLine)

            oInf.Append("FIN INFORME RETINOGRAFIA" & vbNewLine)

            Dim bytFirma() As Byte
            Dim bFirmado As Boolean = False

            Try
                ' The signature covers the report exactly as built so far, ending with the line
                ' break after the closing line. To verify, take the file text up to that point,
                ' drop the byte order mark that File.WriteAllText adds for Encoding.UTF8, and
                ' encode it as UTF-8.
                bytFirma = SoloLaFirmaDelTexto(oInf.ToString, oCert)

                oInf.Append(vbNewLine)
                oInf.Append("Firma (BASE64) con certificado " & oCert.Subject & " : " & vbNewLine)
                oInf.Append(Convert.ToBase64String(bytFirma) & vbNewLine)

                ' Written only if signing succeeded. Any error here, such as a certificate without
                ' a usable private key or a missing folder, skips the file and shows the message.
                File.WriteAllText(sFicheroTextoFirmado, oInf.ToString, System.Text.Encoding.UTF8)
                bFirmado = True

            Catch ex As Exception
                MsgBox("Error al firmar el informe: " & ex.Message)
            End Try

            ' Runs even after a signing error, so the practitioner name and number typed are kept
            ' for next time.
            GuardaValorEnConfig("DoctorDefault", txtNombreFaultativo.Text)
            GuardaValorEnConfig("ColegiadoDefault", txtColegiado.Text)

            If bFirmado Then
                MsgBox("FIRMADO")
            End If

        End Sub

        ''' <summary>
        ''' Produces an attached CMS signature, with the text embedded in the encoded message. The
        ''' text is encoded as ASCII, which turns each non-ASCII character, such as ñ or accented
        ''' letters, into '?' before signing. SoloLaFirmaDelTexto uses UTF-8 instead.
        ''' </summary>
        Public Function FirmaTexto(ByVal sTextoAFirmar As String, ByVal objCert As Security.Cryptography.X509Certificates.X509Certificate2) As Byte()
            Dim sError As String = ""

            'Convierte el texto a bytes para firmarlo
            Dim bytDatos() As Byte
            Dim oContent As New ContentInfo(System.Text.Encoding.ASCII.GetBytes(sTextoAFirmar))
            Dim oSignedCms As New SignedCms(oContent)
            Dim oCmsSigner As New CmsSigner(objCert)
            oSignedCms.ComputeSignature(oCmsSigner)
            bytDatos = oSignedCms.Encode()

            ' The encoded message is decoded and checked before it is returned. The check's
            ' outcome does not change the return value.
            Call VerificaDocumentoFirmado(bytDatos)

            Return bytDatos

        End Function

        ''' <summary>
        ''' Detached CMS signature: with True, the encoded result carries the signature and signer
        ''' data but not the text. Whoever checks it must supply the same UTF-8 bytes.
        ''' btnFirmar_Click uses this form, so the readable report and the signature stay separate.
        ''' </summary>
        Public Function SoloLaFirmaDelTexto(ByVal sTextoAFirmar As String, ByVal objCert As Security.Cryptography.X509Certificates.X509Certificate2) As Byte()
            Dim sError As String = ""

            'Convierte el texto a bytes para firmarlo
            Dim bytFirma() As Byte
            Dim oContent As New ContentInfo(System.Text.Encoding.UTF8.GetBytes(sTextoAFirmar))
            Dim oSignedCms As New SignedCms(oContent, True)
            Dim oCmsSigner As New CmsSigner(objCert)
            oSignedCms.ComputeSignature(oCmsSigner)
            bytFirma = oSignedCms.Encode()

            ' The verification uses the very bytes that were signed. Its outcome is not passed
            ' back, so the caller gets the signature either way.
            Call VerificaFirma(System.Text.Encoding.UTF8.GetBytes(sTextoAFirmar), bytFirma)

            Return bytFirma

        End Function

        ''' <summary>
        ''' Decodes an attached CMS message and checks the signature. With True, only the signature
        ''' math is checked, not the certificate chain. A failed check is swallowed. Decode sits
        ''' outside the Try, so malformed bytes throw to the caller.
        ''' </summary>
        Private Function VerificaDocumentoFirmado(ByVal bytDocFirmado() As Byte)

            Dim oSignedCms As New SignedCms()

            oSignedCms.Decode(bytDocFirmado)

            Try
                oSignedCms.CheckSignature(True)
            Catch

            End Try
        End Function

        ''' <summary>
        ''' Detached check: the document bytes become the content, the signature bytes are decoded
        ''' into that detached SignedCms, and CheckSignature(True) verifies it without chain
        ''' validation. Any failure, including a decode error, is swallowed.
        ''' </summary>
        Private Function VerificaFirma(ByVal bytDoc() As Byte, ByVal bytFirma() As Byte)

            'Creamos un ContentInfo a partir de los bytes del documento
            Dim oContent As New ContentInfo(bytDoc)
            Dim oSignedCms As New SignedCms(oContent, True)

            Try
                oSignedCms.Decode(bytFirma)
                oSignedCms.CheckSignature(True)
            Catch ex As Exception

            End Try

        End Function

        Private Sub btnGuardar_Click()
        End Sub

        Private Sub ver_certificado_Click()
            ' Certificate retrieval is done entirely by the view model.
            Me.DataContext.recuperaCertificado()
        End Sub

        ''' <summary>
        ''' Reject: asks the view model to act in mode "R". There is no Try here, so an exception
        ''' goes to the WPF dispatcher.
        ''' </summary>
        Private Sub btnRechazar_Click()
            Dim oCasoEnviar As New ValriRia.cls_ZES_FO_EXPED()

            Dim oCasoImprimir As New ValriRia.cls_ZES_FO_EXPED()
            oCasoImprimir.OPTICO = ModelLocator.GetInstance().Cliente.CLIENTESAP
            Me.DataContext.ImprimirPedido("R")

        End Sub

        ''' <summary>
        ''' Copies ten case fields from the clsCASOMedCare onto the clsCasoBririNor passed in.
        ''' Fields not listed keep whatever the target already had.
        ''' </summary>
        Private Sub TraduceCaso(miCaso As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsCASOMedCare, ByRef CasoBridavia As clsCasoBririNor)
            With CasoBridavia
                .sCODIGO_CLIENTE = miCaso.sCODIGO_CLIENTE
                .sCODIGO_EXPEDIENTE = miCaso.sCODIGO_EXPEDIENTE
                .sCODIGO_PACIENTE = miCaso.sCODIGO_PACIENTE
                .sComentarios = miCaso.sComentarios
                .sEdad = miCaso.sEdad
                .sFicheroImagenes = miCaso.sFicheroImagenes
                .sGenero = miCaso.sGenero
                .sTipoDiagnostico = miCaso.sTipoDiagnostico
                .sTipoServicio = miCaso.sTipoServicio
                .condicion_previa = miCaso.condicion_previa
            End With
        End Sub
        ''' <summary>
        ''' Resets the case to a blank patient with default codes. Diagnosis type is "P" and service
        ''' type "1", which CASO_OFT_Loaded shows as rbNormal. The creation date becomes now and the
        ''' packed-image path is cleared.
        ''' </summary>
        Private Sub LimpiaCaso()
            Me.DataContext.miCaso.sCODIGO_PACIENTE = ""
            Me.DataContext.miCaso.sCODIGO_CLIENTE = ModelLocator.GetInstance().Cliente.CLIENTESAP
            Me.DataContext.miCaso.sCODIGO_EXPEDIENTE = ""
            Me.DataContext.miCaso.sGenero = ""
            Me.DataContext.miCaso.sEdad = ""
            Me.DataContext.miCaso.sTipoDiagnostico = "P"
            Me.DataContext.miCaso.sTipoServicio = "1"
            Me.DataContext.miCaso.sFicheroImagenes = ""
            Me.DataContext.miCaso.sCodigoEspecialistaAsignado = ""
            Me.DataContext.miCaso.dFechaCreacion = Now
            Me.DataContext.miCaso.sComentarios = ""
            Me.DataContext.miCaso.condicion_previa = ""
            sRutaFicherosImagenes = ""
        End Sub
        ''' <summary>
        ''' Runs the eGuardaMailMiBuzon service behind the shared wait window.
        ''' iResultadoVentanaEspera comes back 0 on success, which shows the success message. Any
        ''' other value shows the error message and returns. An exception is logged under
        ''' "GuardarConfiguracion" and thrown again to the caller.
        ''' </summary>
        Private Sub GuardarMailMiBuzon()
            Dim iResultadoVentanaEspera As Integer
            Dim sError As String = ""

            Try
                Midetec.Aplicacion.Modulos.Utilidades.AbrirVentanaEspera(eServicios.eGuardaMailMiBuzon,
                                       Aplicacion.Resources.Strings.ventana_espera_guardar_configuracion,
                                       iResultadoVentanaEspera,
                                       "",
                                       Nothing,
                                       Nothing,
                                       Nothing,
                                       Nothing,
                                       "",
                                       Nothing,
                                       Nothing,
                                       Nothing,
                                       "",
                                       "",
                                       "",
                                       Nothing,
                                       "",
                                       "",
                                       "", Nothing,
                                       Nothing,
                                       False,
                                       Nothing,
                                       "",
                                       "",
                                        "",
                                        "",
                                        "",
                                        Nothing,
                                        Nothing,
                                        Nothing,
                                        Nothing)
                ' A zero result falls through to the success message below.
                If iResultadoVentanaEspera = 0 Then
                Else
                    MsgBox(Aplicacion.Resources.Strings.error_guardando_datos_configuracion, MsgBoxStyle.Exclamation, Aplicacion.Resources.Strings.alroza)
                    Exit Sub
                End If
                MsgBox(Aplicacion.Resources.Strings.configuracion_guardada_correctamente, MsgBoxStyle.Information, Aplicacion.Resources.Strings.alroza)
            Catch ex As Exception
                Midetec.Aplicacion.Modulos.LogAlroza.EscribirEventLog(ex.ToString, "GuardarConfiguracion")
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Cancel clears the case and messages, gives the view model an empty image list, and
        ''' disables every case action. CASO_OFT_Loaded enables them again from the case state the
        ''' next time the view loads.
        ''' </summary>
        Private Sub btnCancelar_Click(sender As Object, e As RoutedEventArgs)
            Limpiar()
            Me.DataContext.listaimagenes = New List(Of Object)
            btnAceptar.IsEnabled = False
            btnCopiar.IsEnabled = False
            btnReachazar.IsEnabled = False
            btnVerDiagnostico.IsEnabled = False
            btnValorarSinFirmar.IsEnabled = False
            btnRecuperaValoracion.IsEnabled = False
        End Sub
        ''' <summary>
        ''' Resets the view model's case with InicializaCaso, hides the image download button flag,
        ''' and clears both message texts. Both constructors and Cancel call it.
        ''' </summary>
        Public Sub Limpiar()
            Me.DataContext.miCaso.InicializaCaso()
            txtCodigoExpediente.IsEnabled = False
            Me.DataContext.miCaso.bVerBotonBajarImagenes = False
            tbMensajes.txtMensajeNuevo.Text = ""
            tbMensajes.txtMensajesActuales.Text = ""
        End Sub
        ''' <summary>
        ''' Lets the user pick a local image folder, starting at the folder in the
        ''' "UltimaCarpetaMedicare" setting. It packs every file under it into one timestamped .gz
        ''' archive and then fills the patient fields and thumbnails from the folder's CSV files.
        ''' </summary>
        Private Sub btnCargarImagenes_Click()
            Dim FolderDialog As New System.Windows.Forms.FolderBrowserDialog
            Dim sderOrigenDefault As String = ""
            sderOrigenDefault = System.Configuration.ConfigurationManager.AppSettings("UltimaCarpetaMedicare")
            FolderDialog.ShowNewFolderButton = False
            FolderDialog.SelectedPath = sderOrigenDefault
            Dim dlgResult As System.Windows.Forms.DialogResult = FolderDialog.ShowDialog()
            ' The manifest is emptied first, because comprimeixDirectory only appends to it.
            sResumenFicheros = ""
            If dlgResult = Windows.Forms.DialogResult.OK Then
                Dim sSourcePath As String = FolderDialog.SelectedPath
                Dim sDestinationPath As String = FileIO.SpecialDirectories.AllUsersApplicationData
                ' The "ff" part of the name adds hundredths of a second, so two loads in the same
                ' second still get different archive names.
                sDestinationPath = sDestinationPath & Path.DirectorySeparatorChar & Format(Now, "yyyyMMddHHmmssff") & "FicheroTempMedicare.gz"

                comprimeixDirectory(sSourcePath, sDestinationPath)
                sRutaFicherosImagenes = sDestinationPath
                BuscaDadesPacient(sSourcePath)
            End If
        End Sub
        ''' <summary>
        ''' Downloads the current case's packed files. It first clears every earlier unpacked case,
        ''' then writes the received gzip to temp, unpacks it into
        ''' temp\FicheroNavisDesComprimit\&lt;CARPETA&gt; using the returned manifest, and loads
        ''' patient data and thumbnails from the first subfolder.
        ''' </summary>
        Private Sub btnRecuperaImagenes_Click()
            Dim dirs_bak As Array
            ' One-element buffer. The length check below treats an untouched buffer, or any reply
            ' under 2 bytes, as no data.
            Dim bytImagenes(0) As Byte
            Dim sCodigoExpedientePacs As String = ""
            Dim sDestinationPath As String = FolderAlroza() & "\Temp"
            Dim sFileName As String = "FicheroTempMedicare.gz"
            Dim oCasoAEnviar As New cls_ZES_FO_EXPED

            ' CARPETA carries sRutaFicheroCaso, and the unpack folder is named after it.
            ' btnCopiar_Click looks for that same name later.
            oCasoAEnviar.CARPETA = Me.DataContext.micaso.sRutaFicheroCaso

            utilidades.TraduceCasoAZES_FO_EXPED(Me.DataContext.micaso, oCasoAEnviar)

            Try
                If Not Directory.Exists(FolderAlroza() & "\temp\FicheroNavisDesComprimit") Then
                    Directory.CreateDirectory(FolderAlroza() & "\temp\FicheroNavisDesComprimit")
                End If

                ' Only one case is kept unpacked at a time. Each earlier folder is deleted with
                ' its contents. A folder that cannot be deleted, for example because an image in
                ' it is open, is skipped silently.
                listViewImatges.Items.Clear()
                dirs_bak = Directory.GetDirectories(FolderAlroza() & "\temp\FicheroNavisDesComprimit")

                For i As Integer = 0 To dirs_bak.Length - 1
                    Try
                        Directory.Delete(dirs_bak(i).ToString, True)
                    Catch ex As Exception

                    End Try
                Next
            Catch ex As Exception

            End Try
            Try
                ' This call identifies the client by CLIENTE, while valuation recovery uses
                ' CLIENTESAP. On any exception the user sees a read error and nothing is unpacked.
                oWS.RecuperaCaso(ModelLocator.GetInstance().Cliente.CLIENTE, oCasoAEnviar, "122", "ES", bytImagenes, sResumenFicheros)
            Catch ex As Exception
                MsgBox(Aplicacion.Resources.Strings.error_al_leer_fichero)
                Exit Sub
            End Try

            If bytImagenes.Length < 2 Then Exit Sub

            ' Fixed file name, so each download overwrites the previous archive.
            File.WriteAllBytes(FolderAlroza() & "\temp\FicheroNavisComprimit.gz", bytImagenes)

            ' The output-file argument is empty, so only folder mode is used. sResumenFicheros, as
            ' returned with the download, supplies the file lengths and names.
            DescomprimeixFitxers(FolderAlroza() & "\temp\FicheroNavisComprimit.gz", "", FolderAlroza() & "\temp\FicheroNavisDesComprimit\" & oCasoAEnviar.CARPETA, sResumenFicheros)

            Try
                ' Expects the case folder to hold at least one subfolder with the CSV files. If it
                ' has none, or BuscaDadesPacient throws, the Catch deletes every unpacked folder
                ' again.
                dirs_bak = Directory.GetDirectories(FolderAlroza() & "\temp\FicheroNavisDesComprimit\" & oCasoAEnviar.CARPETA)
                Dim sSubCarpeta As String = dirs_bak(0).ToString
                Dim iLongExcedent As Integer = dirs_bak(0).ToString.Length
                ' Takes the last path segment. Example:
                ' "C:\a\temp\FicheroNavisDesComprimit\ABC\Sub1" has its last '\' at index 38 of 43
                ' characters, so Right keeps 43 - 38 - 1 = 4 characters, "Sub1".
                Dim sNombreOriginal As String = Right(sSubCarpeta, iLongExcedent - dirs_bak(0).ToString.LastIndexOf("\") - 1)
                BuscaDadesPacient(dirs_bak(0).ToString)
            Catch exCarga As Exception
                dirs_bak = Directory.GetDirectories(FolderAlroza() & "\temp\FicheroNavisDesComprimit")
                For i As Integer = 0 To dirs_bak.Length - 1
                    Try
                        Directory.Delete(dirs_bak(i).ToString, True)
                    Catch ex As Exception

                    End Try
                Next
                dirs_bak = Nothing
            End Try
        End Sub
        ''' <summary>
        ''' Reads two CSV files from the folder. PatientData.CSV is a header row plus one data row,
        ''' matched by column name. DataFileList.CSV is a header row plus one row per image. Up to
        ''' four listed images become Image thumbnails in the view model's ListaImagenes.
        ''' </summary>
        Private Sub BuscaDadesPacient(sFileName As String)
            Dim linepatientdata As String

            Dim sFichero As String = sFileName & Path.DirectorySeparatorChar & "PatientData.CSV"
            Dim fields() As String = Nothing
            Dim headersFotos() As String = Nothing
            Dim colcount As Integer = 0
            Dim delimiter As String = ","
            Dim indexColumn As Integer

            ' A missing CSV file makes the TextFieldParser constructor throw, outside the inner
            ' Try, so the caller gets the error. Only ReadFields errors are swallowed.
            Using parser As New FileIO.TextFieldParser(sFichero)
                With parser
                    .SetDelimiters(New String() {delimiter})
                    Try
                        fields = parser.ReadFields()
                        headersFotos = parser.ReadFields()
                    Catch
                    End Try
                End With
            End Using

            ' Column names must match exactly. If the file was empty, fields stays Nothing and
            ' Array.IndexOf throws ArgumentNullException. A missing data row leaves headersFotos
            ' Nothing, and indexing it throws.
            indexColumn = Array.IndexOf(fields, "PATIENTID")
            If indexColumn >= 0 Then
                Me.DataContext.micaso.sCODIGO_PACIENTE = headersFotos(indexColumn)
            End If
            ' SEX "0" becomes "H" and "1" becomes "M". Any other value leaves the gender as it
            ' was.
            indexColumn = Array.IndexOf(fields, "SEX")
            If indexColumn >= 0 Then
                If headersFotos(indexColumn) = "0" Then
                    Me.DataContext.micaso.sGenero = "H"
                End If
                If headersFotos(indexColumn) = "1" Then
                    Me.DataContext.micaso.sGenero = "M"
                End If
            End If
            ' BIRTHDAY is treated as a number of days before now, and the age is the count of
            ' calendar-year boundaries between that day and now. Example: 10000 days is about 27.4
            ' years, giving 27 when run in late summer and 28 in January. Val returns 0 for
            ' non-numeric text, which leaves the age empty.
            indexColumn = Array.IndexOf(fields, "BIRTHDAY")
            Dim resultReturn As String
            Dim evaluatedInt As String
            If indexColumn >= 0 Then
                evaluatedInt = headersFotos(indexColumn)
                If (Val(evaluatedInt) = 0) Then
                    resultReturn = ""
                Else
                    Try
                        Dim DC As Date = DateAdd(DateInterval.Day, Val(evaluatedInt) * -1, Now)
                        Dim edad As Long = DateDiff(DateInterval.Year, DC, Now)
                        resultReturn = edad.ToString
                    Catch ex As Exception
                        resultReturn = ""
                    End Try
                End If
                Me.DataContext.micaso.sEdad = resultReturn
            End If

            ' DESCRIPTION fills the comments and HISTORY fills the prior condition, overwriting
            ' whatever the case held.
            indexColumn = Array.IndexOf(fields, "DESCRIPTION")
            If indexColumn >= 0 Then
                Me.DataContext.micaso.sComentarios = headersFotos(indexColumn)
            End If

            indexColumn = Array.IndexOf(fields, "HISTORY")
            If indexColumn >= 0 Then
                Me.DataContext.micaso.condicion_previa = headersFotos(indexColumn)
            End If

            ' Cleared so that a failed header read of the second file does not reuse the first
            ' file's headers.
            fields = Nothing

            sFichero = sFileName & Path.DirectorySeparatorChar & "DataFileList.CSV"

            Using parser As New FileIO.TextFieldParser(sFichero)
                With parser
                    .SetDelimiters(New String() {delimiter})
                    Try
                        fields = parser.ReadFields()
                        Dim colCounterImage As Integer = 0
                        headersFotos = parser.ReadFields()
                        ' The counter rises before each row is handled and the loop exits on 5, so
                        ' only data rows 1 to 4 are shown. Example: with 6 image rows, rows 1 to 4
                        ' are added and the 5th is read but dropped. The loop also ends when
                        ' ReadFields returns Nothing at end of file.
                        While headersFotos IsNot Nothing
                            colCounterImage = colCounterImage + 1
                            If colCounterImage = 5 Then
                                Exit While
                            End If

                            indexColumn = Array.IndexOf(fields, "FILEPATH")
                            Dim fullPath As String
                            If indexColumn >= 0 Then
                                ' FILEPATH is relative to the folder. The full path feeds the
                                ' bitmap, while Tag keeps the relative path.
                                ' btnRecuperarValoracion_Click matches stored image names against
                                ' Tag, and the double-click handler falls back to it.
                                fullPath = sFileName & Path.DirectorySeparatorChar & headersFotos(indexColumn)
                                Dim uriBitmap As New BitmapImage()
                                uriBitmap.BeginInit()
                                uriBitmap.UriSource = New Uri(fullPath)
                                uriBitmap.EndInit()

                                Dim miImagen As New Image()
                                ' Thumbnails are capped at 200 wide with a 15 bottom margin.
                                miImagen.MaxWidth = 200
                                miImagen.Source = uriBitmap
                                Dim margenImagen As Thickness
                                margenImagen.Bottom = 15
                                miImagen.Margin = margenImagen
                                miImagen.Tag = headersFotos(indexColumn)
                                ' Images are added to whatever list is already there. Cancel is
                                ' what empties it between cases.
                                Me.DataContext.ListaImagenes.add(miImagen)

                                uriBitmap = Nothing

                            End If

                            headersFotos = parser.ReadFields()
                        End While

                        ' List(Of T) raises no change notice on Add, so the images are copied into
                        ' a new list and the property is reassigned through Nothing. Any item that
                        ' is not an Image makes this For Each throw, and the Catch then leaves the
                        ' old list in place.
                        Dim lstImagenes As New List(Of Image)
                        For Each unaImagen As Image In Me.DataContext.ListaImagenes
                            lstImagenes.Add(unaImagen)
                        Next
                        Me.DataContext.ListaImagenes = Nothing
                        Me.DataContext.ListaImagenes = lstImagenes
                    Catch
                    End Try
                End With
            End Using
        End Sub
        ''' <summary>
        ''' Same patient parsing as BuscaDadesPacient. Its image loop differs: it copies each listed
        ''' image to fixed numbered files instead of adding thumbnails, and it stops on
        ''' parser.EndOfData.
        ''' </summary>
        Private Sub BuscaDadesPacient_Old(sFileName As String)
            Dim linepatientdata As String

            Dim sFichero As String = sFileName & Path.DirectorySeparatorChar & "PatientData.CSV"
            Dim fields() As String = Nothing
            Dim headersFotos() As String = Nothing
            Dim colcount As Integer = 0
            Dim delimiter As String = ","
            Dim indexColumn As Integer

            Using parser As New FileIO.TextFieldParser(sFichero)
                With parser
                    .SetDelimiters(New String() {delimiter})
                    Try
                        fields = parser.ReadFields()
                        headersFotos = parser.ReadFields()
                    Catch
                    End Try
                End With
            End Using

            indexColumn = Array.IndexOf(fields, "PATIENTID")
            If indexColumn >= 0 Then
                Me.DataContext.micaso.sCODIGO_PACIENTE = headersFotos(indexColumn)
            End If
            indexColumn = Array.IndexOf(fields, "SEX")
            If indexColumn >= 0 Then
                If headersFotos(indexColumn) = "0" Then
                    Me.DataContext.micaso.sGenero = "H"
                End If
                If headersFotos(indexColumn) = "1" Then
                    Me.DataContext.micaso.sGenero = "M"
                End If
            End If
            indexColumn = Array.IndexOf(fields, "BIRTHDAY")
            Dim resultReturn As String
            Dim evaluatedInt As String
            If indexColumn >= 0 Then
                evaluatedInt = headersFotos(indexColumn)
                If (Val(evaluatedInt) = 0) Then
                    resultReturn = ""
                Else
                    Try
                        Dim DC As Date = DateAdd(DateInterval.Day, Val(evaluatedInt) * -1, Now)
                        Dim edad As Long = DateDiff(DateInterval.Year, DC, Now)
                        resultReturn = edad.ToString
                    Catch ex As Exception
                        resultReturn = ""
                    End Try
                End If
                Me.DataContext.micaso.sEdad = resultReturn
            End If

            indexColumn = Array.IndexOf(fields, "DESCRIPTION")
            If indexColumn >= 0 Then
                Me.DataContext.micaso.sComentarios = headersFotos(indexColumn)
            End If

            indexColumn = Array.IndexOf(fields, "HISTORY")
            If indexColumn >= 0 Then
                Me.DataContext.micaso.condicion_previa = headersFotos(indexColumn)
            End If

            fields = Nothing

            sFichero = sFileName & Path.DirectorySeparatorChar & "DataFileList.CSV"

            Using parser As New FileIO.TextFieldParser(sFichero)
                With parser
                    .SetDelimiters(New String() {delimiter})
                    Try
                        fields = parser.ReadFields()
                        Dim colCounterImage As Integer = 0
                        headersFotos = parser.ReadFields()
                        While Not parser.EndOfData
                            colCounterImage = colCounterImage + 1
                            If colCounterImage = 5 Then
                                Exit While
                            End If

                            indexColumn = Array.IndexOf(fields, "FILEPATH")
                            Dim fullPath As String
                            Dim newPath As String = ""
                            If indexColumn >= 0 Then
                                fullPath = sFileName & Path.DirectorySeparatorChar & headersFotos(indexColumn)
                                Dim uriBitmap As New BitmapImage()
                                uriBitmap.BeginInit()
                                uriBitmap.UriSource = New Uri(fullPath)
                                uriBitmap.EndInit()

                                ' Row number chooses the target file. Rows 4 and 5 both map to
                                ' imagen4.jpg, and an existing file is overwritten.
                                Select Case colCounterImage
                                    Case 1
                                        File.Copy(fullPath, "d:\temp\imagenes\imagen1.jpg", True)
                                        newPath = "d:\temp\imagenes\imagen1.jpg"
                                    Case 2
                                        File.Copy(fullPath, "d:\temp\imagenes\imagen2.jpg", True)
                                        newPath = "d:\temp\imagenes\imagen2.jpg"
                                    Case 3
                                        File.Copy(fullPath, "d:\temp\imagenes\imagen3.jpg", True)
                                        newPath = "d:\temp\imagenes\imagen3.jpg"
                                    Case 4
                                        File.Copy(fullPath, "d:\temp\imagenes\imagen4.jpg", True)
                                        newPath = "d:\temp\imagenes\imagen4.jpg"
                                    Case 5
                                        File.Copy(fullPath, "d:\temp\imagenes\imagen4.jpg", True)
                                        newPath = "d:\temp\imagenes\imagen4.jpg"
                                End Select

                                Dim uriBitmap2 As New BitmapImage()
                                uriBitmap2.BeginInit()
                                uriBitmap2.UriSource = New Uri(newPath)
                                uriBitmap2.EndInit()

                                uriBitmap2 = Nothing

                            End If

                            headersFotos = parser.ReadFields()
                        End While
                    Catch
                    End Try
                End With
            End Using
        End Sub

        ''' <summary>
        ''' Gzips one file into sOutFile, using a fixed path when none is given. FileMode.Append
        ''' adds a new gzip member after anything already in the output. Every error is swallowed.
        ''' </summary>
        Public Sub CompressFile(path As String, Optional sOutFile As String = "")

            Try

                Dim originalFileStream As FileStream = File.OpenRead(path)

                If String.IsNullOrEmpty(sOutFile) Then
                    sOutFile = "d:\provaComp.gz"
                End If

                Dim compressedFileStream As FileStream = New FileStream(sOutFile, FileMode.Append, FileAccess.ReadWrite, FileShare.None)

                Dim zip() As Byte
                ReDim zip(originalFileStream.Length)

                originalFileStream.Read(zip, 0, zip.Length)

                Using compressor As New GZipStream(compressedFileStream, CompressionMode.Compress, False)
                    compressor.Write(zip, 0, zip.Length)
                End Using

                originalFileStream.Close()
                compressedFileStream.Close()
            Catch ex As Exception

            End Try
        End Sub
        ''' <summary>
        ''' Packs every file under sInDir, recursively, into one gzip stream with no separators
        ''' between files. The manifest records each file's byte count and its path relative to the
        ''' parent of sInDir. Example: "C:\imgs\Case7\a\b.jpg" of 1234 bytes adds "1234" and
        ''' "Case7\a\b.jpg" lines, and sFicheroImagenes becomes "Case7".
        ''' </summary>
        Private Function comprimeixDirectory(sInDir As String, sOutFile As String) As Boolean
            Dim retorn As Boolean

            Dim compressedFileStream As FileStream
            Dim i As Integer
            ' The last separator in sInDir sits just before the folder's own name. Example:
            ' "C:\imgs\Case7" gives index 7, so sValueToReplace is "C:\imgs\".
            Dim iFirstBackSlash As Integer = sInDir.LastIndexOf(Path.DirectorySeparatorChar)
            Dim sValueToReplace As String = Left(sInDir, iFirstBackSlash + 1)
            Dim fitxers() As String = Directory.GetFiles(sInDir, "*.*", SearchOption.AllDirectories)
            Dim iCharPosition As Integer = sInDir.IndexOf(Path.DirectorySeparatorChar)
            ' Creating and closing truncates any earlier file of that name. Reopening in Append
            ' then writes from the start of the now-empty file.
            compressedFileStream = New FileStream(sOutFile, FileMode.Create, FileAccess.Write, FileShare.None)
            compressedFileStream.Close()
            compressedFileStream = New FileStream(sOutFile, FileMode.Append, FileAccess.Write, FileShare.None)

            If String.IsNullOrEmpty(sOutFile) Then
                sOutFile = "d:\provaComp.gz"
            End If

            Using composite As New GZipStream(compressedFileStream, CompressionMode.Compress, False)
                For Each fitxer As String In fitxers
                    Try
                        Dim strFile As String
                        ' A file that cannot be opened or read is left out of both the stream and
                        ' the manifest, so the lengths stay in step with the data.
                        Dim originalFileStream As FileStream = File.OpenRead(fitxer)
                        Dim zip() As Byte
                        ReDim zip(originalFileStream.Length - 1)
                        originalFileStream.Read(zip, 0, zip.Length)
                        strFile = fitxer.Replace(sValueToReplace, "")
                        composite.Write(zip, 0, zip.Length)
                        sResumenFicheros = sResumenFicheros & zip.Length.ToString & vbNewLine
                        sResumenFicheros = sResumenFicheros & strFile & vbNewLine
                        originalFileStream.Close()
                    Catch ex As Exception

                    End Try

                Next
                ' Removes the final CR LF, two characters. If no file was packed and the manifest
                ' started empty, Left gets length -2 and throws ArgumentException.
                sResumenFicheros = Left(sResumenFicheros, sResumenFicheros.Length - 2)
                Me.DataContext.micaso.sFicheroImagenes = sInDir.Replace(sValueToReplace, "")
            End Using
            ' The GZipStream was created with leaveOpen False, so disposing it already closed this
            ' stream. Closing again has no further effect.
            compressedFileStream.Close()
            Return retorn
        End Function
        ''' <summary>
        ''' Decompresses into one large buffer and writes only what a single Read call returns. The
        ''' result is always Nothing, which converts to False.
        ''' </summary>
        Public Function UncompressFile(path As String, sOuputFile As String) As Boolean
            Dim compressedFileStream As FileStream = File.OpenRead(path)

            Dim outputFileStream As FileStream = File.Create(sOuputFile)

            Dim strBin() As Byte
            ReDim strBin(99994096)
            Dim i As Integer = 0
            Using decompressor As New GZipStream(compressedFileStream, CompressionMode.Decompress, False)
                i = decompressor.Read(strBin, 0, strBin.Length)
                outputFileStream.Write(strBin, 0, i)

                decompressor.Close()
            End Using

            compressedFileStream.Close()
            outputFileStream.Close()
            Return Nothing

        End Function
        ''' <summary>
        ''' Reverses comprimeixDirectory. It walks the manifest pairs in order, reads exactly each
        ''' file's byte count from the one gzip stream, and writes the bytes under sDestinationPath.
        ''' It returns False when both outputs are empty or no manifest was given, and True
        ''' otherwise, even when single entries failed.
        ''' </summary>
        Public Function DescomprimeixFitxers(path As String, Optional sOuputFile As String = "", Optional sDestinationPath As String = "", Optional sEsquema As String = "") As Boolean
            If String.IsNullOrEmpty(sOuputFile) And String.IsNullOrEmpty(sDestinationPath) Then
                Return False
            End If

            If String.IsNullOrEmpty(sEsquema) Then
                MsgBox("No se ha cargado ninguna carpeta")
                Return False
            End If

            Dim compressedFileStream As FileStream = File.OpenRead(path)
            Dim aValors As Array = Nothing
            Dim strBin() As Byte
            ReDim strBin(0)
            Dim intLectura As Integer = 0
            Dim i As Integer = 0
            Dim sNom As String = ""
            Dim outputFileStream As FileStream = Nothing
            Dim goSlash As Integer = 0
            Dim iNum As Integer = 0
            Dim sDirectories As String = ""

            If Not String.IsNullOrEmpty(sEsquema) Then
                ' Line endings are made uniform: CRLF to LF, then lone CR to LF, trailing LFs
                ' dropped, split on LF. Example: "1234" CRLF "Case7\a\b.jpg" CRLF gives {"1234",
                ' "Case7\a\b.jpg"}.
                sEsquema = sEsquema.Replace(ChrW(13) & ChrW(10), ChrW(10))
                sEsquema = sEsquema.Replace(ChrW(13), ChrW(10))
                aValors = sEsquema.TrimEnd(ChrW(10)).Split(ChrW(10))
            End If

            Dim iLong As Integer = 0

            Using decompressor As New GZipStream(compressedFileStream, CompressionMode.Decompress, False)
                ' Entries come in pairs, a length and then a name. The string is converted to
                ' Integer implicitly. An odd line count makes the second GetValue throw outside
                ' any Try, and the exception leaves the method.
                While iNum < aValors.Length
                    iLong = aValors.GetValue(iNum)
                    iNum = iNum + 1
                    sNom = aValors.GetValue(iNum)
                    iNum = iNum + 1

                    ' An entry whose path resolves outside the destination, for example through
                    ' "..", is not written. Its bytes are still read below, so the stream stays
                    ' aligned for the entries after it.
                    Dim sRutaFichero As String = sDestinationPath & System.IO.Path.DirectorySeparatorChar & sNom.Trim
                    Dim bDentroDeDestino As Boolean = EstaDentroDeCarpeta(sDestinationPath, sRutaFichero)

                    ' Finds each separator in turn to create the parent folders. Example:
                    ' "Case7\a\b.jpg" yields "Case7" and then "Case7\a". The inner loop ends with
                    ' goSlash at -1, so the next entry's search starts from index 0.
                    goSlash = sNom.IndexOf(System.IO.Path.DirectorySeparatorChar, goSlash + 1)

                    While goSlash >= 0
                        sDirectories = Left(sNom, goSlash)
                        ' A folder is created only when it is missing and resolves inside the
                        ' destination, and only for entries that passed the check above.
                        If bDentroDeDestino AndAlso EstaDentroDeCarpeta(sDestinationPath, sDestinationPath & System.IO.Path.DirectorySeparatorChar & sDirectories.Trim) AndAlso Not Directory.Exists(sDestinationPath & System.IO.Path.DirectorySeparatorChar & sDirectories.Trim) Then
                            Dim strCreateDir As String
                            strCreateDir = sDestinationPath & System.IO.Path.DirectorySeparatorChar & sDirectories.Trim
                            Directory.CreateDirectory(strCreateDir)
                        End If
                        goSlash = sNom.IndexOf(System.IO.Path.DirectorySeparatorChar, goSlash + 1)
                    End While

                    Try
                        ' Buffer sized to the file's recorded length. A length of 0 gives an empty
                        ' array and an empty file. LeeBloqueCompleto returns how many bytes were
                        ' filled, and only that many are written.
                        strBin = New Byte(iLong - 1) {}

                        intLectura = NuevoCaso.LeeBloqueCompleto(decompressor, strBin)
                        If bDentroDeDestino Then
                            ' File.Create replaces any existing file of that name. A failure here
                            ' or while reading skips only this entry.
                            outputFileStream = File.Create(sRutaFichero)
                            outputFileStream.Write(strBin, 0, intLectura)
                        End If

                    Catch ex As Exception

                    End Try
                    ' Each output is closed right after its entry. The variable keeps the last
                    ' stream, so the closes here and after the loop may close an already closed
                    ' stream again, which has no further effect.
                    If outputFileStream IsNot Nothing Then
                        outputFileStream.Close()
                    End If
                End While
            End Using

            compressedFileStream.Close()
            If outputFileStream IsNot Nothing Then
                outputFileStream.Close()
            End If

            Return True
        End Function

        ''' <summary>
        ''' Both paths go through GetFullPath, which resolves "." and "..". The base always ends
        ''' with a separator, so "C:\dest" does not accept "C:\destination\x". The length test
        ''' rejects the base folder itself, and the prefix test ignores case. Example: base
        ''' "C:\t\ABC", path "C:\t\ABC\..\XYZ\a.jpg" resolves to "C:\t\XYZ\a.jpg", which is outside.
        ''' </summary>
        Private Shared Function EstaDentroDeCarpeta(sCarpetaBase As String, sRuta As String) As Boolean
            Dim sBaseCompleta As String = System.IO.Path.GetFullPath(sCarpetaBase & System.IO.Path.DirectorySeparatorChar)
            If Not sBaseCompleta.EndsWith(System.IO.Path.DirectorySeparatorChar) Then
                sBaseCompleta = sBaseCompleta & System.IO.Path.DirectorySeparatorChar
            End If
            Dim sRutaCompleta As String = System.IO.Path.GetFullPath(sRuta)
            Return sRutaCompleta.Length > sBaseCompleta.Length AndAlso sRutaCompleta.StartsWith(sBaseCompleta, StringComparison.OrdinalIgnoreCase)
        End Function
        ''' <summary>
        ''' Double-clicking a thumbnail opens its file with a new process. Checkbox items are
        ''' ignored. The file comes from the bitmap's absolute URI when there is one, otherwise from
        ''' the Tag set in BuscaDadesPacient.
        ''' </summary>
        Private Sub listViewImatges_MouseDoubleClick1(sender As Object, e As MouseButtonEventArgs) Handles listViewImatges.MouseDoubleClick
            If listViewImatges.SelectedItem Is Nothing Then
                Exit Sub
            End If
            If TypeOf listViewImatges.SelectedItem Is CheckBox Then
                Exit Sub
            End If
            Dim miImage As Image = listViewImatges.SelectedItem
            GC.Collect(100)

            Dim exeproces As New Process()
            Dim bmpImagen As BitmapImage = TryCast(miImage.Source, BitmapImage)
            If bmpImagen IsNot Nothing AndAlso bmpImagen.UriSource IsNot Nothing AndAlso bmpImagen.UriSource.IsAbsoluteUri Then
                exeproces.StartInfo.FileName = bmpImagen.UriSource.LocalPath
            Else
                exeproces.StartInfo.FileName = miImage.Tag
            End If
            exeproces.Start()

        End Sub

        ''' <summary>
        ''' Runs every time WPF raises Loaded, for example when the view is put back into the visual
        ''' tree. Case state "1" enables accept, unsigned valuation, recover and reject. States "2"
        ''' and "3" enable view diagnosis. Any non-empty state enables copy.
        ''' </summary>
        Private Sub CASO_OFT_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
            btnAceptar.IsEnabled = (Me.DataContext.micaso.sEstadoExpediente = "1")
            btnValorarSinFirmar.IsEnabled = (Me.DataContext.micaso.sEstadoExpediente = "1")
            btnRecuperaValoracion.IsEnabled = (Me.DataContext.micaso.sEstadoExpediente = "1")
            btnReachazar.IsEnabled = (Me.DataContext.micaso.sEstadoExpediente = "1")
            btnVerDiagnostico.IsEnabled = (Me.DataContext.micaso.sEstadoExpediente = "2" Or Me.DataContext.micaso.sEstadoExpediente = "3")
            btnCopiar.IsEnabled = Not String.IsNullOrEmpty(Me.DataContext.micaso.sEstadoExpediente)
            ' Gender "H" or "M" and service "1" or "2" pick their radio buttons. Other codes leave
            ' both groups unchecked.
            If Me.DataContext.micaso.sgenero = "H" Then
                rbHombre.IsChecked = True
            End If
            If Me.DataContext.micaso.sgenero = "M" Then
                rbMujer.IsChecked = True
            End If
            If Me.DataContext.micaso.stiposervicio = "1" Then
                rbNormal.IsChecked = True
            End If
            If Me.DataContext.micaso.stiposervicio = "2" Then
                rbUrgente.IsChecked = True
            End If
        End Sub

        ''' <summary>
        ''' Only warns; the text is kept. The message repeats on every change while the text is over
        ''' 5 lines, and CompruebaTamanoCampos does not check this box.
        ''' </summary>
        Private Sub txtComentarios_TextChanged(sender As Object, e As TextChangedEventArgs) Handles txtComentarios.TextChanged
            If txtComentarios.LineCount > 5 Then
                MsgBox("Máximo 5 líneas en Comentarios")
            End If
        End Sub

        ''' <summary>
        ''' Same warning for the prior condition box, which CompruebaTamanoCampos does not check
        ''' either.
        ''' </summary>
        Private Sub txtCondicionPrevia_TextChanged(sender As Object, e As TextChangedEventArgs) Handles txtCondicionPrevia.TextChanged
            If txtCondicionPrevia.LineCount > 5 Then
                MsgBox("Máximo 5 líneas en Antecedentes")
            End If
        End Sub
    End Class
End Namespace
