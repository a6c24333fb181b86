' Code-behind for a voucher renewal screen. Choosing an applicant loads that client's vouchers
' into the voucher combo, and choosing a voucher fills four detail labels from the shared voucher
' list. renovar_bono renews the selected voucher through the remote service. The constructor
' builds the service proxy from configuration, and the proxy is Nothing when no URL is set.
Imports System.Windows
Imports System.Windows.Controls
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.ViewModel

Namespace View.GalleRen
Public Class Renovar_Bonos

    Dim sURLVALRIRIA As String = ""
    ''' <summary>
    ''' Service proxy shared by renewal; left Nothing when the configured URL is empty or
    ''' unreadable.
    ''' </summary>
    Dim oWS As Cylarel.Midetec.Aplicacion.ValriRia.Service1

    Public Sub New()

        ' Llamada necesaria para inicializar los componentes.
        InitializeComponent()

        Try
            sURLVALRIRIA = System.Configuration.ConfigurationManager.AppSettings("URLWebServiceBRIDAVIA")
        Catch ex As Exception

        End Try

        If Not String.IsNullOrEmpty(sURLVALRIRIA) Then
            oWS = New ValriRia.Service1
            oWS.Url = sURLVALRIRIA
        End If

        ' Agregue toda inicialización posterior a la llamada de InitializeComponent().

    End Sub

    Private Sub Bonos_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
    End Sub

    ''' <summary>
    ''' Stores the renewed voucher on the DataContext, then shows the return code, the message and,
    ''' when present, the voucher id.
    ''' </summary>
    Private Sub renovar_bono()
        Dim oRta As ValriRia.clsRespuestaBonoRenovado
        Dim sRta As String = ""
        ' The renewal below runs only when this session check returns OK.
        sRta = oWS.MantenerSesionActiva_IP_IM(DataContext.CodigoIM, Modulos.Utilidades.comprobarip())
        If sRta <> "OK" Then
            If DataContext.abiertoLogin = False Then
                DataContext.ChangeWorkFlow(Constantes.Modulos.GalleRen)
            End If
            Return
        End If
        ' Takes bono and cliente from the selected combo item, so an item must be selected before
        ' this runs.
        oRta = oWS.RenovarBonoCliente(DataContext.CodigoIM, DataContext.organizacionIM, DataContext.canalIM, DataContext.sectorIM, cmbBono.SelectedItem.bono, Modulos.Utilidades.sDameIPLocal, "ES", cmbBono.SelectedItem.cliente)
        Dim mensaje_logging As String = ""
        ' mensaje_logging stays empty when the reply carries no voucher id.
        If Not oRta.bonoRenovado.Bono Is Nothing Then

            mensaje_logging &= "" & oRta.bonoRenovado.Bono


        End If

        DataContext.bonoRenovado = oRta.bonoRenovado
        MsgBox(oRta.Respuesta.sRetorno & vbCr & oRta.Respuesta.Mensaje & vbCr & mensaje_logging)

    End Sub

    ''' <summary>
    ''' Blanks the four labels first, so a selection with no match in ListaBonosIM leaves them
    ''' empty; the first matching voucher fills them.
    ''' </summary>
    Public Sub ActualizaForm()
        Dim currSelection As String = String.Empty

        renovarBono_Bono.Content = ""
        renovarBono_Descripcion.Content = ""
        renovarBono_Cantidad.Content = ""
        renovarBono_Cantidad_consumida.Content = ""

        currSelection = CStr(cmbBono.SelectedValue)

        For Each oBono As Cylarel.Midetec.Aplicacion.ValriRia.clsBono In Model.ModelLocator.GetInstance.ListaBonosIM
            If oBono.BONO = currSelection Then
                renovarBono_Bono.Content = oBono.BONO
                renovarBono_Descripcion.Content = oBono.DESCRIPCION
                renovarBono_Cantidad.Content = oBono.CANTIDAD_TOTAL_BONO
                renovarBono_Cantidad_consumida.Content = oBono.CANTIDAD_CONSUMIDA

                Exit For
            End If
        Next
    End Sub

    Private Sub cmbBono_SelectionChanged(sender As Object, e As SelectionChangedEventArgs) Handles cmbBono.SelectionChanged
        ActualizaForm()
    End Sub

    Private Sub cmbSolicitante_SelectionChanged(sender As Object, e As SelectionChangedEventArgs) Handles cmbSolicitante.SelectionChanged
        If Not IsVisible Then Return
        Dim sCliente As String
        Dim sSolicitante As String = CStr(cmbSolicitante.SelectedValue)
        sCliente = ""
        ' Strips leading zeros to get the client code: "000123" stops at index 3 and yields "123".
        ' An empty or Nothing value runs no iterations, and an all-zero value finds no match, so
        ' both leave sCliente empty.
        For i As Integer = 0 To ("" & sSolicitante).Length - 1
            If CDbl(sSolicitante.Substring(i, 1)) <> 0 Then
                sCliente = sSolicitante.Substring(i, sSolicitante.Length - i)
                Exit For
            End If
        Next
        ' Loads that client's vouchers into ListaBonosCliIM, which then becomes the voucher
        ' combo's source.
        Modulos.Utilidades.BuscaListaBonosCLiIM(sCliente)
        cmbBono.ItemsSource = Model.ModelLocator.GetInstance.ListaBonosCliIM
    End Sub

End Class
End Namespace
