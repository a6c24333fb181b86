' On every visibility change, refreshes the context's model list and, for orders whose origin is
' "M", loads mounts once (when ModelLocator's brand list is empty) before refreshing brands, then
' may clear the model selection.
Imports System.Windows.Controls
Imports Cylarel.Midetec.Aplicacion.Componentes
Imports System.Windows
Imports Cylarel.Midetec.Aplicacion.View
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.ClassLibraryAlroza
Imports Cylarel.Midetec.Aplicacion.Modulos

Namespace View.Pedido.FormasEspesores.Formas


    Partial Public Class FormaMarcas
        Inherits UserControl

        Sub New()
            ' Llamada necesaria para el diseñador.
            InitializeComponent()

            ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

        End Sub




        Private Sub CustomComboBox_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)

        End Sub

        ''' <summary>
        ''' Fires both when shown and when hidden, so the refreshes repeat on each toggle.
        ''' </summary>
        Private Sub FormaMarcas_IsVisibleChanged(sender As Object, e As System.Windows.DependencyPropertyChangedEventArgs) Handles Me.IsVisibleChanged

            Me.DataContext.refrescalistamonturamodelos()

            Dim pedidoActual As EntidadesAlroza.clsPedido = ModelLocator.GetInstance.pedido

            If pedidoActual.CABFRM.ORIGEN_DATOS = "M" Then
                If ModelLocator.GetInstance.listaMarcaMonturas.Count = 0 Then
                    ' A failed load is only logged, and the brand refresh below still runs.
                    Try
                        Me.DataContext.cargamonturas()
                    Catch ex As Exception
                        LogAlroza.EscribirEventLog("Error en FormaMarcas.xaml.vb Me.Datacontext.cargamonturas" & ex.Message, "")
                    End Try
                End If
                Me.DataContext.refrescalistamarcas()

            End If

            ' Applies only to bEsMaxima orders from "M" whose mount type is neither "I" nor "N";
            ' type "I" keeps the selection.
            If pedidoActual.bEsMaxima AndAlso pedidoActual.CABFRM.ORIGEN_DATOS = "M" _
                AndAlso (Not (pedidoActual.CABFRM.TIPO_MONTURA = "I") And Not (pedidoActual.CABFRM.TIPO_MONTURA = "N")) Then


                Me.cmbMonturasModelos.SelectedItem = ""
            End If
        End Sub
    End Class


End Namespace
