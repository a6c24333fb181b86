' Lets the user pick one remote tracer reading and, on accept, fetches that job's full readings
' through the wait window and passes them to other view models. The view binds Formas and
' selectedForma, and AceptarCommand stays disabled until a row is selected. After a successful
' fetch, the readings are broadcast under "RecuperarLecturas" through the mediator, and
' RequestClose is raised so the view can close. On error the dialog stays open.
Imports Cylarel.Midetec.Aplicacion.Commands
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Resources

Namespace ViewModel


Public Class ViewModelFormasRemotas
    Inherits ViewModelBase

    Public Sub New()
        RegisterMediator()
    End Sub

    Private Sub RegisterMediator()
        Mediator.Register(Me)
    End Sub

    Public Event RequestClose As EventHandler

    Public view As View.Pedido.FormasEspesores.Formas.ObtenerFormasRemotasView

    Public ReadOnly Property Escala As Decimal
        Get
            ' Read from the configuration DAO on every get; nothing is cached here.
            Return DAO.ConfiguracionDAO.getEscala()
        End Get
    End Property

    Private _formas As List(Of ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador)
    Public Property Formas As List(Of ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador)
        Get
            Return Me._formas
        End Get
        Set(ByVal value As List(Of ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador))
            Me._formas = value
            MyBase.OnPropertyChanged("Formas")
        End Set
    End Property

    Private _selectedForma As ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador
    Public Property selectedForma As ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador
        Get
            Return Me._selectedForma
        End Get
        Set(ByVal value As ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador)
            Me._selectedForma = value
            MyBase.OnPropertyChanged("selectedForma")
            ' The extra notifications make bindings on NUMERO_PUNTOS and PUNTOS_HEX re-read after
            ' the selection changes.
            MyBase.OnPropertyChanged("NUMERO_PUNTOS")
            MyBase.OnPropertyChanged("PUNTOS_HEX")
        End Set
    End Property

    Private _aceptarCommand As RelayCommand
    Public ReadOnly Property AceptarCommand() As System.Windows.Input.ICommand
        Get
            If (Me._aceptarCommand Is Nothing) Then
                ' Created once on first access; CanAceptar is the enable test, so the button
                ' follows whether a row is selected.
                Me._aceptarCommand = New RelayCommand(Sub(obj) Me.Aceptar(), Function(param) Me.CanAceptar)
            End If
            Return Me._aceptarCommand
        End Get
    End Property

    Private ReadOnly Property CanAceptar() As Boolean
        Get
            If selectedForma IsNot Nothing Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Private Sub Aceptar()
        Dim err As Integer
        Dim MsgEspera As String
        ' The tracer is looked up from the selected reading's IDTrazador and goes to the wait
        ' window together with the job id for eObtenerJobTrazador.
        Dim trazador As INFO_AGENTESTRAZADOR = DAO.TrazadorDAO.getTrazador(_selectedForma.IDTrazador)
        Dim lentillas As List(Of ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador) = New List(Of ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador)
        MsgEspera = Strings.ventana_espera_lectura_trazador
        MsgEspera = MsgEspera.Replace("{0}", _selectedForma.ID_JOB)
        ' lentillas starts empty and is the same list broadcast afterwards, so whatever this call
        ' leaves in it is what colleagues receive; err reports the outcome.
        Utilidades.AbrirVentanaEspera(eServicios.eObtenerJobTrazador, MsgEspera, err, "", Nothing, Nothing, trazador, lentillas, _selectedForma.ID_JOB, _
                                      Nothing, Nothing, Nothing, "", "", "", Nothing, "", "", "", Nothing, Nothing, False, _
                                      Nothing, "", "", "", "", "", Nothing, Nothing, Nothing, Nothing)
        ' A non-zero err shows the job id and returns without notifying or closing, so the user
        ' can retry or pick another shape.
        If err <> 0 Then
            MsgBox(Strings.error_guardando_forma + " " + Me._selectedForma.ID_JOB, MsgBoxStyle.Exclamation, Strings.alroza)
            Exit Sub
        End If
        MyBase.Mediator.NotifyColleagues("RecuperarLecturas", lentillas)
        RaiseEvent RequestClose(Me, EventArgs.Empty)
    End Sub

End Class
End Namespace
