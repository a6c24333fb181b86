Imports System.Data.SQLite
Imports System.IO
Imports System.Reflection
Imports System.Security.AccessControl
Imports System.Security.Principal
Imports Cylarel.Midetec.Aplicacion.DAO
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza

Namespace Model
    ''' <summary>
    ''' The client's local SQLite file, the same one BaseDaoManager hands to Entity Framework. It
    ''' creates the tables, replaces the offer tables with the lists the ERP sends, merges the FFS
    ''' blank stock the service sends and runs the raw SQL of its callers. Each command opens the
    ''' connection when it finds it closed; Cerrar closes it.
    ''' </summary>
    Public Class clsSQLite
        Implements IBaseDatosAlroza

        ''' <summary>
        ''' The one connection every command of this object runs on. Conectar opens it when needed
        ''' and Cerrar closes it, and any transaction begun in SustituyeTabla or MezclaTabla is
        ''' taken on it.
        ''' </summary>
        Private ReadOnly _oConexion As SQLiteConnection
        ''' <summary>
        ''' Full path of the database file, read from the same connection string. ExisteBD, BorrarBD
        ''' and DaPermisosABDD work on this path directly, without going through the connection.
        ''' </summary>
        Private ReadOnly _sFichero As String

        ''' <summary>
        ''' Builds the connection without opening it, so no file is touched until the first command
        ''' or CrearBD runs.
        ''' </summary>
        Public Sub New(ByVal sCliente As String)
            Dim sCadena As String = BaseDaoManager.formatConectionStringSQL(sCliente)
            ' Parsing the very string the connection uses keeps the checked or deleted path the
            ' same file SQLite opens.
            _sFichero = New SQLiteConnectionStringBuilder(sCadena).DataSource
            _oConexion = New SQLiteConnection(sCadena)
        End Sub

        ''' <summary>
        ''' Hands out the shared connection itself. A caller that opens or closes it changes the
        ''' state every command here relies on.
        ''' </summary>
        Public ReadOnly Property Conexion() As SQLiteConnection
            Get
                Return _oConexion
            End Get
        End Property

#Region "Conexión"

        ''' <summary>
        ''' Opening creates the file, so a new database gets every table and its single
        ''' INFO_ALROZA row here.
        ''' </summary>
        Public Sub CrearBD() Implements IBaseDatosAlroza.CrearBD
            Conectar()
            ' The callers close the connection with readers still open (the helpers of Utilidades
            ' among them), and SQLite keeps such a reader's lock until the reader is collected. In
            ' WAL mode, which the file keeps, a reader does not stop the next write.
            EjecutarComando("PRAGMA journal_mode=WAL")
            ' Every Crear_ call uses CREATE TABLE IF NOT EXISTS, so on a file that already has a
            ' table, that table and its rows stay as they are.
            Crear_INFO_ALROZA()
            Crear_OFT_LENTES()
            Crear_OFT_LENGRA()
            Crear_OFT_LENDIA()
            Crear_OFT_CLAVES()
            Crear_OFT_LENTRA()
            Crear_OFT_LENSUP()
            Crear_OFT_LENDAT()
            Crear_OFT_TRACAB()
            Crear_OFT_SPLCAB()
            Crear_OFT_SPLDAT()
            Crear_OFT_VALFIJ()
            Crear_INFO_AGENTESTRAZADOR()
            Crear_RAWMATERIAL()
            Crear_SEMITERMINADOS()
            Crear_ST_FAMILIAS()
            Crear_ST_FABRICANTE()
            Crear_IndiceNormalizado()
            Crear_REGISTRO_AVISOS()
            Crear_REGISTRO_USOS()
            ' The same date ConfiguracionDAO.ReiniciaFechaOferta sets, so the whole offer is asked for.
            Actualizar_INFO_ALROZA(Enumeraciones.eTipoActualizacionBD.etafINSERT, New Date(2000, 1, 1), "")
        End Sub

        ''' <summary>
        ''' Every Comando goes through here, so callers can run commands after Cerrar without
        ''' reopening by hand.
        ''' </summary>
        Public Sub Conectar() Implements IBaseDatosAlroza.Conectar
            If _oConexion.State <> ConnectionState.Open Then
                _oConexion.Open()
            End If
        End Sub

        ''' <summary>
        ''' The next Comando reopens the connection, so closing is never final for this object.
        ''' </summary>
        Public Sub Cerrar() Implements IBaseDatosAlroza.Cerrar
            _oConexion.Close()
        End Sub

        Public Sub BorrarBD() Implements IBaseDatosAlroza.BorrarBD
            Cerrar()
            ' Pooled connections can keep the file open after Close. Clearing the pools releases
            ' them so File.Delete can remove the file. If the file is still locked, File.Delete
            ' throws and any file after it in the loop stays.
            SQLiteConnection.ClearAllPools()
            ' With the WAL journal beside it.
            For Each sFichero As String In {_sFichero, _sFichero & "-wal", _sFichero & "-shm"}
                If File.Exists(sFichero) Then
                    File.Delete(sFichero)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Only the file's presence is checked, not whether its tables exist.
        ''' </summary>
        Public Function ExisteBD() As Boolean Implements IBaseDatosAlroza.ExisteBD
            Return File.Exists(_sFichero)
        End Function

        ''' <summary>
        ''' The file lies in a folder shared by every Windows user of the machine: the Users group
        ''' gets the right to change it. False when the rights could not be set.
        ''' </summary>
        Public Function DaPermisosABDD() As Boolean Implements IBaseDatosAlroza.DaPermisosABDD
            Try
                ' Reads the file's current access list and adds one rule to it, so the existing
                ' rules are kept when it is written back.
                Dim oSeguridad As FileSecurity = File.GetAccessControl(_sFichero)
                ' The Users group is named by its well-known SID rather than by name, so it
                ' resolves on Windows installations in any language.
                oSeguridad.AddAccessRule(New FileSystemAccessRule(New SecurityIdentifier(WellKnownSidType.BuiltinUsersSid, Nothing), FileSystemRights.Modify, AccessControlType.Allow))
                File.SetAccessControl(_sFichero, oSeguridad)
                Return True
            Catch ex As Exception
                LogAlroza.EscribirEventLog(ex.ToString, "clsSQLite.DaPermisosABDD")
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Takes no parameters, so any value must already be written into Query.
        ''' </summary>
        Public Sub EjecutarComando(ByVal Query As String) Implements IBaseDatosAlroza.EjecutarComando
            Comando(Query).ExecuteNonQuery()
        End Sub

        ''' <summary>
        ''' Returns the open SQLiteDataReader.
        ''' </summary>
        Public Function EjecutarConsulta(ByVal Query As String) As Object Implements IBaseDatosAlroza.EjecutarConsulta
            ' The reader keeps the command and the connection busy until the caller disposes it.
            Return Comando(Query).ExecuteReader()
        End Function

        ''' <summary>
        ''' Returns the rows in a DataTable.
        ''' </summary>
        Public Function EjecutarObtenerTabla(ByVal Query As String) As Object Implements IBaseDatosAlroza.EjecutarObtenerTabla
            ' The connection is already open from Comando, so the adapter fills the table and
            ' leaves the connection open.
            Return ObtieneTabla(Comando(Query))
        End Function

