Imports NUnit.Framework
Imports System.IO
Imports Cylarel.Midetec.Aplicacion.DAO
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras

''' <summary>
''' The client's local database: clsSQLite creates it, stores the offer and merges the FFS blanks,
''' and ConfiguracionDAO keeps its raw-SQL settings in it. Everything that goes through the Entity
''' Framework context ZenveNiaEntities (the OfertaDAO lists, TrazadorDAO, the other ConfiguracionDAO
''' members) can't run under Mono: its metadata loader reads every type of the application
''' assembly, and the WPF ones don't load there. These tests read the tables through clsSQLite.
''' The tests' config (CarpetaDatos "User", EntornoAppConfig, NombreBD and the System.Data.SQLite
''' provider) puts the file in the user's data folder, which under Mono follows XDG_CONFIG_HOME:
''' each test points it at a new temporary folder.
''' </summary>
<TestFixture()> Public Class DatabaseTests

    ''' <summary>
    ''' Used both as the shared ModelLocator client and as the clsSQLite constructor argument in
    ''' every setup, so the raw queries and the ConfiguracionDAO calls are made for the same client.
    ''' </summary>
    Private Const CLIENTE As String = "0000012345"
    ''' <summary>
    ''' The per-test temporary folder: setup points XDG_CONFIG_HOME at it and teardown deletes it
    ''' with everything inside.
    ''' </summary>
    Private _sCarpeta As String
    ''' <summary>
    ''' The database opened in setup; it is also handed to Utilidades.BBDD, and teardown deletes its
    ''' file through BorrarBD.
    ''' </summary>
    Private _bd As clsSQLite

    ''' <summary>
    ''' Runs before every test, so each test gets a new random folder and a freshly created
    ''' database, and no rows carry over from an earlier test.
    ''' </summary>
    <SetUp()> Public Sub CreaBaseDeDatos()
        _sCarpeta = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(_sCarpeta)
        ' Set before clsSQLite is built and CrearBD runs; set afterwards, the file would be
        ' created in the previous test's folder.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", _sCarpeta)
        ' GetInstance hands back one shared object, so each setup writes the client and the cloud
        ' flag again instead of relying on what an earlier test left there.
        ModelLocator.GetInstance.Cliente.CLIENTE = CLIENTE
        ModelLocator.GetInstance.OfertaEnCloud = False
        _bd = New clsSQLite(CLIENTE)
        _bd.CrearBD()
        ' Left closed after creation: each test opens it through its own calls, as
        ' Un_aviso_aceptado does with Conectar, and closes it again before reading through
        ' ConfiguracionDAO.
        _bd.Cerrar()
        ' Utilidades.BBDD is shared state, so it is replaced in every setup; otherwise it would
        ' still point at the previous test's deleted database.
        Utilidades.BBDD = _bd
    End Sub

    <TearDown()> Public Sub BorraBaseDeDatos()
        ' The file goes first, while the folders that hold it still exist; the Exists check then
        ' skips a folder that is already gone, and Delete with True removes its contents.
        _bd.BorrarBD()
        ' FolderAlroza joins with "\", a plain character on Linux unless MONO_IOMAP maps it.
        For Each sCarpeta As String In {_sCarpeta & "\Midetec", _sCarpeta}
            If Directory.Exists(sCarpeta) Then Directory.Delete(sCarpeta, True)
        Next
    End Sub

    ''' <summary>
    ''' One offer characteristic. CLASE_CARACT groups them and ORDEN sorts them: TR adds ET with
    ''' order 2 before AR with order 1, so a query ordered by ORDEN returns AR, then ET.
    ''' </summary>
    Private Shared Function Clave(ByVal sClase As String, ByVal sCodigo As String, ByVal sTexto As String, ByVal iOrden As Long) As clsZOFT_INET_CLAVES
        Return New clsZOFT_INET_CLAVES With {.CLASE_CARACT = sClase, .CARACTERISTICA = sCodigo, .DESC_CARACT = sTexto, .ORDEN = iOrden}
    End Function

    ''' <summary>
    ''' Every treatment row gets IND_REFR "1.5", which the J2 row's check expects as its last value.
    ''' </summary>
    Private Shared Function Tratamiento(ByVal sJerga As String, ByVal sServicio As String, ByVal sMaterial As String, ByVal sColoracion As String, ByVal sColor As String, ByVal sTono As String, ByVal sTratam1 As String, ByVal sTratam2 As String) As clsZOFT_INET_LENTRA
        Return New clsZOFT_INET_LENTRA With {.JER_EDI_NET = sJerga, .SERVICIO = sServicio, .FOCO_MATERIAL = sMaterial, .COLORACION = sColoracion,
                                             .COLOR = sColor, .TONO = sTono, .TRATAM1 = sTratam1, .TRATAM2 = sTratam2, .IND_REFR = "1.5"}
    End Function

    ''' <summary>
    ''' ORDEN_LEN sets the order the lens query returns (J1, J2, J4, P1); FOCO_MATERIAL is filled in
    ''' later by the loop in OfertaDePrueba.
    ''' </summary>
    Private Shared Function Lente(ByVal sJerga As String, ByVal sDescripcion As String, ByVal sCodigo As String, ByVal iOrden As Long) As clsZOFT_INET_LENTES
        Return New clsZOFT_INET_LENTES With {.JER_EDI_NET = sJerga, .DESC_EDI_NET = sDescripcion, .ZCOD_LEN = sCodigo, .ORDEN_LEN = iOrden}
    End Function

    ''' <summary>
    ''' Reads one column of every row as text, in the order the query returned the rows. CStr throws
    ''' on DBNull, so getting "" back also shows the value was stored as empty text.
    ''' </summary>
    Private Shared Function Columna(ByVal dt As DataTable, ByVal sColumna As String) As String()
        Return dt.Rows.Cast(Of DataRow)().Select(Function(f) CStr(f(sColumna))).ToArray()
    End Function

    ''' <summary>
    ''' An ERP offer with single-vision lenses: J1 stock, uncoloured; J2 stock-lab, grey 80%
    ''' with two treatments; J4 lab only, mirrored; and a progressive P1.
    ''' </summary>
    Private Shared Function OfertaDePrueba() As clsOferta
        ' This date is what the replacement test reads back through get_INFO_ALROZA, after a
        ' second offer has overwritten it.
        Dim oOferta As New clsOferta With {.FECHA_OFT = New Date(2024, 5, 6)}
        oOferta.listOFT_CLAVES.AddRange({Clave("FM", "MO15", "Monofocal 1.5", 1), Clave("FM", "PO15", "Progresivo 1.5", 2),
                                        Clave("CO", "BL", "Blanco", 1), Clave("CO", "CO", "Coloreado", 2), Clave("CO", "ES", "Espejado", 3),
                                        Clave("CL", "GR", "Gris", 1), Clave("TN", "T80", "80%", 1),
                                        Clave("TR", "ET", "Endurecido", 2), Clave("TR", "AR", "Antirreflejante", 1)})
        ' Only J2 has a colour, a tone and a second treatment, so the query filtered on 'J2'
        ' yields exactly one row to check.
        oOferta.listOFT_LENTRA.AddRange({Tratamiento("J1", "P", "MO15", "BL", "", "", "AR", ""),
                                        Tratamiento("J2", "PL", "MO15", "CO", "GR", "T80", "AR", "ET"),
                                        Tratamiento("J4", "L", "MO15", "ES", "", "", "", ""),
                                        Tratamiento("P1", "L", "PO15", "BL", "", "", "", "")})
        oOferta.listOFT_LENTES.AddRange({Lente("J1", "Mono blanco", "100", 1), Lente("J2", "Mono gris", "200", 2),
                                        Lente("J4", "Mono espejo", "400", 4), Lente("P1", "Progresivo", "500", 5)})
        ' Only P1 is a progressive: it gets PO15 to match its treatment row, and the other three
        ' lenses get MO15.
        For Each oLente In oOferta.listOFT_LENTES
            oLente.FOCO_MATERIAL = If(oLente.JER_EDI_NET = "P1", "PO15", "MO15")
        Next
        Return oOferta
    End Function

    <Test()> Public Sub La_oferta_guardada_queda_en_las_tablas_de_la_oferta()
        _bd.InformamosOfertaBD(OfertaDePrueba())
        Dim dtLentes As DataTable = _bd.EjecutarObtenerTabla("SELECT JER_EDI_NET, DESC_EDI_NET, ZCOD_LEN, FOCO_MATERIAL, MANDT FROM OFT_LENTES ORDER BY ORDEN_LEN")
        Dim dtTratamientos As DataTable = _bd.EjecutarObtenerTabla("SELECT SERVICIO, COLOR, TONO, TRATAM2, IND_REFR FROM OFT_LENTRA WHERE JER_EDI_NET = 'J2'")
        Dim dtClaves As DataTable = _bd.EjecutarObtenerTabla("SELECT CARACTERISTICA, DESC_CARACT FROM OFT_CLAVES WHERE CLASE_CARACT = 'TR' ORDER BY ORDEN")
        ' Closed before the assertions, so a failing assertion does not leave the connection open
        ' when teardown deletes the database.
        _bd.Cerrar()

        Assert.AreEqual({"J1", "J2", "J4", "P1"}, Columna(dtLentes, "JER_EDI_NET"))
        Assert.AreEqual({"Mono blanco", "Mono gris", "Mono espejo", "Progresivo"}, Columna(dtLentes, "DESC_EDI_NET"))
        Assert.AreEqual({"100", "200", "400", "500"}, Columna(dtLentes, "ZCOD_LEN"))
        Assert.AreEqual({"MO15", "MO15", "MO15", "PO15"}, Columna(dtLentes, "FOCO_MATERIAL"))
        ' A text the ERP left unset is stored empty, never as NULL.
        Assert.AreEqual({"", "", "", ""}, Columna(dtLentes, "MANDT"))
        Assert.AreEqual(1, dtTratamientos.Rows.Count)
        ' ItemArray follows the SELECT list: SERVICIO, COLOR, TONO, TRATAM2, IND_REFR gives PL,
        ' GR, T80, ET, 1.5.
        Assert.AreEqual({"PL", "GR", "T80", "ET", "1.5"}, dtTratamientos.Rows(0).ItemArray.Select(Function(o) CStr(o)).ToArray())
        Assert.AreEqual({"AR", "ET"}, Columna(dtClaves, "CARACTERISTICA"))
        Assert.AreEqual({"Antirreflejante", "Endurecido"}, Columna(dtClaves, "DESC_CARACT"))
    End Sub

    <Test()> Public Sub Una_oferta_nueva_sustituye_a_la_anterior_y_su_fecha()
        _bd.InformamosOfertaBD(OfertaDePrueba())
        ' The second offer has one lens and no characteristics at all, so an empty OFT_CLAVES
        ' afterwards shows that saving replaces the previous rows instead of merging with them.
        Dim oNueva As New clsOferta With {.FECHA_OFT = New Date(2024, 9, 1)}
        oNueva.listOFT_LENTES.Add(Lente("J9", "Nueva", "900", 1))
        _bd.InformamosOfertaBD(oNueva)
        Dim dtLentes As DataTable = _bd.EjecutarObtenerTabla("SELECT JER_EDI_NET FROM OFT_LENTES")
        Dim dtClaves As DataTable = _bd.EjecutarObtenerTabla("SELECT * FROM OFT_CLAVES")
        Dim dtInfo As DataTable = _bd.EjecutarObtenerTabla("SELECT * FROM INFO_ALROZA")
        Dim dFecha As Date
        ' The stored date comes back through dFecha, which the assertion below reads.
        _bd.get_INFO_ALROZA(Enumeraciones.eTipoConsultaBD.etafSELECT_Fecha, dFecha, "")
        _bd.Cerrar()

        Assert.AreEqual({"J9"}, Columna(dtLentes, "JER_EDI_NET"))
        Assert.AreEqual(0, dtClaves.Rows.Count)
        ' The settings row is updated, not added again.
        Assert.AreEqual(1, dtInfo.Rows.Count)
        Assert.AreEqual(New Date(2024, 9, 1), dFecha)
    End Sub

    <Test()> Public Sub La_configuracion_se_guarda_en_INFO_ALROZA()
        ' A new database starts with the promotions guide on, also the first-time one, and the
        ' usual order screen.
        Assert.IsTrue(ConfiguracionDAO.GetVerGuiaPromociones())
        Assert.IsTrue(ConfiguracionDAO.GetESPRIMERAVEZGUIAPROMOCIONES())
        Assert.AreEqual("C", ConfiguracionDAO.GetPEDIDORAPIDO())

        Assert.IsTrue(ConfiguracionDAO.updateVerGuiaPromociones("N"))
        Assert.IsTrue(ConfiguracionDAO.updateESPRIMERAVEZGUIAPROMOCIONES("N"))
        ' The apostrophe in "R'" shows the raw-SQL update and read hand the value back unchanged.
        Assert.IsTrue(ConfiguracionDAO.updatePEDIDORAPIDO("R'"))

        Assert.IsFalse(ConfiguracionDAO.GetVerGuiaPromociones())
        Assert.IsFalse(ConfiguracionDAO.GetESPRIMERAVEZGUIAPROMOCIONES())
        Assert.AreEqual("R'", ConfiguracionDAO.GetPEDIDORAPIDO())
        ' Without the settings row the quick-order mode reads "X".
        _bd.EjecutarComando("DELETE FROM INFO_ALROZA")
        ' Closed after the raw DELETE, before ConfiguracionDAO reads the table again.
        _bd.Cerrar()
        Assert.AreEqual("X", ConfiguracionDAO.GetPEDIDORAPIDO())
    End Sub

    <Test()> Public Sub Un_aviso_aceptado_queda_registrado()
        ' Opened explicitly because setup left the database closed; teardown deletes the file
        ' without a Cerrar here.
        _bd.Conectar()
        ' False before the insert, True after it for the same text, and still False for another
        ' text: the lookup goes by the AVISO text.
        Assert.IsFalse(_bd.REGISTRO_AVISOS("004-Ir a gestion devoluciones"))
        _bd.EjecutarComando("INSERT INTO REGISTRO_AVISOS (AVISO,ESTAACEPTADO, FECHA) VALUES ('004-Ir a gestion devoluciones','S',date('now'))")
        Assert.IsTrue(_bd.REGISTRO_AVISOS("004-Ir a gestion devoluciones"))
        Assert.IsFalse(_bd.REGISTRO_AVISOS("002-Aviso Comprobaciones"))
    End Sub

    <Test()> Public Sub Los_semiterminados_del_servicio_se_mezclan_con_su_familia_y_fabricante()
        Dim dtFamilias As New DataTable
        dtFamilias.Columns.Add("id_cliente", GetType(Integer))
        dtFamilias.Columns.Add("id_familia", GetType(Integer))
        dtFamilias.Columns.Add("id_fabricante", GetType(Integer))
        dtFamilias.Columns.Add("descripcion", GetType(String))
        dtFamilias.Columns.Add("Lind", GetType(Decimal))
        ' The family's Lind 1.53 lies inside the first range below (1.49 to 1.55), so the computed
        ' nominal index is that range's 1.5; it stays clear of 1.55, where the two ranges meet.
        dtFamilias.Rows.Add(7, 3, 9, "Orgánico", 1.53D)
        Dim dtFabricantes As New DataTable
        dtFabricantes.Columns.Add("id_fabricante", GetType(Integer))
        dtFabricantes.Columns.Add("desc_fabricante", GetType(String))
        dtFabricantes.Columns.Add("id_cliente", GetType(Integer))
        dtFabricantes.Rows.Add(9, "Fabricante 9", 7)
        Dim dtIndices As New DataTable
        dtIndices.Columns.Add("LIND_Resultado", GetType(Double))
        dtIndices.Columns.Add("LIND_Desde", GetType(Double))
        dtIndices.Columns.Add("LIND_Hasta", GetType(Double))
        dtIndices.Rows.Add(1.5, 1.49, 1.55)
        dtIndices.Rows.Add(1.6, 1.55, 1.65)
        Dim dtBlancos As New DataTable
        For Each sColumna As String In {"opc", "id_cliente", "id_familia", "id_Fabricante", "Cantidad"}
            ' The blank's columns are named table-dash-column, as ObtieneTablaSemiterminados
            ' returns them; opc is text and the ids and quantity are integers.
            dtBlancos.Columns.Add("alroza_semiterminados-" & sColumna, If(sColumna = "opc", GetType(String), GetType(Integer)))
        Next
        dtBlancos.Columns.Add("alroza_semiterminados-FechaModificacion", GetType(Date))
        ' A column of the joined family, as the screen's table carries it: not the blank's.
        dtBlancos.Columns.Add("alroza_st_familias-descripcion", GetType(String))
        dtBlancos.Columns.Add("alroza_semiterminados-rawmaterial_id", GetType(String))
        ' Values follow the column order: opc B1, client 7, family 3, manufacturer 9, quantity 4,
        ' date, family text "otra" and raw material P1. The read-back shows "Orgánico", from the
        ' family table, in place of "otra".
        dtBlancos.Rows.Add("B1", 7, 3, 9, 4, New Date(2024, 3, 1), "otra", "P1")
        ' The raw materials as the panel stores them from the offer.
        Dim dtMateriales As New DataTable
        dtMateriales.Columns.Add("RAWMATERIAL_ID") : dtMateriales.Columns.Add("DESCRIPCION")
        dtMateriales.Rows.Add("P1", "Progresiva orgánica")

        ' The families, manufacturers, indices and raw materials are loaded before the blank that
        ' refers to them by id_cliente 7, id_familia 3, id_fabricante 9 and rawmaterial_id P1.
        _bd.Actualizar_RAW_MATERIAL(dtMateriales)
        _bd.Actualizar_ST_FAMILIAS(dtFamilias)
        _bd.Actualizar_ST_FABRICANTES(dtFabricantes)
        _bd.Actualizar_IndiceNormalizado(dtIndices)
        _bd.Actualizar_SEMITERMINADOS(dtBlancos)
        dtBlancos.Rows(0)("alroza_semiterminados-Cantidad") = 6
        ' Saving the same blank B1 again with quantity 6 leaves one row holding 6: the second save
        ' updates it rather than adding a duplicate.
        _bd.Actualizar_SEMITERMINADOS(dtBlancos)
        Dim dt As DataTable = _bd.ObtieneTablaSemiterminados()
        _bd.Cerrar()

        Assert.AreEqual(1, dt.Rows.Count)
        Assert.AreEqual(6, CInt(dt.Rows(0)("alroza_semiterminados-Cantidad")))
        Assert.AreEqual("Orgánico", dt.Rows(0)("alroza_st_familias-descripcion"))
        Assert.AreEqual("Fabricante 9", dt.Rows(0)("alroza_st_fabricante-desc_Fabricante"))
        Assert.AreEqual(1.5, CDbl(dt.Rows(0)("Calculado-Indice_Nominal")))
        Assert.AreEqual(New Date(2024, 3, 1), CDate(dt.Rows(0)("alroza_semiterminados-FechaModificacion")))
        Assert.AreEqual("Progresiva orgánica", dt.Rows(0)("alroza_cliente_rawmaterial-descripcion"))
    End Sub

    <Test()> Public Sub Un_semiterminado_borrado_y_guardado_sale_de_la_base_local()
        Dim dtBlancos As New DataTable
        dtBlancos.Columns.Add("alroza_semiterminados-opc", GetType(String))
        dtBlancos.Columns.Add("alroza_semiterminados-id_cliente", GetType(Integer))
        dtBlancos.Rows.Add("B1", 7)
        dtBlancos.Rows.Add("B2", 7)
        _bd.Actualizar_SEMITERMINADOS(dtBlancos)
        ' Marks both rows as unchanged, so GetChanges after the Delete holds only B1's deleted
        ' row; without it B2 would be sent again as added.
        dtBlancos.AcceptChanges()
        ' The change set Guardar sent (123), with B1 deleted.
        dtBlancos.Rows(0).Delete()
        _bd.Actualizar_SEMITERMINADOS(dtBlancos.GetChanges())
        Dim dt As DataTable = _bd.ObtieneTablaSemiterminados()
        _bd.Cerrar()

        ' B2 survives from the first save and B1 is gone, so the deleted row in the change set
        ' removed it from the local table.
        Assert.AreEqual({"B2"}, Columna(dt, "alroza_semiterminados-opc"))
    End Sub

End Class
