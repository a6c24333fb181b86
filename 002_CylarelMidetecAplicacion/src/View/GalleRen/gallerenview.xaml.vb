' Code-behind for the main GalleRen view. On load it normalises the date range on its data context
' and registers itself as that context's view. At construction it hides the bonus tab for certain
' sales organizations.
Imports System.Data.SqlClient
Imports Cylarel.Midetec.Aplicacion.BBDD.TgmBBDD

Namespace View.GalleRen
Partial Public Class GalleRenView

    Private Sub GalleRenView_IsVisibleChanged(ByVal sender As Object, ByVal e As System.Windows.DependencyPropertyChangedEventArgs) Handles Me.IsVisibleChanged
        Dim Visibility As Boolean

        Visibility = Me.IsVisible



    End Sub

    Private Sub GalleRenView_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        ' Dates before 2000, such as an unset default DateTime, are replaced by the current
        ' moment, so an empty range starts and ends today.
        If Me.DataContext.FECHA_REC2_LOW < "2000-01-01" Then
            Me.DataContext.FECHA_REC2_LOW = Now
        End If
        If Me.DataContext.FECHA_REC2_HI < "2000-01-01" Then
            Me.DataContext.FECHA_REC2_HI = Now
        End If

        Me.DataContext.view = Me

        If Me.IsVisible = False Then
            Return
        End If

    End Sub
    
    Private Sub GalleRenView_Unloaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Unloaded
        Dim Visibility As Boolean
        Visibility = Me.IsVisible

    End Sub

    Public Sub New()
        InitializeComponent()
        '
        ' Add any initialization after the InitializeComponent() call.
        '
        If Cylarel.Midetec.Aplicacion.Model.ModelLocator.GetInstance.AreaVenta.datosCliente.ORGANIZACION_VENTAS = "0804" _
            Or Cylarel.Midetec.Aplicacion.Model.ModelLocator.GetInstance.AreaVenta.datosCliente.ORGANIZACION_VENTAS = "0807" _
            Or Cylarel.Midetec.Aplicacion.Model.ModelLocator.GetInstance.AreaVenta.datosCliente.ORGANIZACION_VENTAS = "3303" _
            Or Cylarel.Midetec.Aplicacion.Model.ModelLocator.GetInstance.AreaVenta.datosCliente.ORGANIZACION_VENTAS = "3302" Then
            tabBonos.Visibility = System.Windows.Visibility.Collapsed
        End If
    End Sub
End Class
End Namespace