#End Region

#Region "Creación de tablas"

        Public Sub Crear_OFT_LENTES() Implements IBaseDatosAlroza.Crear_OFT_LENTES
            ' ZCOD_LEN and RAWMATERIAL have defaults, so a row inserted by SustituyeTabla from an
            ' item with no property of that name still gets '' in those columns.
            CreaTablaOferta("OFT_LENTES", "MANDT TEXT, ORGANIZACION TEXT, CANAL TEXT, JER_EDI_NET TEXT, SERVICIO TEXT, DESC_EDI_NET TEXT, FOTOCROMICO TEXT, COLORACION TEXT, COLOR TEXT, TONO TEXT, FOCO_MATERIAL TEXT, IND_REFR TEXT, TRATAM1 TEXT, TRATAM2 TEXT, GEOMETRIA TEXT, PERSONAL TEXT, ADICION_MIN TEXT, ADICION_MAX TEXT, CRUZ_POSX TEXT, CRUZ_POSY TEXT, TIPO_LENTLLA TEXT, ANCHO_LENTLLA TEXT, ZFLAG_MB TEXT, CLAVE_TLDRO TEXT, ORDEN_LEN INTEGER, ZCOD_LEN TEXT NOT NULL DEFAULT '', RAWMATERIAL TEXT DEFAULT ''")
        End Sub

        Public Sub Crear_OFT_LENGRA() Implements IBaseDatosAlroza.Crear_OFT_LENGRA
            CreaTablaOferta("OFT_LENGRA", "MANDT TEXT, VKORG TEXT, VTWEG TEXT, JER_EDI_NET TEXT, SERVICIO TEXT, DIAMETRO TEXT, ESF1 TEXT, CIL1 TEXT, ESF2 TEXT, ESF3 TEXT, CIL3 TEXT, ESF4 TEXT, ADICION_MIN TEXT, ADICION_MAX TEXT")
        End Sub

        Public Sub Crear_OFT_LENDIA() Implements IBaseDatosAlroza.Crear_OFT_LENDIA
            CreaTablaOferta("OFT_LENDIA", "MANDT TEXT, VKORG TEXT, VTWEG TEXT, JER_EDI_NET TEXT, SERVICIO TEXT, DIAMETRO TEXT")
        End Sub

        Public Sub Crear_OFT_CLAVES() Implements IBaseDatosAlroza.Crear_OFT_CLAVES
            ' ORDEN is INTEGER, so getTratamientosList orders the treatments numerically. For
            ' example, 9 sorts before 10, where text would put "10" first.
            CreaTablaOferta("OFT_CLAVES", "MANDT TEXT, VKORG TEXT, VTWEG TEXT, CLASE_CARACT TEXT, CARACTERISTICA TEXT, DESC_CARACT TEXT, ORDEN INTEGER")
        End Sub

        Public Sub Crear_OFT_LENTRA() Implements IBaseDatosAlroza.Crear_OFT_LENTRA
            CreaTablaOferta("OFT_LENTRA", "MANDT TEXT, ORGANIZACION TEXT, CANAL TEXT, JER_EDI_NET TEXT, SERVICIO TEXT, TRATAM1 TEXT, TRATAM2 TEXT, COLORACION TEXT, COLOR TEXT, TONO TEXT, FOTOCROMICO TEXT, FOCO_MATERIAL TEXT, IND_REFR TEXT, DESC_EDI_NET TEXT, TRATAM_APLBLE TEXT, COLOR_APLBLE TEXT, ORDEN_LEN INTEGER")
        End Sub

        Public Sub Crear_OFT_LENSUP() Implements IBaseDatosAlroza.Crear_OFT_LENSUP
            CreaTablaOferta("OFT_LENSUP", "MANDT TEXT, ORGANIZACION TEXT, CANAL TEXT, JER_EDI_NET TEXT, SERVICIO TEXT, SUPLEMENTO TEXT")
        End Sub

        Public Sub Crear_OFT_LENDAT() Implements IBaseDatosAlroza.Crear_OFT_LENDAT
            ' ORDEN_PARAM and LONG_CAMPO are INTEGER here, so ValorColumna stores a blank ERP
            ' value in them as NULL. In OFT_SPLDAT, ORDEN_PARAM is TEXT and a blank stays "".
            CreaTablaOferta("OFT_LENDAT", "MANDT TEXT, VKORG TEXT, VTWEG TEXT, PERSONAL TEXT, PARAM TEXT, NIVEL_PARAM TEXT, ORDEN_PARAM INTEGER, NOM_PARAM TEXT, TIPO_CAMPO TEXT, LONG_CAMPO INTEGER, OBLIGATORIO TEXT, VALOR_DEFECTO TEXT, VALOR_DESDE TEXT, VALOR_HASTA TEXT, STEP TEXT, VALORES_FIJOS TEXT, UNIDAD_MEDIDA TEXT, BAPI_PARAM TEXT, BAPI_STRUCT TEXT, BAPI_CAMPO TEXT, POSICION_USO TEXT DEFAULT ''")
        End Sub

        Public Sub Crear_OFT_TRACAB() Implements IBaseDatosAlroza.Crear_OFT_TRACAB
            CreaTablaOferta("OFT_TRACAB", "MANDT TEXT, VKORG TEXT, VTWEG TEXT, TRATAM1 TEXT, TRATAM2 TEXT, COLORACION TEXT, COLOR TEXT, TONO TEXT, JER_EDI_NET TEXT, ZEJE_OBLIG TEXT, ZFLAG_MB TEXT")
        End Sub

        Public Sub Crear_OFT_SPLCAB() Implements IBaseDatosAlroza.Crear_OFT_SPLCAB
            CreaTablaOferta("OFT_SPLCAB", "MANDT TEXT, VKORG TEXT, VTWEG TEXT, SUPLEM TEXT, DESC_SUPLEM TEXT, CLASE_SUPL TEXT, TIPO_PARAM INTEGER, ZEJE_OBLIG TEXT, SG_EXC_ESF TEXT, ZFLAG_MB TEXT, IND_MTJ TEXT")
        End Sub

        Public Sub Crear_OFT_SPLDAT() Implements IBaseDatosAlroza.Crear_OFT_SPLDAT
            CreaTablaOferta("OFT_SPLDAT", "MANDT TEXT, VKORG TEXT, VTWEG TEXT, SUPLEM TEXT, PARAM TEXT, TIPO_PARAM INTEGER, NIVEL_PARAM TEXT, ORDEN_PARAM TEXT, NOM_PARAM TEXT, TIPO_CAMPO TEXT, LONG_CAMPO INTEGER, OBLIGATORIO TEXT, VALOR_DEFECTO TEXT, VALOR_DESDE TEXT, VALOR_HASTA TEXT, STEP TEXT, VALORES_FIJOS TEXT, UNIDAD_MEDIDA TEXT, BAPI_PARAM TEXT, BAPI_STRUCT TEXT, BAPI_CAMPO TEXT")
        End Sub

        Public Sub Crear_OFT_VALFIJ() Implements IBaseDatosAlroza.Crear_OFT_VALFIJ
            CreaTablaOferta("OFT_VALFIJ", "MANDT TEXT, VKORG TEXT, VTWEG TEXT, PARAM TEXT, ORDEN_PARAM TEXT, VALOR_PARAM TEXT, NOM_PARAM TEXT")
        End Sub

        ''' <summary>
        ''' The last three columns carry the defaults Utilidades.IniciamosAplicacion gives them when
        ''' it adds them to an older file.
        ''' </summary>
        Public Sub Crear_INFO_ALROZA() Implements IBaseDatosAlroza.Crear_INFO_ALROZA
            ' FECHA_OFT is DATETIME, and get_INFO_ALROZA reads it back with GetDateTime.
            CreaTablaOferta("INFO_ALROZA", "FECHA_OFT DATETIME, LOGOTIPO TEXT, ESCALA TEXT, VALOR_PANTALLA TEXT, USUARIOPROXY TEXT DEFAULT '', PWDPROXY TEXT DEFAULT '', SOLOFAVORITOS TEXT DEFAULT '', VERGUIAPROMOCIONES TEXT DEFAULT 'S', ESPRIMERAVEZGUIAPROMOCIONES TEXT DEFAULT 'S', PEDIDORAPIDO TEXT DEFAULT 'C'")
        End Sub

        Public Sub Crear_INFO_AGENTESTRAZADOR() Implements IBaseDatosAlroza.Crear_INFO_AGENTESTRAZADOR
            ' Filled by SustituyeTabla from clsTrazador items, matching each column to a property
            ' or field of the same name.
            CreaTablaOferta("INFO_AGENTESTRAZADOR", "NOMBRE_TRAZADOR TEXT, DIRECCION TEXT, PUERTO TEXT")
        End Sub

        Public Sub Crear_RAWMATERIAL() Implements IBaseDatosAlroza.Crear_RAWMATERIAL
            ' The tables from here down use their own keys instead of ID. MezclaTabla's INSERT OR
            ' REPLACE relies on those keys to write over an existing row.
            CreaTabla("RAW_MATERIAL", "RAWMATERIAL_ID TEXT NOT NULL PRIMARY KEY, DESCRIPCION TEXT, FechaModificacion DATETIME")
        End Sub

        Public Sub Crear_SEMITERMINADOS() Implements IBaseDatosAlroza.Crear_SEMITERMINADOS
            ' The key is (OPC, Id_Cliente), so the same OPC for two clients makes two rows.
            CreaTabla("SEMITERMINADOS", "OPC TEXT NOT NULL, Id_Cliente INT NOT NULL, Descripcion TEXT, Fabricante TEXT, Frnt DECIMAL, Back DECIMAL, Lind DECIMAL, Dia DECIMAL, Bcthk DECIMAL, Densidad DECIMAL, id_registro INT, id_Familia INT, id_Fabricante INT, TIND DECIMAL, BaseNominal DECIMAL, Cantidad INT, FechaModificacion DATETIME, RawMaterial_ID TEXT, PRIMARY KEY (OPC, Id_Cliente)")
        End Sub

        Public Sub Crear_ST_FAMILIAS() Implements IBaseDatosAlroza.Crear_ST_FAMILIAS
            ' A family is identified by client, family and manufacturer together, which is how
            ' ObtieneTablaSemiterminados joins it to a blank.
            CreaTabla("ST_FAMILIAS", "id_cliente INT NOT NULL, id_familia INT NOT NULL, id_fabricante INT NOT NULL, Descripcion TEXT, Lind DECIMAL, Densidad DECIMAL, Foco TEXT, id_registro INT, FechaModificacion DATETIME, PRIMARY KEY (id_cliente, id_familia, id_fabricante)")
        End Sub

        Public Sub Crear_ST_FABRICANTE() Implements IBaseDatosAlroza.Crear_ST_FABRICANTE
            CreaTabla("ST_FABRICANTE", "id_fabricante INT NOT NULL, Desc_Fabricante TEXT, id_cliente INT NOT NULL, id_registro INT, FechaModificacion DATETIME, PRIMARY KEY (id_fabricante, id_cliente)")
        End Sub

        Public Sub Crear_IndiceNormalizado() Implements IBaseDatosAlroza.Crear_IndiceNormalizado
            ' Each row maps an index range to one result. ObtieneTablaSemiterminados treats
            ' LIND_Desde as exclusive and LIND_Hasta as inclusive.
            CreaTabla("IndiceNormalizado", "LIND_Resultado DOUBLE NOT NULL PRIMARY KEY, LIND_Desde DOUBLE, LIND_Hasta DOUBLE, FechaModificacion DATETIME")
        End Sub

        Public Sub Crear_REGISTRO_AVISOS() Implements IBaseDatosAlroza.Crear_REGISTRO_AVISOS
            ' Has no key, so the same notice can have several rows. REGISTRO_AVISOS only asks
            ' whether any accepted row exists.
            CreaTabla("REGISTRO_AVISOS", "AVISO TEXT, ESTAACEPTADO TEXT, FECHA DATETIME")
        End Sub

        Public Sub Crear_REGISTRO_USOS() Implements IBaseDatosAlroza.Crear_REGISTRO_USOS
            ' Has no key, so every recorded use is a row of its own.
            CreaTabla("REGISTRO_USOS", "CLIENTE TEXT, TOKEN_REGISTRO TEXT, ORGANIZACION TEXT, FECHA DATETIME, VERSION_WINDOWS TEXT, VERSION_ALROZA TEXT, MAC TEXT, FECHA_OFERTA TEXT, PANTALLA TEXT, USO TEXT, FUNCION TEXT, RESULTADO_ERROR TEXT, MENSAJE_ERROR TEXT, TRAZAS_ERROR TEXT, FECHA_INICIO DATETIME, FECHA_FIN DATETIME, C_VAR_0 TEXT, C_VAR_1 TEXT, C_VAR_2 TEXT, C_VAR_3 TEXT, C_VAR_4 TEXT, C_VAR_5 TEXT")
        End Sub

