Imports NUnit.Framework

''' <summary>
''' Round-trip test: 1500 rows with 5 string and 5 Int32 columns, one Int32 cell empty, are exported to XML, imported into
''' a fresh empty table, and compared cell by cell.
''' </summary>
<TestFixture()> Public Class NUnit_TableImportExport_XML

    Private Const PRECISICION As Double = 0.00001
    Private Const NUMERO_DE_FILAS As Integer = 1500

    ''' <summary>
    ''' ExportTable and ImportTable report problems in their return value and in retorno rather than
    ''' by exception, and the test does not check either.
    ''' </summary>
    Private clase As TableImporExport_XML = New TableImporExport_XML

    <TestAttribute()> Public Sub test_TableImportExport_XML()

        'Setup---------------------------------------------------------------------------------------------------------
        Dim dt As DataTable = New DataTable("TablaDePrueba")
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim retorno As String = String.Empty
        ' The file is deleted first, so an import cannot pass by reading a file left by an earlier
        ' run.
        Dim destino As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "tablaDePruebas.xml")

        'Empezamos de cero y exportamos-------------------------------------------------------------------------------
        IO.File.Delete(destino)
        dt = createEmptyTable()

        fillTable(dt)

        'COMPROBAMOS QUE TODOS LOS DATOS SE COPIAN CORRECTAMENTE-------------------------------------------
        Assert.AreEqual(10, dt.Columns.Count, "Numero de columnas en tabla de pruebas antes de exportar.")
        Assert.AreEqual(NUMERO_DE_FILAS, dt.Rows.Count, "Numero de filas en tabla de pruebas antes de exportar.")

        'Exportamos a XML--------------------------------------------------------------------------------------
        clase.ExportTable(dt, destino)

        dt.Clear()
        dt.Dispose()

        ' ImportTable adds rows to the table it receives, so a new empty table is needed.
        ' Importing into the filled one would give 3000 rows.
        dt = createEmptyTable()
        dt = clase.ImportTable(dt, destino, retorno)

        Assert.AreEqual(10, dt.Columns.Count, "Numero de columnas en tabla de pruebas después de importar.")
        Assert.AreEqual(NUMERO_DE_FILAS, dt.Rows.Count, "Numero de filas en tabla de pruebas después de importar.")

        'COMPROBAMOS QUE TODOS LOS DATOS SE COPIAN CORRECTAMENTE-------------------------------------------
        For i = 1 To NUMERO_DE_FILAS

            For j = 1 To 5
                ' Indices are 1-based here and 0-based in Item, so cell (i, j) is Item(j - 1) of
                ' row i - 1.
                Assert.IsNotEmpty(dt.Rows(i - 1).Item(j - 1))
                Assert.AreEqual(getContenido_String(i, j), dt.Rows(i - 1).Item(j - 1))
            Next
            For j = 6 To 10
                ' The one empty cell (fillTable) comes back empty.
                If i = NUMERO_DE_FILAS AndAlso j = 10 Then
                    Assert.AreEqual(DBNull.Value, dt.Rows(i - 1).Item(j - 1))
                    Continue For
                End If
                Assert.IsNotEmpty(dt.Rows(i - 1).Item(j - 1))
                ' Integer cells come back as text and are converted to Int32 by the column type,
                ' so equality here shows the conversion was exact.
                Assert.AreEqual(getContenido_Integer(i, j), dt.Rows(i - 1).Item(j - 1), "Contenido de la casilla(" & i & "," & j & ")")
            Next

        Next

    End Sub

    ''' <summary>
    ''' Both tables must have the same column names and types, because import matches cells by name
    ''' and converts them by the column type.
    ''' </summary>
    Private Function createEmptyTable() As DataTable
        Dim blankTable As DataTable = New DataTable("TablaDePrueba")
        Dim column As DataColumn
        Dim i As Integer

        For i = 1 To 5
            'Create column
            column = New DataColumn("Columna" & i.ToString, System.Type.GetType("System.String"))
            'Add column to the DataColumnCollection
            blankTable.Columns.Add(column)

        Next
        'Add columns Integer
        For i = 6 To 10
            column = New DataColumn("Columna" & i.ToString, System.Type.GetType("System.Int32"))
            blankTable.Columns.Add(column)
        Next

        Return blankTable

    End Function

    Private Sub fillTable(ByRef dt As DataTable)

        Dim newRow As DataRow
        Dim i As Integer
        Dim j As Integer

        For i = 1 To NUMERO_DE_FILAS
            'Create new DataRow objects and add to DataTable.
            newRow = dt.NewRow()

            For j = 1 To 5
                newRow(j - 1) = getContenido_String(i, j)
            Next

            For j = 6 To 10
                newRow(j - 1) = getContenido_Integer(i, j)
            Next

            dt.Rows.Add(newRow)
        Next
        ' One empty Int32 cell, which the export writes as an empty content.
        dt.Rows(NUMERO_DE_FILAS - 1)(9) = DBNull.Value

    End Sub

    Private Function getContenido_String(ByVal fila As Integer, ByVal columna As Integer) As String
        Return "Contenido de la columna " & columna & " en la fila " & fila
    End Function

    Private Function getContenido_Integer(ByVal fila As Integer, ByVal columna As Integer) As Integer
        ' For example, row 3, column 7 gives 30008. The largest value, 15000011 at row 1500,
        ' column 10, fits in Int32.
        Return (fila * 10000 + columna) + 1
    End Function

    <TestAttribute()> Public Sub test_ImportTable_libera_el_archivo()
        ' A table imported, changed and exported back to the same file, and a file that fails to
        ' import replaced: both need the import to have let go of the file.
        Dim destino As String = IO.Path.Combine(IO.Path.GetTempPath(), "tablaImportada.xml")
        Dim retorno As String = String.Empty
        Dim dt As DataTable = createEmptyTable()
        dt.Rows.Add("a", "b", "c", "d", "e", 1, 2, 3, 4, 5)
        clase.ExportTable(dt, destino)

        dt = clase.ImportTable(createEmptyTable(), destino, retorno)
        StringAssert.StartsWith(":-)", retorno)
        dt.Rows(0).Item(0) = "z"
        StringAssert.StartsWith(":-)", clase.ExportTable(dt, destino))

        IO.File.WriteAllText(destino, "no es XML")
        clase.ImportTable(createEmptyTable(), destino, retorno)
        StringAssert.StartsWith(":-(", retorno)
        IO.File.WriteAllText(destino, "")
        IO.File.Delete(destino)
    End Sub

End Class
