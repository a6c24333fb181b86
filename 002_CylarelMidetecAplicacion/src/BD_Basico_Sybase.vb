Imports System.Data.OleDb

''' <summary>
''' OLE DB implementation of iBD_Basico. Unlike the SQLite class, Conectar does not reopen a
''' closed connection.
''' </summary>
Public Class BD_Basico_Sybase
    Implements iBD_Basico

#Region " Variables locales "
    ' objeto de conexion a la base de datos
    Private _miConexion As System.Data.OleDb.OleDbConnection = Nothing
    ' cadena de conexion.
    Private connectionString As String = ""
#End Region

    ' conectar con la base de datos
    Public Function Conectar() As Integer Implements iBD_Basico.Conectar
        Dim cadenaconexion As String

        Try
            ' obtenemos la cadena de conexion a la base de datos necesaria
            cadenaconexion = Me.connectionString

            ' si el objeto de conexion no esta instanciado
            If _miConexion Is Nothing Then
                ' instanciamos el objeto de conexion con la cadena de conexion del usuario logado
                _miConexion = New OleDb.OleDbConnection(cadenaconexion)
                Try
                    _miConexion.Open()
                Catch
                    _miConexion.Dispose()
                    _miConexion = Nothing
                    Throw
                End Try
            Else
                ' ya estaba instanciado
                ' comprobamos si la conexion estaba cerrada
                If _miConexion.State <> ConnectionState.Open Then
                    ' An existing but closed connection returns -2 and is not reopened.
                    ' Callers must check this code.
                    Return -2
                End If
            End If

        Catch ex As Exception
            Throw New Exception("Error en funcion Conectar." & ex.Message)
        End Try

        ' 0 means the connection was just opened or was already open.
        Return 0
    End Function

    ' cerrar conexion con la base de datos
    Public Function Cerrar() As Integer Implements iBD_Basico.Cerrar
        ' Close runs only when needed, but Dispose always runs. The field keeps the disposed
        ' object, so ejecutaConsulta will not reconnect by itself afterwards.
        If _miConexion.State <> ConnectionState.Closed Then
            _miConexion.Close()
        End If
        _miConexion.Dispose()
    End Function

    ' ejecuta un comando en la base de datos si respuesta (INSERT, UPDATE, DELETE, etc...)
    Public Sub ejecutaComando(Query As String) Implements iBD_Basico.ejecutaComando
        ' The connection must be open before this call. This method never opens it.
        Try
            ' comprobamos si la conexion esta abierta
            If _miConexion.State = ConnectionState.Open Then
                ' instanciamos objeto comando
                Dim comando As New System.Data.OleDb.OleDbCommand
                ' fijamos la cadena de conexion
                comando.Connection = _miConexion
                ' asignamos una consulta al comando
                comando.CommandText = Query
                ' ejecutamos el comando
                comando.ExecuteNonQuery()
                comando.Dispose()
            Else
                Throw New Exception("Error al ejecutar comando: base de datos no está abierta.")
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ' ejecuta una consulta y devuelve valores en una tabla (objeto DataTable)
    Public Function ejecutaConsulta(Query As String) As DataTable Implements iBD_Basico.ejecutaConsulta
        Dim reader As OleDb.OleDbDataReader = Nothing
        Dim comm As OleDb.OleDbCommand
        Dim numCampos As Integer
        Dim result As DataTable
        Dim dato As DataColumn
        Dim fila As DataRow
        Dim i As Integer

        Try
            ' si el objeto de conexion no esta instanciado
            If _miConexion Is Nothing Then
                ' The return code is ignored here. Only a missing connection object triggers
                ' Conectar.
                Conectar()
            End If

            ' comprobamos que la conexion estaba abierta
            If _miConexion.State = ConnectionState.Open Then
                ' instanciamos un comando 
                comm = New System.Data.OleDb.OleDbCommand
                comm.CommandText = Query
                comm.Connection = _miConexion
                ' si seguimos significa que el objeto de conexion esta instanciado y la conexion abierta
                reader = comm.ExecuteReader()
                comm.Dispose()
                'obtener el el numero de campos a obtener
                numCampos = reader.VisibleFieldCount
                ' Column rules match the SQLite class: types come from the first row, DBNull
                ' becomes String, and no rows give no columns.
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
                            dato.DataType = reader(i).GetType

                            If UCase(dato.DataType.Name).Contains("DBNULL") Then
                                dato.DataType = Type.GetType("System.String")
                            End If

                            ' A duplicated field name in the result makes Columns.Add throw.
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
            Else
                Throw New Exception("La conexión no estaba abierta.")
            End If
        Catch ex As Exception
            ' The reader is closed on the error path before the rethrow, and after the loop on
            ' success.
            If reader IsNot Nothing Then
                reader.Close()
            End If
            Throw ex
        End Try
        reader.Close()
        Return (result)
    End Function

    ' obtiene el primer valor de una columna de una tabla
    Public Function obtenerValor(consulta As String) As String Implements iBD_Basico.obtenerValor
        Dim lResultados As DataTable
        Dim Cadena As String = ""
        Try
            lResultados = ejecutaConsulta(consulta)
            ' Any error, an empty result or a null cell returns "".
            Cadena = lResultados.Rows(0)(0).ToString()
        Catch ex As Exception
            Return ""
        End Try
        Return Cadena
    End Function

    ''' <summary>
    ''' Private, so a connection string argument is always required.
    ''' </summary>
    Private Sub New()
        ' no implementado
    End Sub

    Public Sub New(value As String)
        ' In Visual Basic, Nothing also equals String.Empty here. Both fall back to the
        ' connection string of the ConexionSybase setting in the application's configuration.
        If value = String.Empty Then
            value = System.Configuration.ConfigurationManager.AppSettings("ConexionSybase")
        End If
        Me.connectionString = value
    End Sub

End Class
