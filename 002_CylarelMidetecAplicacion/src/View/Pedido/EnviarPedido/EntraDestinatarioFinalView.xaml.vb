' Dialog code for editing the final recipient's name, address, country and telephone. On a visible
' load it fills the recipient list from the shared model and the country list with three fixed
' entries. It then snapshots the current field values. Closing restores that snapshot and sets
' iRetorno to -1. Clearing empties the fields. Accepting checks that a name is present, logs the
' action and closes with DialogResult True. Because close and accept both set DialogResult True,
' iRetorno is the only value that tells them apart.
Imports System.Windows
Imports Cylarel.Midetec.Aplicacion.ViewModel
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports System.Windows.Controls
Namespace View.Pedido.EnviarPedido
''' <summary>
''' Form que entra los datos del destinatario final
''' </summary>
Partial Public Class EntraDestinatarioFinalView
    'Variable para almacenar los datos originales del destinatario final
    Dim Original_Name As String
    Dim Original_Street As String
    Dim Original_City As String
    Dim Original_CodePtl As String
    Dim Original_Country As String
    Dim Original_Telephone As String

    ''' <summary>
    ''' Starts at -9 on load and becomes -1 through btnClose_Click. btnAceptar_Click leaves it
    ''' unchanged, so an accepted dialog still reports -9.
    ''' </summary>
    Public iRetorno As Integer
    Dim bEsPrimeraVez As Boolean = True

    Private Sub appBar_MouseLeftButtonDown(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles appBar.MouseLeftButtonDown
        Me.DragMove()
    End Sub

    Private Sub Form_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        Try
            'Cada vez que se carga el form se llama desde EnviarPedidoView
            If bEsPrimeraVez And Me.IsVisible Then

                'Si no se hace nada la llamada a DialogResult se retorna ERROR_EN_DIALOGO = -9
                Me.iRetorno = -9


                ' Takes the recipient list straight from the shared ModelLocator instance rather
                ' than building a local list.
                Me.cmbDestinatarios.ItemsSource = ModelLocator.GetInstance().AreaVenta.listDESTINATARIOS
                Dim DataSource As New List(Of ValuePair)
                ' Each ValuePair pairs a country code with its display name; only Spain, Andorra
                ' and Gibraltar are offered.
                Dim oValuePair As New ValuePair("ES", "España")
                DataSource.Add(oValuePair)
                oValuePair = New ValuePair("AD", "Andorra")
                DataSource.Add(oValuePair)
                oValuePair = New ValuePair("GI", "Gibraltar")
                DataSource.Add(oValuePair)
                Me.cmbPais.ItemsSource = DataSource

                ' The snapshot is taken after the country source is assigned. btnClose_Click and
                ' the No branch of btnAceptar_Click write these values back.
                Original_Name = Me.txtClienteFinalNAME.Text
                Original_Street = Me.txtClienteFinalSTREET.Text
                Original_City = Me.txtClienteFinalCITY.Text
                Original_CodePtl = Me.txtClienteFinalPOSTL_CODE.Text
                ' SelectedValue is an Object and converts implicitly to String here; it is Nothing
                ' when no country is selected.
                Original_Country = Me.cmbPais.SelectedValue
                Original_Telephone = Me.txtClienteFinalTELEPHONE.Text
                

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        ' Undoes every edit made since load before closing.
        Me.txtClienteFinalNAME.Text = Original_Name
        Me.txtClienteFinalSTREET.Text = Original_Street
        Me.txtClienteFinalCITY.Text = Original_City
        Me.txtClienteFinalPOSTL_CODE.Text = Original_CodePtl
        Me.cmbPais.SelectedValue = Original_Country
        Me.txtClienteFinalTELEPHONE.Text = Original_Telephone

        e.Handled = True 'No propaga el evento
        Me.iRetorno = -1
        ' Setting DialogResult closes a window shown with ShowDialog, so True here does not mean
        ' the data was accepted.
        Me.DialogResult = True
    End Sub

    Private Sub btnBorrar_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        e.Handled = True 'No propaga el evento
        Me.txtClienteFinalNAME.Text = ""
        Me.txtClienteFinalCITY.Text = ""
        Me.txtClienteFinalSTREET.Text = ""
        Me.txtClienteFinalPOSTL_CODE.Text = ""
        Me.txtClienteFinalTELEPHONE.Text = ""
        ' The country is reset with an empty string rather than Nothing.
        Me.cmbPais.SelectedValue = ""

    End Sub

    Private Sub btnAceptar_Click()
        ' With an empty name and answer Yes, the dialog still accepts with the empty name. With
        ' No, the snapshot is restored and the window stays open. DefaultButton2 makes No the
        ' default choice.
        If String.IsNullOrEmpty(Me.txtClienteFinalNAME.Text) Then
            ' Revertir la edición de los datos
            Dim Dlg As MsgBoxResult = MsgBox("El nombre es obligatorio. Vas a perder los datos. ¿Deseas continuar?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2)
            If Dlg = MsgBoxResult.No Then
                Me.txtClienteFinalNAME.Text = Original_Name
                Me.txtClienteFinalSTREET.Text = Original_Street
                Me.txtClienteFinalCITY.Text = Original_City
                Me.txtClienteFinalPOSTL_CODE.Text = Original_CodePtl
                Me.cmbPais.SelectedValue = Original_Country
                Me.txtClienteFinalTELEPHONE.Text = Original_Telephone
                Exit Sub
            End If
        End If

        ' Grabar log
        Try
            LogAlroza.EscribirEventLog("UID:", "EntraDestinatarioFinalView->btnAceptar_Click" & Me.GetHashCode)
        Catch ex As Exception

        End Try

        Me.DialogResult = True 'Retorno OK
    End Sub


End Class
End Namespace
