' Helpers that read and fill the shared model object for a sales session: they fetch a user avatar
' from a web service, download promotions with retries and keep those with effect 2 or 3, build
' the news list and pick one pop-up item, and load favourites data through OfertaDAO. Offer update
' either starts a background download thread or opens a waiting window and, on result 0, stores
' the offer with the clsSQLite connection passed in. The SQLite index helpers check sqlite_master
' before each CREATE INDEX, so running them again leaves existing indexes alone. Errors are mostly
' swallowed or logged rather than passed on, except in ActualizarOferta.
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports System.ServiceModel
Imports Cylarel.Midetec.Aplicacion.ValriRia
Imports System.Configuration
Imports System.Web
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza
Imports Cylarel.Midetec.Aplicacion.Servicios
Imports Cylarel.Midetec.Aplicacion.Resources
Imports Cylarel.Midetec.Aplicacion.Enumeraciones
Imports Cylarel.Midetec.Aplicacion.DAO
Imports System.Threading


Namespace Modulos

Partial Module Utilidades

#Region "Datos de HTTP"

    ''' <summary>
    ''' Fills oAvatar with the bytes returned by the web service; if the call fails, oAvatar keeps
    ''' whatever the caller passed in, because it is assigned only after RecuperaAvatar returns.
    ''' </summary>
    Private Sub BuscaAvatar(ByVal nombre As String, ByRef oAvatar() As Byte)

        Dim woAvatar As New ValriRia.Service1
        Dim sURL As String = ""

        'Establecemos la URL a la que llamaremos
        'esto se modificará según las cuentas y entornos
        Try
            ' AppSettings gives Nothing for a missing key rather than throwing, so sURL can end up
            ' Nothing and the call below then fails inside the second Try.
            sURL = ConfigurationManager.AppSettings("URLWebServiceBRIDAVIA")
        Catch ex As Exception
        End Try

        Try
            woAvatar.Timeout = 15000
            woAvatar.Url = sURL

            ' One-byte buffer handed to the service, which replaces it with the avatar data.
            Dim tAvatar(0) As Byte

            woAvatar.RecuperaAvatar(nombre, "<USUARIO_SERVICIO>", "<CLAVE_SERVICIO>", tAvatar)
            oAvatar = tAvatar

        Catch ex As Exception
            'aquí una excepción no haría nada porque no se debe actualizar el estado visual
            'con error, simplemente se omitirá la actualización de este dato
        End Try

    End Sub
#End Region

