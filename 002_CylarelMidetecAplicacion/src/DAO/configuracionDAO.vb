' Reads and writes single columns of the INFO_ALROZA settings table for the current client, with
' each method working alone and sharing no state with the others. Every Entity Framework method
' opens its own context and disposes it before returning. Every raw-SQL method must bracket its
' query between Utilidades.BBDD.conectar and cerrar. Errors after connecting are written through
' LogAlroza and turned into a default result (empty string, zero, False or "X") instead of
' reaching the caller. Only a failed conectar is rethrown.
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports System.Data.SQLite
Imports System.Data.Objects.SqlClient
Imports System.ServiceModel
Imports System.Threading
Imports System.Data.EntityClient


Namespace DAO
''' <summary>
''' Static accessors for the single settings row in INFO_ALROZA. Most members open an Entity
''' Framework context on the current client's connection string. The promotion guide and quick-order
''' members go through Utilidades.BBDD with raw SQL instead.
''' </summary>
Public Class ConfiguracionDAO

    ''' <summary>
    ''' Returns VALOR_PANTALLA from the first row that the query yields. If the table is empty,
    ''' First throws, the error is logged, and the caller gets "" instead of an exception.
    ''' </summary>
    Public Shared Function getDiametroEscala() As String
        ' The connection string is built from the client held by ModelLocator at call time, so
        ' each call reads whichever client is selected at that moment.
        Using Context = New ZenveNiaEntities(BaseDaoManager.formatConectionString(Model.ModelLocator.GetInstance().Cliente.CLIENTE))
            Dim resultado As String = ""

            Try
                resultado = (From fila In Context.INFO_ALROZA Select fila.VALOR_PANTALLA).First()
            Catch ex As Exception
                LogAlroza.EscribirEventLog(ex.ToString() & " || getDiametroEscala ", "")
            End Try

            Return resultado
        End Using
    End Function

    ''' <summary>
    ''' Writes both values to the first row in one SaveChanges, so they are saved together or not at
    ''' all. Returns False on any failure, including an empty table.
    ''' </summary>
    Public Shared Function updateDiametroEscala(diametro As String, escala As String) As Boolean
        Dim resultOK As Boolean
        Using Context = New ZenveNiaEntities(BaseDaoManager.formatConectionString(Model.ModelLocator.GetInstance().Cliente.CLIENTE))
            Try
                Dim resultado As INFO_ALROZA = (From f In Context.INFO_ALROZA Select f).First
                resultado.VALOR_PANTALLA = diametro
                resultado.ESCALA = escala
                ' resultado is already the instance this context tracks, so this call applies its
                ' own values back onto itself. SaveChanges then writes the changed columns.
                Context.ApplyPropertyChanges("INFO_ALROZA", resultado)
                Context.SaveChanges()
            Catch ex As Exception
                LogAlroza.EscribirEventLog(ex.ToString() & " || updateDiametroEscala ", "")
                resultOK = False
                Return resultOK
            End Try

            ' Reached only when SaveChanges finished without throwing.
            resultOK = True
            Return resultOK
        End Using
    End Function

    ''' <summary>
    ''' ESCALA is stored as text with "." as the decimal mark. It is rewritten to the current
    ''' culture's separator before the implicit conversion to Decimal.
    ''' </summary>
    Public Shared Function getEscala() As Decimal
        Using Context = New ZenveNiaEntities(BaseDaoManager.formatConectionString(Model.ModelLocator.GetInstance().Cliente.CLIENTE))
            Dim resultado As Decimal

            Try
                ' Example: with a comma-decimal culture, "1.25" becomes "1,25", which converts to
                ' 1.25. A null ESCALA makes Replace throw, and the method then returns 0.
                resultado = (From fila In Context.INFO_ALROZA Select fila.ESCALA).First.Replace(".", Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)
            Catch ex As Exception
                LogAlroza.EscribirEventLog(ex.ToString() & " || getEscala ", "")
            End Try

            ' On any failure resultado still holds Decimal's default, so callers receive 0.
            Return resultado
        End Using
    End Function
    ''' <summary>
    ''' Returns FECHA_OFT of the first row as a short date string in the current culture.
    ''' </summary>
    Public Shared Function getFechaOferta() As String
        Dim Context As ZenveNiaEntities = New ZenveNiaEntities(BaseDaoManager.formatConectionString(Model.ModelLocator.GetInstance().Cliente.CLIENTE))
        Dim resultado As Date
        Try
            Try
                resultado = (From fila In Context.INFO_ALROZA Select fila.FECHA_OFT).First
            Catch ex As Exception
                LogAlroza.EscribirEventLog(ex.ToString() & " || getFechaOferta ", "")
            End Try
            ' If the query failed, resultado keeps Date's default (1 January of year 1), and that
            ' date is formatted and returned instead of an error.
            Return resultado.ToShortDateString
        Finally
            ' The Finally disposes the context just as a Using block would. It runs after the
            ' return value has been computed.
            If Context IsNot Nothing Then
                DirectCast(Context, IDisposable).Dispose()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Same as the parameterless overload, except that the connection string comes from the given
    ''' client identifier and not from ModelLocator. This lets a caller read a client other than the
    ''' selected one.
    ''' </summary>
    Public Shared Function getFechaOferta(sCliente As String) As String
        Dim Context As ZenveNiaEntities = New ZenveNiaEntities(BaseDaoManager.formatConectionString(sCliente))
        Dim resultado As Date
        Try
            Try
                resultado = (From fila In Context.INFO_ALROZA Select fila.FECHA_OFT).First
            Catch ex As Exception
                LogAlroza.EscribirEventLog(ex.ToString() & " || getFechaOferta ", "")
            End Try
            Return resultado.ToShortDateString
        Finally
            If Context IsNot Nothing Then
                DirectCast(Context, IDisposable).Dispose()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Overwrites FECHA_OFT on the first row with the fixed date written in the literal below.
    ''' Returns True only if SaveChanges succeeded.
    ''' </summary>
    Public Shared Function ReiniciaFechaOferta() As Boolean
        Dim resultOK As Boolean
        Dim Context As ZenveNiaEntities = New ZenveNiaEntities(BaseDaoManager.formatConectionString(Model.ModelLocator.GetInstance().Cliente.CLIENTE))
        Try
            Try
                Dim resultado As INFO_ALROZA = (From f In Context.INFO_ALROZA Select f).First
                ' getFechaOferta returns this value, formatted, after a reset.
                resultado.FECHA_OFT = CDate("#01/01/2000#")
                Context.ApplyPropertyChanges("INFO_ALROZA", resultado)
                Context.SaveChanges()
            Catch ex As Exception
                LogAlroza.EscribirEventLog(ex.ToString() & " || ReiniciaFechaOferta ", "")
                resultOK = False
                Return resultOK
            End Try
            resultOK = True
            Return resultOK
        Finally
            If Context IsNot Nothing Then
                DirectCast(Context, IDisposable).Dispose()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Returns USUARIOPROXY of the first row, or "" if the query fails.
    ''' </summary>
    Public Shared Function getUsuarioProxy() As String
        Using Context = New ZenveNiaEntities(BaseDaoManager.formatConectionString(Model.ModelLocator.GetInstance().Cliente.CLIENTE))
            Dim resultado As String = ""

            Try
                resultado = (From fila In Context.INFO_ALROZA Select fila.USUARIOPROXY).First()
            Catch ex As Exception
                LogAlroza.EscribirEventLog(ex.ToString() & " || getUsuarioProxy ", "")
            End Try

            Return resultado
        End Using
    End Function

    ''' <summary>
    ''' Returns PWDPROXY of the first row as stored, or "" if the query fails.
    ''' </summary>
    Public Shared Function getPwdProxy() As String
        Using Context = New ZenveNiaEntities(BaseDaoManager.formatConectionString(Model.ModelLocator.GetInstance().Cliente.CLIENTE))
            Dim resultado As String = ""

            Try
                resultado = (From fila In Context.INFO_ALROZA Select fila.PWDPROXY).First()
            Catch ex As Exception
                LogAlroza.EscribirEventLog(ex.ToString() & " || getPwdProxy ", "")
            End Try

            Return resultado
        End Using
    End Function

    ''' <summary>
    ''' Stores the given user name in USUARIOPROXY on the first row. Returns False on any failure.
    ''' </summary>
    Public Shared Function updateUsuarioProxy(Usuario As String) As Boolean
        Dim resultOK As Boolean
        Using Context = New ZenveNiaEntities(BaseDaoManager.formatConectionString(Model.ModelLocator.GetInstance().Cliente.CLIENTE))
            Try
                Dim resultado As INFO_ALROZA = (From f In Context.INFO_ALROZA Select f).First
                resultado.USUARIOPROXY = Usuario
                Context.ApplyPropertyChanges("INFO_ALROZA", resultado)
                Context.SaveChanges()
            Catch ex As Exception
                LogAlroza.EscribirEventLog(ex.ToString() & " || updateUsuarioProxy ", "")
                resultOK = False
                Return resultOK
            End Try
            resultOK = True
            Return resultOK
        End Using
    End Function

    ''' <summary>
    ''' Stores the given value in PWDPROXY on the first row, following the same load, apply and save
    ''' steps as updateUsuarioProxy.
    ''' </summary>
    Public Shared Function updatePwdProxy(Usuario As String) As Boolean
        Dim resultOK As Boolean
        Using Context = New ZenveNiaEntities(BaseDaoManager.formatConectionString(Model.ModelLocator.GetInstance().Cliente.CLIENTE))
            Try
                Dim resultado As INFO_ALROZA = (From f In Context.INFO_ALROZA Select f).First
                resultado.PWDPROXY = Usuario
                Context.ApplyPropertyChanges("INFO_ALROZA", resultado)
                Context.SaveChanges()
            Catch ex As Exception
                LogAlroza.EscribirEventLog(ex.ToString() & " || updatePwdProxy ", "")
                resultOK = False
                Return resultOK
            End Try
            resultOK = True
            Return resultOK
        End Using
    End Function

    ''' <summary>
    ''' Returns SOLOFAVORITOS of the first row unchanged, or "" if the query fails. Callers
    ''' interpret the flag text.
    ''' </summary>
    Public Shared Function getSOLOFAVORITOS() As String
        Using Context = New ZenveNiaEntities(BaseDaoManager.formatConectionString(Model.ModelLocator.GetInstance().Cliente.CLIENTE))
            Dim resultado As String = ""

            Try
                resultado = (From fila In Context.INFO_ALROZA Select fila.SOLOFAVORITOS).First()
            Catch ex As Exception
                LogAlroza.EscribirEventLog(ex.ToString() & " || getSOLOFAVORITOS ", "")
            End Try

            Return resultado
        End Using
    End Function

    ''' <summary>
    ''' Stores the given text in SOLOFAVORITOS on the first row. Returns False on any failure.
    ''' </summary>
    Public Shared Function updateSOLOFAVORITOS(sSoloFavoritos As String) As Boolean
        Dim resultOK As Boolean
        Using Context = New ZenveNiaEntities(BaseDaoManager.formatConectionString(Model.ModelLocator.GetInstance().Cliente.CLIENTE))
            Try
                Dim resultado As INFO_ALROZA = (From f In Context.INFO_ALROZA Select f).First
                resultado.SOLOFAVORITOS = sSoloFavoritos
                Context.ApplyPropertyChanges("INFO_ALROZA", resultado)
                Context.SaveChanges()
            Catch ex As Exception
                LogAlroza.EscribirEventLog(ex.ToString() & " || updateSOLOFAVORITOS ", "")
                resultOK = False
                Return resultOK
            End Try
            resultOK = True
            Return resultOK
        End Using
    End Function

    ''' <summary>
    ''' Stores the flag text in VERGUIAPROMOCIONES. GetVerGuiaPromociones reads it back and treats
    ''' only "S" as true.
    ''' </summary>
    Public Shared Function updateVerGuiaPromociones(sVerGuiaPromociones As String) As Boolean
        Dim bRetorno As Boolean = False

        Try
            ' conectar sits outside the guarded block. If it fails, the error is logged and
            ' rethrown to the caller, and cerrar is never reached.
            Utilidades.BBDD.conectar()
        Catch ex As Exception
            LogAlroza.EscribirEventLog(ex.ToString, "updateVerGuiaPromociones, Abrir BBDD")
            Throw ex
        End Try

        Try
            Try
                ' This UPDATE has no WHERE clause, so it writes the value to every row of
                ' INFO_ALROZA, while the Entity Framework setters change only the first row.
                ' Doubling single quotes keeps the value inside one SQL literal: O'K is sent as
                ' 'O''K'.
                Utilidades.BBDD.ejecutarcomando("UPDATE INFO_ALROZA SET VERGUIAPROMOCIONES='" & Replace(sVerGuiaPromociones, "'", "''") & "'")
                ' Set only after ejecutarcomando returns without throwing.
                bRetorno = True
            Catch ex As Exception
                bRetorno = False
                LogAlroza.EscribirEventLog(ex.ToString, "updateVerGuiaPromociones, Ejecutarcomando")
                ' The rethrow sends the error to the outer handler, which logs it a second time
                ' and keeps the False result. The Finally closes the connection on both paths.
                Throw ex
            End Try
        Catch ex As Exception
            bRetorno = False
            LogAlroza.EscribirEventLog(ex.ToString, "updateVerGuiaPromociones, Ejecutarcomando")
        Finally
            Utilidades.BBDD.cerrar()
        End Try

        Return bRetorno
    End Function


    ''' <summary>
    ''' Reads the first row's VERGUIAPROMOCIONES and returns True only when it equals "S". It
    ''' returns False when there are no rows or the read fails after connecting.
    ''' </summary>
    Public Shared Function GetVerGuiaPromociones() As Boolean
        Dim bRetorno As Boolean = False

        Try
            Utilidades.BBDD.conectar()
        Catch ex As Exception
            LogAlroza.EscribirEventLog(ex.ToString, "GetVerGuiaPromociones, Abrir BBDD")
            Throw ex
        End Try

        Try
            Dim dtrReader As SQLiteDataReader = Nothing
            Dim cResult As String

            Try
                dtrReader = Utilidades.BBDD.ejecutarconsulta("SELECT VERGUIAPROMOCIONES FROM INFO_ALROZA")
                If Not dtrReader Is Nothing AndAlso dtrReader.HasRows Then
                    cResult = ""

                    dtrReader.Read()
                    ' A DBNull value cannot convert to String. That throws, and the outer handler
                    ' logs it and returns False.
                    cResult = dtrReader(0)

                    ' The comparison is exact and case-sensitive: "s" or "S " give False.
                    bRetorno = (cResult = "S")
                End If
            Catch ex As Exception
                LogAlroza.EscribirEventLog(ex.ToString, "GetVerGuiaPromociones, leer VERGUIAPROMOCIONES")
                Throw ex
            End Try
        Catch ex As Exception
            LogAlroza.EscribirEventLog(ex.ToString, "GetVerGuiaPromociones, leer VERGUIAPROMOCIONES")
        Finally
            Utilidades.BBDD.cerrar()
        End Try

        Return bRetorno
    End Function


    ''' <summary>
    ''' Returns True only when the first row's ESPRIMERAVEZGUIAPROMOCIONES is exactly "S". It
    ''' follows the same connect, read and close steps as GetVerGuiaPromociones.
    ''' </summary>
    Public Shared Function GetESPRIMERAVEZGUIAPROMOCIONES() As Boolean
        Dim bRetorno As Boolean = False

        Try
            Utilidades.BBDD.conectar()
        Catch ex As Exception
            LogAlroza.EscribirEventLog(ex.ToString, "GetESPRIMERAVEZGUIAPROMOCIONES, Abrir BBDD")
            Throw ex
        End Try

        Try
            Dim dtrReader As SQLiteDataReader = Nothing
            Dim cResult As String

            Try
                dtrReader = Utilidades.BBDD.ejecutarconsulta("SELECT ESPRIMERAVEZGUIAPROMOCIONES FROM INFO_ALROZA")
                ' No rows, or a null reader, leaves bRetorno at False.
                If Not dtrReader Is Nothing AndAlso dtrReader.HasRows Then
                    cResult = ""

                    dtrReader.Read()
                    cResult = dtrReader(0)

                    bRetorno = (cResult = "S")
                End If
            Catch ex As Exception
                LogAlroza.EscribirEventLog(ex.ToString, "GetESPRIMERAVEZGUIAPROMOCIONES, leer ESPRIMERAVEZGUIAPROMOCIONES")
                Throw ex
            End Try
        Catch ex As Exception
            LogAlroza.EscribirEventLog(ex.ToString, "GetESPRIMERAVEZGUIAPROMOCIONES, leer ESPRIMERAVEZGUIAPROMOCIONES")
        Finally
            Utilidades.BBDD.cerrar()
        End Try

        Return bRetorno
    End Function


    ''' <summary>
    ''' Writes the given text to ESPRIMERAVEZGUIAPROMOCIONES on every row, with the same quote
    ''' doubling and error handling as updateVerGuiaPromociones.
    ''' </summary>
    Public Shared Function updateESPRIMERAVEZGUIAPROMOCIONES(sVerGuiaPromociones As String) As Boolean
        Dim bRetorno As Boolean = False

        Try
            Utilidades.BBDD.conectar()
        Catch ex As Exception
            LogAlroza.EscribirEventLog(ex.ToString, "updateESPRIMERAVEZGUIAPROMOCIONES, Abrir BBDD")
            Throw ex
        End Try

        Try
            Try
                Utilidades.BBDD.ejecutarcomando("UPDATE INFO_ALROZA SET ESPRIMERAVEZGUIAPROMOCIONES='" & Replace(sVerGuiaPromociones, "'", "''") & "'")
                bRetorno = True
            Catch ex As Exception
                bRetorno = False
                LogAlroza.EscribirEventLog(ex.ToString, "updateESPRIMERAVEZGUIAPROMOCIONES, Ejecutarcomando")
                Throw ex
            End Try
        Catch ex As Exception
            bRetorno = False
            LogAlroza.EscribirEventLog(ex.ToString, "updateESPRIMERAVEZGUIAPROMOCIONES, Ejecutarcomando")
        Finally
            Utilidades.BBDD.cerrar()
        End Try

        Return bRetorno
    End Function


    ''' <summary>
    ''' Returns the first row's PEDIDORAPIDO text unchanged. "X" comes back when there are no rows
    ''' or when the read fails after connecting.
    ''' </summary>
    Public Shared Function GetPEDIDORAPIDO() As String
        ' "X" is the result callers get whenever no value is read.
        Dim cRetorno As String = "X"

        Try
            Utilidades.BBDD.conectar()
        Catch ex As Exception
            LogAlroza.EscribirEventLog(ex.ToString, "GetPEDIDORAPIDO, Abrir BBDD")
            Throw ex
        End Try

        Try
            Dim dtrReader As SQLiteDataReader = Nothing
            Dim cResult As String

            Try
                dtrReader = Utilidades.BBDD.ejecutarconsulta("SELECT PEDIDORAPIDO FROM INFO_ALROZA")
                If Not dtrReader Is Nothing AndAlso dtrReader.HasRows Then
                    cResult = ""

                    dtrReader.Read()
                    cResult = dtrReader(0)

                    ' Any stored value, including "", replaces the "X" default. Only a missing row
                    ' or a failed read leaves "X" in place.
                    cRetorno = cResult
                End If
            Catch ex As Exception
                LogAlroza.EscribirEventLog(ex.ToString, "GetPEDIDORAPIDO, leer GetPEDIDORAPIDO")
                Throw ex
            End Try
        Catch ex As Exception
            LogAlroza.EscribirEventLog(ex.ToString, "GetPEDIDORAPIDO, leer GetPEDIDORAPIDO")
        Finally
            Utilidades.BBDD.cerrar()
        End Try

        Return cRetorno
    End Function

    ''' <summary>
    ''' Writes the given text to PEDIDORAPIDO on every row, with single quotes doubled. Returns
    ''' False if the command fails, but a connection failure is rethrown.
    ''' </summary>
    Public Shared Function updatePEDIDORAPIDO(sPedidoRapido As String) As Boolean
        Dim bRetorno As Boolean = False

        Try
            Utilidades.BBDD.conectar()
        Catch ex As Exception
            LogAlroza.EscribirEventLog(ex.ToString, "updatePEDIDORAPIDO, Abrir BBDD")
            Throw ex
        End Try

        Try
            Try
                Utilidades.BBDD.ejecutarcomando("UPDATE INFO_ALROZA SET PEDIDORAPIDO='" & Replace(sPedidoRapido, "'", "''") & "'")
                bRetorno = True
            Catch ex As Exception
                bRetorno = False
                LogAlroza.EscribirEventLog(ex.ToString, "updatePEDIDORAPIDO, Ejecutarcomando")
                Throw ex
            End Try
        Catch ex As Exception
            bRetorno = False
            LogAlroza.EscribirEventLog(ex.ToString, "updatePEDIDORAPIDO, Ejecutarcomando")
        Finally
            ' Runs on both success and failure, so the connection opened by conectar is always
            ' closed once the command has been attempted.
            Utilidades.BBDD.cerrar()
        End Try

        Return bRetorno
    End Function

End Class
End Namespace
