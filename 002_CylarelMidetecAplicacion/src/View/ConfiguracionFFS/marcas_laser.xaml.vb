' A WPF user control that loads the laser marks for the product typed in txtId_Producto, shows
' them in dtgMarcasLaserFFS, and lets the user insert, delete and save rows. Loading and saving
' both go through Modulos.Utilidades.AbrirVentanaEspera. That call receives the shared
' oObjetoConsulta and reports back through a return code and a description string.
' oObjetoConsulta.oDataTable is the state all four commands share: loading fills it, insert and
' delete edit it in place, and saving briefly swaps it for only the changed rows.
Imports System.Windows.Controls
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.Aplicacion.Model

Namespace View.ConfiguracionFFS

    Partial Public Class marcas_laser
        Inherits UserControl


        ''' <summary>
        ''' Holds the change set taken by the last save; only GuardaMarcasLaserFFSCommand assigns
        ''' it.
        ''' </summary>
        Dim oDatatableCambios As DataTable = New DataTable()
        ''' <summary>
        ''' Query object handed to the wait window: sProducto selects what to load, and oDataTable
        ''' carries rows both out and back.
        ''' </summary>
        Dim oObjetoConsulta As clsConsultaTablasFFS = New clsConsultaTablasFFS


        Public Sub New()

            ' Llamada necesaria para el diseñador.
            InitializeComponent()

            ' Editing stays disabled until a load reports write access through the table's
            ' "Allows" property.
            Me.cmdInsertarMarcasLaser.IsEnabled = False
            Me.cmdBorrarMarcasLaser.IsEnabled = False
            Me.cmdGuardarMarcasLaser.IsEnabled = False

        End Sub


        Private Sub BuscaMarcasLaserFFSCommand()
            Dim iRetorno As Integer = 0
            Dim Cliente_uni As String
            Dim sDescRetorno As String = ""

            Cliente_uni = ModelLocator.GetInstance().Cliente.CLIENTE

            ' Clearing and then accepting empties the previous result without leaving pending
            ' deletions behind before the new query runs.
            If oObjetoConsulta.oDataTable IsNot Nothing Then
                oObjetoConsulta.oDataTable.Clear()
                oObjetoConsulta.oDataTable.AcceptChanges()
            End If
            oObjetoConsulta.sProducto = txtId_Producto.Text()

            Dim Mensaje As String = Aplicacion.Resources.Strings.ventana_espera_recuperar_datos
            Dim Imagen As Int32 = 105
            ' Image 105 and the retrieve message go with oObjetoConsulta; iRetorno comes back as 0
            ' on success, -1 for a described failure, or another error code, with its text in
            ' sDescRetorno.
            Modulos.Utilidades.AbrirVentanaEspera(Imagen, Mensaje, iRetorno, sDescRetorno, Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, Nothing, "", "", "", Nothing, "", "", "", Nothing, Nothing, False, Nothing, "", "", "", "", "", oObjetoConsulta, Nothing, Nothing, Nothing)

            If iRetorno = 0 Then

                Try
                    ' Columns are rebuilt from the returned table, so the grid follows whatever
                    ' columns the query yields and keeps each column's caption and read-only flag.
                    dtgMarcasLaserFFS.Columns.Clear()

                    For Each c As DataColumn In oObjetoConsulta.oDataTable.Columns
                        Dim AColTemp As Microsoft.Windows.Controls.DataGridTextColumn = New Microsoft.Windows.Controls.DataGridTextColumn()
                        AColTemp.IsReadOnly = c.ReadOnly
                        AColTemp.Header = c.Caption
                        AColTemp.Binding = New System.Windows.Data.Binding(c.ColumnName)
                        dtgMarcasLaserFFS.Columns.Add(AColTemp)
                    Next
                    dtgMarcasLaserFFS.ItemsSource = oObjetoConsulta.oDataTable.DefaultView
                    ' "R" makes the grid read-only and disables the buttons, "W" enables
                    ' everything; a missing property or any other value leaves the grid and
                    ' buttons as they were.
                    If oObjetoConsulta.oDataTable.ExtendedProperties.Contains("Allows") Then
                        If Not (oObjetoConsulta.oDataTable.ExtendedProperties("Allows") Is Nothing) Then
                            If oObjetoConsulta.oDataTable.ExtendedProperties("Allows") = "R" Then
                                dtgMarcasLaserFFS.IsReadOnly = True
                                Me.cmdInsertarMarcasLaser.IsEnabled = False
                                Me.cmdBorrarMarcasLaser.IsEnabled = False
                                Me.cmdGuardarMarcasLaser.IsEnabled = False
                            ElseIf oObjetoConsulta.oDataTable.ExtendedProperties("Allows") = "W" Then
                                dtgMarcasLaserFFS.IsReadOnly = False
                                Me.cmdInsertarMarcasLaser.IsEnabled = True
                                Me.cmdBorrarMarcasLaser.IsEnabled = True
                                Me.cmdGuardarMarcasLaser.IsEnabled = True
                            End If
                        End If
                    End If

                Catch ex As Exception
                    MsgBox("Error: " & ex.Message)
                End Try


                ' Marking the loaded rows unchanged makes a later GetChanges return only the
                ' user's edits.
                oObjetoConsulta.oDataTable.AcceptChanges()
            ElseIf iRetorno = -1 Then
                MsgBox(sDescRetorno)
                ' On failure an empty table is created if none exists, so later commands that
                ' touch oDataTable find an object.
                If oObjetoConsulta.oDataTable Is Nothing Then
                    oObjetoConsulta.oDataTable = New DataTable()
                End If
            Else
                MsgBox("Error " & iRetorno & ":" & sDescRetorno)
                If oObjetoConsulta.oDataTable Is Nothing Then
                    oObjetoConsulta.oDataTable = New DataTable()
                End If

            End If
        End Sub


        Private Sub InsertaMarcasLaserFFSCommand()

            'Voy a realizar un método normalizado para insertar una fila nueva 
            Try
                Modulos.Utilidades.sInsertaRow(oObjetoConsulta, "InsertaMarcasLaserFFSCommand")

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End Sub

        Private Sub BorraMarcasLaserFFSCommand()
            Dim iRetorno As Integer = -10
            Dim Cliente_uni As String
            Dim sDescripcion As String = ""

            Cliente_uni = ModelLocator.GetInstance().Cliente.CLIENTE

            Try
                ' The selected item is a row view whose row gives the DataRow index; Delete only
                ' marks it deleted so the save can send the deletion. If nothing is selected the
                ' exception is caught and nothing happens.
                Dim index As Integer = oObjetoConsulta.oDataTable.Rows.IndexOf(Me.dtgMarcasLaserFFS.SelectedItem.row)
                oObjetoConsulta.oDataTable.Rows(index).Delete()
                Return
            Catch ex As Exception
            End Try


        End Sub

        Private Sub GuardaMarcasLaserFFSCommand()
            Dim iRetorno As Integer = -10
            Dim Cliente_uni As String
            Dim sDescripcion As String = ""

            Cliente_uni = ModelLocator.GetInstance().Cliente.CLIENTE

            ' Kept so the full table, edits included, can be put back if the save fails.
            Dim oDatatableCompleta As DataTable = oObjetoConsulta.oDataTable
            Dim bGuardado As Boolean = False
            ' GetChanges keeps only added, modified and deleted rows, and that change set is what
            ' the wait window receives; with no pending edits it returns Nothing.
            oDatatableCambios = oObjetoConsulta.oDataTable.GetChanges()
            oObjetoConsulta.oDataTable = oDatatableCambios

            Try
                Dim Mensaje As String = Aplicacion.Resources.Strings.ventana_espera_guardar_datos
                Dim Imagen As Int32 = 125
                ' Image 125 and the save message; the same call as loading, now carrying only the
                ' changes.
                Modulos.Utilidades.AbrirVentanaEspera(Imagen, Mensaje, iRetorno, sDescripcion, Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, Nothing, "", "", "", Nothing, "", "", "", Nothing, Nothing, False, Nothing, "", "", "", "", "", oObjetoConsulta, Nothing, Nothing, Nothing)

                If iRetorno = 0 Then
                    ' Read in Finally to choose between reloading and restoring.
                    bGuardado = True
                    Return
                Else
                    MsgBox("Error:" & iRetorno & "->" & sDescripcion)
                    Return
                End If

            Catch ex As Exception
                MsgBox(ex.Message)
                Return
            Finally

                ' Finally runs after every Return. After a successful save the full table is fetched
                ' again; otherwise the full table with the user's edits is put back in place of the
                ' change set.
                If bGuardado Then
                    ' Reloading replaces the change set with the server's current full data and
                    ' resets button access.
                    BuscaMarcasLaserFFSCommand()
                Else
                    oObjetoConsulta.oDataTable = oDatatableCompleta
                End If
            End Try

        End Sub

    End Class

End Namespace
