Imports System.IO
Imports System.Text
Imports System.Xml

''' <summary>
''' Converts a DataTable to a simple row/column/name/content XML file and back. Errors are returned
''' as text starting ":-(" and success as text starting ":-)", never thrown, so callers must check
''' the returned text.
''' </summary>
Public Class TableImporExport_XML
    Implements iTableImporExport

    Sub New()

    End Sub

    ''' <summary>
    ''' Funcion que exporta un dataTable dado a un archivo XML
    ''' </summary>
    ''' <date>11/12/2014</date>
    ''' <param name="table">Tabla de datos que se va a exportar</param>
    ''' <param name="destination">Archivo destino donde se va a exportar la tabla</param>
    ''' <returns>String que informa del destino</returns>
    ''' <remarks>GRA-813 - Funcion que exporta un dataTable dado a un archivo XML</remarks>
    Public Function ExportTable(ByVal table As System.Data.DataTable, ByVal destination As String) As String Implements iTableImporExport.ExportTable
        Dim iContadorFilas As Integer = 0
        Dim iContadorColumnas As Integer
        Dim sbXML As StringBuilder
        Dim sValorCelda As String

        ' Inicializamos variables
        iContadorFilas = 0
        iContadorColumnas = 0

        ' Creamos la cadena del XML
        sbXML = New StringBuilder("<?xml version=""1.0"" encoding=""UTF-8"" ?>" & vbCrLf)
        ' The header is built before validation, but on invalid input nothing is written.
        sbXML.Append("<table>" & vbCrLf)

        ' Hacemos comprovaciones de los datos de entrada
        If table Is Nothing Then
            Return (":-( Error: Table can not be nothing!!!")
        End If

        If destination Is Nothing Then
            Return (":-( Error: Destination can not be nothing!!!")
        End If

        If Trim$(destination) = "" Then
            Return (":-( Error: Destination must contain a valid target!!!")
        End If

        ' The check is that the uppercased extension contains XML. ".xml" and ".Xml" pass, a path
        ' with no extension fails, and the file's content is not checked.
        If InStr(Path.GetExtension(destination).ToUpper, "XML", CompareMethod.Binary) <= 0 Then
            Return (":-( Error: Destination must be an XML file!!!")
        End If

        Try
            ' Indexamos por filas
            For Each dr1 As DataRow In table.Rows
                iContadorFilas += 1
                iContadorColumnas = 0

                ' The attribute n is the 1-based position. Import ignores it and relies on
                ' document order and column names.
                sbXML.Append(" <row n=""" & iContadorFilas & """>" & vbCrLf)

                ' Indexamos por columnas
                For Each dc1 As DataColumn In table.Columns

                    iContadorColumnas += 1
                    ' ToString uses the current culture, so dates and decimals are written in that
                    ' culture's format. DBNull becomes an empty string.
                    sValorCelda = dr1.Item(dc1.ColumnName).ToString

                    sbXML.Append("  <column n=""" & iContadorColumnas & """>" & vbCrLf)

                    Select Case dc1.DataType.ToString
                        Case "System.Boolean"
                            ' An empty Boolean cell is written as False, so DBNull booleans come
                            ' back as False rather than null.
                            If sValorCelda = "" Then
                                sValorCelda = "False"
                            End If
                    End Select

                    ' Names and values are escaped, so characters like < and & in cell text do not
                    ' break the XML.
                    sbXML.Append("   <name>" & System.Security.SecurityElement.Escape(dc1.ColumnName) & "</name>" & vbCrLf)

                    sbXML.Append("   <content>" & System.Security.SecurityElement.Escape(sValorCelda) & "</content>" & vbCrLf)

                    sbXML.Append("  </column>" & vbCrLf)

                Next

                sbXML.Append(" </row>" & vbCrLf)

            Next

            ' The whole document is held in memory and written in one step, so a failure leaves no
            ' partial file from this call.
            sbXML.Append("</table>")

            ' Guardamos el contenido en el archivo XML
            System.IO.File.WriteAllText(destination, sbXML.ToString, Encoding.UTF8)

        Catch ex As Exception
            ' Nothing is rethrown; the exception message is only returned.
            Return (":-( Error: Exception in ExportTable function." & vbCrLf & ex.Message)
        End Try

        Return ":-) Table successfully exported"

    End Function

    ''' <summary>
    ''' Funcion que importa un archivo XML en un dataTable dado. La columna content debe llevar el mismo nombre que el que la columna name en el XML
    ''' </summary>
    ''' <date>16/12/2014</date>
    ''' <param name="referenceTable">Tabla de referencia de datos donde se va a importar la tabla (Origen de datos)</param>
    ''' <param name="Origin">Archivo XML origen</param>
    ''' <param name="mensajeError">Variable donde se va a devolver el mensaje de error (si hay)</param>
    ''' <returns>Tabla de datos</returns>
    ''' <remarks>GRA-813 - Funcion que importa un archivo XML en un dataTable dado. La columna content debe llevar el mismo nombre que el que la columna name en el XML</remarks>
    Public Function ImportTable(ByVal referenceTable As System.Data.DataTable, ByVal Origin As String, ByRef mensajeError As String) As System.Data.DataTable Implements iTableImporExport.ImportTable
        Dim doc As New XmlDocument
        Dim dt As DataTable = Nothing

        Try
            ' Hacemos comprovaciones de los datos de entrada
            If Origin Is Nothing Then
                mensajeError = ":-( Error: Origin can not be nothing!!!"
                Return Nothing
            End If

            If Trim$(Origin) = "" Then
                mensajeError = ":-( Error: Origin must contain a valid target!!!"
                Return Nothing
            End If

            If InStr(Path.GetExtension(Origin).ToUpper, "XML", CompareMethod.Binary) <= 0 Then
                mensajeError = ":-( Error: Origin must be an XML file!!!"
                Return Nothing
            End If

            ' Cargamos el archivo en el documento
            Using srOrigen As New StreamReader(Origin, Encoding.UTF8)
                ' XmlResolver is cleared before Load, so external DTDs and entities referenced by
                ' the file are not fetched.
                doc.XmlResolver = Nothing
                doc.Load(srOrigen)
            End Using

            ' Index 1 expects the XML declaration as first child, as ExportTable writes it, making
            ' the root element the second child. A file without the declaration fails here and
            ' returns Nothing.
            procesaNodoXML(referenceTable, doc.ChildNodes(1))

            ' The table passed in is filled and returned as the same object. Rows it already had
            ' are kept.
            dt = referenceTable

        Catch ex As Exception
            mensajeError = ":-( Error: " & ex.Message
            ' Rows added before a failing conversion stay in referenceTable, even though Nothing
            ' is returned.
            Return Nothing
        End Try

        mensajeError = ":-) Table successfully imported"

        Return dt

    End Function

    ''' <summary>
    ''' Funcion que procesa el XML recursivamente
    ''' </summary>
    ''' <date>16/12/2014</date>
    ''' <param name="referenceTable">Tabla de referencia de datos donde se va a importar la tabla (Origen de datos)</param>
    ''' <param name="nodo">Nodo XML que procesa</param>
    ''' <returns>No returna nada</returns>
    ''' <remarks>GRA-813 - Funcion que procesa el XML recursivamente</remarks>
    Private Function procesaNodoXML(ByRef referenceTable As DataTable, ByVal nodo As XmlNode) As Boolean
        ' Any node that is not a row is descended into, so row elements are found at any depth and
        ' in document order.
        For Each child As XmlNode In nodo.ChildNodes
            ' Element names are compared without regard to case.
            If UCase(child.Name).CompareTo("ROW") = 0 Then
                Dim bContenidoCorrecto As Boolean = False
                Dim dr As DataRow = referenceTable.NewRow

                For Each row As XmlNode In child.ChildNodes
                    If UCase(row.Name).CompareTo("COLUMN") = 0 Then
                        Dim sEtiquetaContenido As String = ""
                        Dim sEtiquetaNombre As String = ""
                        Dim bEtiquetaContenido As Boolean = False
                        Dim bEtiquetaNombre As Boolean = False

                        ' Montamos la linea del datatable
                        For Each linea As XmlNode In row.ChildNodes
                            Dim sNombreNodo As String = linea.Name
                            ' Matching uses Contains on the uppercased name, so any element whose
                            ' name includes CONTENT or NAME is read. When one appears twice in a
                            ' column, the last one wins.
                            If sNombreNodo.ToUpper.Contains("CONTENT") Then
                                bEtiquetaContenido = True
                                sEtiquetaContenido = linea.InnerText
                            ElseIf sNombreNodo.ToUpper.Contains("NAME") Then
                                sEtiquetaNombre = linea.InnerText
                            End If
                        Next

                        ' Columns whose name is not in the table are skipped. Table columns absent
                        ' from the XML keep their default value.
                        If referenceTable.Columns.IndexOf(sEtiquetaNombre) >= 0 Then
                            bContenidoCorrecto = True
                            ' The text is converted to the column's type; an empty cell of a
                            ' column that is not text (DBNull on export) is DBNull again. A value
                            ' that does not convert throws and ends the whole import.
                            dr.Item(sEtiquetaNombre) = If(sEtiquetaContenido = "" AndAlso referenceTable.Columns(sEtiquetaNombre).DataType IsNot GetType(String), DBNull.Value, CObj(sEtiquetaContenido))
                        End If

                    End If
                Next

                ' Agregamos la linea al datatable
                If bContenidoCorrecto Then
                    ' A row is added only if at least one of its columns matched the table. Rows
                    ' with no known column are dropped.
                    referenceTable.Rows.Add(dr)
                End If


            Else
                ' Volvemos a ejecutar recursivamente la funcion para seguir "desenrollando" los niveles del arbol XML
                procesaNodoXML(referenceTable, child)
            End If
        Next
    End Function

End Class
