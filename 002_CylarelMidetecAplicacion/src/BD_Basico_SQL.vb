Imports System.Data.SQLite

''' <summary>
''' SQLite implementation of iBD_Basico. It keeps one connection object and reuses it until
''' Cerrar.
''' </summary>
Public Class BD_Basico_SQL
    Implements iBD_Basico

#Region " Variables locales "
    ' objeto de conexion a la base de datos
    Private _oConexion As SQLiteConnection = Nothing
    ' cadena de conexion.
    Private connectionString As String = ""
#End Region

    ' conectar con la base de datos
    Public Function Conectar() As Integer Implements iBD_Basico.Conectar

        Dim cadenaconexion As String

        ' An existing but closed connection is reopened with the same string. Any error is
        ' rethrown with the original message appended.
        Try
            ' obtenemos la cadena de conexion a la base de datos necesaria
            cadenaconexion = Me.connectionString

            ' si el objeto de conexion no esta instanciado
            If _oConexion Is Nothing Then
                ' instanciamos el objeto de conexion con la cadena de conexion del usuario logado
                _oConexion = New SQLiteConnection(cadenaconexion)
                _oConexion.Open()
            Else
                ' ya estaba instanciado
                ' comprobamos si la conexion estaba cerrada
                If _oConexion.State <> ConnectionState.Open Then
                    _oConexion.Open()
                End If
            End If

        Catch ex As Exception
            Throw New Exception("Error en funcion Conectar." & ex.Message)
        End Try

        ' Success always returns 0. Failures arrive only as exceptions.
        Return 0
    End Function

    ' cerrar conexion con la base de datos
    Public Function Cerrar() As Integer Implements iBD_Basico.Cerrar
        ' cerramos la conexion y eliminamos el objeto de conexion
        _oConexion.Close()
        ' After this, ejecutaConsulta creates the connection again on its own, while
        ' ejecutaComando needs Conectar first.
        _oConexion = Nothing
    End Function


    ' ejecuta un comando en la base de datos sin que devuelva ninguna respuesta
    Public Sub ejecutaComando(Query As String) Implements iBD_Basico.ejecutaComando
        Try
            ' The connection object must already exist. The query text is executed exactly as
            ' given.
            If _oConexion.State = ConnectionState.Open Then
                Dim comando As New SQLiteCommand(_oConexion)
                comando.CommandText = Query
                comando.ExecuteNonQuery()
            Else
                Throw New Exception("Error al ejecutar el comando. BD cerrada." & vbCrLf & Query)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ' ejecuta una consulta y devuelve valores en una tabla (objeto DataTable)
    Public Function ejecutaConsulta(Query As String) As DataTable Implements iBD_Basico.ejecutaConsulta
        Dim reader As SQLiteDataReader
        Dim numCampos As Integer
        Dim result As DataTable
        Dim dato As DataColumn
        Dim fila As DataRow
        Dim i As Integer

        Try
            If _oConexion Is Nothing Then
                ' Only a missing connection object is created here. An existing closed one
                ' goes to the exception below.
                Conectar()
            End If

            If _oConexion.State = ConnectionState.Open Then
                Using command As New SQLiteCommand(_oConexion)
                command.CommandText = Query
                reader = command.ExecuteReader()
                Using reader
                'obtener el el numero de campos a obtener
                numCampos = reader.VisibleFieldCount
                ' A query that returns no rows gives a table with no columns, because columns
                ' are built from the first row.
                result = New DataTable("tblTemporal")
                'recorremos los registros devueltos por la consulta
                Dim indexRow As Integer = 0
                While reader.Read()
                    If indexRow = 0 Then
                        indexRow = indexRow + 1
                        'Como ya tenemos el numero de campos podemos generar las filas en 
                        'este caso se toma el nombre del campo
                        For i = 0 To numCampos - 1
                            dato = New DataColumn(reader.GetName(i))
                            ' The column type is fixed from the first row's value. A DBNull
                            ' there makes the column a String.
                            dato.DataType = reader(i).GetType

                            If UCase(dato.DataType.Name).Contains("DBNULL") Then
                                dato.DataType = Type.GetType("System.String")
                            End If

                            ' Two fields with the same name, as from a join, make Columns.Add
                            ' throw DuplicateNameException.
                            result.Columns.Add(dato)
                        Next
                    End If
                    fila = result.NewRow()
                    For i = 0 To numCampos - 1
                        fila.Item(reader.GetName(i)) = reader(i)
                    Next
                    ' añade la fila al dataTable con los resultados recibidis
                    result.Rows.Add(fila)
                End While
                End Using
                End Using
            Else
                Throw New Exception("Error al ejecutar la consulta en la base de datos. " & vbCrLf & Query)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return (result)
    End Function

    ' obtiene el primer valor de una columna de una tabla
    Public Function obtenerValor(consulta As String) As String Implements iBD_Basico.obtenerValor
        Dim lResultados As DataTable
        Dim Cadena As String = ""
        Try
            lResultados = ejecutaConsulta(consulta)
            ' A failed query, no rows or a null cell all return "". Callers cannot tell these
            ' apart from an empty value.
            Cadena = lResultados.Rows(0)(0).ToString()
        Catch ex As Exception
            Return ""
        End Try
        Return Cadena
    End Function

    ''' <summary>
    ''' Private, so every instance must be given a connection string.
    ''' </summary>
    Private Sub New()
        ' no implementado
    End Sub

    Public Sub New(value As String)
        Me.connectionString = value
    End Sub

End Class