#Region "Promos"

    ''' <summary>
    ''' Returns enumOK only when the service call succeeds; any other code from the service is
    ''' returned unchanged, and an exception gives enumERROR.
    ''' </summary>
    Public Function DescarregaTotesLesPromos(ByRef MensajeErrorSAP As String) As eErrores

        DescarregaTotesLesPromos = eErrores.enumERROR
        MensajeErrorSAP = ""

        Try
            Dim LlistaPromos As String = ""
            Dim detallePromo As clsZUNL_PROM_PROMO

            'recuperamos las promociones
            DescarregaTotesLesPromos = ServicioInfoBonos.ObtenerListaPromos(model.ListaTodasLasPromos, model.Cliente.CLIENTESAP, model.AreaVenta.ORG_VENTA, model.AreaVenta.CANAL_DIST, model.AreaVenta.SECTOR, MensajeErrorSAP)
            ' ListaPromos is cleared only after a successful download, so a failed attempt leaves
            ' the previous filtered list in place.
            If DescarregaTotesLesPromos <> eErrores.enumOK Then
                Exit Function
            End If

            model.ListaPromos.Clear()
            For Each detallePromo In model.ListaTodasLasPromos
                'Si la promoción solo tiene efecto Generador (3) o Premio (2)
                If (detallePromo.EFECTO = "3" Or detallePromo.EFECTO = "2") Then
                    model.ListaPromos.Add(detallePromo)
                End If
            Next
            ' Reaching this line means ObtenerListaPromos returned enumOK.
            DescarregaTotesLesPromos = eErrores.enumOK

        Catch ex As Exception
            DescarregaTotesLesPromos = eErrores.enumERROR
        End Try

    End Function


    ''' <summary>
    ''' Stops the promotions timer while downloading so a tick cannot start a second download; the
    ''' Finally block restarts it on every path, including exceptions.
    ''' </summary>
    Public Sub DescarregaLlistaPromos()

        'Tratamiento de errores

        model.tTimerPromos.Stop()
        Dim iRet As eErrores = eErrores.enumERROR
        Dim sMensajeErrorSAP As String = ""
        Try
            Dim sMensajeErrorLista As String = ""
            'la búsqueda se hará hasta 3 veces
            For loop1 As Integer = 0 To 2
                ' The error text from each attempt is discarded; only the return code decides
                ' whether to retry.
                iRet = DescarregaTotesLesPromos(sMensajeErrorLista)

                If iRet = eErrores.enumOK Then
                    Exit For
                End If
            Next

            ' Generator and prize data are cleared before the result is checked, so after a failed
            ' download both lists stay empty.
            model.datosGeneradores.Clear()
            model.datosPremios.Clear()
            If iRet <> eErrores.enumOK Then
                model.TIENE_PROMOCIONES_ACTIVAS = ""
            Else
                ' When the download succeeds but no promotion has effect 2 or 3,
                ' TIENE_PROMOCIONES_ACTIVAS keeps its previous value and no detail is requested.
                If Not model.ListaPromos Is Nothing AndAlso model.ListaPromos.Count > 0 Then
                    model.TIENE_PROMOCIONES_ACTIVAS = "X"
                    ' The return code from the detail request is stored but not acted on.
                    iRet = ServicioInfoBonos.executeObtenerDetallePromos(model.DetallePromo, model.datosGeneradores, model.datosPremios, "TOT", model.Cliente.CLIENTESAP, model.AreaVenta.ORG_VENTA, model.AreaVenta.CANAL_DIST, model.AreaVenta.SECTOR, sMensajeErrorSAP)
                End If
            End If

        Catch ex As Exception
            LogAlroza.EscribirEventLog("Error al buscar promos:" + ex.Message, "")
        Finally
            model.tTimerPromos.Start()
        End Try
    End Sub

#End Region

#Region "Comm"

    ''' <summary>
    ''' Rebuilds the news panel from listNOTICIAS and picks the first pop-up item that has a title
    ''' or text.
    ''' </summary>
    Private Sub BuscaNoticiaEmergente()
        Dim bHaSacado As Boolean = False
        ' Inicio's news panel: one entry per news row, its title and its text.
        Dim lNoticias As New List(Of ClassLibraryAlroza.EntidadesAlroza.ValuePair)

        If model.AreaVenta.listNOTICIAS IsNot Nothing Then

            For Each row As clsZNOTICIAS In model.AreaVenta.listNOTICIAS
                Dim sTexto As String = ""

                ' Every text line whose TEXTO_NEWS matches the row is appended with a trailing
                ' space, so a row with two lines "A" and "B" gives "A B ".
                For Each oEvent As clsZTEXTONOTICIAS In model.AreaVenta.listTEXTONOTICIAS
                    If oEvent.TEXTO_NEWS = row.TEXTO_NEWS Then
                        sTexto = sTexto & oEvent.TDLINE & " "
                    End If
                Next
                lNoticias.Add(New ClassLibraryAlroza.EntidadesAlroza.ValuePair(row.NOM_NEWS, sTexto))
                ' In VB a Nothing EMERGENTE also equals "", so such rows are listed but never
                ' chosen as the pop-up.
                If row.EMERGENTE = "" Then Continue For

                ' Because each appended line adds a space, sTexto is empty only when no text line
                ' matched, so a row qualifies if it has a title or at least one text line.
                If bHaSacado = False AndAlso Not (String.IsNullOrEmpty(row.NOM_NEWS) And String.IsNullOrEmpty(sTexto)) Then
                    Dim oPair As New ClassLibraryAlroza.EntidadesAlroza.ValuePair(row.NOM_NEWS, sTexto)
                    oPair.oObjetoACargar = row
                    model.AreaVenta.noticiaEmergente = oPair
                    bHaSacado = True
                End If
                ' Set only once a pop-up news has been assigned, so later pop-up rows are tried
                ' until one qualifies. If no row qualifies, noticiaEmergente keeps its
                ' previous value.
            Next
        End If
        ' If listNOTICIAS is Nothing, the panel is set to an empty list.
        model.AreaVenta.noticias = lNoticias

    End Sub


