' A WPF user control for managing favourites, with one grid of favourites and one of
' non-favourites, both drawn from the shared lists in ModelLocator.GetInstance.DatosConfig.
' Double-clicks and the mark and unmark buttons only flip each item's SELECCION flag. The add and
' remove buttons then move every flagged item: a copy goes into the other list, the original is
' removed, both grids are refreshed and the DataContext reloads its lens list. Each move sets
' bEstaPendienteGrabarFavoritos. A successful save through the wait window clears that flag.
Imports System.Windows
Imports System.Collections.Generic
Imports System.Windows.Controls
Imports System.Windows.Documents

Imports Microsoft.VisualBasic
Imports System
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza


Namespace View.Configuracion


Partial Public Class Favoritos
    Inherits UserControl
#Region " Variables "

    Private MainForm As Window = New Window

#End Region

#Region "Generic Functions and Subs"

    Private Sub Favoritos_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        Try

            'Coge la referencia del formulario Principal (DashBoard).
            MainForm = Utilidades.GetTopParent(Me, "MAINVIEW")

            ' Items.Refresh makes the grid re-read the bound list so it shows the current shared
            ' contents.
            dgtNoFavoritos.ItemsSource = ModelLocator.GetInstance.DatosConfig.listaNoFavoritos
            dgtNoFavoritos.Items.Refresh()

            dgtFavoritos.Items.Refresh()

        Catch ex As Exception
            ' A load error is shown to the user with the full exception text instead of being
            ' propagated.
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation)
        End Try
    End Sub


