' Backs a WPF user control that lists OMA jobs for a date interval and a product, and opens a
' job's detail on double-click. The constructor seeds the shared ModelLocator dates and the two
' interval pickers with the last seven days. Picking a date in datepFechaRango moves the interval
' so that it ends on that date. BuscaListaOMASFFSCommand sends the interval and product through
' AbrirVentanaEspera, then builds the grid columns from the first returned table. The double-click
' handler sends the selected row's JOB and id_oma, plus the OMAIN or OMAOUT choice, and shows the
' returned text in a modal window.
Imports System.Data.SqlClient
Imports Microsoft.Windows.Controls
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports System.ServiceModel
Imports Cylarel.Midetec.Aplicacion.Modulos.Utilidades
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.Resources

Namespace View.ConfiguracionFFS
Partial Public Class jobs_omain
    Inherits UserControl

    Public oDataset As New DataSet
    Public oDataTable As New DataTable

    Private Sub BuscaListaOMASFFSCommand()
        ' Starts non-zero, so the grid is rebuilt only when the service call sets it to 0.
        Dim iHayError As Integer = -10
        Dim sHayError As String = ""
        Dim sCliente As String = ""
        Dim sRango As String = ""
        Dim sFechaDesde As String = ""
        Dim sFechaHasta As String = ""
        Dim ogclsConsultaTablasFFS As clsConsultaTablasFFS = Nothing
        Dim oEx As Exception = Nothing
        'Se carga la lista
        Dim oDataTableLocal As DataTable

        sCliente = ModelLocator.GetInstance.Cliente.CLIENTE
        sRango = ""
        oDataset = Nothing

        'Fijo el valor del intervalo de fechas
        If ModelLocator.GetInstance.dFecHasta <> "" Then
            ' When dFecHasta is not empty, the interval starts seven days before the range
            ' picker's date, so a range date of the 10th gives a start of the 3rd. Otherwise both
            ' ends come straight from the interval pickers. The constructor leaves dFecHasta
            ' empty.
            Dim mydate As Date = datepFechaRango.SelectedDate
            mydate = mydate.AddDays(-7)
            sFechaDesde = Format(mydate, "yyyy-MM-dd")
            sFechaHasta = Format(datepFechaIntervaloHasta.SelectedDate, "yyyy-MM-dd")

        Else
            sFechaDesde = Format(datepFechaIntervaloDesde.SelectedDate, "yyyy-MM-dd")
            sFechaHasta = Format(datepFechaIntervaloHasta.SelectedDate, "yyyy-MM-dd")

        End If
        'Se crea la clase que pide los datos al WS
        ogclsConsultaTablasFFS = New clsConsultaTablasFFS

        ogclsConsultaTablasFFS.FECHA_DESDE = sFechaDesde

        ogclsConsultaTablasFFS.FECHA_HASTA = sFechaHasta
        ogclsConsultaTablasFFS.sProducto = txtId_Producto.Text.Trim
        ' The query object carries the interval as yyyy-MM-dd strings and the trimmed product id,
        ' and the result comes back in its oDataSet.
        ogclsConsultaTablasFFS.oDataTable = oDataTable

        Call Modulos.Utilidades.AbrirVentanaEspera(eServicios.eDescargaTablaOMAS, _
                                                    Strings.ventana_espera_recuperar_datos, iHayError, sHayError, _
                                                oConsultaTablaFFS:=ogclsConsultaTablasFFS)

        If iHayError = 0 Then
            Try

                'Tratamiento del Dataset.
                'Es un Dataset con varias tablas, una por cada uno de los contenedores
                'En el Grid se ponen los datos de la primera tabla
                dtgJobsFFS.Columns.Clear()
                ' Columns are built by hand so that each one follows its DataColumn: the read-only
                ' flag, the caption as header and a binding to the column name.
                dtgJobsFFS.AutoGenerateColumns = False

                For Each oDataColumn As DataColumn In ogclsConsultaTablasFFS.oDataSet.Tables(0).Columns

                    Dim oColumTemp As New DataGridTextColumn
                    oColumTemp.IsReadOnly = oDataColumn.ReadOnly
                    oColumTemp.Header = oDataColumn.Caption
                    oColumTemp.Binding = New Binding(oDataColumn.ColumnName)
                    dtgJobsFFS.Columns.Add(oColumTemp)
                    oColumTemp = Nothing
                Next
                'Columna para añadir una imagen si hay modificaciones
                Dim oColumTemp2 As New DataGridTextColumn
                oColumTemp2.IsReadOnly = True
                oColumTemp2.Header = ""
                ' One extra read-only column is added after the data columns, with an empty header
                ' and no binding.
                dtgJobsFFS.Columns.Add(oColumTemp2)

                ' Accepting changes marks every loaded row as unchanged, so the only changes the
                ' table records are later edits made in the grid.
                ogclsConsultaTablasFFS.oDataSet.Tables(0).AcceptChanges()
                dtgJobsFFS.ItemsSource = ogclsConsultaTablasFFS.oDataSet.Tables(0).DefaultView

                'Permisos
                If ogclsConsultaTablasFFS.oDataSet.Tables(0).ExtendedProperties.Contains("Allows") Then
                    If Not ogclsConsultaTablasFFS.oDataSet.Tables(0).ExtendedProperties("Allows") Is Nothing Then
                        ' Allows set to R makes the grid read-only and W makes it editable. A
                        ' missing, empty or other value leaves the grid's current setting.
                        If ogclsConsultaTablasFFS.oDataSet.Tables(0).ExtendedProperties("Allows") = "R" Then
                            dtgJobsFFS.IsReadOnly = True
                        ElseIf ogclsConsultaTablasFFS.oDataSet.Tables(0).ExtendedProperties("Allows") = "W" Then
                            dtgJobsFFS.IsReadOnly = False
                        End If
                    End If
                End If
                Dim iIndice As Integer = 0
                ' The index stays 0 unless a column carries AssociatedTableIndex. When several
                ' columns do, the last one in column order wins.
                For Each oDataColumn As DataColumn In ogclsConsultaTablasFFS.oDataSet.Tables(0).Columns
                    If oDataColumn.ExtendedProperties.Contains("AssociatedTableIndex") Then
                        If oDataColumn.ExtendedProperties("AssociatedTableIndex") Is Nothing Then
                        Else
                            iIndice = oDataColumn.ExtendedProperties("AssociatedTableIndex")
                        End If
                    End If
                Next

                oDataTableLocal = New DataTable
                oDataTableLocal = ogclsConsultaTablasFFS.oDataSet.Tables(iIndice)

                ogclsConsultaTablasFFS.oDataSet.Tables(0).AcceptChanges()
                dtgJobsFFS.ItemsSource = ogclsConsultaTablasFFS.oDataSet.Tables(0).DefaultView


            Catch oEx
                MsgBox(oEx.Message)
            End Try
        End If

    End Sub

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ModelLocator.GetInstance.dFecInicial = Format(DateAdd(DateInterval.Day, -7, Now), "yyyy-MM-dd")

        ModelLocator.GetInstance.dFecFinal = Format(Now, "yyyy-MM-dd")
        ModelLocator.GetInstance.dFecHasta = ""
        datepFechaIntervaloDesde.SelectedDate = ModelLocator.GetInstance.dFecInicial
        datepFechaIntervaloHasta.SelectedDate = ModelLocator.GetInstance.dFecFinal


    End Sub


    Private Sub datepFechaRango_SelectedDateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs) Handles datepFechaRango.SelectedDateChanged
        Dim myDate As Date
        ' SelectedDate has no value when the picker is cleared, and nothing is moved then.
        If Not datepFechaRango.SelectedDate.HasValue Then Exit Sub
        myDate = datepFechaRango.SelectedDate
        myDate = myDate.AddDays(-7)
        ' The interval ends on the chosen date and starts seven days earlier.
        datepFechaIntervaloHasta.SelectedDate = datepFechaRango.SelectedDate
        datepFechaIntervaloDesde.SelectedDate = myDate
    End Sub

    Private Sub dtgJobsFFS_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles dtgJobsFFS.MouseDoubleClick
        'Variables
        Dim iHayError As Integer = 0
        Dim sCadena As String = ""
        Dim oRow As DataRowView
        Dim ogclsConsultaTablasFFS As clsConsultaTablasFFS
        ' TryCast yields Nothing when no row is selected or the item is not a DataRowView, and the
        ' handler then does nothing.
        oRow = TryCast(dtgJobsFFS.SelectedItem, DataRowView)
        If oRow Is Nothing Then Exit Sub

        'Se llena el objeto que le pasaremos al WS con el JOB, su identificador y si es OMAIN u OMAOUT
        ogclsConsultaTablasFFS = New clsConsultaTablasFFS
        ' The bound table must have JOB and id_oma columns, because the values are read by name.
        ogclsConsultaTablasFFS.sJOB = oRow.Item("JOB")
        ogclsConsultaTablasFFS.sID_JOB = oRow.Item("id_oma")
        ' Any state of rdbOMAOUT other than checked sends the request as OMAIN.
        If rdbOMAOUT.IsChecked Then
            ogclsConsultaTablasFFS.bOMAIN = False
        Else
            ogclsConsultaTablasFFS.bOMAIN = True
        End If


        Call AbrirVentanaEspera(eServicios.eDescargaOMA, _
                                         Strings.ventana_espera_cargando_clientes, iHayError, sCadena, _
                                        oConsultaTablaFFS:=ogclsConsultaTablasFFS)

        ' On success, the text returned in sCadena is shown in a modal DetalleOMAWindow. Any
        ' non-zero code shows a no-data message instead.
        If iHayError = 0 Then
            Try
                Dim vHerData As New DetalleOMA.DetalleOMAWindow

                vHerData.txtAviso.Text = ogclsConsultaTablasFFS.sCadena
                Dim oControl As Object = vHerData.ShowDialog()

            Catch oex As Exception
                MsgBox(oex.Message)
            End Try
        Else
            MsgBox("No hay datos para esta consulta")
        End If

    End Sub


End Class
End Namespace
