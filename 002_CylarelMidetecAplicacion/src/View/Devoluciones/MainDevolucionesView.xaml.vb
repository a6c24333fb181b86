' Code-behind for the returns view. It binds the nested orders query control to the shared orders
' view model from the model locator and hands itself to its own view model as that model's view.
' On load, it may show a one-time notice popup, gated by a local database chosen in the app
' settings. Ticking "do not show again" records the notice in that database. Focused tab items are
' restacked so they draw above their siblings.
Imports System.Windows.Controls.Primitives
Imports System.Windows.Threading
Imports System.Windows
Imports System.Windows.Controls

Namespace View.Devoluciones

	Partial Public Class MainDevolucionesView

		Sub New()
			InitializeComponent()
			Me.consultaPedidos.DataContext = Model.ModelLocator.GetInstance.DataContextMisPedidos
		End Sub
		 
		Private Sub MainDevolucionesView_IsVisibleChanged(sender As Object, e As DependencyPropertyChangedEventArgs) Handles Me.IsVisibleChanged
			If IsVisible Then
            End If

        End Sub

        Private Sub MainDevolucionesView_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
            Me.DataContext.view = Me
            ' The orders view model exists only once MainView has made it, after this view's constructor.
            Me.consultaPedidos.DataContext = Model.ModelLocator.GetInstance.DataContextMisPedidos
            If IsVisible Then
                ' The whole notice block runs only while the current time is earlier than the
                ' cutoff compared here.
                If (Now < "#2019-01-01#") Then

                    Dim BDLocal As String = System.Configuration.ConfigurationManager.AppSettings("BaseDatosLocal")
                    Dim BD As Model.clsSQLite = Nothing

                    ' Only the "SQLite" setting creates a database object; any other value logs an
                    ' error and leaves BD as Nothing, so the notice is skipped entirely.
                    Select Case BDLocal
                        Case "SQLite"
                            BD = New Model.clsSQLite(Model.ModelLocator.GetInstance.Cliente.CLIENTE)
                        Case Else
                            Modulos.LogAlroza.EscribirEventLog(Aplicacion.Resources.Strings.error_tipo_de_base_de_datos_desconocida, "Utilidades.ActualizarOfertaOFFLine")
                    End Select

                    If BD IsNot Nothing AndAlso BD.ExisteBD Then

                        BD.Conectar()

                        ' The popup is shown only when REGISTRO_AVISOS returns False for this
                        ' notice key.
                        If Not BD.REGISTRO_AVISOS("002-Aviso Comprobaciones") Then

                            Dim popUpAvisoGenerico As New View.Comun.PopUpAvisoGenerico
                            With popUpAvisoGenerico
                                .btnDcho.Visibility = Windows.Visibility.Collapsed
                                .btnIzqdo.Visibility = Windows.Visibility.Collapsed
                                .btnCentral.Content = Aplicacion.Resources.Strings.entendido
                                .txtTextoMsgBox.Text = Aplicacion.Resources.Strings.aviso_comprobaciones
                            End With


                            ' The popup is owned by the first visible application window; any
                            ' exception while searching is swallowed, so the popup still opens,
                            ' just without an owner.
                            Try
                                For Each ventana In Application.Current.Windows
                                    If ventana.isvisible Then
                                        popUpAvisoGenerico.Owner = ventana
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception

                            End Try


                            popUpAvisoGenerico.ShowDialog()
                            ' IsChecked is a nullable Boolean, so Nothing is ruled out before
                            ' CBool converts it.
                            If Not popUpAvisoGenerico.cbxNoVolveraMostrar.IsChecked Is Nothing AndAlso CBool(popUpAvisoGenerico.cbxNoVolveraMostrar.IsChecked) Then
                                'grabar en la tabla REGISTRO_AVISOS el aviso  y que no volverá a aparecer 
                                BD.Conectar()
                                ' Stores the same notice key passed to REGISTRO_AVISOS, marked 'S'
                                ' and stamped with SQLite's date('now').
                                BD.EjecutarComando("INSERT INTO REGISTRO_AVISOS (AVISO,ESTAACEPTADO, FECHA) VALUES ('002-Aviso Comprobaciones','S',date('now'))")
                            End If

                            popUpAvisoGenerico = Nothing

                        End If


                    End If

                End If
            End If
        End Sub

		''' <summary>
		''' "Ir a tramitar" switches this view's tab before it has ever been shown, so the view model
		''' knows the view as soon as it becomes its DataContext.
		''' </summary>
		Private Sub MainDevolucionesView_DataContextChanged(sender As Object, e As DependencyPropertyChangedEventArgs) Handles Me.DataContextChanged
			If DataContext IsNot Nothing Then DataContext.view = Me
		End Sub

		Private Sub consultaDevoluciones_Loaded(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles consultaDevoluciones.Loaded
			Me.consultaPedidos.DataContext = Model.ModelLocator.GetInstance.DataContextMisPedidos
		End Sub

		Private Sub MainDevolucionesView_Unloaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Unloaded
			If IsVisible Then
			End If
		End Sub

		Private Sub ElTabItemGotFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
			' The tab that got focus is raised to z-index 100, above every sibling tab restacked
			' below.
			Panel.SetZIndex(sender, 100)
			Dim padre = sender.parent
			For Each T In padre.items
				If TypeOf (T) Is System.Windows.Controls.TabItem Then
					If T.tabindex <> sender.tabindex Then
						' Each other tab gets its tab index minus the focused one's: with focus on
						' index 2, a tab at 0 gets -2 and a tab at 3 gets 1, so the tabs stay
						' ordered by index, all below the focused tab.
						Panel.SetZIndex(T, T.tabindex - sender.tabindex)
					End If
				End If
			Next
		End Sub
	End Class
End Namespace