#Region "Funciones de eventos"
    ''' <summary>
    ''' Double-click toggles the selection mark of the clicked favourite. Favourites whose Activado
    ''' is False are left unchanged, so they can never be flagged for removal this way.
    ''' </summary>
    Private Sub dgtFavoritos_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        Try
            Dim favorito As New clsFavoritos

            If dgtFavoritos.SelectedItem IsNot Nothing Then
                ' The New instance above is discarded. The toggle acts on the grid's own item, so
                ' the grid and the shared list see the change.
                favorito = dgtFavoritos.SelectedItem

                If favorito.Activado = False Then
                    Exit Sub
                End If

                If favorito.SELECCION = False Then
                    favorito.SELECCION = True
                Else
                    favorito.SELECCION = False
                End If

            End If
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Same toggle for the non-favourites grid, but with no Activado check, so any item can be
    ''' flagged.
    ''' </summary>
    Private Sub dgtNoFavoritos_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        Try
            Dim favorito As New clsFavoritos

            If dgtNoFavoritos.SelectedItem IsNot Nothing Then
                favorito = dgtNoFavoritos.SelectedItem
                If favorito.SELECCION = False Then
                    favorito.SELECCION = True
                Else
                    favorito.SELECCION = False
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' eErrorType starts as enumERROR, so the save is treated as failed unless the wait-window call
    ''' leaves it at enumOK.
    ''' </summary>
    Private Sub btnGuardarFavoritos_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnGuardarFavoritos.Click
        Dim eErrorType As Modulos.Enumeraciones.eErrores = Modulos.Enumeraciones.eErrores.enumERROR

        Modulos.Utilidades.AbrirVentanaEspera(eServicios.eGuardaFavoritos,
                                        Aplicacion.Resources.Strings.ventana_espera_guardar_datos,
                                        eErrorType,
                                        "", Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, Nothing,
                                        "", "", "", Nothing, "", "", "", Nothing, Nothing, False, Nothing, "", "", "", "", "",
                                        Nothing, Nothing, ModelLocator.GetInstance.DatosConfig.listaFavoritos, ModelLocator.GetInstance.AreaVenta)

        If eErrorType <> Enumeraciones.eErrores.enumOK Then
            MsgBox(Aplicacion.Resources.Strings.error_guardando_datos_optica, MsgBoxStyle.Exclamation)
        Else
            ' The pending flag is cleared only on success, so a failed save keeps unsaved moves
            ' marked as pending.
            ModelLocator.GetInstance.bEstaPendienteGrabarFavoritos = False
        End If
    End Sub

    ''' <summary>
    ''' Items are typed as Object, so SELECCION is set through late binding and the string is
    ''' converted to the property's type at run time.
    ''' </summary>
    Private Sub btnMarcarTodosNoFav_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnMarcarTodosNoFav.Click
        For Each item As Object In dgtNoFavoritos.Items
            item.SELECCION = "True"
        Next
    End Sub

    ''' <summary>
    ''' Inactive favourites are skipped, matching the double-click rule that they cannot be
    ''' selected.
    ''' </summary>
    Private Sub btnMarcarTodosFav_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnMarcarTodosFav.Click
        For Each item As Object In dgtFavoritos.Items
            If item.Activado = True Then
                item.SELECCION = "True"
            End If

        Next
    End Sub
    Private Sub btnQuitarTodosFav_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnQuitarTodosFav.Click
        For Each item As Object In dgtFavoritos.Items
            If item.Activado = True Then
                item.SELECCION = "False"
            End If
        Next
    End Sub

    Private Sub btnQuitarTodosNoFav_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnQuitarTodosNoFav.Click
        For Each item As Object In dgtNoFavoritos.Items
            item.SELECCION = "False"
        Next
    End Sub

    ''' <summary>
    ''' Moves every flagged non-favourite into listaFavoritos as a new, active, unselected copy. For
    ''' example, if A and C are flagged in [A, B, C], favourites gain two copies and non-favourites
    ''' become [B].
    ''' </summary>
    Private Sub btnAñadirFavorito_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnAñadirFavorito.Click

        Try
            Dim bRes As Boolean
            Dim favorito As New clsFavoritos
            Dim nuevoFavorito As clsFavoritos
            Dim lista As New List(Of clsFavoritos)

            For Each favorito In ModelLocator.GetInstance.DatosConfig.listaNoFavoritos
                If favorito.SELECCION = True Then
                    nuevoFavorito = New clsFavoritos
                    With nuevoFavorito
                        .Activado = True
                        .DESC_EDI_NET = favorito.DESC_EDI_NET
                        .JER_EDI_NET = favorito.JER_EDI_NET
                        .KUNNR = favorito.KUNNR
                        .ORDEN = favorito.ORDEN
                        .SELECCION = False
                    End With
                    ' The originals are only collected here and removed after the loop, because
                    ' removing from a List while iterating it with For Each throws.
                    lista.Add(favorito)
                    nuevoFavorito.SELECCION = False
                    ModelLocator.GetInstance.DatosConfig.listaFavoritos.Add(nuevoFavorito)
                    ' The copy added to listaFavoritos takes the client code CLIENTESAP in place
                    ' of the source item's KUNNR.
                    nuevoFavorito.KUNNR = ModelLocator.GetInstance.DatosConfig.CLIENTESAP
                    ModelLocator.GetInstance.bEstaPendienteGrabarFavoritos = True
                End If
            Next

            bRes = False

            For Each favorito In lista
                bRes = ModelLocator.GetInstance.DatosConfig.listaNoFavoritos.Remove(favorito)
            Next
            lista = Nothing

            dgtFavoritos.Items.Refresh()
            dgtNoFavoritos.Items.Refresh()

            ' DataContext is called late-bound. If it has no RecargaListaLentes, the exception is
            ' caught and shown below.
            Me.DataContext.RecargaListaLentes()

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Moves every flagged favourite back to listaNoFavoritos. Unlike adding, the copy keeps the
    ''' original Activado and KUNNR values, and its selection is cleared after it is added.
    ''' </summary>
    Private Sub btnQuitarFavorito_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnQuitarFavorito.Click

        Try
            Dim favorito As New clsFavoritos
            Dim nuevoFavorito As clsFavoritos
            Dim lista As New List(Of clsFavoritos)

            For Each favorito In ModelLocator.GetInstance.DatosConfig.listaFavoritos
                If favorito.SELECCION = True Then
                    nuevoFavorito = New clsFavoritos
                    With nuevoFavorito
                        .Activado = favorito.Activado
                        .DESC_EDI_NET = favorito.DESC_EDI_NET
                        .JER_EDI_NET = favorito.JER_EDI_NET
                        .KUNNR = favorito.KUNNR
                        .ORDEN = favorito.ORDEN
                        .SELECCION = favorito.SELECCION
                    End With
                    lista.Add(favorito)
                    ModelLocator.GetInstance.DatosConfig.listaNoFavoritos.Add(nuevoFavorito)
                    nuevoFavorito.SELECCION = False
                    ModelLocator.GetInstance.bEstaPendienteGrabarFavoritos = True
                End If
            Next


            ' Removal again happens after the scan so the list being iterated is not modified.
            For Each favorito In lista
                ModelLocator.GetInstance.DatosConfig.listaFavoritos.Remove(favorito)
            Next
            lista = Nothing

            dgtNoFavoritos.Items.Refresh()
            dgtFavoritos.Items.Refresh()

            Me.DataContext.RecargaListaLentes()

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation)
        End Try

    End Sub


    ''' <summary>
    ''' Same save call as btnGuardarFavoritos_Click except that True is passed where that handler
    ''' passes False. On success it does not clear bEstaPendienteGrabarFavoritos.
    ''' </summary>
    Private Sub btnEstablecerFavoritosaTodos_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnEstablecerFavoritosaTodos.Click
        Dim eErrorType As Modulos.Enumeraciones.eErrores = Modulos.Enumeraciones.eErrores.enumERROR

        Modulos.Utilidades.AbrirVentanaEspera(eServicios.eGuardaFavoritos,
                                              Aplicacion.Resources.Strings.ventana_espera_guardar_datos,
                                              eErrorType,
                                              "", Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, Nothing,
                                              "", "", "", Nothing, "", "", "", Nothing, Nothing, True,
                                              Nothing, "", "", "", "", "", Nothing, Nothing, ModelLocator.GetInstance.DatosConfig.listaFavoritos, ModelLocator.GetInstance.AreaVenta)

        If eErrorType <> Enumeraciones.eErrores.enumOK Then
            MsgBox(Aplicacion.Resources.Strings.error_guardando_datos_optica, MsgBoxStyle.Exclamation)
        End If
    End Sub
#End Region


#End Region

End Class




End Namespace
