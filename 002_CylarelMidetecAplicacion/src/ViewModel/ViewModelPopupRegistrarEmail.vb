Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Modulos.Enumeraciones

Namespace ViewModel
''' <summary>
''' Asks a customer with no contact e-mail for one (MainView_Loaded, TIPO "0"). Guardar stores a
''' valid address in DatosConfig.DIRECCIONCONTACTO and saves the customer's data behind the
''' wait window (code 5); Guardar and Cancelar then raise RequestClose.
''' </summary>
Public Class ViewModelPopupRegistrarEmail
    Inherits ViewModelBase

    Public Event RequestClose As EventHandler

    ''' <summary>
    ''' Holds the typed address, checked with MailVO's rule for ConCopia.
    ''' </summary>
    Public Property Mail As New Aplicacion.Model.MailVO

    Private _guardarCommand As Commands.RelayCommand
    Private _cancelarCommand As Commands.RelayCommand

    Public ReadOnly Property guardarCommand As System.Windows.Input.ICommand
        Get
            If _guardarCommand Is Nothing Then _guardarCommand = New Commands.RelayCommand(Sub(p) Guardar())
            Return _guardarCommand
        End Get
    End Property

    Public ReadOnly Property cancelarCommand As System.Windows.Input.ICommand
        Get
            If _cancelarCommand Is Nothing Then _cancelarCommand = New Commands.RelayCommand(Sub(p) RaiseEvent RequestClose(Me, EventArgs.Empty))
            Return _cancelarCommand
        End Get
    End Property

    Private Sub Guardar()
        Dim sError As String = Mail.Item("ConCopia")
        If sError IsNot Nothing Then
            MsgBox(sError, MsgBoxStyle.Exclamation, Resources.Strings.alroza)
            Exit Sub
        End If

        ' As in DatosOptica, the save sends the address in NEW_MAIL.
        Model.DatosConfig.DIRECCIONCONTACTO.E_MAIL = Mail.ConCopia.Trim
        Model.DatosConfig.NEW_MAIL = Model.DatosConfig.DIRECCIONCONTACTO.E_MAIL
        Dim iRes As Integer = eErrores.enumERROR
        Utilidades.AbrirVentanaEspera(eServicios.eConfiguracionGuardar, Resources.Strings.ventana_espera_guardar_configuracion, iRes)
        If iRes <> eErrores.enumOK Then
            MsgBox(Resources.Strings.error_guardando_datos_configuracion, MsgBoxStyle.Exclamation, Resources.Strings.alroza)
            Exit Sub
        End If
        RaiseEvent RequestClose(Me, EventArgs.Empty)
    End Sub

End Class
End Namespace