#End Region

#Region "Oferta OFFLINE"

    ''' <summary>
    ''' Always returns True; when the DAO call throws, listaNoFavoritos keeps its previous value.
    ''' </summary>
    Public Function CargaProductosNoFavoritos() As Boolean
        Try
            model.DatosConfig.listaNoFavoritos = OfertaDAO.getListaNoFavoritos()
        Catch ex As Exception

        End Try

        Return True
    End Function

    Public Function CargaDescripcionFavoritos() As Boolean

        LogAlroza.EscribirEventLog("Empieza descripcion favoritos " & Now, "")
        Dim _LenteName As String = ""
        Dim _tmpListaFavoritos As New List(Of clsFavoritos)

        Try

            For Each FavoritoList As clsFavoritos In model.DatosConfig.listaFavoritos


                ' Looks up the lens name by JER_EDI_NET; favourites are updated in place, so even
                ' dropped ones have DESC_EDI_NET cleared.
                _LenteName = OfertaDAO.getLenteNameByJer(FavoritoList.JER_EDI_NET)
                If Not String.IsNullOrEmpty(_LenteName) Then
                    'Búscamos el servicio para obtener la descripción en el idioma adecuado
                    FavoritoList.DESC_EDI_NET = _LenteName
                    _tmpListaFavoritos.Add(FavoritoList)
                Else
                    FavoritoList.DESC_EDI_NET = ""
                End If

            Next
        Catch ex As Exception
            ' Items handled before the exception already carry their new description.
            _tmpListaFavoritos = model.DatosConfig.listaFavoritos
        End Try

        ' Favourites with no lens name are dropped. If an exception stops the loop, the full
        ' list of favourites is kept.
        model.DatosConfig.listaFavoritos = _tmpListaFavoritos
        LogAlroza.EscribirEventLog("termina descripcion favoritos " & Now, "")

        Return True

    End Function


    ''' <summary>
    ''' Formats a numeric string with up to iDecimales decimals and, when bConSigno is set, a
    ''' leading "+" on non-negative values. For example, "1.5" with 2 decimals uses "##0.##", gives
    ''' "1.5" with a period as decimal separator, and becomes "+1.5".
    ''' </summary>
    Public Function sFormateaConSigno(sCadena As String, bConSigno As Boolean, iDecimales As Integer) As String
        Try
            Dim sFormato As String = "##0."
            ' PadRight fills the pattern to 4 + iDecimales characters, so 3 decimals give
            ' "##0.###".
            sFormato = sFormato.PadRight(4 + iDecimales, "#")
            sCadena = Format(Val(sCadena.Trim), sFormato)

            If sCadena.Substring(0, 1) <> "+" And _
                sCadena.Substring(0, 1) <> "-" And _
                bConSigno = True Then
                sCadena = "+" & sCadena
            End If
        Catch ex As Exception
        End Try


        ' On any exception, such as Nothing input or an empty formatted string, the value is
        ' returned as it stood when the error occurred.
        Return sCadena
    End Function

    ''' <summary>
    ''' Quotes are doubled in the lookup query, but sNombre, sTabla and sCampo go into CREATE INDEX
    ''' as given, so they must be plain identifiers.
    ''' </summary>
    Private Sub CreaIndices(BD As Object, ByVal sCampo As String, ByVal sTabla As String, ByVal sNombre As String)
        'Si no tenemos índice sobre el campo del parámetro en la tabla indicada lo creamos
        Dim sSelect As String = "SELECT * FROM SQLITE_MASTER WHERE type='index' AND name='" + Replace(sNombre, "'", "''") + "' AND tbl_name='" + Replace(sTabla, "'", "''") + "'"

        Dim regs As Data.SQLite.SQLiteDataReader = BBDD.EjecutarConsulta(sSelect)
        ' A reader that reports rows but cannot read one is treated as a database error.
        If regs.HasRows Then
            'quiere decir que ya existe, no hacemos nada
            If regs.Read() = False Then
                regs.Close()
                Throw New Excepciones.ExcepcionBaseDatos
            End If
            regs.Close()
        Else
            ' The reader is closed before CREATE INDEX runs on every path.
            regs.Close()
            'Lo creamos
            sSelect = "CREATE INDEX " + sNombre.Trim() + " ON " + sTabla + "(" + sCampo + ")"
            BBDD.ejecutarcomando(sSelect)
        End If
    End Sub

    ''' <summary>
    ''' Checks for and creates one fixed index, named Caracteristica, on OFT_CLAVES.CARACTERISTICA.
    ''' </summary>
    Private Sub CreaIndices(BD)
        'Si no tenemos índice sobre el campo Caracteristica en la tabla OFT_CLAVES lo creamos
        Dim regs As Data.SQLite.SQLiteDataReader = BBDD.EjecutarConsulta("SELECT * FROM SQLITE_MASTER WHERE type='index' AND name='Caracteristica' AND tbl_name='OFT_CLAVES'")
        If regs.HasRows Then
            'quiere decir que ya existe, no hacemos nada
            If regs.Read() = False Then
                regs.Close()
                Throw New Excepciones.ExcepcionBaseDatos
            End If
            regs.Close()
        Else
            regs.Close()
            'Lo creamos
            BBDD.ejecutarcomando("CREATE INDEX [Caracteristica] ON [OFT_CLAVES] ([CARACTERISTICA])")
        End If
    End Sub

    ''' <summary>
    ''' Each call checks and creates its index on its own, so a run stopped by an exception can be
    ''' repeated and will create only the indexes still missing.
    ''' </summary>
    Private Sub CreaTodosIndices(BD)
        CreaIndices(BD, "CARACTERISTICA", "OFT_CLAVES", "indice_clave_Caracteristica")
        CreaIndices(BD, "COLOR", "OFT_LENTES", "indice_lentes_Servicio")
        CreaIndices(BD, "JER_EDI_NET", "OFT_LENTES", "indice_lentes_Jerga")
        CreaIndices(BD, "COLOR", "OFT_LENTRA", "indice_lentra_Color")
        CreaIndices(BD, "JER_EDI_NET", "OFT_LENTRA", "indice_lentra_jer_edi_net")
        CreaIndices(BD, "SERVICIO", "OFT_LENTRA", "indice_lentra_Servicio")
        CreaIndices(BD, "TRATAM1", "OFT_LENTRA", "indice_lentra_tratam1")
        CreaIndices(BD, "TRATAM2", "OFT_LENTRA", "indice_lentra_tratam2")
        CreaIndices(BD, "PERSONAL", "OFT_LENTES", "indice_lentes_personal")
        CreaIndices(BD, "PERSONAL", "OFT_LENDAT", "indice_lendat_personal")
        CreaIndices(BD, "JER_EDI_NET", "OFT_LENGRA", "indice_lengra_Jerga")
    End Sub

    ''' <summary>
    ''' Parametro is expected to be an array with the clsSQLite connection at index 0.
    ''' </summary>
    Public Sub ActualizarOferta(ByVal Parametro As Object)
        Dim oBD As clsSQLite = Nothing
        Dim oOferta As clsOferta
        Dim iResultado As Integer
        Dim iTipoEspera As Integer
        Dim tHilo As Thread

        If TypeOf Parametro Is Array Then
            oBD = Parametro(0)
        End If

        oOferta = New clsOferta
        Try
            oBD.Conectar()
            ' Reads the stored offer date into the new offer before the request is sent.
            oBD.get_INFO_ALROZA(1, oOferta.FECHA_OFT, "")

            With oOferta
                .CLIENTE = model.Cliente.CLIENTE
                .SECTOR = model.AreaVenta.SECTOR
                .CANAL_DIST = model.AreaVenta.CANAL_DIST
                .ORG_VENTA = model.AreaVenta.ORG_VENTA
                .TIPO_MONTURA = ""
            End With

            ' Wait type 2 is used when the setting is exactly "SI", otherwise 3; the value is used
            ' only by the waiting-window path.
            If ConfigurationManager.AppSettings("BajarOfertaConSesionServidor") = "SI" Then
                iTipoEspera = 2
            Else
                iTipoEspera = 3
            End If

            ' Mode "ALROZAFFS" reads BajarOfertaFFSOFFLine; every other mode reads
            ' BajarOfertaOFFLine.
            If (ConfigurationManager.AppSettings("BajarOfertaOFFLine") = "SI" And Not model.Mode = "ALROZAFFS") Or _
                (ConfigurationManager.AppSettings("BajarOfertaFFSOFFLine") = "SI" And model.Mode = "ALROZAFFS") Then

                model.listaFormas = New List(Of clsZFORMAS)
                If oOferta.listFORMAS IsNot Nothing Then
                    model.listaFormas.AddRange(oOferta.listFORMAS)
                End If
                model.listaMarcaMonturas = New List(Of clsZES_INET_MARCAS)
                If oOferta.listMARCAS IsNot Nothing Then
                    model.listaMarcaMonturas.AddRange(oOferta.listMARCAS)
                End If
                model.listaMarcaMonturasSegundaGafa = New List(Of clsZGAFAS)

                'La oferta se descarga en segundo plano
                tHilo = New Thread(AddressOf ActualizarOfertaOFFLine)
                With tHilo
                    .Priority = ThreadPriority.Highest
                    .SetApartmentState(ApartmentState.STA)
                    .IsBackground = True
                    .Start()
                End With
                Exit Sub
            End If

            AbrirVentanaEspera(iTipoEspera, Resources.Strings.ventana_espera_oferta, iResultado, "", oOferta, Nothing, Nothing, Nothing, "", Nothing, Nothing, Nothing, "", "", "", Nothing, "", "", "", Nothing, Nothing, False, Nothing, "", "", "", "", "", Nothing, Nothing, Nothing, Nothing)

            ' Result 0 means success: the offer is saved to the database first, then the model
            ' lists are rebuilt from it.
            If iResultado = 0 Then
                oBD.InformamosOfertaBD(oOferta)
                model.listaFormas = New List(Of clsZFORMAS)
                If oOferta.listFORMAS IsNot Nothing Then
                    model.listaFormas.AddRange(oOferta.listFORMAS)
                End If
                model.listaMarcaMonturas = New List(Of clsZES_INET_MARCAS)
                If oOferta.listMARCAS IsNot Nothing Then
                    model.listaMarcaMonturas.AddRange(oOferta.listMARCAS)
                End If
                model.listaMarcaMonturasSegundaGafa = New List(Of clsZGAFAS)
            Else
                Throw New Excepciones.ExcepcionActualizandoOferta
            End If

        Catch ex As Exception
            ' Errors are logged with the full exception text and then passed on to the caller.
            LogAlroza.EscribirEventLog(Resources.Strings.error_excepcion_producida & " " & ex.ToString, "Utilidades.ActualizarOferta")
            Throw ex
        Finally
            If oBD IsNot Nothing Then
                oBD.Cerrar()
            End If
            oOferta = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Builds the full path of the offer database from the client code, the environment setting and
    ''' the configured database name.
    ''' </summary>
    Private Function sNombreBBDDOferta() As String
        Dim sNombre As String = ""
        sNombre = model.Cliente.CLIENTE.Trim()

        Dim sEntorno As String = ConfigurationManager.AppSettings("EntornoAppConfig")
        ' A missing setting also counts as non-production. For example, CLIENTE " 123 ",
        ' EntornoAppConfig "PRUEBAS" and NombreBD "oferta.db" give FolderAlroza() &
        ' "\123_PRUEBAS_oferta.db".
        If sEntorno <> "PRODUCCION" Then
            sNombre = sNombre & "_" & sEntorno
        End If

        sNombre = sNombre & "_" & ConfigurationManager.AppSettings("NombreBD")
        sNombre = FolderAlroza() & "\" & sNombre.Trim()

        Return sNombre
    End Function

#End Region


End Module
End Namespace
