' Holds client-side helpers for the order screen, usage logging, remote case messages and resource
' checking. Usage logging has two overloads: the string overload fills a clsRegistroUsos and hands
' it to the object overload. That overload adds the organisation, MAC address, Windows version and
' offer date, then inserts one row into REGISTRO_USOS in the local SQLite database. TokenRegistro
' builds the timestamp token that callers pass in as sTOKEN_REGISTRO. The Example module loads the
' neutral and culture resource tables into shared SortedLists, and GuardaResultats then reports,
' per language, the neutral keys that have no translation.
#Region "Imports"
Imports System.Windows
Imports System.Windows.Input
Imports System.IO
Imports Microsoft.Win32
Imports System.Web
Imports System.Xml.XPath
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.ServiceModel
Imports Cylarel.Midetec.ClassLibraryAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.ModeloCampaña
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports System.Reflection
Imports System.Configuration
Imports System.Web.Mail
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.Resources
Imports Cylarel.Midetec.Aplicacion.Helper
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports System.Windows.Threading
Imports System.Data.Common
Imports System.Security.Cryptography
#End Region

Namespace Modulos

Partial Module Utilidades

#Region "Versiones 9010 y 9011: Nuevas Promociones y Oblea 3"
    ''' <summary>
    ''' Clears the two promotion toggles on every visible window that can be treated as a MainView.
    ''' </summary>
    Public Sub DesactivaBotonsPromos()
        'comprovem si està obert algun Client Alroza
        Try
            For Each finestra In Application.Current.Windows
                ' isvisible is called late-bound on each window object.
                If finestra.isvisible() Then
                    Try
                        ' A visible window that is not a MainView makes this cast throw, and the
                        ' inner Catch skips that window without stopping the loop.
                        Dim vista As MainView = CType(finestra, MainView)
                        vista.viewPedido.frmDatosBasicos.chkSoloPromos.IsChecked = False
                        vista.viewPedido.frmDatosBasicos.btnPremiosPromos.IsChecked = False
                    Catch ex As System.Exception

                    End Try
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "ABRE COMPOSICION MAIL AL COMERCIAL"
    Public Sub OpenMailComercial()

        Try

            ' A mailto: URI hands composition to the default mail handler. A missing salesperson
            ' record, missing address or missing handler throws, and the empty Catch ignores it.
            Process.Start("mailto:" & model.AreaVenta.datosCliente.SU_COMERCIAL.CUENTA_CORREO.Trim)

        Catch ex As Exception
        End Try

    End Sub
#End Region

#Region "ABRE COMPOSICION MAIL AL GESTOR"
    Public Sub OpenMailGestor()
        Try
            ' Does the same as OpenMailComercial, but uses the manager's address.
            Process.Start("mailto:" & model.AreaVenta.datosCliente.SU_GESTOR.CUENTA_CORREO.Trim)
        Catch ex As Exception
        End Try
    End Sub
#End Region


#Region "sistema solicitudes ofertas - guardamos registro de usos"
    ''' <summary>
    ''' LOG de uso de la aplicación
    ''' </summary>
    Public Sub GuardaRegistroUsos(ByVal sCLIENTE As String, ByVal sTOKEN_REGISTRO As String, ByVal sPANTALLA As String, ByVal dFECHA_INICIO As DateTime, ByVal dFECHA_FIN As DateTime, ByVal sUSO As String, ByVal sFUNCION As String, Optional ByVal sRESULTADO_ERROR As String = "", Optional ByVal sMENSAJE_ERROR As String = "", Optional ByVal sTRAZAS_ERROR As String = "", Optional ByVal sC_VAR_0 As String = "", Optional ByVal sC_VAR_1 As String = "", Optional ByVal sC_VAR_2 As String = "", Optional ByVal sC_VAR_3 As String = "", Optional ByVal sC_VAR_4 As String = "", Optional ByVal sC_VAR_5 As String = "")


        ' Only the fields passed here are set; the organisation, MAC and versions are filled by
        ' the object overload.
        Dim oRegistroUsos As New clsRegistroUsos
        '
        'rellenamos rigistro uso
        With oRegistroUsos
            ' Numeric client codes are left-padded to ten digits, so "1234" is stored as
            ' "0000001234". Non-numeric and empty codes are kept unchanged.
            If isNumeric(sCLIENTE) Then sCLIENTE = sCLIENTE.PadLeft(10, "0"c)
            .sCLIENTE = sCLIENTE
            .sTOKEN_REGISTRO = sTOKEN_REGISTRO
            .sPANTALLA = sPANTALLA
            .sUSO = sUSO
            .sFUNCION = sFUNCION
            .dFECHA_INICIO = dFECHA_INICIO
            .dFECHA_FIN = dFECHA_FIN
            .sRESULTADO_ERROR = sRESULTADO_ERROR
            .sMENSAJE_ERROR = sMENSAJE_ERROR
            .sTRAZAS_ERROR = sTRAZAS_ERROR
            .C_VAR_0 = sC_VAR_0
            .C_VAR_1 = sC_VAR_1
            .C_VAR_2 = sC_VAR_2
            .C_VAR_3 = sC_VAR_3
            .C_VAR_4 = sC_VAR_4
            .C_VAR_5 = sC_VAR_5

        End With
        '
        'llamada a sobrecarga
        '
        GuardaRegistroUsos(oRegistroUsos)

    End Sub
    ''' <summary>
    ''' Completes the record and writes it. Every failure after the MAC lookup is swallowed, so a
    ''' logging problem never reaches the caller and the row is simply not written.
    ''' </summary>
    Public Sub GuardaRegistroUsos(ByVal oRegistroUsos As clsRegistroUsos)
        '
        '
        If String.IsNullOrEmpty(oRegistroUsos.sCLIENTE) Then oRegistroUsos.sCLIENTE = ""
        ' Null is turned into "" first so ToUpper and Trim cannot fail. For example, " ab12 "
        ' becomes "AB12".
        oRegistroUsos.sCLIENTE = oRegistroUsos.sCLIENTE.ToUpper.Trim
        oRegistroUsos.sORGANIZACION = model.AreaVenta.ORG_VENTA
        '
        'calculo de la ip y capturar error
        '
        Dim sIP As String = ""
        ' The local IP is looked up first because GetMacAddress uses it to choose the adapter.
        sIP = utilidades.sDameIPLocal

        '
        ' Calcular MAC-ADDRESS
        '
        Dim sMAC As String = ""
        sMAC = GetMacAddress(sIP)

        oRegistroUsos.sMAC = sMAC
        '
        'abrimos BBDD local (clientes.sqlite)
        '
        Dim tipoBDLocal As String = ConfigurationManager.AppSettings("BaseDatosLocal")

        ' Declared outside the Try so the Finally block can close it.
        Dim sqlite As clsSQLite = Nothing

        Try
            'conectamos con BBDD local
            Select Case tipoBDLocal
                ' Only the "SQLite" setting opens a database. For any other value, the event log
                ' gets an entry and the later use of sqlite throws into the Catch.
                Case "SQLite"
                    sqlite = New clsSQLite(model.Cliente.CLIENTE)
                Case Else
                    LogAlroza.EscribirEventLog(Resources.Strings.error_tipo_de_base_de_datos_desconocida, "Utilidades.ActualizarOfertaOFFLine")
            End Select
            '
            If Not sqlite.ExisteBD() Then Return
            '
            'conectamos con BBDD
            '
            sqlite.Conectar()
            '
            'recuperamos nombre de la función que llama al registro
            '
            Dim st As StackTrace = New StackTrace(0)
            ' Frame 0 is this method and frame 1 is its caller, so frame 2 is two calls up. When
            ' the string overload is used, that is the code that called it. If the stack is
            ' shallower, GetFrame returns Nothing, the call throws, and nothing is logged.
            Dim sFunctionName As String = st.GetFrame(2).GetMethod().Name
            st = Nothing
            '
            'obtención de la versión de windows
            '
            Dim sOsVersion As String = "98"
            ' If getOSVersion fails, the recorded Windows version stays "98".
            Try
                sOsVersion = getOSVersion()
            Catch ex As Exception
            End Try
            '
            'obtenemos la fecha de la oferta
            '
            Dim sFOFERTA As String = ""
            Dim dFOFERTA As DateTime
            ' The offer date is read from the local database and stored as day-month-year text,
            ' for example "01-01-2000".
            sqlite.get_INFO_ALROZA(1, dFOFERTA, "")
            sFOFERTA = Format(dFOFERTA, "dd-MM-yyyy")
            Dim sComando As String = ""
            '
            'formateamos los datos para insertar en log de usos
            '
            With oRegistroUsos
                ' The stored function name combines the caller's label with the stack name, for
                ' example "Buscar->btnBuscar_Click".
                sFunctionName = .sFUNCION + "->" + sFunctionName
                .sVERSION_WINDOWS = sOsVersion
                .sFECHA_OFERTA = sFOFERTA
                .sVERSION_ALROZA = model.version_aplicacion_No_network

                ' FECHA records when the row was written. FECHA_INICIO and FECHA_FIN come from the
                ' caller. All three use the same sortable text format.
                Dim sFECHA_ORGANIZACION As String = Format(Now, "yyyy-MM-dd HH:mm:ss")
                Dim sFECHA_INICIO As String = Format(.dFECHA_INICIO, "yyyy-MM-dd HH:mm:ss")
                Dim sFECHA_FIN As String = Format(.dFECHA_FIN, "yyyy-MM-dd HH:mm:ss")

                ' Each text value passes through EscapaTextoSQL so embedded quotes cannot end the
                ' literal. The three date strings are built locally from Format and are not
                ' escaped.
                sComando = "INSERT INTO REGISTRO_USOS" _
                                    & " (CLIENTE, TOKEN_REGISTRO, ORGANIZACION, FECHA, VERSION_WINDOWS," _
                                    & " VERSION_ALROZA, MAC, FECHA_OFERTA, PANTALLA, USO, FUNCION," _
                                    & " RESULTADO_ERROR, MENSAJE_ERROR, TRAZAS_ERROR, FECHA_INICIO, FECHA_FIN," _
                                    & " C_VAR_0, C_VAR_1, C_VAR_2, C_VAR_3, C_VAR_4, C_VAR_5)" _
                                    & " VALUES ('" & EscapaTextoSQL(.sCLIENTE) & "', '" & EscapaTextoSQL(.sTOKEN_REGISTRO) & "', '" & EscapaTextoSQL(.sORGANIZACION) & "', '" & sFECHA_ORGANIZACION & "', '" & EscapaTextoSQL(.sVERSION_WINDOWS) & "'," _
                                    & " '" & EscapaTextoSQL(.sVERSION_ALROZA) & "', '" & EscapaTextoSQL(.sMAC) & "', '" & EscapaTextoSQL(.sFECHA_OFERTA) & "', '" & EscapaTextoSQL(.sPANTALLA) & "', '" & EscapaTextoSQL(.sUSO) & "', '" & EscapaTextoSQL(sFunctionName) & "'," _
                                    & " '" & EscapaTextoSQL(.sRESULTADO_ERROR) & "', '" & EscapaTextoSQL(.sMENSAJE_ERROR) & "', '" & EscapaTextoSQL(.sTRAZAS_ERROR) & "', '" & sFECHA_INICIO & "', '" & sFECHA_FIN & "'," _
                                    & " '" & EscapaTextoSQL(.C_VAR_0) & "', '" & EscapaTextoSQL(.C_VAR_1) & "', '" & EscapaTextoSQL(.C_VAR_2) & "', '" & EscapaTextoSQL(.C_VAR_3) & "', '" & EscapaTextoSQL(.C_VAR_4) & "', '" & EscapaTextoSQL(.C_VAR_5) & "')"
            End With
            '
            'conectamos con BBDD
            '
            sqlite.Conectar()
            sqlite.EjecutarComando(sComando)
            sqlite.Cerrar()
        Catch ex As Exception
        Finally
            ' This second close is wrapped in its own Try so that a close error, or a sqlite that
            ' was never created, cannot escape the Finally.
            Try
                sqlite.Cerrar()
            Catch ex2 As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Duplica las comillas simples para poder incluir el texto en un literal SQL
    ''' </summary>
    Private Function EscapaTextoSQL(ByVal sTexto As String) As String
        ' Nothing becomes "" so that optional fields left unset still produce a valid '' literal.
        If sTexto Is Nothing Then Return ""
        ' Doubling quotes is how SQL escapes them, so O'Neil becomes O''Neil.
        Return sTexto.Replace("'", "''")
    End Function
#End Region

#Region "TOKEN_REGISTRO - grabación tabla de log de usos Alroza"
    ''' <summary>
    ''' token registro es la hora actual en el momento previo a la operación primera de usos, por ejemplo: busqueda de clientes
    ''' se toma formatear 2000-01-01 17:57:11 001 para similidar fecha+hh+mm+ss+rellendo de ceros para tener milisegundos
    ''' siempre
    ''' </summary>
    ''' <remarks></remarks>
    Public Function TokenRegistro(ByVal dFecha As Date) As String

        ' Dates before 2000, including an unset Date, give an empty token.
        If dFecha < CDate("2000-01-01") Then Return ""
        ' Gives 17 digits with milliseconds, so 2000-01-01 17:57:11.001 becomes
        ' "20000101175711001".
        Return Format(dFecha, "yyyyMMddHHmmssfff")

    End Function

#End Region

    'INICIO Facultad Indomed
    Public Function RecuperaMensajesLorsaRex(ByVal sCodigoCaso As String, ByVal sCarpetaFicheros As String, ByRef sTodosMensajes As String, ByRef sMensajeError As String) As Boolean

        'Llamada al Web Service
        Dim objServiceCylarelMed As ValriRia.Service1
        objServiceCylarelMed = New ValriRia.Service1
        objServiceCylarelMed.Url = ConfigurationManager.AppSettings("URLWebServiceBRIDAVIA")
        ' The message text is empty and the fourth argument is "T", which asks only for the
        ' existing messages. Exceptions from the call are not caught here and reach the caller.
        objServiceCylarelMed.EnviaMensajesOptOft(sCodigoCaso, sCarpetaFicheros, "", "T", "192.0", "ES", sTodosMensajes, sMensajeError)
        objServiceCylarelMed = Nothing
        ' Success means the service returned no error text in sMensajeError.
        Return (sMensajeError = "")
    End Function
    'FIN Facultad Indomed

    'INICIO facultad indom_backoffice_ibs_enviomensajes_rev_001_rel_20131107
    Public Function EnviaMensajeLorsaRex(ByVal sCodigoCaso As String, ByVal sCarpetaFicheros As String, ByVal sMensajeA As String, ByVal sMensaje As String, ByRef sTodosMensajes As String) As Boolean

        'Llamada al Web Service
        Dim objServiceCylarelMed As ValriRia.Service1
        objServiceCylarelMed = New ValriRia.Service1
        objServiceCylarelMed.Url = ConfigurationManager.AppSettings("URLWebServiceBRIDAVIA")
        Dim sMensajeError As String = ""
        Try
            ' Unlike RecuperaMensajesLorsaRex, this passes the message and its recipient. An
            ' exception becomes the error text, so the function returns False instead of throwing.
            objServiceCylarelMed.EnviaMensajesOptOft(sCodigoCaso, sCarpetaFicheros, sMensaje, sMensajeA, "192.0", "ES", sTodosMensajes, sMensajeError)
        Catch ex As Exception
            sMensajeError = ex.Message
        Finally
            objServiceCylarelMed = Nothing
        End Try
        Return (sMensajeError = "")
    End Function
    'FIN facultad indom_backoffice_ibs_enviomensajes_rev_001_rel_20131107

End Module

Module Example

    'Definimos una estructura Entrada per a mantenir l'idioma i l'entrada de la SortedList per on caminem
    <Serializable()>
    Private Class Entrada
        ''' <summary>
        ''' Pairs a language tag ("" for the neutral file) with the original key/value entry read
        ''' from a resx file.
        ''' </summary>
        Private _Idioma As String
        Private _entrada As DictionaryEntry

        Public Sub New(ByVal sIdioma As String, ByVal entrada As DictionaryEntry)
            _Idioma = sIdioma
            _entrada = entrada
        End Sub
        Public ReadOnly Property Idioma() As String
            Get
                Return _Idioma
            End Get
        End Property
        Public ReadOnly Property entrada() As DictionaryEntry
            Get
                Return _entrada
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Each list is keyed by resource name. SortedList.Add throws on a duplicate key, and the
    ''' loaders catch that, so the first entry for a name wins.
    ''' </summary>
    Private Continguts As New SortedList
    Private Continguts_ES As New SortedList
    Private Continguts_FR As New SortedList
    Private Continguts_US As New SortedList
    Private Continguts_GB As New SortedList
    Private Continguts_DE As New SortedList
    Private Continguts_PT As New SortedList
    Private Continguts_RU As New SortedList

    ''' <summary>
    ''' Reads each resx file with ResXResourceReader into its shared list and then writes one
    ''' missing-key report per language. It must run before GuardaResultats, which compares against
    ''' Continguts.
    ''' </summary>
    Public Sub BuscaTextosSinTraducir()

        Dim file As String = ".\CarResources.resx"
        Dim el_com_valor As Entrada, el_com_valor_es As Entrada, el_com_valor_fr As Entrada, el_com_valor_pt As Entrada, el_com_valor_us As Entrada, el_com_valor_gb As Entrada, el_com_valor_ru As Entrada
        Dim la_clau As Object, la_clau_es As DictionaryEntry, la_clau_fr As DictionaryEntry, la_clau_pt As DictionaryEntry, la_clau_us As DictionaryEntry, la_clau_gb As DictionaryEntry, la_clau_ru As DictionaryEntry

        Using rs As New System.Resources.ResXResourceReader("C:\proyectos\Solucion_Midetec_completo\Solucion_Midetec\Alroza\Resources\Strings.resx")
            Dim idictrs As IDictionaryEnumerator = rs.GetEnumerator
            While idictrs.MoveNext
                la_clau = idictrs.Current
                Try
                    el_com_valor = New Entrada("", la_clau)
                    ' The neutral list Continguts is the reference: GuardaResultats reports its
                    ' keys that are missing from a culture list.
                    Continguts.Add(la_clau.Key, el_com_valor)
                Catch ex As Exception
                End Try
            End While
        End Using
        Using rs As New System.Resources.ResXResourceReader("C:\proyectos\Solucion_Midetec_completo\Solucion_Midetec\Alroza\Resources\Strings.es-ES.resx")
            Dim idictrs As IDictionaryEnumerator = rs.GetEnumerator
            While idictrs.MoveNext
                la_clau_es = idictrs.Current

                el_com_valor_es = New Entrada("ES", la_clau_es)
                Try
                    ' The same load pattern is repeated for each culture file; only the list and
                    ' the language tag change.
                    Continguts_ES.Add(la_clau_es.Key, el_com_valor_es)
                Catch ex As Exception

                End Try
            End While
        End Using

        Using rs As New System.Resources.ResXResourceReader("C:\proyectos\Solucion_Midetec_completo\Solucion_Midetec\Alroza\Resources\Strings.fr-FR.resx")
            Dim idictrs As IDictionaryEnumerator = rs.GetEnumerator
            While idictrs.MoveNext
                la_clau_fr = idictrs.Current

                el_com_valor_fr = New Entrada("FR", la_clau_fr)
                Try
                    Continguts_FR.Add(la_clau_fr.Key, el_com_valor_fr)
                Catch ex As Exception

                End Try
            End While
        End Using

        Using rs As New System.Resources.ResXResourceReader("C:\proyectos\Solucion_Midetec_completo\Solucion_Midetec\Alroza\Resources\Strings.pt-PT.resx")
            Dim idictrs As IDictionaryEnumerator = rs.GetEnumerator
            While idictrs.MoveNext
                la_clau_pt = idictrs.Current

                el_com_valor_pt = New Entrada("PT", la_clau_pt)
                Try
                    Continguts_PT.Add(la_clau_pt.Key, el_com_valor_pt)
                Catch ex As Exception

                End Try
            End While
        End Using

        Using rs As New System.Resources.ResXResourceReader("C:\proyectos\Solucion_Midetec_completo\Solucion_Midetec\Alroza\Resources\Strings.en-US.resx")
            Dim idictrs As IDictionaryEnumerator = rs.GetEnumerator
            While idictrs.MoveNext
                la_clau_us = idictrs.Current

                el_com_valor_us = New Entrada("US", la_clau_us)
                Try
                    Continguts_US.Add(la_clau_us.Key, el_com_valor_us)
                Catch ex As Exception

                End Try
            End While
        End Using

        Using rs As New System.Resources.ResXResourceReader("C:\proyectos\Solucion_Midetec_completo\Solucion_Midetec\Alroza\Resources\Strings.en-GB.resx")
            Dim idictrs As IDictionaryEnumerator = rs.GetEnumerator
            While idictrs.MoveNext
                la_clau_gb = idictrs.Current

                el_com_valor_gb = New Entrada("GB", la_clau_gb)
                Try
                    Continguts_GB.Add(la_clau_gb.Key, el_com_valor_gb)
                Catch ex As Exception

                End Try
            End While
        End Using

        Using rs As New System.Resources.ResXResourceReader("C:\proyectos\Solucion_Midetec_completo\Solucion_Midetec\Alroza\Resources\Strings.ru-RU.resx")
            Dim idictrs As IDictionaryEnumerator = rs.GetEnumerator
            While idictrs.MoveNext
                la_clau_ru = idictrs.Current

                el_com_valor_ru = New Entrada("RU", la_clau_ru)
                Try
                    Continguts_RU.Add(la_clau_ru.Key, el_com_valor_ru)
                Catch ex As Exception

                End Try
            End While
        End Using

        Dim idictrs1 As IDictionaryEnumerator = Continguts_ES.GetEnumerator
        Dim sortida As Object
        While idictrs1.MoveNext
            sortida = idictrs1.Current
        End While

        ' The first argument only names the report heading and its output file; the list decides
        ' which keys count as translated.
        GuardaResultats("Frances", Continguts_FR)
        GuardaResultats("Portugues", Continguts_PT)
        GuardaResultats("Angles", Continguts_US)
        GuardaResultats("FreeForm", Continguts_GB)
        GuardaResultats("Alemany", Continguts_DE)
        GuardaResultats("Rus", Continguts_RU)

    End Sub

    ''' <summary>
    ''' For each key of the neutral list, it scans the whole culture list to look for it. The cost
    ''' therefore grows with the product of the two sizes.
    ''' </summary>
    Private Sub GuardaResultats(ByVal nomFitxer As String, ByVal conting As SortedList)
        Dim trobat As Boolean = False
        ' FreeFile returns an unused file number for the VB file functions below.
        Dim output1 As Integer = FreeFile()

        FileOpen(output1, "C:\ProgramData\Midetec\Sortida" + nomFitxer + ".txt", OpenMode.Output)
        Dim tmpAr1 = New List(Of String) From {
             nomFitxer}
        Dim tmpArray1 As Array = tmpAr1.ToArray()
        WriteLine(output1, tmpArray1(0))
        ' Writes an underline of "=" matching the heading length, so "Rus" gets "===".
        WriteLine(output1, StrDup(nomFitxer.Length, "="))
        Dim idictrs1 As IDictionaryEnumerator = Continguts.GetEnumerator
        Dim sor1
        Dim sorfr As Object, sser As String
        While idictrs1.MoveNext
            sor1 = idictrs1.Current
            sser = sor1.key
            trobat = False
            Dim idict1 As IDictionaryEnumerator = conting.GetEnumerator
            While idict1.MoveNext
                sorfr = idict1.Current
                If sorfr.key = sser Then
                    trobat = True
                    Exit While
                End If
            End While
            If trobat Then
            Else
                ' An untranslated key is written with a tab and its neutral text. WriteLine
                ' encloses the string in quotes.
                WriteLine(output1, sser + vbTab & sor1.value.entrada.value)
            End If
        End While
        FileClose(output1)
    End Sub

    ''' <summary>
    ''' Convierte un string, que contiene simbolos de Like, a uno nuevo valido para una consulta SQL con LIKE
    ''' La primitiva reemplaza simbolos Like por Wildcard SQL, y si no encuentra ninguno lo interpreta como texto
    ''' simple y le pone Wildcard al principio y al final para que encuentre el texto en cualquier posición.
    ''' </summary>
    ''' <param name="sFiltro"></param>
    ''' <remarks></remarks>
    Public Sub sCreaFiltroLike(ByRef sFiltro As String)
        ' Examples: "  abc " becomes "%ABC%", "ab*" becomes "AB%", and "A%B" becomes "A%", as
        ' RowFilter rejects a wildcard inside the pattern, so the pattern ends there.
        ' Empty input gives "%%", which matches everything. The caller's string is replaced.
        sFiltro = sFiltro.Trim.ToUpper
        If sFiltro.Contains("*") Then sFiltro = sFiltro.Replace("*", "%")
        ' Strings of length two or less skip truncation; for example, "A%" passes through
        ' unchanged.
        If sFiltro.Length > 2 Then
            ' The search starts at index 1 so a leading % stays allowed. Only a % before the last
            ' character cuts the pattern, so "%AB%CD" becomes "%AB%".
            Dim iComodin As Integer = sFiltro.IndexOf("%", 1)
            If iComodin > 0 AndAlso iComodin < sFiltro.Length - 1 Then sFiltro = sFiltro.Substring(0, iComodin + 1)
        End If
        ' If the pattern already has any wildcard it is used as is, so "AB%" only matches text
        ' that starts with AB.
        If sFiltro.Contains("%") Then Exit Sub
        sFiltro = "%" + sFiltro.Trim + "%"
    End Sub

End Module
End Namespace
