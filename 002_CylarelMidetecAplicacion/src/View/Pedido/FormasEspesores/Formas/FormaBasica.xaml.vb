' Opens PopUpMonturaBasica as a modal dialog that shares this control's data context, making a
' visible MainView window its owner when one is found.
Imports System.Windows.Controls
Imports Cylarel.Midetec.Aplicacion.Componentes
Imports System.Windows
Imports Cylarel.Midetec.Aplicacion.View
Imports Cylarel.Midetec.ClassLibraryAlroza
Imports Cylarel.Midetec.Aplicacion.Modulos

Namespace View.Pedido.FormasEspesores.Formas


    Partial Public Class FormaBasica
        Inherits UserControl

        Sub New()

            ' Llamada necesaria para el diseñador.
            InitializeComponent()

            ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

        End Sub
        Private Sub btnDefinirMonturaBasica_click()
            Dim pop As New View.Pedido.FormasEspesores.Formas.PopUpMonturaBasica

            pop.DataContext = Me.DataContext
            Try
                ' If several visible MainView windows exist, the last one found becomes owner; any
                ' exception is swallowed, so the dialog still opens, possibly unowned.
                For Each wi As Object In Application.Current.Windows
                    If wi.isvisible And TypeOf (wi) Is MainView Then pop.Owner = wi
                Next
            Catch ex As Exception
            End Try

            pop.Visibility = Visibility.Visible
            pop.ShowDialog()
        End Sub


    End Class


End Namespace
