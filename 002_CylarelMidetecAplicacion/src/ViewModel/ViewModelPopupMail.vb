Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Modulos.Enumeraciones

Namespace ViewModel
''' <summary>
''' Behind PopupMail: access requests from Login (Mail.Tipo 1) and suggestions from the main
''' windows (Tipo 2). Enviar checks the mail with MailVO's rules and sends it behind the wait
''' window (code 7, ServicioCorreo.EnvioCorreo); RequestClose is raised once it has gone.
''' </summary>
Public Class ViewModelPopupMail
    Inherits ViewModelBase

    Public Event RequestClose As EventHandler

    Private _mail As Aplicacion.Model.MailVO
    Public Property Mail As Aplicacion.Model.MailVO
        Get
            Return _mail
        End Get
        Set(ByVal value As Aplicacion.Model.MailVO)
            _mail = value
            OnPropertyChanged("Mail")
        End Set
    End Property

    Private _enviarCommand As Commands.RelayCommand
    Public ReadOnly Property enviarCommand As System.Windows.Input.ICommand
        Get
            If _enviarCommand Is Nothing Then _enviarCommand = New Commands.RelayCommand(Sub(p) Enviar())
            Return _enviarCommand
        End Get
    End Property

    Private Sub Enviar()
        For Each sCampo As String In {"ConCopia", "Asunto", "Cuerpo"}
            If Mail.Item(sCampo) IsNot Nothing Then
                MsgBox(Mail.Item(sCampo), MsgBoxStyle.Exclamation, Resources.Strings.alroza)
                Exit Sub
            End If
        Next

        ' An access request sends the template the user filled in above the message.
        Dim sCuerpo As String = Mail.Cuerpo
        If Mail.Tipo = Aplicacion.Model.MailVO.tipoMail.SOLICITAR_ACCESO Then sCuerpo = Mail.Plantilla & vbCrLf & sCuerpo

        Dim iRes As Integer = eErrores.enumERROR
        Utilidades.AbrirVentanaEspera(eServicios.eCorreo, Resources.Strings.ventana_espera_esperar, iRes,
                                      CopiaCorreo:=Mail.ConCopia, AsuntoCorreo:=Mail.Asunto, MensajeCorreo:=sCuerpo)
        If iRes <> eErrores.enumOK Then
            MsgBox(Resources.Strings.error_enviando_correo, MsgBoxStyle.Exclamation, Resources.Strings.alroza)
            Exit Sub
        End If
        RaiseEvent RequestClose(Me, EventArgs.Empty)
    End Sub

End Class
End Namespace
