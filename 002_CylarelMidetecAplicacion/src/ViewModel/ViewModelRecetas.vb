Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Modulos.Enumeraciones
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras

Namespace ViewModel
''' <summary>
''' The saved prescriptions: the Recetas guardadas tab (RecetasView) and the send dialog
''' (EnvioRecetasView). The list lives in Model.RecetasListaBusqueda, so any instance's search,
''' such as the one ViewModelPedido runs after saving, sending or deleting, refreshes what the tab
''' shows. Sending and deleting the ticked ones are ViewModelPedido's, reached through the Mediator.
''' </summary>
Public Class ViewModelRecetas
    Inherits ViewModelBase

    Private _buscarCommand As Commands.RelayCommand
    Private _recetasCommand As Commands.RelayCommand

    Public Sub New()
        ' The first search of the session starts from the last seven days.
        If String.IsNullOrEmpty(Model.RecetasListaBusqueda.FECHA_REC1_HI) Then
            Utilidades.IniciamosRecetasListaBusqueda(True)
        End If
    End Sub

    ''' <summary>
    ''' The search criteria (REFCLI, FECHA_REC1_LOW, FECHA_REC1_HI) and, after a search, the rows.
    ''' </summary>
    Public ReadOnly Property RecetasListaBusqueda As clsRecetasLista
        Get
            Return Model.RecetasListaBusqueda
        End Get
    End Property

    Public ReadOnly Property listRECETAS As List(Of clsZSS_RCTA_HD)
        Get
            Return Model.RecetasListaBusqueda.listRECETAS
        End Get
    End Property

    Public ReadOnly Property buscarCommand As System.Windows.Input.ICommand
        Get
            If _buscarCommand Is Nothing Then _buscarCommand = New Commands.RelayCommand(Sub(p) fBuscarRecetas())
            Return _buscarCommand
        End Get
    End Property

    ''' <summary>
    ''' Enviar and Borrar of the tab: the parameter names ViewModelPedido's sink, "EnviarReceta"
    ''' (which searches again itself) or "BorrarReceta", acting on the ticked rows.
    ''' </summary>
    Public ReadOnly Property recetasCommand As System.Windows.Input.ICommand
        Get
            If _recetasCommand Is Nothing Then _recetasCommand = New Commands.RelayCommand(AddressOf EnviarOBorrarRecetas)
            Return _recetasCommand
        End Get
    End Property

    Private Sub EnviarOBorrarRecetas(ByVal mensaje As Object)
        Mediator.NotifyColleagues(CStr(mensaje), Nothing)
        If CStr(mensaje) = "BorrarReceta" Then fBuscarRecetas() Else OnPropertyChanged("listRECETAS")
    End Sub

    ''' <summary>
    ''' Searches the customer's prescriptions with the current criteria behind the wait window
    ''' (code 21, ServicioRecetas.ObtenerListaRecetas).
    ''' </summary>
    Public Sub fBuscarRecetas()
        Utilidades.IniciamosRecetasListaBusqueda(False)
        Dim eError As Integer = eErrores.enumERROR
        Utilidades.AbrirVentanaEspera(eServicios.eRecetasBusqueda, Resources.Strings.ventana_espera_busqueda_recetas, eError)
        If eError <> eErrores.enumOK Then
            MsgBox(Resources.Strings.error_busqueda_recetas, MsgBoxStyle.Exclamation, Resources.Strings.recetas_guardadas)
        End If
        OnPropertyChanged("RecetasListaBusqueda")
        OnPropertyChanged("listRECETAS")
    End Sub

    ''' <summary>
    ''' Opens a saved prescription as an editable order in the Realizar pedido tab, its row ticked
    ''' so that sending or deleting from the tab, or the order's confirmed send, takes it.
    ''' </summary>
    Public Sub AbrirReceta(ByVal fila As clsZSS_RCTA_HD)
        Dim receta As New clsReceta
        receta.RECETA = fila.REF_CLIENT
        Try
            Utilidades.CargarReceta(receta)
        Catch ex As Excepciones.ExcepcionRecuperandoReceta
            Exit Sub
        End Try
        Dim pedido As clsPedido = Utilidades.recetaToPedido(receta)
        pedido.bVieneDeReceta = True
        fila.Seleccionado = True
        Mediator.NotifyColleagues("RecargaPantallaPedido", 0)
        Model.pedido = pedido
        Mediator.NotifyColleagues("GetPedido", pedido)
        Mediator.NotifyColleagues("ChangeWorkFlow", CInt(VistasWF.REALIZARPEDIDO))
    End Sub

End Class
End Namespace