#End Region

#Region "Actualización de la oferta"

        Public Sub Actualizar_OFT_LENTES(ByRef listOFT_LENTES As List(Of clsZOFT_INET_LENTES)) Implements IBaseDatosAlroza.Actualizar_OFT_LENTES
            ' Each offer table is replaced from its list through SustituyeTabla. The ByRef list is
            ' only read, never reassigned.
            SustituyeTabla("OFT_LENTES", listOFT_LENTES)
        End Sub

        Public Sub Actualizar_OFT_LENGRA(ByRef listOFT_LENGRA As List(Of clsZOFT_INET_LENGRA)) Implements IBaseDatosAlroza.Actualizar_OFT_LENGRA
            SustituyeTabla("OFT_LENGRA", listOFT_LENGRA)
        End Sub

        Public Sub Actualizar_OFT_LENDIA(ByRef listOFT_LENDIA As List(Of clsZOFT_INET_LENDIA)) Implements IBaseDatosAlroza.Actualizar_OFT_LENDIA
            SustituyeTabla("OFT_LENDIA", listOFT_LENDIA)
        End Sub

        Public Sub Actualizar_OFT_CLAVES(ByRef listOFT_CLAVES As List(Of clsZOFT_INET_CLAVES)) Implements IBaseDatosAlroza.Actualizar_OFT_CLAVES
            SustituyeTabla("OFT_CLAVES", listOFT_CLAVES)
        End Sub

        Public Sub Actualizar_OFT_LENTRA(ByRef listOFT_LENTRA As List(Of clsZOFT_INET_LENTRA)) Implements IBaseDatosAlroza.Actualizar_OFT_LENTRA
            SustituyeTabla("OFT_LENTRA", listOFT_LENTRA)
        End Sub

        Public Sub Actualizar_OFT_LENSUP(ByRef listOFT_LENSUP As List(Of clsZOFT_INET_LENSUP)) Implements IBaseDatosAlroza.Actualizar_OFT_LENSUP
            SustituyeTabla("OFT_LENSUP", listOFT_LENSUP)
        End Sub

        Public Sub Actualizar_OFT_LENDAT(ByRef listOFT_LENDAT As List(Of clsZOFT_INET_LENDAT)) Implements IBaseDatosAlroza.Actualizar_OFT_LENDAT
            SustituyeTabla("OFT_LENDAT", listOFT_LENDAT)
        End Sub

        Public Sub Actualizar_OFT_TRACAB(ByRef listOFT_TRACAB As List(Of clsZOFT_INET_TRACAB)) Implements IBaseDatosAlroza.Actualizar_OFT_TRACAB
            SustituyeTabla("OFT_TRACAB", listOFT_TRACAB)
        End Sub

        Public Sub Actualizar_OFT_SPLCAB(ByRef listOFT_SPLCAB As List(Of clsZOFT_INET_SPLCAB)) Implements IBaseDatosAlroza.Actualizar_OFT_SPLCAB
            SustituyeTabla("OFT_SPLCAB", listOFT_SPLCAB)
        End Sub

        Public Sub Actualizar_OFT_SPLDAT(ByRef listOFT_SPLDAT As List(Of clsZOFT_INET_SPLDAT)) Implements IBaseDatosAlroza.Actualizar_OFT_SPLDAT
            SustituyeTabla("OFT_SPLDAT", listOFT_SPLDAT)
        End Sub

        Public Sub Actualizar_OFT_VALFIJ(ByRef listOFT_VALFIJ As List(Of clsZOFT_INET_VALFIJ)) Implements IBaseDatosAlroza.Actualizar_OFT_VALFIJ
            SustituyeTabla("OFT_VALFIJ", listOFT_VALFIJ)
        End Sub

        Public Sub Actualizar_INFO_AGENTESTRAZADOR(ByVal listTRAZADORES As List(Of clsTrazador)) Implements IBaseDatosAlroza.Actualizar_INFO_AGENTESTRAZADOR
            SustituyeTabla("INFO_AGENTESTRAZADOR", listTRAZADORES)
        End Sub

        ''' <summary>
        ''' INSERT adds the settings row; the updates write every row, as there is only one.
        ''' </summary>
        Public Sub Actualizar_INFO_ALROZA(ByVal TipoActualizacion As Integer, ByVal Fecha As Date, ByVal LogoTipo As String) Implements IBaseDatosAlroza.Actualizar_INFO_ALROZA
            ' TipoActualizacion is compared with the enumeration's values. A value outside the
            ' three cases writes nothing.
            Select Case TipoActualizacion
                Case Enumeraciones.eTipoActualizacionBD.etafINSERT
                    ' Only the date and logo are given. Every other column takes its declared
                    ' default, for example VERGUIAPROMOCIONES 'S' and PEDIDORAPIDO 'C'.
                    Comando("INSERT INTO INFO_ALROZA (FECHA_OFT, LOGOTIPO) VALUES (@p0, @p1)", Fecha, LogoTipo).ExecuteNonQuery()
                Case Enumeraciones.eTipoActualizacionBD.etafUPDATEFecha
                    ' Has no WHERE clause, so every row of INFO_ALROZA gets the date.
                    Comando("UPDATE INFO_ALROZA SET FECHA_OFT = @p0", Fecha).ExecuteNonQuery()
                Case Enumeraciones.eTipoActualizacionBD.etafUPDATELogo
                    Comando("UPDATE INFO_ALROZA SET LOGOTIPO = @p0", LogoTipo).ExecuteNonQuery()
            End Select
        End Sub

        ''' <summary>
        ''' Every offer table takes the offer's list, and INFO_ALROZA its date (FECHA_OFT, which
        ''' the callers set to the new offer's date).
        ''' </summary>
        Public Sub InformamosOfertaBD(ByRef cOferta As clsOferta) Implements IBaseDatosAlroza.InformamosOfertaBD
            ' Each table is replaced in its own transaction, one after another. If a later table
            ' fails, the earlier ones already hold the new offer, while FECHA_OFT, written last,
            ' still has the old date.
            Actualizar_OFT_LENTES(cOferta.listOFT_LENTES)
            Actualizar_OFT_LENGRA(cOferta.listOFT_LENGRA)
            Actualizar_OFT_LENDIA(cOferta.listOFT_LENDIA)
            Actualizar_OFT_CLAVES(cOferta.listOFT_CLAVES)
            Actualizar_OFT_LENTRA(cOferta.listOFT_LENTRA)
            Actualizar_OFT_LENSUP(cOferta.listOFT_LENSUP)
            Actualizar_OFT_LENDAT(cOferta.listOFT_LENDAT)
            Actualizar_OFT_TRACAB(cOferta.listOFT_TRACAB)
            Actualizar_OFT_SPLCAB(cOferta.listOFT_SPLCAB)
            Actualizar_OFT_SPLDAT(cOferta.listOFT_SPLDAT)
            Actualizar_OFT_VALFIJ(cOferta.listOFT_VALFIJ)
            ' SQLite returns COUNT(*) as a 64-bit integer, hence CLng. A file made by CrearBD
            ' already has its row, so it takes the UPDATE branch.
            If CLng(Comando("SELECT COUNT(*) FROM INFO_ALROZA").ExecuteScalar()) = 0 Then
                Actualizar_INFO_ALROZA(Enumeraciones.eTipoActualizacionBD.etafINSERT, cOferta.FECHA_OFT, "")
            Else
                Actualizar_INFO_ALROZA(Enumeraciones.eTipoActualizacionBD.etafUPDATEFecha, cOferta.FECHA_OFT, "")
            End If
        End Sub

        ''' <summary>
        ''' Fecha and LogoTipo keep their values when the table has no row or the column is empty.
        ''' </summary>
        Public Sub get_INFO_ALROZA(ByVal TipoConsulta As Integer, ByRef Fecha As Date, ByRef LogoTipo As String) Implements IBaseDatosAlroza.get_INFO_ALROZA
            ' Only the first row is read. The Using closes the reader before the method returns.
            Using oLector As SQLiteDataReader = Comando("SELECT FECHA_OFT, LOGOTIPO FROM INFO_ALROZA").ExecuteReader()
                If oLector.Read() Then
                    ' SELECT_Logo skips the date and SELECT_Fecha skips the logo. Any other
                    ' TipoConsulta value reads both.
                    If TipoConsulta <> Enumeraciones.eTipoConsultaBD.etafSELECT_Logo AndAlso Not oLector.IsDBNull(0) Then
                        Fecha = oLector.GetDateTime(0)
                    End If
                    If TipoConsulta <> Enumeraciones.eTipoConsultaBD.etafSELECT_Fecha AndAlso Not oLector.IsDBNull(1) Then
                        LogoTipo = oLector.GetString(1)
                    End If
                End If
            End Using
        End Sub

        ''' <summary>
        ''' True once the notice has been accepted (a row with ESTAACEPTADO "S").
        ''' </summary>
        Public Function REGISTRO_AVISOS(ByVal sAviso As String) As Boolean Implements IBaseDatosAlroza.get_REGISTRO_AVISOS
            ' The notice text is bound as @p0. Under SQLite's default comparison, only an
            ' upper-case 'S' counts as accepted.
            Return CLng(Comando("SELECT COUNT(*) FROM REGISTRO_AVISOS WHERE AVISO = @p0 AND ESTAACEPTADO = 'S'", sAviso).ExecuteScalar()) > 0
        End Function

#End Region

#Region "Semiterminados"

        ''' <summary>
        ''' The service tables name their columns "alroza_semiterminados-opc" and so on.
        ''' </summary>
        Public Sub Actualizar_SEMITERMINADOS(ByVal otSEMITERMINADOS As DataTable) Implements IBaseDatosAlroza.Actualizar_SEMITERMINADOS
            ' For example, the service column "alroza_semiterminados-opc" loses its prefix and
            ' matches OPC, since ColumnasDe compares names without regard to case.
            MezclaTabla("SEMITERMINADOS", "alroza_semiterminados-", otSEMITERMINADOS)
        End Sub

        Public Sub Actualizar_ST_FAMILIAS(ByVal otST_FAMILIAS As DataTable) Implements IBaseDatosAlroza.Actualizar_ST_FAMILIAS
            MezclaTabla("ST_FAMILIAS", "alroza_st_familias-", otST_FAMILIAS)
        End Sub

        Public Sub Actualizar_ST_FABRICANTES(ByVal otST_FABRICANTES As DataTable) Implements IBaseDatosAlroza.Actualizar_ST_FABRICANTES
            MezclaTabla("ST_FABRICANTE", "alroza_st_fabricante-", otST_FABRICANTES)
        End Sub

        Public Sub Actualizar_IndiceNormalizado(ByVal otIndiceNormalizado As DataTable) Implements IBaseDatosAlroza.Actualizar_IndiceNormalizado
            ' With no prefix, any service column with "-" in its name is skipped and only plain
            ' names are matched.
            MezclaTabla("IndiceNormalizado", "", otIndiceNormalizado)
        End Sub

        Public Sub Actualizar_RAW_MATERIAL(ByVal otRAW_MATERIAL As DataTable) Implements IBaseDatosAlroza.Actualizar_RAW_MATERIAL
            MezclaTabla("RAW_MATERIAL", "alroza_cliente_rawmaterial-", otRAW_MATERIAL)
        End Sub

        ''' <summary>
        ''' The blanks with their family, manufacturer, material and the family's normalised index,
        ''' under the column names of the service table (ConsultaListaSemiterminados).
        ''' </summary>
        Public Function ObtieneTablaSemiterminados() As DataTable Implements IBaseDatosAlroza.ObtieneTablaSemiterminados
            ' The aliases give the local rows the service table's column names, so callers can
            ' read either source the same way.
            Return ObtieneTabla(Comando("SELECT s.OPC AS ""alroza_semiterminados-opc"", s.Id_Cliente AS ""alroza_semiterminados-id_cliente"", " &
                "s.Descripcion AS ""alroza_semiterminados-descripcion"", s.Fabricante AS ""alroza_semiterminados-fabricante"", " &
                "s.Frnt AS ""alroza_semiterminados-frnt"", s.Back AS ""alroza_semiterminados-back"", s.Lind AS ""alroza_semiterminados-Lind"", " &
                "s.Dia AS ""alroza_semiterminados-dia"", s.Bcthk AS ""alroza_semiterminados-bcthk"", s.Densidad AS ""alroza_semiterminados-Densidad"", " &
                "s.id_registro AS ""alroza_semiterminados-id_registro"", s.id_Familia AS ""alroza_semiterminados-id_familia"", " &
                "s.id_Fabricante AS ""alroza_semiterminados-id_Fabricante"", s.TIND AS ""alroza_semiterminados-TIND"", " &
                "s.BaseNominal AS ""alroza_semiterminados-BaseNominal"", s.Cantidad AS ""alroza_semiterminados-Cantidad"", " &
                "s.FechaModificacion AS ""alroza_semiterminados-FechaModificacion"", s.RawMaterial_ID AS ""alroza_semiterminados-rawmaterial_id"", " &
                "f.Descripcion AS ""alroza_st_familias-descripcion"", f.Lind AS ""alroza_st_familias-Lind"", " &
                "fa.id_fabricante AS ""alroza_st_fabricante-id_Fabricante"", fa.Desc_Fabricante AS ""alroza_st_fabricante-desc_Fabricante"", " &
                "r.DESCRIPCION AS ""alroza_cliente_rawmaterial-descripcion"", " &
                "(SELECT i.LIND_Resultado FROM IndiceNormalizado i WHERE i.LIND_Desde < f.Lind AND i.LIND_Hasta >= f.Lind) AS ""Calculado-Indice_Nominal"" " &
                "FROM SEMITERMINADOS s " &
                "LEFT JOIN ST_FAMILIAS f ON f.id_cliente = s.Id_Cliente AND f.id_familia = s.id_Familia AND f.id_fabricante = s.id_Fabricante " &
                "LEFT JOIN ST_FABRICANTE fa ON fa.id_cliente = s.Id_Cliente AND fa.id_fabricante = s.id_Fabricante " &
                "LEFT JOIN RAW_MATERIAL r ON r.RAWMATERIAL_ID = s.RawMaterial_ID"))
        End Function

        Public Function ObtieneTablaST_FAMILIAS() As DataTable Implements IBaseDatosAlroza.ObtieneTablaST_FAMILIAS
            ' Returns the table's own column names, not the service names used by
            ' ObtieneTablaSemiterminados.
            Return ObtieneTabla(Comando("SELECT * FROM ST_FAMILIAS"))
        End Function

        Public Function ObtieneTablaST_FABRICANTES() As DataTable Implements IBaseDatosAlroza.ObtieneTablaST_FABRICANTES
            Return ObtieneTabla(Comando("SELECT * FROM ST_FABRICANTE"))
        End Function

        Public Function ObtieneTablaIndiceNormalizado() As DataTable Implements IBaseDatosAlroza.ObtieneTablaIndiceNormalizado
            Return ObtieneTabla(Comando("SELECT * FROM IndiceNormalizado"))
        End Function

