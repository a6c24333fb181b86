''' <summary>
''' Exports a DataTable to a file and imports it back; TableImporExport_XML is the XML form.
''' </summary>
Public Interface iTableImporExport
    Function ExportTable(ByVal table As System.Data.DataTable, ByVal destination As String) As String
    Function ImportTable(ByVal referenceTable As System.Data.DataTable, ByVal Origin As String, ByRef mensajeError As String) As System.Data.DataTable
End Interface
