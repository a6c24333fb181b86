' Collects shared helpers for a SQLite-backed order application. The database helpers call
' BBDD.conectar, work through the shared BBDD.conexion and call BBDD.cerrar in a Finally, so every
' call opens and closes the connection on its own, and callers cannot chain them on one open
' connection. The order helpers format and prune the lists inside a clsPedido in place, and two
' more helpers add a row that satisfies non-null columns to a DataTable. The rest are standalone
' utilities: deleting logs older than a configured number of days, reading a registry value,
' loading a file into a byte array with a prompt when it is missing, and finding the local IPv4
' address.
Imports System.Data.SqlClient
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.Security.Cryptography
Imports System.IO
Imports System.IO.File
Imports System.Resources
Imports System.Reflection
Imports System.Deployment.Application
Imports System.Drawing.Imaging
Imports Microsoft.Win32
Imports System.ServiceModel
Imports Cylarel.Midetec.ClassLibraryAlroza

Namespace Modulos
Partial Module Utilidades

    ''' <summary>
    ''' Runs SELECT * on the table and checks the column names in the reader metadata against
    ''' sCampo. The comparison ignores case, and sCampo is trimmed but the column names are not.
    ''' Unlike MirarSiExisteTabla, any failure, including a table that does not exist, is logged and
    ''' rethrown to the caller.
    ''' </summary>
    Public Function MirarSiExisteCampo(ByVal sTabla As String, ByVal sCampo As String) As Boolean
        Dim reader As SQLite.SQLiteDataReader = Nothing
        Dim comm As SQLite.SQLiteCommand = Nothing
        Dim i As Integer
        Try
            MirarSiExisteCampo = False
            BBDD.conectar()
            comm = New SQLite.SQLiteCommand
            comm.Connection = BBDD.conexion
            ' Each embedded double quote is doubled so the name stays a single quoted identifier,
            ' e.g. a"b becomes "a""b".
            comm.CommandText = "SELECT * FROM """ & Microsoft.VisualBasic.Replace(sTabla, """", """""") & """"
            reader = comm.ExecuteReader
            For i = 0 To reader.FieldCount - 1
                If reader.GetName(i).ToUpper = sCampo.Trim.ToUpper Then
                    MirarSiExisteCampo = True
                    ' Exit Function still runs the Finally block, so the reader and connection are
                    ' closed on the early True path too.
                    Exit Function
                End If
            Next

        Catch ex As Exception
            EscribirEventLog(ex.ToString, "Utilidades.MirarSiExisteCampo")
            Throw ex
        Finally
            ' The reader is closed before the command is disposed and the connection is closed,
            ' because the reader depends on both.
            If reader IsNot Nothing Then reader.Close()
            If comm IsNot Nothing Then comm.Dispose()
            BBDD.cerrar()
        End Try
    End Function

    ''' <summary>
    ''' Adds a column only when MirarSiExisteCampo reports it missing, so repeated calls at startup
    ''' are harmless. sTipo is pasted unquoted, while the name and default are quoted. Example:
    ''' AnadeCampos("PEDIDOS", "OBS") issues ALTER TABLE "PEDIDOS" ADD "OBS" TEXT DEFAULT "".
    ''' </summary>
    Public Sub AnadeCampos(ByVal sTabla As String, ByVal sCampo As String, Optional ByVal sValorDefecto As String = "", Optional ByVal sTipo As String = "TEXT")
        Dim bExisteCampo As Boolean = False

        ' MirarSiExisteCampo opens and then closes the connection, which is why it is opened again
        ' below. Its exceptions are not caught here, so a missing table aborts this call.
        bExisteCampo = MirarSiExisteCampo(sTabla, sCampo)

        If Not bExisteCampo Then
            'conectamos la bbdd
            Try
                BBDD.conectar()
            Catch ex As Exception
                EscribirEventLog(ex.ToString, "Utilidades, anadecampos")
                Throw ex
            End Try

            ' A failed ALTER TABLE is only logged. The caller gets no signal, while a failed
            ' connect above is rethrown.
            Try
                BBDD.EjecutarComando("ALTER TABLE """ & Microsoft.VisualBasic.Replace(sTabla, """", """""") & """ ADD """ & Microsoft.VisualBasic.Replace(sCampo, """", """""") & """ " & sTipo & " DEFAULT " & Chr(34) & Microsoft.VisualBasic.Replace(sValorDefecto, """", """""") & Chr(34))
            Catch ex As Exception
                EscribirEventLog(ex.ToString, "Utilidades, anadecampos")
            Finally
                BBDD.cerrar()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' 'mira si existe la tabla (por ejemplo para controlar si existe la tabla del proveedor
    ''' </summary>
    ''' <param name="sTabla"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function MirarSiExisteTabla(ByVal sTabla As String) As Boolean
        ' Treats the table as existing when SELECT * on it compiles and executes, so an empty
        ' table still returns True.
        Dim reader As SQLite.SQLiteDataReader = Nothing
        Dim comm As SQLite.SQLiteCommand = Nothing
        Try
            MirarSiExisteTabla = False
            'conectamos la bbdd
            Try
                ' A connect failure is logged here, rethrown, then caught and logged again by the
                ' outer handler. It therefore ends as a False result, not an exception.
                BBDD.conectar()
            Catch ex As Exception
                EscribirEventLog(ex.ToString, "Utilidades.MirarSiExisteTabla")
                Throw ex
            End Try
            comm = New SQLite.SQLiteCommand
            comm.Connection = BBDD.conexion
            comm.CommandText = "SELECT * FROM """ & Microsoft.VisualBasic.Replace(sTabla, """", """""") & """"
            reader = comm.ExecuteReader()
            MirarSiExisteTabla = True
        Catch ex As Exception
            EscribirEventLog(ex.ToString, "Utilidades.MirarSiExisteTabla")
        Finally
            If reader IsNot Nothing Then reader.Close()
            If comm IsNot Nothing Then comm.Dispose()
            BBDD.cerrar()
        End Try
    End Function
    ''' <summary>
    ''' 'abre la conexión y ejecuta la sentencia que entra por parámetro 
    ''' </summary>
    ''' <param name="sComando"></param>
    ''' <remarks></remarks>
    Sub ModificaBBDDparachapuza(ByVal sComando As String)
        'conectamos la bbdd
        Try
            ' Runs whatever statement the caller passes, with no quoting. Failing to connect is
            ' rethrown, but a failing statement is only logged.
            BBDD.conectar()
        Catch ex As Exception
            EscribirEventLog(ex.ToString, "Utilidades, ModificaBBDDparachapuza")
            Throw ex
        End Try

        Try
            BBDD.EjecutarComando(sComando)
        Catch ex As Exception
            EscribirEventLog(ex.ToString, "Utilidades, ModificaBBDDparachapuza")
        Finally
            BBDD.cerrar()
        End Try
    End Sub

    ''' <summary>
    ''' Formats, in place, the sphere, cylinder, axis and addition values of both output eyes
    ''' through sFormateaConSigno. Sphere and cylinder get (True, 2), axis gets (False, 1) and
    ''' addition gets (False, 2). Any exception is swallowed, so a failure midway leaves some fields
    ''' formatted and others not.
    ''' </summary>
    Public Sub formateaGraduacionResultante(ByRef pedido As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsPedido)
        Try
            pedido.ojoOutDerecho.ESF_CTRL = sFormateaConSigno(pedido.ojoOutDerecho.ESF_CTRL, True, 2)
            pedido.ojoOutIzquierdo.ESF_CTRL = sFormateaConSigno(pedido.ojoOutIzquierdo.ESF_CTRL, True, 2)
            pedido.ojoOutDerecho.CIL_CTRL = sFormateaConSigno(pedido.ojoOutDerecho.CIL_CTRL, True, 2)
            pedido.ojoOutIzquierdo.CIL_CTRL = sFormateaConSigno(pedido.ojoOutIzquierdo.CIL_CTRL, True, 2)

            pedido.ojoOutDerecho.EJE_CTRL = sFormateaConSigno(pedido.ojoOutDerecho.EJE_CTRL, False, 1)
            pedido.ojoOutIzquierdo.EJE_CTRL = sFormateaConSigno(pedido.ojoOutIzquierdo.EJE_CTRL, False, 1)
            ' The decoration follows the cylinder. If formatting leaves CIL_CTRL as -0.75 and
            ' EJE_CTRL as 90, they become (-0.75) and 90º. An empty cylinder leaves the axis
            ' without the degree sign.
            If Not String.IsNullOrEmpty(pedido.ojoOutDerecho.CIL_CTRL) Then
                pedido.ojoOutDerecho.CIL_CTRL = "(" & pedido.ojoOutDerecho.CIL_CTRL & ")"
                pedido.ojoOutDerecho.EJE_CTRL = pedido.ojoOutDerecho.EJE_CTRL & "º"
            End If
            If Not String.IsNullOrEmpty(pedido.ojoOutIzquierdo.CIL_CTRL) Then
                pedido.ojoOutIzquierdo.CIL_CTRL = "(" & pedido.ojoOutIzquierdo.CIL_CTRL & ")"
                pedido.ojoOutIzquierdo.EJE_CTRL = pedido.ojoOutIzquierdo.EJE_CTRL & "º"
            End If
            'campo adicion formateas
            If Not String.IsNullOrEmpty(pedido.ojoOutDerecho.ADI_CTRL) Then
                ' Addition is formatted only when present, so an empty value is not passed to
                ' sFormateaConSigno.
                pedido.ojoOutDerecho.ADI_CTRL = sFormateaConSigno(pedido.ojoOutDerecho.ADI_CTRL, False, 2)
            End If
            If Not String.IsNullOrEmpty(pedido.ojoOutIzquierdo.ADI_CTRL) Then
                pedido.ojoOutIzquierdo.ADI_CTRL = sFormateaConSigno(pedido.ojoOutIzquierdo.ADI_CTRL, False, 2)
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Appends a new row to oObjetoConsulta.oDataTable and fills only the columns that disallow
    ''' nulls. Nullable columns keep whatever NewRow gave them. Exceptions propagate to the caller.
    ''' </summary>
    Public Sub sInsertaRow(ByRef oObjetoConsulta As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsConsultaTablasFFS, ByVal sFuncion As String)
        Try
            Dim xRow As DataRow = oObjetoConsulta.oDataTable.NewRow
            For Each odc As DataColumn In oObjetoConsulta.oDataTable.Columns
                ' String columns get their DefaultValue, or "" when that is DBNull or empty.
                ' Int16, Int32, Int64 and Double columns get their DefaultValue, or 0 in the same
                ' cases.
                If odc.AllowDBNull = False Then 'obligatoria, le pongo un valor distinto de espacios
                    Select Case odc.DataType.Name
                        Case "String"
                            If TypeOf odc.DefaultValue Is System.DBNull Then
                                xRow(odc.ColumnName) = ""
                            Else
                                If String.IsNullOrEmpty(odc.DefaultValue) Then
                                    xRow(odc.ColumnName) = ""
                                Else
                                    xRow(odc.ColumnName) = odc.DefaultValue
                                End If
                            End If
                        Case "Int16", "Int32", "Int64", "Double"
                            If TypeOf odc.DefaultValue Is System.DBNull Then
                                xRow(odc.ColumnName) = 0
                            ElseIf String.IsNullOrEmpty(odc.DefaultValue) Then
                                xRow(odc.ColumnName) = 0
                            Else
                                xRow(odc.ColumnName) = odc.DefaultValue
                            End If
                        ' Other non-null types, such as dates, are only logged under sFuncion and
                        ' left unset. Rows.Add then rejects the row for the empty non-null column,
                        ' and that exception reaches the caller.
                        Case Else
                            EscribirEventLog("Tipo no contemplado: " & odc.DataType.FullName, sFuncion)
                    End Select
                End If
            Next
            oObjetoConsulta.oDataTable.Rows.Add(xRow)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Same filling rules as sInsertaRow, applied to a plain DataTable instead of the table held by
    ''' a clsConsultaTablasFFS.
    ''' </summary>
    Public Sub sInsertaRowEnTable(ByRef oTabla As DataTable, ByVal sFuncion As String)
        Try
            Dim xRow As DataRow = oTabla.NewRow
            For Each odc As DataColumn In oTabla.Columns
                If odc.AllowDBNull = False Then 'obligatoria, le pongo un valor distinto de espacios
                    Select Case odc.DataType.Name
                        Case "String"
                            If TypeOf odc.DefaultValue Is System.DBNull Then
                                xRow(odc.ColumnName) = ""
                            Else
                                If String.IsNullOrEmpty(odc.DefaultValue) Then
                                    xRow(odc.ColumnName) = ""
                                Else
                                    xRow(odc.ColumnName) = odc.DefaultValue
                                End If
                            End If
                        Case "Int16", "Int32", "Int64", "Double"
                            If TypeOf odc.DefaultValue Is System.DBNull Then
                                xRow(odc.ColumnName) = 0
                            ElseIf String.IsNullOrEmpty(odc.DefaultValue) Then
                                xRow(odc.ColumnName) = 0
                            Else
                                xRow(odc.ColumnName) = odc.DefaultValue
                            End If
                        Case Else
                            EscribirEventLog("Tipo no contemplado: " & odc.DataType.FullName, sFuncion)
                    End Select
                End If
            Next
            oTabla.Rows.Add(xRow)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' limpia los arreglos de ojoOut e In del pedido cargado para poder reutilizarlo en el caso de las exportaciones
    ''' </summary>
    ''' <param name="PEDIDO_CARGADO"></param>
    ''' <remarks></remarks>
    Public Sub limpiaPedido(ByRef PEDIDO_CARGADO As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsPedido, ByVal entrada As Boolean)
        ' With entrada True, prunes the output side: output eyes, shapes and the return list. With
        ' entrada False, prunes the input side: input eyes, CABIN and CABFRM entries. Every loop
        ' uses the same pattern. After Remove, i is decremented so the following increment
        ' revisits the same index, which now holds the next element. Example: in [a, b, c],
        ' removing a at i=0 sets i to -1, then 0, so b is checked next. The loop ends when i
        ' reaches Count.
        Dim i As Integer = 0
        Dim bEncontrado As Boolean = False
        If entrada Then
            'borramos todos los ojos dejando solo 2 vacíos
            While Not bEncontrado
                If i < PEDIDO_CARGADO.listOJOOUT.Count Then
                    ' Keeps an output eye only when both JER_EDI_INET and ESP_CTRO are Nothing. An
                    ' eye with either field set is removed.
                    If Not (PEDIDO_CARGADO.listOJOOUT(i).JER_EDI_INET Is Nothing And PEDIDO_CARGADO.listOJOOUT(i).ESP_CTRO Is Nothing) Then
                        PEDIDO_CARGADO.listOJOOUT.Remove(PEDIDO_CARGADO.listOJOOUT(i))
                        i -= 1
                    End If
                Else
                    bEncontrado = True
                End If
                i += 1
            End While
            'si no quedan ojos añadimos uno derecho y uno izquierdo vacíos
            If PEDIDO_CARGADO.listOJOOUT.Count = 0 Then
                ' When every eye was removed, two blank eyes are added, constructed with "D" and
                ' then "I", so the list is never left empty.
                PEDIDO_CARGADO.listOJOOUT.Add(New Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZES_OJO_OUTPUT("D"))
                PEDIDO_CARGADO.listOJOOUT.Add(New Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZES_OJO_OUTPUT("I"))
            End If

            'borramos todas las formas de la portada excepto las requeridas
            i = 0
            bEncontrado = False
            While Not bEncontrado
                If i < PEDIDO_CARGADO.listFORMAS.Count Then
                    ' Keeps only shapes whose TIPOPUNTOS is exactly R.
                    If PEDIDO_CARGADO.listFORMAS(i).TIPOPUNTOS <> "R" Then
                        PEDIDO_CARGADO.listFORMAS.Remove(PEDIDO_CARGADO.listFORMAS(i))
                        i -= 1
                    End If

                Else
                    bEncontrado = True
                End If
                i += 1
            End While

            'borramos el response
            i = 0
            bEncontrado = False
            While Not bEncontrado
                If i < PEDIDO_CARGADO.listTRETURN.Count Then
                    ' Every entry is removed unconditionally, so the return list ends empty.
                    PEDIDO_CARGADO.listTRETURN.Remove(PEDIDO_CARGADO.listTRETURN(i))
                    i -= 1
                Else
                    bEncontrado = True
                End If
                i += 1
            End While

        Else
            'borra los  ojos de los proveedores si existiesen
            i = 0
            bEncontrado = False
            While Not bEncontrado
                If i < PEDIDO_CARGADO.listOJOIN.Count Then
                    ' In VB a string = "" comparison is also true for Nothing, so input eyes with
                    ' no JER_EDI_INET are removed as well.
                    If PEDIDO_CARGADO.listOJOIN(i).JER_EDI_INET = "" Then
                        PEDIDO_CARGADO.listOJOIN.Remove(PEDIDO_CARGADO.listOJOIN(i))
                        i -= 1
                    End If
                Else
                    bEncontrado = True
                End If
                i += 1
            End While
            'borramos la cabin
            i = 0
            bEncontrado = False
            While Not bEncontrado
                If i < PEDIDO_CARGADO.listCABIN.Count Then
                    If PEDIDO_CARGADO.listCABIN(i).KUNNR = "" Then
                        PEDIDO_CARGADO.listCABIN.Remove(PEDIDO_CARGADO.listCABIN(i))
                        i -= 1
                    End If

                Else
                    bEncontrado = True
                End If
                i += 1
            End While
            'borramos si hay alguna cabfrm del colegio vacía
            i = 0
            bEncontrado = False
            While Not bEncontrado
                If i < PEDIDO_CARGADO.listCABFRM.Count Then
                    ' A CABFRM entry is removed only when ALT_BOX, CALIBRE and TIPO_ALTURA are all
                    ' blank. One filled field keeps it.
                    If PEDIDO_CARGADO.listCABFRM(i).ALT_BOX = "" And PEDIDO_CARGADO.listCABFRM(i).CALIBRE = "" And PEDIDO_CARGADO.listCABFRM(i).TIPO_ALTURA = "" Then
                        PEDIDO_CARGADO.listCABFRM.Remove(PEDIDO_CARGADO.listCABFRM(i))
                        i -= 1
                    End If

                Else
                    bEncontrado = True
                End If
                i += 1
            End While

        End If

    End Sub
    ''' <summary>
    ''' Calls MantenerSesionActiva for model.Cliente.CLIENTE at the URL read from the
    ''' URLWebServiceBRIDAVIA setting, with Timeout set to 5000. Every failure is ignored, including
    ''' a missing setting or an unreachable service, so callers get no result either way.
    ''' </summary>
    Public Sub MantenerAutenticacionBRIDAVIA()
        Dim WS As New ValriRia.Service1
        Dim URLSERVICIO As String = ""
        Try
            URLSERVICIO = System.Configuration.ConfigurationManager.AppSettings.Item("URLWebServiceBRIDAVIA")
        Catch ex As Exception

        End Try

        Try
            WS.Timeout = 5000
            WS.Url = URLSERVICIO
            WS.MantenerSesionActiva(model.Cliente.CLIENTE)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' quitan de un pedido los handlers de sus objetos para poder dejarlo libre
    ''' </summary>
    ''' <param name="pedido"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function bBorraHandlersPedido(ByVal pedido As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsPedido) As Boolean
        ' Detaches the pedido's own handlers from the PropertyChanged events of its two input
        ' eyes, CABFRM and CABIN. Returns True only when all four RemoveHandler statements ran. If
        ' one of those objects is Nothing, the exception is swallowed and False is returned.
        ' Handlers removed before that point stay removed.
        bBorraHandlersPedido = False
        Try
            RemoveHandler pedido.ojoInDerecho.PropertyChanged, AddressOf pedido.ojoInDChange
            RemoveHandler pedido.ojoInIzquierdo.PropertyChanged, AddressOf pedido.ojoInIChange
            RemoveHandler pedido.CABFRM.PropertyChanged, AddressOf pedido.cabfrmChange
            RemoveHandler pedido.CABIN.PropertyChanged, AddressOf pedido.cabINChange
            bBorraHandlersPedido = True
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Does no work and returns True on every call.
    ''' </summary>
    Public Function OmpleTaulaStringsResources() As Boolean
        OmpleTaulaStringsResources = True
    End Function

    ''' <summary>
    ''' borra los logs antiguos ( si tienen mas dias de los configurados ) 
    ''' </summary>
    ''' <remarks></remarks>
    Sub borraLogsAntics()

        'leer configuración el numero de días a guardar en app.config
        Dim numeroDiasGuardar As Integer = 90
        ' Only a readable DiasAGuardarEnLog replaces the 90-day default.
        Try
            If System.Configuration.ConfigurationManager.AppSettings.Item("DiasAGuardarEnLog") IsNot Nothing Then
                numeroDiasGuardar = CType(System.Configuration.ConfigurationManager.AppSettings.Item("DiasAGuardarEnLog"), Integer)
            End If
        Catch ex As Exception
        End Try
        ' DateAdd needs a negative count to go back in time. A missing DiasAGuardarEnLog key
        ' keeps the 90 default. Non-numeric text throws and also keeps 90.
        numeroDiasGuardar *= -1
        'calculamos la fecha límite. Los logs con fecha anterior a la fecha límite se deben borrar
        Dim dfechalimite As Date = DateAdd(DateInterval.Day, numeroDiasGuardar, Now())

        'obtenemos todos los archivos de log del entorno
        Dim sEncaje As String = ""
        ' Stripping the 9-character yyyyMMdd_ prefix leaves the environment and log-name suffix.
        ' Say EntornoAppConfig is PRO and NombreLog is log.txt: the template is
        ' yyyyMMdd_PRO_log.txt, sEncaje becomes PRO_log.txt, and the search mask is *PRO_log.txt.
        sEncaje = "yyyyMMdd_" & System.Configuration.ConfigurationManager.AppSettings.Item("EntornoAppConfig") & "_" & System.Configuration.ConfigurationManager.AppSettings.Item("NombreLog")
        sEncaje = sEncaje.Substring(9, sEncaje.Length - 9)
        Dim sFicheroEVENTLOGAdaptado As String = ""
        sFicheroEVENTLOGAdaptado = FolderAlroza()
        Dim Array() As String
        ' GetFiles sits outside any Try, so a missing log folder raises to the caller.
        Array = IO.Directory.GetFiles(sFicheroEVENTLOGAdaptado, "*" & sEncaje)

        'vamos borrando los que sean inferiores a la fecha limite
        Dim ssfile As String = ""
        Dim iLongitudNombreEventLog As Integer = 0
        ' The full template length equals the length of a log file name, 20 in the example above.
        ' The tail of each path is cut to that length to isolate the file name.
        iLongitudNombreEventLog = ("yyyyMMdd_" & System.Configuration.ConfigurationManager.AppSettings.Item("EntornoAppConfig") & "_" & System.Configuration.ConfigurationManager.AppSettings.Item("NombreLog")).Length
        For Each sFile As String In Array
            Try
                ' A path shorter than the template makes Substring throw. The per-file Try skips
                ' that file.
                ssfile = sFile.Substring(sFile.Length - iLongitudNombreEventLog)

                If ssfile.Length > 9 Then
                    ' Rechecks the exact suffix, because the wildcard mask also matches names with
                    ' extra text before the suffix.
                    If ssfile.Substring(9, ssfile.Length - 9) = sEncaje Then
                        ' The first eight characters are the date stamp. Since yyyyMMdd is
                        ' fixed-width, string order matches date order. Files dated on the limit
                        ' day itself are kept.
                        If ssfile.Substring(0, 8) < Format(dfechalimite, "yyyyMMdd") Then 'menor que la fecha limite
                            Try
                                File.Delete(sFile)
                            Catch ex As Exception
                                EscribirEventLog("Error borrando fichero " & FolderAlroza() & "\" & sFile, "borraLogsAntics")
                            End Try
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try
        Next

    End Sub

    ''' <summary>
    ''' Reads the Version value under HKLM SOFTWARE\Macromedia\FlashPlayerActiveX, turns commas into
    ''' dots and trims the result, e.g. a,b,c becomes a.b.c. Returns Nothing when either key or the
    ''' value is absent.
    ''' </summary>
    Public Function sBuscaVersioFlash() As String
        Dim regflash As Microsoft.Win32.RegistryKey
        Dim valuenames() As String
        Dim regflash2 As Microsoft.Win32.RegistryKey

        ' The key is opened read-only. A missing key returns Nothing.
        regflash2 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\\Macromedia\\", False)
        If regflash2 Is Nothing Then Return Nothing
        valuenames = regflash2.GetValueNames

        Dim snuevoFlashVersion As String
        Try
            regflash = regflash2.OpenSubKey("FlashPlayerActiveX")
            If Not regflash Is Nothing Then
                ' GetValue returns Nothing for a missing Version value, so ToString throws. The
                ' Catch then leaves snuevoFlashVersion as Nothing.
                Dim sversion As String = regflash.GetValue("Version").ToString
                If Not String.IsNullOrEmpty(sversion) Then
                    snuevoFlashVersion = sversion.Replace(",", ".")
                    snuevoFlashVersion = snuevoFlashVersion.Trim
                End If
            End If

        Catch ex As Exception
        End Try
        Return snuevoFlashVersion
    End Function
    ''' <summary>
    ''' Loads a whole file into Contenido and reports the outcome in a clsRespuesta. If the file is
    ''' missing, the user is asked whether to continue. Cancel returns iRetorno -1. Continuing still
    ''' tries to open the missing file, which throws. The outer Catch then returns iRetorno 0 with
    ''' the read-error message, and Contenido keeps its earlier contents.
    ''' </summary>
    Public Function LeeFichero(ByVal sRuta As String, ByVal sNombreFichero As String, ByRef Contenido As Byte()) As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsRespuesta
        Dim oRespuesta As New Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsRespuesta
        Try
            ' Guarantees callers a non-Nothing array. When nothing is read, it holds a single
            ' element.
            If Contenido Is Nothing Then
                ReDim Contenido(0)
            End If


            ' Removing a trailing separator first avoids a doubled one, e.g. dir\ and f.jpg give
            ' dir\f.jpg.
            If Microsoft.VisualBasic.Right(sRuta, 1) = Path.DirectorySeparatorChar Then
                sRuta = Microsoft.VisualBasic.Left(sRuta, sRuta.Length - 1)
            End If

            Dim sTemp As String = sRuta & Path.DirectorySeparatorChar & sNombreFichero

            ' When sNombreFichero is empty, the join leaves a trailing separator, and it is
            ' removed here.
            If Microsoft.VisualBasic.Right(sTemp, 1) = Path.DirectorySeparatorChar Then
                sTemp = Microsoft.VisualBasic.Left(sTemp, sTemp.Length - 1)
            End If

            If Not FileIO.FileSystem.FileExists(sTemp) Then
                Dim frmOk As New Aplicacion.View.Comun.PopUpMsgBoxGeneral
                frmOk.txtTextoMsgBox.Text = "No se encuentra el logo de su óptica. Si cancela ahora, puede cargar el fichero de logo de su óptica (logoOptica.jpg) en la carpeta " & FolderAlroza() & Chr(13) & "Si continua, se pondrá un logo por defecto en el informe."
                frmOk.btnIzqdo.Content = "Continuar"
                frmOk.btnCentral.Content = "Ojo Derecho"
                frmOk.btnDcho.Content = "Cancelar"
                frmOk.btnCentral.Visibility = System.Windows.Visibility.Collapsed
                frmOk.ShowDialog()

                If frmOk.sBotonSeleccionado = "I" Then
                    'continua
                ElseIf frmOk.sBotonSeleccionado = "C" Then
                    'continua
                ElseIf frmOk.sBotonSeleccionado = "D" Then
                    'cancela
                    oRespuesta.iRetorno = -1
                    oRespuesta.Mensaje = Aplicacion.Resources.Strings.error_al_leer_fichero
                    Return oRespuesta
                End If
                frmOk = Nothing
            End If

            Using fileStream As New FileStream(sTemp, FileMode.Open, FileAccess.Read)
                Try
                    Dim Arry(CInt(fileStream.Length)) As Byte

                    ' Contenido is resized to exactly the file length, so its Length equals the
                    ' byte count for callers.
                    ReDim Contenido(CInt(fileStream.Length) - 1)
                    fileStream.Read(Contenido, 0, CInt(fileStream.Length))
                    oRespuesta.iRetorno = 0
                    oRespuesta.Mensaje = ""
                    fileStream.Close()
                    fileStream.Dispose()
                Catch ex As Exception
                End Try
            End Using
        Catch ex As Exception
            oRespuesta.iRetorno = 0
            oRespuesta.Mensaje = Aplicacion.Resources.Strings.error_al_leer_fichero
        Finally
        End Try

        Return oRespuesta
    End Function

    ''' <summary>
    ''' Returns the dotted IPv4 address that the OS chooses for an outbound TCP connection to port
    ''' 80 of a fixed host. The connection exists only to learn LocalEndPoint. An IPv6 local
    ''' address, or any failure to connect, yields "".
    ''' </summary>
    Public Function sDameIPLocal() As String
        Dim client As New System.Net.Sockets.TcpClient
        Dim networkStream As System.Net.Sockets.NetworkStream = Nothing
        Dim localAddr As System.Net.IPEndPoint
        Dim sLocalIpCompleta As String = ""
        Dim sLocalIpRango As String = ""
        sDameIPLocal = ""
        Try
            client.Connect("www.pedidos-opticos.example", 80)
            localAddr = CType(client.Client.LocalEndPoint, System.Net.IPEndPoint)
            Dim bytes As Byte() = localAddr.Address.GetAddressBytes()
            'Aqui ** => IPv4
            If bytes.Length = 4 Then
                ' Each of the four address bytes is written in decimal, joined by dots.
                sLocalIpCompleta = bytes(0).ToString & "." & bytes(1).ToString & "." & bytes(2).ToString & "." & bytes(3).ToString
                sLocalIpRango = bytes(2).ToString & "." & bytes(3).ToString
            Else
                'Aqui ** => IPv6
            End If
            client.Close()
            sDameIPLocal = sLocalIpCompleta
        Catch excpt As Exception
        Finally
            ' Runs on both paths, so the socket is released even when Connect throws. It repeats
            ' the Close above on the success path.
            client.Close()
        End Try
    End Function

End Module
End Namespace
