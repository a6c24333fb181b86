' Shows FFS requests for a date range, job and product in a grid whose columns are built from
' whatever table the query returns. The constructor sets the range to the last seven days, and
' picking a single day in datepFechaRango moves both ends of the range.
' BuscaListaPeticionesFFSCommand loads the dates and text filters into a clsConsultaTablasFFS and
' runs it through the wait window. It then rebuilds the grid from the first returned table and
' sets whether the grid can be edited from that table's "Allows" extended property.
Imports System.Web
Imports System.Web.HttpUtility
Imports System.Web.Services
Imports System.Data
Imports System.Deployment.Application

Imports System.Web.Services.Protocols
Imports Cylarel.Midetec.ClassLibraryAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports Cylarel.Midetec.ClassLibraryAlroza.Archivos
Imports Cylarel.Midetec.Aplicacion.Modulos

Namespace View.ConfiguracionFFS
Public Class peticiones_talla

    Public oDataset As New DataSet()
    Public oDataTable As New DataTable()

    Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        ' Both dates are held as yyyy-MM-dd strings; for example, if today is the 10th, the start
        ' of the range becomes the 3rd.
        dFecInicial = Format(DateAdd(DateInterval.Day, -7, Now), "yyyy-MM-dd")
        dFecFinal = Format(Now, "yyyy-MM-dd")

        ' Putting the strings into SelectedDate relies on VB's implicit conversion from String to
        ' Date.
        datepFechaIntervaloDesde.SelectedDate = dFecInicial
        datepFechaIntervaloHasta.SelectedDate = dFecFinal
        ' An empty dFecHasta makes the search take both ends from the interval pickers instead of
        ' from the single-day picker.
        dFecHasta = ""
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
    End Sub


    Dim _dFecInicial As String
    Property dFecInicial() As String
        Get
            Return Me._dFecInicial
        End Get
        Set(ByVal value As String)
            Me._dFecInicial = value
        End Set
    End Property

    Dim _dFecFinal As String
    Property dFecFinal() As String
        Get
            Return Me._dFecFinal
        End Get
        Set(ByVal value As String)
            Me._dFecFinal = value
        End Set
    End Property

    Dim _dFecHasta As String
    Property dFecHasta() As String
        Get
            Return Me._dFecHasta
        End Get
        Set(ByVal value As String)
            Me._dFecHasta = value
        End Set
    End Property

    ''' <summary>
    ''' Picking a Fecha day sets Hasta to that day and Desde to seven days earlier, as in jobs_omain.
    ''' </summary>
    Private Sub datepFechaRango_SelectedDateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs) Handles datepFechaRango.SelectedDateChanged
        ' If the day picker is cleared, the interval stays as it was.
        If Not datepFechaRango.SelectedDate.HasValue Then Exit Sub
        datepFechaIntervaloHasta.SelectedDate = datepFechaRango.SelectedDate
        ' CDate unwraps the nullable date; for example, picking the 15th sets Hasta to the 15th
        ' and Desde to the 8th.
        datepFechaIntervaloDesde.SelectedDate = CDate(datepFechaRango.SelectedDate).AddDays(-7)
    End Sub

    Private Sub BuscaListaPeticionesFFSCommand()
        Dim nCodRespuesta As Integer = -10
        Dim sProducto As String = ""
        Dim sCliente As String = Model.ModelLocator.GetInstance().Cliente.CLIENTE
        Dim sFechaDesde As String
        Dim sFechaHasta As String
        Dim dFechaHasta As Date
        Dim sNombre As String = ""
        Dim dFechaDesde As Date
        ' Results are read from entRec.oDataSet below, not from this field.
        oDataset = Nothing

        ' When dFecHasta is set, the start is the single-day picker minus seven days, but the end
        ' still comes from the interval Hasta picker.
        If dFecHasta <> "" Then
            dFechaHasta = datepFechaRango.SelectedDate
            dFechaDesde = DateAdd(DateInterval.Day, -7, dFechaHasta)
            sFechaDesde = Format(dFechaDesde, "yyyy-MM-dd")
            sFechaHasta = Format(datepFechaIntervaloHasta.SelectedDate, "yyyy-MM-dd")
        Else
            sFechaDesde = Format(datepFechaIntervaloDesde.SelectedDate, "yyyy-MM-dd")
            sFechaHasta = Format(datepFechaIntervaloHasta.SelectedDate, "yyyy-MM-dd")
        End If
        ' entRec carries the filters into the service and brings the result back in
        ' entRec.oDataSet.
        Dim entRec As New clsConsultaTablasFFS
        entRec.FECHA_DESDE = sFechaDesde
        entRec.FECHA_HASTA = sFechaHasta
        entRec.oDataTable = oDataTable
        entRec.sJOB = txtJob.Text
        entRec.sProducto = txtId_Producto.Text

        ' nCodRespuesta starts at -10, so only a call that sets it to zero leads to the grid
        ' rebuild below.
        Utilidades.AbrirVentanaEspera(eServicios.eDescargaTablaPeticiones, Aplicacion.Resources.Strings.ventana_espera_recuperar_datos, nCodRespuesta, sNombre, Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, Nothing, "", "", "", Nothing, "", "", "", Nothing, Nothing, False, Nothing, "", "", "", "", "", entRec, Nothing, Nothing, Nothing)

        If nCodRespuesta = 0 Then
            Try
                ' Clearing first stops columns from an earlier search from piling up next to the
                ' new ones.
                dtgPeticionesFFS.Columns.Clear()
                For Each oColumn As DataColumn In entRec.oDataSet.Tables(0).Columns
                    Dim textColumn As New Microsoft.Windows.Controls.DataGridTextColumn
                    textColumn.IsReadOnly = oColumn.ReadOnly
                    textColumn.Header = oColumn.Caption
                    ' Each column binds by column name, so the rows of DefaultView fill in the
                    ' cells.
                    textColumn.Binding = New System.Windows.Data.Binding(oColumn.ColumnName)
                    dtgPeticionesFFS.Columns.Add(textColumn)
                Next
                dtgPeticionesFFS.ItemsSource = entRec.oDataSet.Tables(0).DefaultView
                ' "R" makes the grid read-only and "W" makes it editable; a missing key or any
                ' other value leaves the current setting as it is.
                If entRec.oDataSet.Tables(0).ExtendedProperties.Contains("Allows") Then
                    If Not (entRec.oDataSet.Tables(0).ExtendedProperties("Allows") Is Nothing) Then
                        If entRec.oDataSet.Tables(0).ExtendedProperties("Allows") = "R" Then
                            dtgPeticionesFFS.IsReadOnly = True
                        Else
                            If entRec.oDataSet.Tables(0).ExtendedProperties("Allows") = "W" Then
                                dtgPeticionesFFS.IsReadOnly = False
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                ' Any exception while the grid is built is shown to the user and not passed on.
                MsgBox(ex.Message)
            End Try
        Else
            ' When the code is not zero, whatever table came back is bound with the existing
            ' columns, and the user is then told there is no data.
            dtgPeticionesFFS.ItemsSource = entRec.oDataSet.Tables(0).DefaultView
            If entRec.oDataSet.Tables(0).ExtendedProperties.Contains("Allows") Then
                If Not (entRec.oDataSet.Tables(0).ExtendedProperties("Allows") Is Nothing) Then
                    If entRec.oDataSet.Tables(0).ExtendedProperties("Allows") = "R" Then
                        dtgPeticionesFFS.IsReadOnly = True
                    Else
                        If entRec.oDataSet.Tables(0).ExtendedProperties("Allows") = "W" Then
                            dtgPeticionesFFS.IsReadOnly = False
                        End If
                    End If
                End If
            End If
            MsgBox("No hay datos para esta consulta")
        End If

    End Sub

End Class
End Namespace
