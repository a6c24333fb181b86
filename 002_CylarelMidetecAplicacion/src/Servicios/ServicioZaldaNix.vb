' Each public function wraps one operation of a WCF service client and returns a local default or
' error value when the call fails. Every function follows the same sequence: InstalaProxy(False,
' Nothing, Nothing), a fresh IwcfZaldaNixClient, ConfiguracionServicio on it, one service call,
' then Close. On any exception the client is aborted and the exception text goes to LogAlroza's
' event log. No client or other state is shared between calls.
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.ServRefZaldaNix

Namespace Servicios
Module ServicioZaldaNix

    ''' <summary>
    ''' The reply is the service's own string. It stays "False" if the call throws, so callers see
    ''' the same value for a service-reported failure and a communication failure, and both cases
    ''' are logged.
    ''' </summary>
    Public Function GuardaArchivo(ByVal contenido As String, ByVal Asunto As String, ByVal Cuerpo As String, ByVal Sucursal As String, ByVal idCliente As String) As String
        InstalaProxy(False, Nothing, Nothing)
        Dim ClienteWCF As New IwcfZaldaNixClient
        Dim Respuesta = "False"

        Try
            ' Configuration has to be applied before the call. Close is reached only on success,
            ' and the catch uses Abort because closing a faulted WCF channel throws again.
            ConfiguracionServicio(ClienteWCF)

            Respuesta = ClienteWCF.GuardaArchivo(contenido, Asunto, Cuerpo, Sucursal, idCliente)
            ClienteWCF.Close()

            If Respuesta = "False" Then
                LogAlroza.EscribirEventLog("Error ZaldaNix guardar archivo", "ServicioZaldaNix.GuardaArchivo")
            End If
        Catch ex As Exception
            ClienteWCF.Abort()
            LogAlroza.EscribirEventLog(ex.ToString, "ZaldaNix.GuardaArchivo")
        End Try
        ClienteWCF = Nothing

        Return Respuesta
    End Function

    Public Function GetResolucion() As Integer
        InstalaProxy(False, Nothing, Nothing)
        Dim ClienteWCF As New IwcfZaldaNixClient
        ' 1400000 is returned when the call fails, so callers cannot tell it apart from a real
        ' service value.
        Dim Resultado As Integer = 1400000

        Try
            ConfiguracionServicio(ClienteWCF)

            Resultado = ClienteWCF.GetResolucion()
            ClienteWCF.Close()
        Catch ex As Exception
            ClienteWCF.Abort()
            LogAlroza.EscribirEventLog(ex.ToString, "ZaldaNix.GetResolucion")
        End Try
        ClienteWCF = Nothing

        Return Resultado
    End Function

    Public Function GetSaturacionNegros() As Integer
        InstalaProxy(False, Nothing, Nothing)
        Dim ClienteWCF As New IwcfZaldaNixClient
        ' 50 is the fallback returned on any failure.
        Dim Resultado As Integer = 50

        Try
            ConfiguracionServicio(ClienteWCF)

            Resultado = ClienteWCF.GetSaturacionNegros()
            ClienteWCF.Close()
        Catch ex As Exception
            ClienteWCF.Abort()
            LogAlroza.EscribirEventLog(ex.ToString, "ZaldaNix.GetSaturacionNegros")
        End Try
        ClienteWCF = Nothing

        Return Resultado
    End Function

    Public Function GetSaturacionBlancos() As Integer
        InstalaProxy(False, Nothing, Nothing)
        Dim ClienteWCF As New IwcfZaldaNixClient
        ' 90 is the fallback returned on any failure.
        Dim Resultado As Integer = 90

        Try
            ConfiguracionServicio(ClienteWCF)

            Resultado = ClienteWCF.GetSaturacionBlancos()
            ClienteWCF.Close()
        Catch ex As Exception
            ClienteWCF.Abort()
            LogAlroza.EscribirEventLog(ex.ToString, "ZaldaNix.GetSaturacionBlancos")
        End Try
        ClienteWCF = Nothing

        Return Resultado
    End Function

    ''' <summary>
    ''' Code 70: the scanner's image or shape file (base64) to a frame shape. datosAdicionales goes
    ''' with it and comes back as the shape's XML; imagenProcesada takes the image back, base64 of a
    ''' gzip'd BMP.
    ''' </summary>
    Public Function GetFormaFromImagen(ByVal imagen As String, ByRef datosAdicionales As String, ByRef imagenProcesada As String) As Enumeraciones.eErrores
        InstalaProxy(False, Nothing, Nothing)
        Dim ClienteWCF As New IwcfZaldaNixClient
        ' enumOK is set before Close, so an exception thrown by Close still leaves the result as
        ' enumOK, with imagenProcesada already assigned.
        Dim Resultado As Enumeraciones.eErrores = Enumeraciones.eErrores.enumERROR

        Try
            ConfiguracionServicio(ClienteWCF)

            ' On failure, imagenProcesada and datosAdicionales keep whatever the caller passed in.
            imagenProcesada = ClienteWCF.GetFormaFromImagen(imagen, datosAdicionales)
            Resultado = Enumeraciones.eErrores.enumOK
            ClienteWCF.Close()
        Catch ex As Exception
            ClienteWCF.Abort()
            LogAlroza.EscribirEventLog(ex.ToString, "ZaldaNix.GetFormaFromImagen")
        End Try
        ClienteWCF = Nothing

        Return Resultado
    End Function

End Module
End Namespace
