' Declares the data-access contract for a local database. It covers creating, connecting, closing,
' checking and deleting the database, running raw query text, and building and refilling a fixed
' set of tables. Refill methods take either typed lists of structure objects or DataTables, and
' four of the DataTable tables can be read back. One pair of members moves a date and a logo
' string into or out of INFO_ALROZA, chosen by an integer code. The contract enforces no call
' order, so any sequencing between Conectar, the Crear_ members and the Actualizar_ members
' belongs to implementations.
Imports System.Data


Namespace DAO
    ''' <summary>
    ''' Every implementing class must supply all members below, so adding a table here forces each
    ''' implementer to add matching code.
    ''' </summary>
    Public Interface IBaseDatosAlroza
        Sub CrearBD()
        Sub Conectar()
        Sub Cerrar()
        Sub BorrarBD()
        Function ExisteBD() As Boolean
        Function DaPermisosABDD() As Boolean
        ''' <summary>
        ''' No result is declared, so neither a row count nor a failure flag reaches the caller
        ''' through the return value.
        ''' </summary>
        Sub EjecutarComando(ByVal Query As String)
        ''' <summary>
        ''' Without an As clause the return type is Object, so under Option Strict On callers must
        ''' cast the result to the type the implementation actually produces.
        ''' </summary>
        Function EjecutarConsulta(ByVal Query As String)
        ''' <summary>
        ''' Also returns Object, so any typed use of the result needs an explicit conversion at the
        ''' call site.
        ''' </summary>
        Function EjecutarObtenerTabla(ByVal Query As String)

        '----------------------------------------------------------------------------
        'Creación de tablas estáticas
        '----------------------------------------------------------------------------

        Sub Crear_OFT_LENTES()
        Sub Crear_OFT_LENGRA()
        Sub Crear_OFT_LENDIA()
        Sub Crear_OFT_CLAVES()
        Sub Crear_OFT_LENTRA()
        Sub Crear_OFT_LENSUP()
        Sub Crear_OFT_LENDAT()
        Sub Crear_OFT_TRACAB()
        Sub Crear_OFT_SPLCAB()
        Sub Crear_OFT_SPLDAT()
        Sub Crear_OFT_VALFIJ()
        Sub Crear_INFO_ALROZA()
        Sub Crear_INFO_AGENTESTRAZADOR()
        Sub Crear_RAWMATERIAL()
        Sub Crear_SEMITERMINADOS()
        Sub Crear_ST_FAMILIAS()
        Sub Crear_ST_FABRICANTE()
        Sub Crear_IndiceNormalizado()
        Sub Crear_REGISTRO_AVISOS()
        Sub Crear_REGISTRO_USOS()

        '----------------------------------------------------------------------------
        'Actualización tablas estáticas
        '----------------------------------------------------------------------------
        Sub Actualizar_OFT_LENTES(ByRef listOFT_LENTES As List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZOFT_INET_LENTES))
        ''' <summary>
        ''' The Actualizar_OFT_ lists are passed ByRef, so an implementation may replace the
        ''' caller's List reference and not only read its items.
        ''' </summary>
        Sub Actualizar_OFT_LENGRA(ByRef listOFT_LENGRA As List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZOFT_INET_LENGRA))
        Sub Actualizar_OFT_LENDIA(ByRef listOFT_LENDIA As List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZOFT_INET_LENDIA))
        Sub Actualizar_OFT_CLAVES(ByRef listOFT_CLAVES As List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZOFT_INET_CLAVES))
        Sub Actualizar_OFT_LENTRA(ByRef listOFT_LENTRA As List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZOFT_INET_LENTRA))
        Sub Actualizar_OFT_LENSUP(ByRef listOFT_LENSUP As List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZOFT_INET_LENSUP))
        Sub Actualizar_OFT_LENDAT(ByRef listOFT_LENDAT As List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZOFT_INET_LENDAT))
        Sub Actualizar_OFT_TRACAB(ByRef listOFT_TRACAB As List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZOFT_INET_TRACAB))
        Sub Actualizar_OFT_SPLCAB(ByRef listOFT_SPLCAB As List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZOFT_INET_SPLCAB))
        Sub Actualizar_OFT_SPLDAT(ByRef listOFT_SPLDAT As List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZOFT_INET_SPLDAT))
        Sub Actualizar_OFT_VALFIJ(ByRef listOFT_VALFIJ As List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZOFT_INET_VALFIJ))
        ''' <summary>
        ''' Same parameter shape as get_INFO_ALROZA. Here Fecha and LogoTipo go in by value.
        ''' </summary>
        Sub Actualizar_INFO_ALROZA(ByVal TipoActualizacion As Integer, ByVal Fecha As Date, ByVal LogoTipo As String)
        Sub Actualizar_INFO_AGENTESTRAZADOR(ByVal listTRAZADORES As List(Of Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsTrazador))

        '----------------------------------------------------------------------------
        'Actualizar tablas semiterminados
        '----------------------------------------------------------------------------
        Sub Actualizar_SEMITERMINADOS(ByVal otSEMITERMINADOS As DataTable)
        ''' <summary>
        ''' DataTable is a reference type, so even passed ByVal the same table object is shared and
        ''' any row changes an implementation makes are visible to the caller.
        ''' </summary>
        Sub Actualizar_ST_FAMILIAS(ByVal otST_FAMILIAS As DataTable)
        Sub Actualizar_ST_FABRICANTES(ByVal otST_FABRICANTES As DataTable)
        Sub Actualizar_IndiceNormalizado(ByVal otIndiceNormalizado As DataTable)
        ''' <summary>
        ''' RAW_MATERIAL is the one DataTable refill with no matching Obtiene function below.
        ''' </summary>
        Sub Actualizar_RAW_MATERIAL(ByVal otRAW_MATERIAL As DataTable)

        '----------------------------------------------------------------------------
        'Obtencion de tablas semiterminados
        '----------------------------------------------------------------------------
        Function ObtieneTablaSemiterminados() As DataTable
        Function ObtieneTablaST_FAMILIAS() As DataTable
        Function ObtieneTablaST_FABRICANTES() As DataTable
        Function ObtieneTablaIndiceNormalizado() As DataTable

        'Función para informar la BD a la salida de una OFERTA
        Sub InformamosOfertaBD(ByRef cOferta As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsOferta)

        ''' <summary>
        ''' Fecha and LogoTipo are ByRef here, so callers pass variables that the implementation
        ''' fills according to TipoConsulta.
        ''' </summary>
        Sub get_INFO_ALROZA(ByVal TipoConsulta As Integer, ByRef Fecha As Date, ByRef LogoTipo As String)

        Function get_REGISTRO_AVISOS(ByVal sAviso As String) As Boolean
    End Interface
End Namespace
