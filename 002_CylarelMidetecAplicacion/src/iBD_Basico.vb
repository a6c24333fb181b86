''' <summary>
''' Shared contract for the SQLite and Sybase classes. Both shown implementations rethrow query
''' errors, while obtenerValor turns any error into "".
''' </summary>
Public Interface iBD_Basico
    ' interfaz IBD_Basico que se crea para conectar con distintas bases de datos.


    ' comados

    ' Abre la conexion con el objeto BD mediante la cadena de conexion.
    Function Conectar() As Integer

    ' Cierra la conexión.
    Function Cerrar() As Integer

    ' ejecuta un comando en la base de datos, no devuelve resultados
    Sub ejecutaComando([with] As String)


    ' sentencias sql que devuelven valores
    Function ejecutaConsulta(sql As String) As DataTable

    ' Obtiene el primer valor de la primera columna la consulta
    Function obtenerValor(consulta As String) As String

End Interface
