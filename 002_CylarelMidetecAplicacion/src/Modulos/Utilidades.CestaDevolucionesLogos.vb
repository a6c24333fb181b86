' Gathers shared helpers for the application's model and its disk folder. It provides a
' reflection-based deep copy used by copiarListaObjetos, XML save and reload of the returns basket
' held in the model, and extraction of logos, barcode fonts and a report template from the
' assembly's embedded ".g" resources into FolderAlroza. The basket file name is built from the
' model's client code and the EntornoAppConfig setting in two places that must agree, and both XML
' helpers fix the list type as List(Of clsZES_IT_LIST_DEVOL). The logo and trazador loaders call
' the late-bound BBDD object in the order ExisteBD, Conectar, query, then Cerrar in a Finally, and
' fall back to defaults or empty lists when the database is absent or a query fails. The image
' helpers load a file into a BitmapImage and choose a stretch mode from its pixel size.
Imports System.Xml.Serialization
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Resources
Imports Cylarel.Midetec.Aplicacion.Constantes
Imports Cylarel.Midetec.ClassLibraryAlroza

Namespace Modulos
    Module Utilidades
        Public Const NOMBRE_FICHERO_LOGODEFECTO As String = "logoapp.png"
        ''' <summary>
        ''' Late-bound: ExisteBD, Conectar, Cerrar and the INFO_ALROZA calls are resolved at run
        ''' time, so a missing member fails only when it is reached.
        ''' </summary>
        Public BBDD As Object
        ''' <summary>
        ''' Shared model instance from which the basket, the client code (Cliente.CLIENTE) and the
        ''' mode are read; it is fetched once, when the module is first touched.
        ''' </summary>
        Private model As Cylarel.Midetec.Aplicacion.Model.ModelLocator = Cylarel.Midetec.Aplicacion.Model.ModelLocator.GetInstance()

        ''' <summary>
        ''' Copies an object by creating a new instance of its runtime type with
        ''' Activator.CreateInstance and filling its writable public properties, so the type needs a
        ''' public parameterless constructor; fields and read-only properties keep whatever that
        ''' constructor sets. Any exception on the way makes the whole result Nothing.
        ''' </summary>
        Function deepCopy(ByVal vObj As Object) As Object
            Try
                If vObj Is Nothing Then
                    deepCopy = Nothing
                    Exit Function
                End If

                ' Value types and strings are returned as they are; a string cannot be changed, so
                ' sharing the instance cannot let one copy alter the other.
                If vObj.GetType.IsValueType OrElse vObj.GetType Is Type.GetType("System.String") Then
                    deepCopy = vObj
                    Exit Function
                End If

                'Ok deal with a "loose" reference
                Dim vNewObj As Object = Activator.CreateInstance(vObj.GetType)
                ' Types that both enumerate and implement ICloneable (interface names matched
                ' ignoring case) are handed to their own Clone, so how deep the copy goes depends
                ' on that type; the fresh instance created above is only used for this test.
                If Not vNewObj.GetType.GetInterface("IEnumerable", True) Is Nothing AndAlso Not vNewObj.GetType.GetInterface("ICloneable", True) Is Nothing Then
                    vNewObj = CType(vObj, ICloneable).Clone
                    Return vNewObj
                End If


                Dim prop As System.Reflection.PropertyInfo
                Dim obj As ICloneable

                ' Each property is copied from vObj onto the new instance; properties whose type
                ' is not ICloneable go back through deepCopy, so nested objects are copied the
                ' same way and a nested failure writes Nothing into that property.
                For Each prop In vNewObj.GetType.GetProperties()
                    ' Indexers are skipped because GetValue with no index arguments would throw
                    ' for them.
                    If prop.GetIndexParameters().Length > 0 Then Continue For
                    ' Checked on the declared property type, so String properties take this branch
                    ' too and String.Clone hands back the same instance.
                    If Not prop.PropertyType.GetInterface("ICloneable") Is Nothing Then
                        ' clonar el objeto
                        If prop.CanWrite Then
                            obj = CType(prop.GetValue(vObj, Nothing), ICloneable)
                            ' A Nothing source value is not written, so the copy keeps the default
                            ' the constructor gave that property.
                            If Not obj Is Nothing Then
                                prop.SetValue(vNewObj, obj.Clone, Nothing) 'obtengo su valor del objeto clonado
                            End If
                        End If
                    Else
                        ' copia del valor
                        If prop.CanWrite Then prop.SetValue(vNewObj, deepCopy(prop.GetValue(vObj, Nothing)), Nothing)
                    End If
                Next

                deepCopy = vNewObj

            Catch ex As Exception

                ' Callers get Nothing instead of an exception, for example when the type has no
                ' parameterless constructor.
                deepCopy = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Saves the basket as "&lt;client&gt;[_&lt;env&gt;]_CestaDevoluciones.txt" in
        ''' FolderAlroza, in UTF-16. Example: client " 123 " in "TEST" gives
        ''' "123_TEST_CestaDevoluciones.txt", and in "PRODUCCION" it gives
        ''' "123_CestaDevoluciones.txt". If the setting is missing, the name becomes
        ''' "123__CestaDevoluciones.txt". The suffix keeps baskets from different environments apart
        ''' on one machine. Errors are logged, not raised.
        ''' </summary>
        Public Sub PersistenciaCestaDevoluciones()
            Dim sNombreFichero As String = ""
            ' The name is the trimmed client code plus, outside PRODUCCION, the environment
            ' suffix; recuperaPersistenciaCestaDevoluciones builds it the same way, and both must
            ' stay in step or saved baskets will not be found. This runs outside the Try, so a
            ' missing client reaches the caller instead of the log.
            sNombreFichero = model.Cliente.CLIENTE.Trim
            Dim sEntorno As String = System.Configuration.ConfigurationManager.AppSettings.Item("EntornoAppConfig")
            If sEntorno <> "PRODUCCION" Then
                sNombreFichero = sNombreFichero & "_" & sEntorno
            End If
            Dim sCadena As String = ""
            Try
                ' SerializaListaDevolucionesCesta returns Nothing instead of throwing, so a
                ' serialization failure still reaches the write below rather than the Catch.
                sCadena = SerializaListaDevolucionesCesta(model.listaDevolucionesCesta)
                File.WriteAllText(FolderAlroza() & "\" & sNombreFichero & "_CestaDevoluciones.txt", sCadena, Text.Encoding.Unicode)
            Catch ex As Exception
                LogAlroza.EscribirEventLog(ex.Message, "Utilidades.PersistenciaDevolucionesCesta")
            End Try
        End Sub

        ''' <summary>
        ''' Reports True when the two jergas' additional-data rows differ in count, or in
        ''' BAPI_CAMPO, BAPI_PARAM or BAPI_STRUCT at any position once both lists are sorted by
        ''' BAPI_CAMPO. Example: rows (A,p1),(B,p2) against (B,p2),(A,p1) sort to the same order and
        ''' give False; changing one BAPI_PARAM gives True.
        ''' </summary>
        Public Function MiraSiTieneDatosAdicionalesDiferentes(ByVal Jerga1 As String, ByVal jerga2 As String) As Boolean
            Dim bEsDiferente As Boolean = False
            Dim ListaDatosAdicionales As New List(Of OFT_LENDAT)

            ListaDatosAdicionales = DAO.OfertaDAO.getDatosAdicionales(Jerga1)

            ' Sorting makes the comparison ignore the order the DAO returns; List.Sort is not
            ' stable, so rows that share a BAPI_CAMPO may end up in either order.
            ListaDatosAdicionales.Sort(Function(x, y) x.BAPI_CAMPO.CompareTo(y.BAPI_CAMPO))

            Dim ListaDatosAdicionales2 As New List(Of OFT_LENDAT)

            ListaDatosAdicionales2 = DAO.OfertaDAO.getDatosAdicionales(jerga2)

            ListaDatosAdicionales2.Sort(Function(x, y) x.BAPI_CAMPO.CompareTo(y.BAPI_CAMPO))


            ' A count mismatch settles the answer without looking at the rows.
            If ListaDatosAdicionales2.Count <> ListaDatosAdicionales.Count Then
                bEsDiferente = True
            Else
                For index As Integer = 0 To ListaDatosAdicionales.Count - 1
                    ' VB string comparison treats Nothing and an empty string as equal here.
                    If (ListaDatosAdicionales2(index).BAPI_CAMPO <> ListaDatosAdicionales(index).BAPI_CAMPO) Or (ListaDatosAdicionales2(index).BAPI_PARAM _
                        <> ListaDatosAdicionales(index).BAPI_PARAM) Or (ListaDatosAdicionales2(index).BAPI_STRUCT <> ListaDatosAdicionales(index).BAPI_STRUCT) Then
                        bEsDiferente = True
                        Exit For
                    End If
                Next
            End If

            Return bEsDiferente
        End Function

        ''' <summary>
        ''' Reloads the basket saved by PersistenciaCestaDevoluciones into the model. A missing or
        ''' empty file leaves the current list untouched, while a file that fails to deserialize
        ''' replaces it with an empty list; errors, including a missing client, are logged and not
        ''' raised.
        ''' </summary>
        Public Sub recuperaPersistenciaCestaDevoluciones()
            Try
                Dim sNombreFichero As String = ""
                sNombreFichero = model.Cliente.CLIENTE.Trim
                Dim sEntorno As String = System.Configuration.ConfigurationManager.AppSettings.Item("EntornoAppConfig")
                If sEntorno <> "PRODUCCION" Then
                    sNombreFichero = sNombreFichero & "_" & sEntorno
                End If
                If File.Exists(FolderAlroza() & "\" & sNombreFichero & "_CestaDevoluciones.txt") Then
                    ' Read back as UTF-16 to match the encoding used when saving.
                    Dim sCadena As String = File.ReadAllText(FolderAlroza() & "\" & sNombreFichero & "_CestaDevoluciones.txt", Text.Encoding.Unicode)
                    If Not String.IsNullOrEmpty(sCadena) Then
                        ' DesSerializaListaDevolucionesCesta returns Nothing on malformed XML, and
                        ' the next line turns that into an empty list, so this path never leaves
                        ' Nothing in the model.
                        model.listaDevolucionesCesta = CType(DesSerializaListaDevolucionesCesta(sCadena), List(Of ClassLibraryAlroza.Estructuras.clsZES_IT_LIST_DEVOL))
                        If model.listaDevolucionesCesta Is Nothing Then model.listaDevolucionesCesta = New List(Of ClassLibraryAlroza.Estructuras.clsZES_IT_LIST_DEVOL)
                    End If
                End If
            Catch ex As Exception
                LogAlroza.EscribirEventLog(ex.Message, "Utilidades.recuperaPersistenciaCestaDevoluciones")
            End Try
        End Sub

        ''' <summary>
        ''' Serializes vObj as XML with a serializer fixed to List(Of clsZES_IT_LIST_DEVOL); any
        ''' other object type makes Serialize throw and the result is Nothing. memStream2String
        ''' turns the buffered bytes into the string that is written to disk.
        ''' </summary>
        Public Function SerializaListaDevolucionesCesta(ByVal vObj As Object) As String
            Try
                Dim oType As Type = GetType(List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZES_IT_LIST_DEVOL))
                Dim s As New XmlSerializer(oType)
                ' The 1,000,000 is only the starting capacity; the stream grows if the XML is
                ' larger.
                Dim memStream As New System.IO.MemoryStream(1000000)
                s.Serialize(memStream, vObj)
                Dim sCadena As String = memStream2String(memStream)
                memStream.Dispose()
                SerializaListaDevolucionesCesta = sCadena
                Exit Function
            Catch ex As Exception
                SerializaListaDevolucionesCesta = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Inverse of SerializaListaDevolucionesCesta: returns the deserialized list as Object, or
        ''' Nothing when the text is not valid XML for that list type.
        ''' </summary>
        Public Function DesSerializaListaDevolucionesCesta(ByVal sCadena As String) As Object
            Try
                Dim oType As Type = GetType(List(Of ClassLibraryAlroza.Estructuras.clsZES_IT_LIST_DEVOL))
                Dim s As New XmlSerializer(oType)
                ' The string is turned back into UTF-8 bytes for the reader, so the UTF-16 used on
                ' disk never reaches the XML parser.
                Dim memStream As New System.IO.MemoryStream(System.Text.Encoding.UTF8.GetBytes(sCadena))
                Dim copy As Object = s.Deserialize(memStream)
                DesSerializaListaDevolucionesCesta = copy
                Exit Function
            Catch ex As Exception
                DesSerializaListaDevolucionesCesta = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Copies every writable property from ojoOrigen onto ojodestino by name, except ZOJO,
        ''' which keeps the destination's own value. Values are assigned as they are, so
        ''' reference-typed properties end up shared between the two objects, and read-only
        ''' properties are left alone.
        ''' </summary>
        Public Sub copiarReceta(ByVal ojoOrigen As ClassLibraryAlroza.Estructuras.clsZES_OJO_INPUT, ByRef ojodestino As ClassLibraryAlroza.Estructuras.clsZES_OJO_INPUT)
            Dim propName As System.Reflection.PropertyInfo
            Dim proOrigen As System.Reflection.PropertyInfo
            For Each propName In ojodestino.GetType.GetProperties
                proOrigen = ojoOrigen.GetType.GetProperty(propName.Name)
                If Not proOrigen Is Nothing Then
                    If propName.CanWrite And propName.Name <> "ZOJO" Then
                        propName.SetValue(ojodestino, proOrigen.GetValue(ojoOrigen, Nothing), Nothing)
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Rebuilds objDestino as a list of deepCopy results for each element of ObjOrigen, using
        ''' late binding for clear, add and enumeration. A Nothing destination gets a new instance
        ''' of the origin's type, and an existing one is emptied first. Elements that deepCopy
        ''' cannot copy are added as Nothing. Example: an origin with 3 items and a destination
        ''' holding 5 give a destination of exactly 3 copies.
        ''' </summary>
        Public Sub copiarListaObjetos(ByVal ObjOrigen As Object, ByRef objDestino As Object)
            Try
                Dim oNuevoELemento As Object
                If objDestino Is Nothing Then
                    objDestino = Activator.CreateInstance(ObjOrigen.GetType)
                Else
                    objDestino.clear() 'Borramos la lista
                End If
                If objDestino.count > 0 Then

                End If

                For Each oListaOrigen As Object In ObjOrigen
                    oNuevoELemento = deepCopy(oListaOrigen)
                    objDestino.add(oNuevoELemento)
                Next
            Catch ex As Exception
                ' Because objDestino is ByRef, any failure leaves the caller with Nothing rather
                ' than a partly filled list.
                objDestino = Nothing

            End Try

        End Sub


        ''' <summary>
        ''' Fills LOGOTIPO with the logo name stored in the database. When the stored name is empty,
        ''' the default logo file is made to exist and its name is written back, so later calls find
        ''' it stored. When there is no database or the query fails, the default name is used
        ''' without writing anything.
        ''' </summary>
        Public Sub Cargar_LogoAplicacion(ByRef LOGOTIPO As String)
            Try
                If BBDD.ExisteBD Then
                    BBDD.Conectar()
                    Try
                        BBDD.get_INFO_ALROZA(Enumeraciones.eTipoConsultaBD.etafSELECT_Logo, Nothing, LOGOTIPO)
                        If LOGOTIPO = "" Then
                            CargarLogoDefecto(LOGOTIPO)
                            ' Only reached after CargarLogoDefecto returned without error, so a
                            ' name is stored only once its file has been handled.
                            BBDD.Actualizar_INFO_ALROZA(Enumeraciones.eTipoActualizacionBD.etafUPDATELogo, Nothing, LOGOTIPO)
                        End If

                    Catch ex As Exception
                        ' If CargarLogoDefecto throws here, Finally still closes the connection
                        ' before the outer Catch.
                        CargarLogoDefecto(LOGOTIPO)
                    Finally
                        ' Runs on every path through the inner Try, including the fallback, so the
                        ' connection opened above is closed.
                        BBDD.Cerrar()
                    End Try
                Else
                    CargarLogoDefecto(LOGOTIPO)
                End If

            Catch ex As Exception
                ' Catches failures of ExisteBD, Conectar or Cerrar and rethrows from
                ' CargarLogoDefecto; LOGOTIPO may already hold the default name by then, since it
                ' is assigned before extraction starts.
                LogAlroza.EscribirEventLog(Cylarel.Midetec.Aplicacion.Resources.Strings.error_excepcion_producida & " " & ex.ToString, "Utilidades.Cargar_LogoAplicacion")

            End Try
        End Sub

        ''' <summary>
        ''' Stores the default logo name for the current mode as the logo and makes sure a default logo file exists
        ''' on disk.
        ''' </summary>
        Public Sub Copiar_LogoAplicacionPorDefecto()
            Dim sLogotipo As String
            Try
                ' This value only matters in the fallback branches, where CargarLogoDefecto
                ' overwrites it by mode and the local is then discarded.
                sLogotipo = NOMBRE_FICHERO_LOGODEFECTO
                If BBDD.ExisteBD Then
                    BBDD.Conectar()
                    Try

                        Dim sNuevoLogo As String = ""
                        CargarLogoDefecto(sNuevoLogo)
                        ' Written unconditionally, replacing any logo name already stored, unlike
                        ' Cargar_LogoAplicacion, which writes only when the stored name is empty.
                        BBDD.Actualizar_INFO_ALROZA(Enumeraciones.eTipoActualizacionBD.etafUPDATELogo, Nothing, sNuevoLogo)
                    Catch ex As Exception
                        CargarLogoDefecto(sLogotipo)
                    Finally
                        BBDD.Cerrar()
                    End Try
                Else
                    CargarLogoDefecto(sLogotipo)
                End If

            Catch ex As Exception
                LogAlroza.EscribirEventLog(Cylarel.Midetec.Aplicacion.Resources.Strings.error_excepcion_producida & " " & ex.ToString, "Utilidades.Cargar_LogoAplicacion")

            End Try
        End Sub

        ''' <summary>
        ''' Picks the logo name by mode and extracts it from the assembly's ".g" resources only when
        ''' it is not already in FolderAlroza. An existing file is never overwritten. Errors are
        ''' logged and then rethrown so callers can fall back.
        ''' </summary>
        Private Sub CargarLogoDefecto(ByRef LOGOTIPO As String)
            Try
                LOGOTIPO = NOMBRE_FICHERO_LOGODEFECTO
                ' Mode SOLNELOR uses its own logo file; every other mode uses
                ' NOMBRE_FICHERO_LOGODEFECTO.
                If model.Mode = "SOLNELOR" Then LOGOTIPO = "logoappSOLNELOR.png"
                If Not System.IO.File.Exists(FolderAlroza() & "\" & LOGOTIPO) Then
                    Dim bytesLogo() As Byte
                    Dim allRsc As ResourceManager = New ResourceManager(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & ".g", System.Reflection.Assembly.GetExecutingAssembly)
                    Dim resources As ResourceSet = allRsc.GetResourceSet(System.Globalization.CultureInfo.CurrentCulture, True, True)
                    ' The True argument makes the key lookup ignore case, so a mixed-case name
                    ' like logoappSOLNELOR.png still matches.
                    Dim strm As System.IO.UnmanagedMemoryStream = CType( _
                                        resources.GetObject("resources/assets/" & LOGOTIPO, True), _
                                        System.IO.UnmanagedMemoryStream)
                    ' ReDim takes the upper bound, so Length - 1 gives an array of exactly Length
                    ' bytes. A missing resource makes GetObject return Nothing and strm.Length
                    ' throw, which ends in the outer Catch.
                    ReDim bytesLogo(CInt(strm.Length - 1))
                    Try
                        ' The stream is backed by memory already in the assembly, so a single Read
                        ' fills the whole array.
                        strm.Read(bytesLogo, 0, bytesLogo.Length)
                    Catch ex As Exception

                    Finally
                        strm.Close()
                        strm = Nothing
                    End Try

                    ' OpenOrCreate does not truncate, but the file was not there at the check
                    ' above, so it starts empty.
                    Dim miFichero As FileStream = New FileStream(FolderAlroza() & "\" & LOGOTIPO, FileMode.OpenOrCreate, FileAccess.Write)
                    Try
                        miFichero.Write(bytesLogo, 0, bytesLogo.Length)
                    Catch ex As IOException

                    Catch ex As Exception

                    Finally
                        miFichero.Close()
                        miFichero = Nothing
                    End Try

                End If
            Catch ex As Exception
                LogAlroza.EscribirEventLog(Cylarel.Midetec.Aplicacion.Resources.Strings.error_excepcion_producida & " " & ex.ToString, "Utilidades.CargarLogoDefecto")
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' "" &amp; sRuta turns Nothing into "", so both Nothing and empty fall back to
        ''' FolderAlroza\Fonts. FileStream does not create folders, so a missing Fonts folder
        ''' throws, and the error is logged and rethrown.
        ''' </summary>
        Public Sub CargarFuenteBarcode(ByVal sRuta As Object, ByVal sFuente As Object)
            Try
                Dim sDestino As String = "" & sRuta
                If String.IsNullOrEmpty(sDestino) Then
                    sDestino = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal)
                    sDestino = FolderAlroza() + "\Fonts"
                End If
                ' The font is extracted only when that exact file is missing, so a font already in
                ' the folder, even an older one, is kept.
                If Not System.IO.File.Exists(sDestino + "\" + sFuente) Then
                    Dim byteFuente() As Byte
                    Dim allRsc As ResourceManager = New ResourceManager(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & ".g", System.Reflection.Assembly.GetExecutingAssembly)
                    Dim resources As ResourceSet = allRsc.GetResourceSet(System.Globalization.CultureInfo.CurrentCulture, True, True)
                    Dim strm As System.IO.UnmanagedMemoryStream = CType( _
                                        resources.GetObject("resources/assets/Fonts/" + sFuente, True), _
                                        System.IO.UnmanagedMemoryStream)
                    ReDim byteFuente(CInt(strm.Length - 1))
                    Try
                        strm.Read(byteFuente, 0, byteFuente.Length)
                    Catch ex As Exception
                    Finally
                        strm.Close()
                        strm = Nothing
                    End Try
                    Dim miFichero As FileStream = New FileStream(sDestino + "\" + sFuente, FileMode.OpenOrCreate, FileAccess.Write)
                    Try
                        miFichero.Write(byteFuente, 0, byteFuente.Length)
                    Catch ex As IOException

                    Catch ex As Exception
                    Finally
                        miFichero.Close()
                        miFichero = Nothing

                    End Try
                End If
            Catch ex As Exception
                LogAlroza.EscribirEventLog(Cylarel.Midetec.Aplicacion.Resources.Strings.error_excepcion_producida & " " & ex.ToString, "Utilidades.CargarFuenteBarcode")
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Writes the embedded report template from the resources' Documents/ folder into sRuta, or
        ''' into FolderAlroza when sRuta is Nothing or empty. Unlike the logo and font helpers, it
        ''' does not check for an existing file: FileMode.Create replaces it on every call. Errors
        ''' are logged and rethrown.
        ''' </summary>
        Public Sub CargarPantillaMedCare(ByVal sRuta As Object, ByVal sFichero As Object)
            Try
                Dim sDestino As String = "" & sRuta
                If String.IsNullOrEmpty(sDestino) Then
                    sDestino = FolderAlroza()
                End If

                Dim bytesLogo() As Byte
                Dim allRsc As ResourceManager = New ResourceManager(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & ".g", System.Reflection.Assembly.GetExecutingAssembly)
                Dim resources As ResourceSet = allRsc.GetResourceSet(System.Globalization.CultureInfo.CurrentCulture, True, True)
                ' Nothing or an empty name selects the default template file.
                If String.IsNullOrEmpty(sFichero) Then
                    sFichero = "PlantillaInformeMedCare_5.pdf"
                End If
                Dim strm As System.IO.UnmanagedMemoryStream = CType( _
                                    resources.GetObject("Documents/" & sFichero, True), _
                                    System.IO.UnmanagedMemoryStream)
                ' Same sizing as the logo: Length - 1 as the upper bound gives Length bytes, and a
                ' missing resource throws here.
                ReDim bytesLogo(CInt(strm.Length - 1))
                Try
                    strm.Read(bytesLogo, 0, bytesLogo.Length)
                Catch ex As Exception

                Finally
                    strm.Close()
                    strm = Nothing
                End Try


                Dim miFichero As FileStream = New FileStream(sDestino + "\" + sFichero, FileMode.Create, FileAccess.Write)
                Try
                    miFichero.Write(bytesLogo, 0, bytesLogo.Length)

                Catch ex As IOException

                Catch ex As Exception

                Finally
                    miFichero.Close()
                    miFichero = Nothing
                End Try
            Catch ex As Exception
                LogAlroza.EscribirEventLog(Cylarel.Midetec.Aplicacion.Resources.Strings.error_excepcion_producida & " " & ex.ToString, "Utilidades.CargarPlantillaMedCare")
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Extracts resources/assets/&lt;sLogo&gt; into FolderAlroza when the file is not there
        ''' yet. This lookup passes no ignoreCase flag, so the name must match the resource key's
        ''' case exactly; errors are logged and rethrown.
        ''' </summary>
        Private Sub CopiarLogo(ByVal sLogo As String)
            Try
                If Not System.IO.File.Exists(FolderAlroza() & "\" + sLogo) Then
                    Dim bytesLogo() As Byte
                    Dim allRsc As ResourceManager = New ResourceManager(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & ".g", System.Reflection.Assembly.GetExecutingAssembly)
                    Dim resources As ResourceSet = allRsc.GetResourceSet(System.Globalization.CultureInfo.CurrentCulture, True, True)
                    Dim strm As System.IO.UnmanagedMemoryStream = CType( _
                                        resources.GetObject("resources/assets/" & sLogo), _
                                        System.IO.UnmanagedMemoryStream)
                    ReDim bytesLogo(CInt(strm.Length - 1))
                    Try
                        strm.Read(bytesLogo, 0, bytesLogo.Length)
                    Catch ex As Exception
                    Finally
                        strm.Close()
                        strm = Nothing
                    End Try

                    Dim miFichero As FileStream = New FileStream(FolderAlroza() & "\" & sLogo, FileMode.OpenOrCreate, FileAccess.Write)
                    Try
                        miFichero.Write(bytesLogo, 0, bytesLogo.Length)
                    Catch ex As IOException
                    Catch ex As Exception
                    Finally
                        miFichero.Close()
                        miFichero = Nothing
                    End Try

                End If
            Catch ex As Exception
                LogAlroza.EscribirEventLog(Cylarel.Midetec.Aplicacion.Resources.Strings.error_excepcion_producida & " " & ex.ToString, "Utilidades.CopiarLogo")
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Loads the trazador list through TrazadorDAO inside an open connection. A DAO failure or
        ''' a missing database gives an empty list; if ExisteBD or Conectar throws, the error is
        ''' logged and TRAZADORES keeps the value the caller passed in.
        ''' </summary>
        Public Sub Cargar_Trazadores(ByRef TRAZADORES As List(Of INFO_AGENTESTRAZADOR))
            Try

                If BBDD.ExisteBD Then

                    BBDD.Conectar()

                    Try
                        TRAZADORES = DAO.TrazadorDAO.getTrazadores()
                        ' Exit Sub inside the Try still runs Finally, so the connection is closed
                        ' on success too.
                        Exit Sub
                    Catch ex As Exception
                        ' The DAO error is not logged; the caller just sees an empty list.
                        TRAZADORES = New List(Of INFO_AGENTESTRAZADOR)
                    Finally
                        BBDD.Cerrar()
                    End Try

                Else
                    TRAZADORES = New List(Of INFO_AGENTESTRAZADOR)
                End If

            Catch ex As Exception
                LogAlroza.EscribirEventLog(Cylarel.Midetec.Aplicacion.Resources.Strings.error_excepcion_producida & " " & ex.ToString, "Utilidades.Cargar_Trazadores")
            End Try
        End Sub


        ''' <summary>
        ''' Loads a file into the BitmapImage the caller created; on a missing file or any load
        ''' failure the ByRef imgSRC is set to Nothing, so callers must test for Nothing.
        ''' </summary>
        Public Sub CargarImagen(ByRef imgSRC As System.Windows.Media.Imaging.BitmapImage, ByVal NombreFichero As String)
            Try
                If System.IO.File.Exists(NombreFichero) Then
                    imgSRC.BeginInit()
                    Using fs As System.IO.FileStream = System.IO.File.OpenRead(NombreFichero)
                        ' OnLoad makes EndInit decode the whole file at once, so the stream can be
                        ' closed when the Using ends and the file is not left locked; without it
                        ' the image would read later from a closed stream.
                        imgSRC.CacheOption = System.Windows.Media.Imaging.BitmapCacheOption.OnLoad
                        imgSRC.StreamSource = fs
                        imgSRC.EndInit()
                    End Using
                Else
                    imgSRC = Nothing
                End If
            Catch ex As Exception
                imgSRC = Nothing
            End Try
        End Sub

        ''' <summary>
        ''' Chooses Uniform when the image exceeds the Anchura by Altura box in either pixel
        ''' dimension, so it shrinks to fit and keeps its aspect ratio, and None otherwise, so
        ''' smaller images keep their native size. Example: 800x600 in a 400x400 box gives Uniform,
        ''' and 300x200 gives None. img must not be Nothing, since nothing here catches the error.
        ''' </summary>
        Public Function AdaptacionTamanoImagen(ByVal img As System.Windows.Media.Imaging.BitmapImage, ByVal Anchura As Integer, ByVal Altura As Integer) As System.Windows.Media.Stretch

            If img.PixelWidth > Anchura Or img.PixelHeight > Altura Then
                Return System.Windows.Media.Stretch.Uniform
            Else
                Return System.Windows.Media.Stretch.None
            End If
        End Function


    End Module
End Namespace