#End Region

#Region "Auxiliares"

        ''' <summary>
        ''' A command on the open connection whose values go in as @p0, @p1...
        ''' </summary>
        Private Function Comando(ByVal sSQL As String, ByVal ParamArray valores() As Object) As SQLiteCommand
            ' Opening here lets every helper and public method run without the caller opening the
            ' connection first.
            Conectar()
            Dim oComando As New SQLiteCommand(sSQL, _oConexion)
            ' Values are bound by position: the first is @p0, the second @p1, and so on, matching
            ' the names written in sSQL.
            For i As Integer = 0 To valores.Length - 1
                oComando.Parameters.AddWithValue("@p" & i, valores(i))
            Next
            Return oComando
        End Function

        ''' <summary>
        ''' Shared helper that loads every row of a command's result. The command's connection stays
        ''' open afterwards.
        ''' </summary>
        Private Shared Function ObtieneTabla(ByVal oComando As SQLiteCommand) As DataTable
            Dim oTabla As New DataTable
            Using oAdaptador As New SQLiteDataAdapter(oComando)
                oAdaptador.Fill(oTabla)
            End Using
            Return oTabla
        End Function

        Private Sub CreaTabla(ByVal sTabla As String, ByVal sColumnas As String)
            ' The table name is double-quoted as an identifier, and the column list is inserted as
            ' written.
            EjecutarComando("CREATE TABLE IF NOT EXISTS """ & sTabla & """ (" & sColumnas & ")")
        End Sub

        ''' <summary>
        ''' The offer tables, INFO_ALROZA and INFO_AGENTESTRAZADOR are keyed by a numeric ID that
        ''' SQLite numbers itself.
        ''' </summary>
        Private Sub CreaTablaOferta(ByVal sTabla As String, ByVal sColumnas As String)
            ' An INTEGER PRIMARY KEY column is SQLite's rowid. It takes the largest rowid plus
            ' one, so after SustituyeTabla empties a table the numbering starts again at 1.
            CreaTabla(sTabla, "ID INTEGER NOT NULL PRIMARY KEY, " & sColumnas)
        End Sub

        ''' <summary>
        ''' Name and declared type of each column of the table, as the file has them (older files
        ''' got some columns later from Utilidades.AnadeCampos).
        ''' </summary>
        Private Function ColumnasDe(ByVal sTabla As String) As Dictionary(Of String, String)
            ' Names are compared without regard to case, so an item's property Mandt or a service
            ' column "opc" finds MANDT or OPC.
            Dim dColumnas As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Using oLector As SQLiteDataReader = Comando("PRAGMA table_info(""" & sTabla & """)").ExecuteReader()
                While oLector.Read()
                    ' The declared type is upper-cased, so ValorColumna's "TEXT" test also matches
                    ' a column declared in lower case.
                    dColumnas(oLector("name").ToString) = oLector("type").ToString.ToUpperInvariant
                End While
            End Using
            Return dColumnas
        End Function

        ''' <summary>
        ''' The ERP's fields never hold a null: a text it left unset (Nothing) is stored as "", a
        ''' missing or blank number as NULL.
        ''' </summary>
        Private Shared Function ValorColumna(ByVal oValor As Object, ByVal sTipo As String) As Object
            ' Only TEXT types count as text. DATETIME, DECIMAL, INT, INTEGER and DOUBLE take the
            ' number path.
            Dim bEsTexto As Boolean = sTipo.StartsWith("TEXT")
            If oValor Is Nothing Then
                If bEsTexto Then Return ""
                Return DBNull.Value
            End If
            ' Whitespace counts as blank: "  " going to LONG_CAMPO INTEGER becomes NULL, while the
            ' same value going to DESC_CARACT TEXT is kept as is. Non-string values pass through
            ' unchanged.
            If Not bEsTexto AndAlso TypeOf oValor Is String AndAlso CStr(oValor).Trim = "" Then
                Return DBNull.Value
            End If
            Return oValor
        End Function

        ''' <summary>
        ''' Empties the table and writes one row per item, in one transaction. Each column takes
        ''' the item's property or field of the same name; ID is left to SQLite.
        ''' </summary>
        Private Sub SustituyeTabla(ByVal sTabla As String, ByVal lista As IEnumerable)
            ' Reading the columns from the file first also opens the connection, which
            ' BeginTransaction on the next line needs. It also means columns added to older files
            ' are filled.
            Dim dColumnas As Dictionary(Of String, String) = ColumnasDe(sTabla)
            Using oTransaccion As SQLiteTransaction = _oConexion.BeginTransaction()
                ' The delete and all inserts share the transaction. If any step throws, the Using
                ' disposes the uncommitted transaction and the table keeps its old rows.
                Comando("DELETE FROM """ & sTabla & """").ExecuteNonQuery()
                ' A Nothing list, like an empty one, leaves the table empty once committed.
                If lista IsNot Nothing Then
                    Dim oInsercion As SQLiteCommand = Nothing
                    Dim lMiembros As New List(Of KeyValuePair(Of String, MemberInfo))
                    For Each oItem As Object In lista
                        ' Members are resolved once, from the first item's type, and reused for
                        ' every later item.
                        If oInsercion Is Nothing Then
                            Const FLAGS As BindingFlags = BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase
                            For Each sColumna As String In dColumnas.Keys
                                If String.Equals(sColumna, "ID", StringComparison.OrdinalIgnoreCase) Then Continue For
                                ' A property is preferred over a field of the same name, and
                                ' IgnoreCase lets TRATAM1 match Tratam1.
                                Dim oMiembro As MemberInfo = oItem.GetType().GetProperty(sColumna, FLAGS)
                                If oMiembro Is Nothing Then oMiembro = oItem.GetType().GetField(sColumna, FLAGS)
                                ' A column with no matching member is left out of the INSERT and
                                ' takes its default or NULL.
                                If oMiembro IsNot Nothing Then lMiembros.Add(New KeyValuePair(Of String, MemberInfo)(sColumna, oMiembro))
                            Next
                            ' Built once with one @p per mapped column. For example, columns MANDT
                            ' and VKORG give INSERT INTO "T" ("MANDT", "VKORG") VALUES (@p0, @p1).
                            ' The Nothing values are only placeholders, overwritten for each row.
                            oInsercion = Comando("INSERT INTO """ & sTabla & """ (""" & String.Join(""", """, lMiembros.Select(Function(m) m.Key)) & """) VALUES (" &
                                                 String.Join(", ", lMiembros.Select(Function(m, i) "@p" & i)) & ")", lMiembros.Select(Function(m) CObj(Nothing)).ToArray())
                        End If
                        ' Parameter i and lMiembros(i) were built in the same order, so index i
                        ' links a value to its column.
                        For i As Integer = 0 To lMiembros.Count - 1
                            Dim oMiembro As MemberInfo = lMiembros(i).Value
                            Dim oValor As Object
                            If TypeOf oMiembro Is PropertyInfo Then
                                oValor = DirectCast(oMiembro, PropertyInfo).GetValue(oItem, Nothing)
                            Else
                                oValor = DirectCast(oMiembro, FieldInfo).GetValue(oItem)
                            End If
                            ' The column's declared type decides how a Nothing or blank value is
                            ' stored.
                            oInsercion.Parameters(i).Value = ValorColumna(oValor, dColumnas(lMiembros(i).Key))
                        Next
                        oInsercion.ExecuteNonQuery()
                    Next
                End If
                ' Rows become visible only here, all at once.
                oTransaccion.Commit()
            End Using
        End Sub

        ''' <summary>
        ''' Writes each row of the service's table over the row with the same key, and deletes the
        ''' row of each key a change set marks deleted. A column maps
        ''' when its name, less sPrefijo, is a column of the table; columns of other tables
        ''' ("alroza_st_familias-..." in a blank's row) are left out.
        ''' </summary>
        Private Sub MezclaTabla(ByVal sTabla As String, ByVal sPrefijo As String, ByVal oDatos As DataTable)
            ' A Nothing table leaves the SQLite table untouched, unlike SustituyeTabla, which
            ' empties it.
            If oDatos Is Nothing Then Exit Sub
            Dim dColumnas As Dictionary(Of String, String) = ColumnasDe(sTabla)
            Dim lOrigen As New List(Of DataColumn)
            Dim lDestino As New List(Of String)
            For Each oColumna As DataColumn In oDatos.Columns
                Dim sNombre As String = oColumna.ColumnName
                ' The prefix is matched without regard to case and removed before looking the name
                ' up.
                If sPrefijo <> "" AndAlso sNombre.StartsWith(sPrefijo, StringComparison.OrdinalIgnoreCase) Then
                    sNombre = sNombre.Substring(sPrefijo.Length)
                ElseIf sNombre.Contains("-") Then
                    Continue For
                End If
                ' When two service columns map to the same table column, only the first is used.
                If dColumnas.ContainsKey(sNombre) AndAlso Not lDestino.Contains(sNombre, StringComparer.OrdinalIgnoreCase) Then
                    lOrigen.Add(oColumna)
                    lDestino.Add(sNombre)
                End If
            Next
            ' A table with no mapped column writes nothing, and no transaction is started.
            If lDestino.Count = 0 Then Exit Sub
            Using oTransaccion As SQLiteTransaction = _oConexion.BeginTransaction()
                ' INSERT OR REPLACE deletes a row with the same key and inserts the new one. A
                ' column left out of lDestino goes back to its default or NULL rather than keeping
                ' its old value.
                Dim oInsercion As SQLiteCommand = Comando("INSERT OR REPLACE INTO """ & sTabla & """ (""" & String.Join(""", """, lDestino) & """) VALUES (" &
                                                        String.Join(", ", lDestino.Select(Function(c, i) "@p" & i)) & ")", lDestino.Select(Function(c) CObj(Nothing)).ToArray())
                ' For each primary-key column of the table, finds its position in lDestino, so
                ' deletions can use the key value of each row.
                Dim lClave As List(Of Integer) = ObtieneTabla(Comando("SELECT name FROM pragma_table_info(@p0) WHERE pk > 0", sTabla)).Rows.Cast(Of DataRow).
                    Select(Function(f) lDestino.FindIndex(Function(d) String.Equals(d, CStr(f(0)), StringComparison.OrdinalIgnoreCase))).ToList()
                For Each oFila As DataRow In oDatos.Rows
                    ' A deleted DataRow's current values cannot be read, so the key is taken from
                    ' the Original version.
                    If oFila.RowState = DataRowState.Deleted Then
                        ' For SEMITERMINADOS this gives DELETE FROM "SEMITERMINADOS" WHERE "OPC" =
                        ' @p0 AND "Id_Cliente" = @p1.
                        Comando("DELETE FROM """ & sTabla & """ WHERE " & String.Join(" AND ", lClave.Select(Function(iCol, i) """" & lDestino(iCol) & """ = @p" & i)),
                                lClave.Select(Function(iCol) ValorColumna(oFila(lOrigen(iCol), DataRowVersion.Original), dColumnas(lDestino(iCol)))).ToArray()).ExecuteNonQuery()
                        Continue For
                    End If
                    ' Added, modified and unchanged rows are all written, so a table with no
                    ' pending changes is still written in full.
                    For i As Integer = 0 To lOrigen.Count - 1
                        oInsercion.Parameters(i).Value = ValorColumna(oFila(lOrigen(i)), dColumnas(lDestino(i)))
                    Next
                    oInsercion.ExecuteNonQuery()
                Next
                ' Upserts and deletions take effect together here. If anything before this throws,
                ' none of them do.
                oTransaccion.Commit()
            End Using
        End Sub

#End Region

    End Class
End Namespace
