' A configuration view that lists the tracing agents and lets the user add, edit, test and delete
' them. Adding and editing both go through AbrirPopUpAgente, which shows PopUpAgenteTrazador
' modally with the port limits read from the application settings. A result that was not cancelled
' is sent to TrazadorDAO, and ActualizarGridTrazador then reloads the list. The dialog's owner
' window is found when the view loads, so the buttons are expected to be used after Loaded.
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.Remoting.Contexts
Imports System.ServiceModel
Imports System.Configuration
Imports System.Windows
Namespace View.Configuracion
Partial Public Class Trazadores

    ''' <summary>
    ''' Replaced on Loaded by the top-level MAINVIEW window, which becomes the dialog's Owner.
    ''' </summary>
    Private MainForm As New Window
    ''' <summary>
    ''' Read once when the view is created, and Nothing if the key is absent from the settings.
    ''' </summary>
    Private PuertoMinimo As String = ConfigurationManager.AppSettings("PuertoIPMin")
    Private PuertoMaximo As String = ConfigurationManager.AppSettings("PuertoIPMax")


    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub Trazadores_Loaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles MyBase.Loaded
        Try
            MainForm = Modulos.Utilidades.GetTopParent(Me, "MAINVIEW")
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub btnAnadir_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        Try
            Dim trazador As INFO_AGENTESTRAZADOR = Me.AbrirPopUpAgente()
            If trazador Is Nothing Then Exit Sub

            'INSERTO EL NUEVO TRAZADOR
            DAO.TrazadorDAO.insertTrazador(trazador)

            'ACTUALIZAR EL GRID
            Me.ActualizarGridTrazador()

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation)
        End Try
    End Sub


    ''' <summary>
    ''' Returns the agent from the dialog, or Nothing when it was cancelled. Passing Nothing opens
    ''' the dialog for a new agent, and passing a row edits that row's object in place.
    ''' </summary>
    Private Function AbrirPopUpAgente(Optional trazador As INFO_AGENTESTRAZADOR = Nothing) As INFO_AGENTESTRAZADOR
        Dim MyPopUp As PopUpAgenteTrazador
        Try
            '------------------------
            '  ABRIR POP-UP AGENTE
            '------------------------
            MyPopUp = New PopUpAgenteTrazador(trazador, Me.PuertoMinimo, Me.PuertoMaximo)
            With MyPopUp
                .Owner = Me.MainForm

                'MODALDIALOG
                .ShowDialog()

                If .SELECION_ANULADA = True Then
                    Return Nothing
                Else
                    Return .TRAZADOR
                End If

            End With

        Catch ex As Exception
            Modulos.LogAlroza.EscribirEventLog(ex.ToString, "ABRIR POP-UP AGENTE")
            Throw ex
        Finally
            MyPopUp = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Tests the first selected row. With nothing selected, SelectedItems(0) throws and the Catch
    ''' below shows the error.
    ''' </summary>
    Private Sub btnComprobar_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        Try
            'COMPRUEBA LA CONEXION CON EL AGENTE TRAZADOR
            Dim trazador As INFO_AGENTESTRAZADOR = Me.dgTrazadores.SelectedItems(0)
            If Modulos.Utilidades.EsAgenteTrazadorConectado(trazador) = False Then
                MsgBox(Aplicacion.Resources.Strings.error_conexion_agente_trazador_elegido, MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            'SACAR EL TRAZADOR DE LA CONFIGURACION Y LO COMPROBAMOS
            Dim mensaje As String = Aplicacion.Resources.Strings.trazadores_conexion_agente_trazador_OK
            ' Unlike the dialog, this always has a stored ID to put into the message.
            mensaje = mensaje.Replace("{0}", trazador.ID)
            MsgBox(mensaje, MsgBoxStyle.Information)

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation)
        End Try
    End Sub


    ''' <summary>
    ''' Passes 0 to the DAO, where btnBorrar_Click passes a row's ID, and then reloads the grid.
    ''' </summary>
    Private Sub btnBorrarTodos_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        '------------------------------
        '  BORRAR TODOS LOS TRAZADOR
        '------------------------------
        DAO.TrazadorDAO.deleteTrazadores(0)

        'ACTUALIZA EL GRID
        Me.ActualizarGridTrazador()
    End Sub

    Private Sub btnBorrar_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        'OBTENER EL ID
        Dim trazador As INFO_AGENTESTRAZADOR = Me.dgTrazadores.SelectedItems(0)

        '------------------------------
        '  BORRAR EL TRAZADOR
        '------------------------------
        DAO.TrazadorDAO.deleteTrazadores(trazador.ID)

        'ACTUALIZA EL GRID
        Me.ActualizarGridTrazador()
    End Sub


    ''' <summary>
    ''' Double-click edits the selected row: the dialog changes that object in place, and only a
    ''' confirmed result is saved with updateTrazador.
    ''' </summary>
    Private Sub dgTrazadores_MouseDoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
        Try
            'OBTENER EL ID
            Dim trazador As INFO_AGENTESTRAZADOR = Me.AbrirPopUpAgente(Me.dgTrazadores.SelectedItems(0))
            If trazador Is Nothing Then Exit Sub

            'MODIFICAR
            DAO.TrazadorDAO.updateTrazador(trazador)

            'ACTUALIZAR EL GRID
            Me.ActualizarGridTrazador()

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the full list from the DAO into the model and rebinds the grid, so the grid matches
    ''' stored data after every add, edit or delete. DataContext is accessed late-bound, so Model
    ''' must exist on it at run time.
    ''' </summary>
    Private Sub ActualizarGridTrazador()
        'ACTUALIZAR EL GRID
        Me.DataContext.Model.TRAZADORES = DAO.TrazadorDAO.getTrazadores()
        Me.dgTrazadores.ItemsSource = Me.DataContext.Model.TRAZADORES
    End Sub

End Class
End Namespace
