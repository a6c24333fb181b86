' Part of the lab server stand-in: the WCF services of the ServRef* contracts (action
' http://tempuri.org/<Contract>/<Operation>, DataContractSerializer on the part 001 types). Each
' handler is <Contract>_<Operation>; its Reply lists the result, then the ByRef parameters in the
' contract's order. Result 0 is rwcfOK and -1 rwcfKO, as the application reads them.
Imports Cylarel.Midetec.ClassLibraryAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras

Module Wcf

    Private Const KO As Integer = -1

#Region "Sign-in and account"

    Public Function IwcfAutenticacion_ExecuteCreaPwdTemporal(r As Req) As XElement
        Dim c As Client = FindClient(r.S("sClienteSAP"))
        If c Is Nothing Then Return r.Reply(KO, "CodigoRetorno", 500, "MensajeErrorSAP", "Usuario inexistente", "emailCliente", "")
        ' The lab mails the temporary password; the stand-in shows it on its console instead.
        c.Password = "T" & Number("PWD", 4000)
        c.MustReset = True
        Console.WriteLine("Temporary password for {0} ({1}): {2}", c.Code, c.Email, c.Password)
        Return r.Reply(0, "CodigoRetorno", 0, "MensajeErrorSAP", "", "emailCliente", c.Email)
    End Function

    ''' <summary>
    ''' The GalleRen sign-in (sTipo "V"): checks the code and password in oDatosCliente, fills in the
    ''' account and opens the portal's session per client and IP, which keep-alive and log-out check.
    ''' </summary>
    Public Function IwcfAutenticacion_executeChequeaPasswordIM(r As Req) As XElement
        Dim d As clsDatosCliente = r.O(Of clsDatosCliente)("oDatosCliente")
        Dim c As Client = FindClient(d.CLIENTE)
        If c Is Nothing OrElse c.Password <> d.PASSWORD OrElse c.Blocked Then
            d.sMensajeSAP = If(c Is Nothing, "Usuario inexistente", "Clave de acceso incorrecta")
            Return r.Reply(KO, "ExportReturnMessage", d.sMensajeSAP, "oDatosCliente", d)
        End If
        d.ORGANIZACION_VENTAS = c.AreaVenta.ORG_VENTA
        d.CANAL_DISTRIBUCION = c.AreaVenta.CANAL_DIST
        d.SECTOR = c.AreaVenta.SECTOR
        d.SMAILING = c.Datos.MAILING
        d.sMensajeSAP = ""
        Asmx.Sessions("IM|" & c.Code & "|" & r.S("sIP")) = Now
        Return r.Reply(0, "ExportReturnMessage", "", "oDatosCliente", d)
    End Function

    Public Function IwcfAutenticacion_executeGuardaRegistroUsos(r As Req) As XElement
        Dim l As List(Of clsRegistroUsos) = r.O(Of List(Of clsRegistroUsos))("oListaRegistros")
        If l IsNot Nothing Then Console.WriteLine("{0} usage records from {1}", l.Count, l.Select(Function(u) u.sCLIENTE).FirstOrDefault())
        Return r.Reply(0, "ExportReturnMessage", "")
    End Function

    ''' <summary>Whether a client may go on when the application's update check fails: a flag of the seed.</summary>
    Public Function IwcfPermiteFalloClickOnce_Execute(r As Req) As XElement
        Dim c As Client = FindClient(r.S("sCliente"))
        Return r.Reply(c IsNot Nothing AndAlso c.Flag("PermiteFalloClickOnce"))
    End Function

    Public Function IwcfCambiarPassword_Execute(r As Req) As XElement
        Dim c As Client = FindClient(r.S("sClienteSAP"))
        Dim nueva As String = r.S("sNuevaPasswordSAP")
        Dim code As Integer = 0
        If c Is Nothing Then
            code = 500
        ElseIf c.Password <> r.S("sPasswordSAP") Then
            code = 503
        ElseIf String.IsNullOrEmpty(nueva) Then
            code = 505
        ElseIf nueva = c.Password Then
            code = 528
        End If
        If code <> 0 Then Return r.Reply(KO, "CodigoRetorno", code, "MensajeErrorSAP", "No se ha cambiado la clave de acceso (" & code & ")")
        c.Password = nueva
        c.MustReset = False
        Return r.Reply(0, "CodigoRetorno", 0, "MensajeErrorSAP", "")
    End Function

    ''' <summary>A mail to the lab (access requests, suggestions): kept on the console, as the lab's mailbox would keep it.</summary>
    Public Function IwcfEnvioCorreo_Execute(r As Req) As XElement
        Console.WriteLine("Mail {0} (copy to {1}): {2}{3}{4}", Number("MAIL", 0), r.S("ConCopia"), r.S("Subject"), Environment.NewLine, r.S("Body"))
        Return r.Reply(0)
    End Function

    Public Function IwcfGetCustomerList_Execute(r As Req) As XElement
        Dim c As Client = FindClient(r.S("delegado"))
        If c Is Nothing Then Return r.Reply(KO, "clientes", New List(Of clsZES_DEST_MCIA), "MensajeErrorSAP", "Delegado inexistente")
        Return r.Reply(0, "clientes", c.Customers, "MensajeErrorSAP", "")
    End Function

    Public Function IwcfDestinosMerc_Execute(r As Req) As XElement
        Dim av As clsClienteAreaVenta = r.O(Of clsClienteAreaVenta)("oClaseBAPI")
        Dim c As Client = FindClient(av.CLIENTE)
        If c Is Nothing Then Return r.Reply(KO, "oClaseBAPI", av, "MensajeErrorSAP", "Cliente inexistente")
        av.listDESTINATARIOS = c.AreaVenta.listDESTINATARIOS
        Return r.Reply(0, "oClaseBAPI", av, "MensajeErrorSAP", "")
    End Function

    ''' <summary>The client the optician data belongs to, by CUSTOMERNO.</summary>
    Private Function Owner(d As clsClienteDatos) As Client
        Return If(d Is Nothing, Nothing, FindClient(d.CUSTOMERNO))
    End Function

    Public Function IwcfGuardarDatosOptica_Execute(r As Req) As XElement
        Dim d As clsClienteDatos = r.O(Of clsClienteDatos)("oClaseBAPI")
        Dim c As Client = Owner(d)
        If c Is Nothing Then Return r.Reply(KO, "oClaseBAPI", d, "MensajeErrorSAP", "Cliente inexistente")
        c.Datos = Clone(d)
        Return r.Reply(0, "oClaseBAPI", d, "MensajeErrorSAP", "")
    End Function

    Public Function IwcfGuardarDatosOptica_ExecuteGuardarFavoritos(r As Req) As XElement
        Dim c As Client = FindClient(r.O(Of clsClienteAreaVenta)("oDatosAreaVenta").CLIENTE)
        If c Is Nothing Then Return r.Reply(KO, "MensajeErrorSAP", "Cliente inexistente", "bPasarAClientes", r.B("bPasarAClientes"))
        c.Datos.listaFavoritos = If(r.O(Of List(Of clsFavoritos))("oListaFavoritos"), New List(Of clsFavoritos))
        ' bPasarAClientes copies the favourites to the customers of a sales representative.
        If r.B("bPasarAClientes") Then
            For Each cu As clsZES_DEST_MCIA In c.Customers
                Dim other As Client = FindClient(cu.CLIENTE)
                If other IsNot Nothing Then other.Datos.listaFavoritos = Clone(c.Datos.listaFavoritos)
            Next
        End If
        Return r.Reply(0, "MensajeErrorSAP", "", "bPasarAClientes", r.B("bPasarAClientes"))
    End Function

    Public Function IwcfGuardarMailMiBuzon_Execute(r As Req) As XElement
        Dim d As clsClienteDatos = r.O(Of clsClienteDatos)("oClaseBAPI")
        Dim c As Client = Owner(d)
        If c Is Nothing Then Return r.Reply(KO, "oClaseBAPI", d, "MensajeErrorSAP", "Cliente inexistente")
        c.Datos.NEW_MAIL = d.NEW_MAIL
        c.Datos.MAILING = d.MAILING
        c.Datos.MAIL_REPARTO = d.MAIL_REPARTO
        c.Datos.MAIL_CURSO = d.MAIL_CURSO
        c.Datos.email_1 = d.email_1
        c.Datos.email_2 = d.email_2
        c.Datos.email_3 = d.email_3
        Return r.Reply(0, "oClaseBAPI", d, "MensajeErrorSAP", "")
    End Function

    Public Function IwcfGuardarAceptarCondicionesRecogida_Execute(r As Req) As XElement
        Dim d As clsClienteDatos = r.O(Of clsClienteDatos)("oClaseBAPI")
        Dim c As Client = Owner(d)
        If c Is Nothing Then Return r.Reply(KO, "oClaseBAPI", d, "MensajeErrorSAP", "Cliente inexistente")
        If c.Datos.DETALLES Is Nothing Then c.Datos.DETALLES = New clsZES_INET_DETCLI With {.CLIENTE = c.Code}
        c.Datos.DETALLES.FLAG_RECOGIDA = "X"
        d.DETALLES = c.Datos.DETALLES
        Return r.Reply(0, "oClaseBAPI", d, "MensajeErrorSAP", "")
    End Function

    ''' <summary>Marks a pop-up notice as read: it stops being a pop-up for that client.</summary>
    Public Function IwcfModNoticiaEmergente_Execute(r As Req) As XElement
        Dim c As Client = FindClient(r.S("sCliente"))
        Dim n As clsZNOTICIAS = If(c Is Nothing OrElse c.AreaVenta.listNOTICIAS Is Nothing, Nothing,
            c.AreaVenta.listNOTICIAS.FirstOrDefault(Function(x) x.NUMNOTICIA.ToString() = r.S("sNoticia")))
        If n Is Nothing Then Return r.Reply(KO, "MensajeErrorSAP", "Noticia inexistente")
        n.EMERGENTE = ""
        c.AreaVenta.noticiaEmergente = Nothing
        Return r.Reply(0, "MensajeErrorSAP", "")
    End Function

#End Region

#Region "Offer"

    ''' <summary>The offer's header: the date of the lab's offer and how many rows each table holds.</summary>
    Private Sub FillHeader(h As clsOfertaCabecera)
        With h
            .FECHA_NVA = Offer.FECHA_NVA
            .FECHA_NVA_SAP = Offer.FECHA_NVA.ToString("yyyyMMdd")
            .iLentes = Offer.listOFT_LENTES.Count : .iLengra = Offer.listOFT_LENGRA.Count
            .iLendia = Offer.listOFT_LENDIA.Count : .iClaves = Offer.listOFT_CLAVES.Count
            .iLentra = Offer.listOFT_LENTRA.Count : .iLensup = Offer.listOFT_LENSUP.Count
            .iLendat = Offer.listOFT_LENDAT.Count : .iTracab = Offer.listOFT_TRACAB.Count
            .iSplcab = Offer.listOFT_SPLCAB.Count : .iSpldat = Offer.listOFT_SPLDAT.Count
            .iValfij = Offer.listOFT_VALFIJ.Count
            .oRETURN = New clsBAPIRET1 With {.TYPE = "S", .MESSAGE = "Oferta " & h.FECHA_NVA_SAP}
        End With
    End Sub

    ''' <summary>
    ''' TIPO_LLAMADA "6" is the notice that a download finished; any other type asks for the header.
    ''' </summary>
    Public Function IwcfObtenerCabeceraOferta_Execute(r As Req) As XElement
        Dim h As clsOfertaCabecera = r.O(Of clsOfertaCabecera)("oClaseBAPI")
        If FindClient(h.CLIENTE) Is Nothing Then Return r.Reply(KO, "oClaseBAPI", h, "MensajeErrorSAP", "Cliente inexistente")
        If h.TIPO_LLAMADA = "6" Then
            Console.WriteLine("{0} has the offer of {1:d}", h.CLIENTE, h.FECHA_NVA)
        Else
            FillHeader(h)
        End If
        Return r.Reply(0, "oClaseBAPI", h, "MensajeErrorSAP", "")
    End Function

    Private Const PageSize As Integer = 500

    ''' <summary>
    ''' The offer in parts: "TODO" every table; "LENDIA" and "LENTRA" page iTramo (from 1) of that
    ''' table; "LENSUP" that table; any other type the remaining tables, iTramo 1 without LENGRA,
    ''' 2 LENGRA alone, 3 all of them; "FIN_DESCARGA" records that the client has the offer.
    ''' </summary>
    Public Function IwcfObtenerListaOferta_getlistOferta(r As Req) As XElement
        Dim o As clsOferta = r.O(Of clsOferta)("oOferta")
        Dim tipo As String = r.S("sTipoLlamada"), tramo As Integer = r.I("iTramo")
        If FindClient(o.CLIENTE) Is Nothing Then Return r.Reply(KO, "oOferta", o)
        If tipo = "FIN_DESCARGA" Then
            If o.sClaveRegistroWS <> "R" & o.CLIENTE Then Return r.Reply(KO, "oOferta", o)
            Console.WriteLine("{0} finished downloading the offer of {1:d}", o.CLIENTE, o.FECHA_NVA)
            Return r.Reply(0, "oOferta", o)
        End If
        Dim rest As Boolean = tipo <> "TODO" AndAlso tipo <> "LENDIA" AndAlso tipo <> "LENTRA" AndAlso tipo <> "LENSUP"
        ' "TODO" from a client whose offer is not older than the lab's gets the header without rows,
        ' which its caller takes as nothing new (pages follow the counts of a header).
        If tipo = "TODO" AndAlso o.FECHA_OFT >= Offer.FECHA_NVA Then tipo = "" : rest = False
        With o
            If tipo = "TODO" Then .listOFT_LENDIA = Offer.listOFT_LENDIA : .listOFT_LENTRA = Offer.listOFT_LENTRA
            If tipo = "LENDIA" Then .listOFT_LENDIA = Page(Offer.listOFT_LENDIA, tramo)
            If tipo = "LENTRA" Then .listOFT_LENTRA = Page(Offer.listOFT_LENTRA, tramo)
            If tipo = "TODO" OrElse tipo = "LENSUP" Then .listOFT_LENSUP = Offer.listOFT_LENSUP
            If tipo = "TODO" OrElse (rest AndAlso tramo <> 2) Then
                .listOFT_LENTES = Offer.listOFT_LENTES : .listOFT_CLAVES = Offer.listOFT_CLAVES
                .listOFT_LENDAT = Offer.listOFT_LENDAT : .listOFT_TRACAB = Offer.listOFT_TRACAB
                .listOFT_SPLCAB = Offer.listOFT_SPLCAB : .listOFT_SPLDAT = Offer.listOFT_SPLDAT
                .listOFT_VALFIJ = Offer.listOFT_VALFIJ
            End If
            If tipo = "TODO" OrElse (rest AndAlso tramo <> 1) Then .listOFT_LENGRA = Offer.listOFT_LENGRA
            .FECHA_NVA = Offer.FECHA_NVA
            .FECHA_NVA_SAP = Offer.FECHA_NVA.ToString("yyyyMMdd")
            .sClaveRegistroWS = "R" & .CLIENTE
            .sIPWS = "127.0.0.1"
            .oRETURN = New clsBAPIRET1 With {.TYPE = "S"}
        End With
        Return r.Reply(0, "oOferta", o)
    End Function

    ''' <summary>Page n (from 1) of a table.</summary>
    Private Function Page(Of T)(rows As List(Of T), n As Integer) As List(Of T)
        Return rows.Skip((Math.Max(n, 1) - 1) * PageSize).Take(PageSize).ToList()
    End Function

    ''' <summary>Where each session of IwcfActualizarOferta is in the paged tables.</summary>
    Private ReadOnly Cursors As New Dictionary(Of String, Integer)

    Public Function IwcfActualizarOferta_Execute(r As Req) As XElement
        Dim h As clsOfertaCabecera = r.O(Of clsOfertaCabecera)("oClaseBAPI")
        If FindClient(h.CLIENTE) Is Nothing Then Return r.Reply(KO, "oClaseBAPI", h, "MensajeErrorSAP", "Cliente inexistente")
        FillHeader(h)
        For Each k As String In Cursors.Keys.Where(Function(x) x.StartsWith(r.Session & "|")).ToList()
            Cursors.Remove(k)
        Next
        Return r.Reply(0, "oClaseBAPI", h, "MensajeErrorSAP", "")
    End Function

    ''' <summary>The next page of one offer table within the caller's session.</summary>
    Private Function NextPage(Of T)(r As Req, rows As List(Of T)) As XElement
        Dim key As String = r.Session & "|" & r.Op
        Dim at As Integer = 0
        Cursors.TryGetValue(key, at)
        Cursors(key) = at + PageSize
        Return r.Reply(rows.Skip(at).Take(PageSize).ToList(), "Resultado", 0)
    End Function

    Public Function IwcfActualizarOferta_getlistOFT_LENTES(r As Req) As XElement
        Return NextPage(r, Offer.listOFT_LENTES)
    End Function
    Public Function IwcfActualizarOferta_getlistOFT_LENGRA(r As Req) As XElement
        Return NextPage(r, Offer.listOFT_LENGRA)
    End Function
    Public Function IwcfActualizarOferta_getlistOFT_LENDIA(r As Req) As XElement
        Return NextPage(r, Offer.listOFT_LENDIA)
    End Function
    Public Function IwcfActualizarOferta_getlistOFT_CLAVES(r As Req) As XElement
        Return NextPage(r, Offer.listOFT_CLAVES)
    End Function
    Public Function IwcfActualizarOferta_getlistOFT_LENTRA(r As Req) As XElement
        Return NextPage(r, Offer.listOFT_LENTRA)
    End Function
    Public Function IwcfActualizarOferta_getlistOFT_LENSUP(r As Req) As XElement
        Return NextPage(r, Offer.listOFT_LENSUP)
    End Function
    Public Function IwcfActualizarOferta_getlistOFT_LENDAT(r As Req) As XElement
        Return NextPage(r, Offer.listOFT_LENDAT)
    End Function
    Public Function IwcfActualizarOferta_getlistOFT_TRACAB(r As Req) As XElement
        Return NextPage(r, Offer.listOFT_TRACAB)
    End Function
    Public Function IwcfActualizarOferta_getlistOFT_SPLCAB(r As Req) As XElement
        Return NextPage(r, Offer.listOFT_SPLCAB)
    End Function
    Public Function IwcfActualizarOferta_getlistOFT_SPLDAT(r As Req) As XElement
        Return NextPage(r, Offer.listOFT_SPLDAT)
    End Function
    Public Function IwcfActualizarOferta_getlistOFT_VALFIJ(r As Req) As XElement
        Return NextPage(r, Offer.listOFT_VALFIJ)
    End Function

    Public Function IwcfRecuperarMonturas_Execute(r As Req) As XElement
        Dim m As clsMonturasLista = r.O(Of clsMonturasLista)("oClaseBAPI")
        m.listMARCAS = Seeded(Of clsMonturasLista)().listMARCAS.
            Where(Function(x) String.IsNullOrEmpty(m.TIPO_MONTURA) OrElse x.TIPO_MONTURA = m.TIPO_MONTURA).ToList()
        Return r.Reply(0, "oClaseBAPI", m, "MensajeErrorSAP", "")
    End Function

    Public Function IwcfRecuperaMonturasSegundaGafa_Execute(r As Req) As XElement
        Dim g As clsListaZGAFAS = r.O(Of clsListaZGAFAS)("oClaseBAPI")
        g.listaZGAFAS = Seeded(Of clsListaZGAFAS)().listaZGAFAS
        Return r.Reply(0, "oClaseBAPI", g, "MensajeErrorSAP", "")
    End Function

    ''' <summary>
    ''' The stock of a second-pair frame or clip, by EAN (the seed's Stock entries), less what orders
    ''' already took; -1 for an EAN the seed has no entry for.
    ''' </summary>
    Private Function Existencias(ean As String) As Integer
        Dim stock As XElement = Seed.Elements("Stock").FirstOrDefault(Function(x) CStr(x.Attribute("EAN")) = ean)
        If stock Is Nothing Then Return -1
        ' A clip order names its EAN in both its header and its frame: one unit an order.
        Dim used As Integer = Orders.Where(Function(p) p.listCABIN.Any(Function(ci) ci.EAN11 = ean) OrElse p.listCABFRM.Any(Function(cf) cf.EAN11 = ean)).Count()
        Return Math.Max(0, CInt(stock.Attribute("Existencias")) - used)
    End Function

    Public Function IwcfComprobarDispSegundaGafa_Execute(r As Req) As XElement
        Dim n As Integer = Existencias(r.S("sEAN11"))
        If n < 0 Then Return r.Reply(KO, "sExistencia", "0", "MensajeErrorSAP", "EAN inexistente")
        Return r.Reply(0, "sExistencia", n.ToString(), "MensajeErrorSAP", "")
    End Function

#End Region

#Region "Orders"

    Private Function ByKey(p As clsPedido) As clsPedido
        If Not String.IsNullOrEmpty(p.VBELN) Then Return Orders.FirstOrDefault(Function(o) Same(o.VBELN, p.VBELN))
        Return Orders.FirstOrDefault(Function(o) o.REF_PEDIDO = p.REF_PEDIDO AndAlso o.YEAR = p.YEAR)
    End Function

    Private Function Err(msg As String, Optional oma As String = "") As clsBAPIRET1
        Return New clsBAPIRET1 With {.TYPE = "E", .MESSAGE = msg, .INET_FOCO = oma}
    End Function

    ''' <summary>
    ''' Checks an order against the offer and fills what the lab computes: per eye the lens text,
    ''' diameter and thickness, and the header of the output. The messages go to listTRETURN.
    ''' </summary>
    Private Function Calcular(p As clsPedido) As Boolean
        p.listTRETURN = New List(Of clsBAPIRET1)
        p.listOJOOUT = New List(Of clsZES_OJO_OUTPUT)
        If FindClient(p.CLIENTE) Is Nothing AndAlso (p.listCABIN.Count = 0 OrElse FindClient(p.listCABIN(0).KUNNR) Is Nothing) Then
            p.listTRETURN.Add(Err("Cliente inexistente"))
        End If
        For Each ojo As clsZES_OJO_INPUT In p.listOJOIN
            ' Every eye of the input has its output, filled in when a lens is ordered for it.
            Dim salida As New clsZES_OJO_OUTPUT With {.ZOJO = ojo.ZOJO}
            p.listOJOOUT.Add(salida)
            If String.IsNullOrEmpty(ojo.JER_EDI_INET) Then Continue For
            Dim lente As clsZOFT_INET_LENTES = Offer.listOFT_LENTES.FirstOrDefault(Function(l) l.JER_EDI_NET = ojo.JER_EDI_INET)
            If lente Is Nothing Then
                p.listTRETURN.Add(Err("Lente " & ojo.JER_EDI_INET & " inexistente (" & ojo.ZOJO & ")", "LNAM"))
                Continue For
            End If
            Dim esf As Double = Val(ojo.ESFERA) * If(ojo.SIGNO_ESF = "-", -1, 1), cil As Double = Math.Abs(Val(ojo.CILINDRO))
            Dim diam As Double = If(Val(ojo.DIAMETRO) > 0, Val(ojo.DIAMETRO), 65)
            ' Sagitta of the stronger meridian over the diameter, for an index of 1.5.
            Dim potencia As Double = Math.Abs(esf) + If(esf < 0, cil, 0)
            Dim sag As Double = potencia * (diam / 2) ^ 2 / 2000 / 0.5
            Dim centro As Double = If(esf >= 0, 1.5 + sag, 1.5), borde As Double = If(esf >= 0, 1.0, 1.5 + sag)
            With salida
                .JER_EDI_INET = ojo.JER_EDI_INET : .DIAMETRO = diam.ToString() : .TXT_LENT = lente.DESC_EDI_NET : .TXT_TRAT = ojo.TRATAM1
                .ESP_CTRO = centro.ToString("0.0") : .ESP_MIN = borde.ToString("0.0")
                .ESF_CTRL = ojo.ESFERA : .CIL_CTRL = ojo.CILINDRO : .EJE_CTRL = ojo.EJE : .ADI_CTRL = ojo.ADICION
            End With
        Next
        ' A clip or frame served on its own (SERVIR_GAFA with its EAN in the header) needs no lens,
        ' but a unit of that EAN in stock, as code 61 counts it.
        Dim montura As clsZES_CAB_INPUT = p.listCABIN.FirstOrDefault(Function(c) c.SERVIR_GAFA = "X" AndAlso Not String.IsNullOrEmpty(c.EAN11))
        Dim quedan As Integer = If(montura Is Nothing, 0, Existencias(montura.EAN11))
        If montura IsNot Nothing AndAlso quedan <= 0 Then p.listTRETURN.Add(Err(If(quedan < 0, "EAN inexistente", "Sin existencias del EAN " & montura.EAN11)))
        If montura Is Nothing AndAlso Not p.listOJOOUT.Any(Function(o) o.TXT_LENT <> "") AndAlso p.listTRETURN.Count = 0 Then p.listTRETURN.Add(Err("El pedido no tiene lentes", "LNAM"))
        Dim ok As Boolean = p.listTRETURN.Count = 0
        p.cRETURN = If(ok, New clsBAPIRET1 With {.TYPE = "S", .MESSAGE = "OK"}, p.listTRETURN(0))
        p.oRETURN = p.cRETURN
        Return ok
    End Function

    ''' <summary>
    ''' Mode "L" places the order, which gets an order number (VBELN); any other mode ("A") leaves
    ''' it as a request for the lab to review, with a call number (LLAMADA) and no VBELN. Both are
    ''' kept, with an internal reference (REF_PEDIDO, YEAR), and listed afterwards. An order that
    ''' fails the check comes back answered (0) with its "E" messages and no number, as SAP does.
    ''' </summary>
    Public Function IwcfEnviarPedido_Execute(r As Req) As XElement
        Dim p As clsPedido = r.O(Of clsPedido)("oClaseBAPI")
        If Not Calcular(p) Then Return r.Reply(0, "oClaseBAPI", p, "MensajeErrorSAP", p.cRETURN.MESSAGE)
        If String.IsNullOrEmpty(p.CLIENTE) Then p.CLIENTE = p.listCABIN(0).KUNNR
        p.YEAR = Now.Year
        p.REF_PEDIDO = Number("REF_PEDIDO", 1000000)
        p.LLAMADA = Number("LLAMADA", 500000)
        p.VBELN = If(p.MODO_FUNCIONAM = "L", Number("VBELN", 30000000), "")
        p.BORRABLE = True
        p.listCABOUT = CabeceraSalida(p)
        ' A validation ("V") only checks the order: nothing is kept.
        If p.MODO_FUNCIONAM <> "V" Then
            Orders.Add(Clone(p))
            OrderDates(Orders.Last()) = Now
        End If
        Return r.Reply(0, "oClaseBAPI", p, "MensajeErrorSAP", "")
    End Function

    ''' <summary>The output header of an order the lab keeps: saved now, promised to leave the lab in two days.</summary>
    Private Function CabeceraSalida(p As clsPedido) As List(Of clsZES_CAB_OUTPUT)
        Return New List(Of clsZES_CAB_OUTPUT) From {New clsZES_CAB_OUTPUT With {
            .VKORG = p.VKORG, .VTWEG = p.VTWEG, .SPART = p.SPART, .VBELN = p.VBELN, .ZFECHA_GRA = Today, .ZHORA_GRA = Now.ToString("HH:mm:ss"),
            .FECHA_SAL = Today.AddDays(2), .HORA_SAL = "18:00:00", .ESTADO = If(p.VBELN = "", "Pendiente de revisión", "Grabado")}}
    End Function

    Public Function IwcfEnviarPedido_ExecuteGuardarNumPedidosCesta(r As Req) As XElement
        Dim c As Client = FindClient(r.S("sCliente"))
        If c Is Nothing Then Return r.Reply(KO, "sReturnNumber", "", "ExportReturnMessage", "Cliente inexistente")
        c.Basket = r.I("iCantPedidos")
        Return r.Reply(0, "sReturnNumber", c.Basket.ToString(), "ExportReturnMessage", "")
    End Function

    ''' <summary>The table that says which field of the order screen each OMA label of an error marks.</summary>
    Public Function IwcfEnviarPedido_ExecuteObteberOMA_Errores(r As Req) As XElement
        Dim t As New DataTable("ERRORES_OMA")
        Dim cols As String() = {"OMA", "BLOQUE", "TIPO_CONTROL", "NOMBRE_CONTROL"}
        For Each col As String In cols
            t.Columns.Add(col)
        Next
        For Each row As XElement In Seed.Element("OmaErrors").Elements()
            t.Rows.Add(cols.Select(Function(col) CObj(CStr(row.Attribute(col)))).ToArray())
        Next
        Return r.Reply(0, "oTabla", t, "sReturnNumber", t.Rows.Count.ToString(), "ExportReturnMessage", "")
    End Function

    ''' <summary>
    ''' Base curves per eye with a lens, by Vogel's rule on the spherical equivalent: the base the
    ''' lab accepts (ACEPTADA "S"), which the order screen offers as the eye's special base.
    ''' </summary>
    Public Function IwcfRecuperarBases_Execute(r As Req) As XElement
        Dim p As clsPedido = r.O(Of clsPedido)("oClaseBAPI")
        p.listBASES = New List(Of clsZES_BASENOM)
        For Each ojo As clsZES_OJO_INPUT In p.listOJOIN.Where(Function(x) Not String.IsNullOrEmpty(x.JER_EDI_INET))
            Dim se As Double = Val(ojo.ESFERA) * If(ojo.SIGNO_ESF = "-", -1, 1) - Math.Abs(Val(ojo.CILINDRO)) / 2
            Dim base As String = Math.Max(0.5, Math.Round(If(se >= 0, se + 6, se / 2 + 6) * 2) / 2).ToString("0.00")
            p.listBASES.Add(New clsZES_BASENOM With {.OJO = ojo.ZOJO, .SIGNO_BASE = "+", .VALOR_BASE = base, .BASE = base, .ACEPTADA = "S",
                                                     .DIAMETRO = ojo.DIAMETRO, .ADICION = ojo.ADICION})
        Next
        If p.listBASES.Count = 0 Then Return r.Reply(KO, "oClaseBAPI", p, "MensajeErrorSAP", "El pedido no tiene lentes")
        Return r.Reply(0, "oClaseBAPI", p, "MensajeErrorSAP", "")
    End Function

    ''' <summary>
    ''' The same order with one eye's input replaced by oClaseAComparar, worked out again; the
    ''' comparator sends another lens and diameter with no eye, which every eye with a lens takes.
    ''' </summary>
    Public Function IwcfActualizarPedido_Comparar(r As Req) As XElement
        Dim p As clsPedido = r.O(Of clsPedido)("oClaseBAPI")
        Dim ojo As clsZES_OJO_INPUT = r.O(Of clsZES_OJO_INPUT)("oClaseAComparar")
        If ojo IsNot Nothing AndAlso String.IsNullOrEmpty(ojo.ZOJO) Then
            For Each x As clsZES_OJO_INPUT In p.listOJOIN.Where(Function(o) Not String.IsNullOrEmpty(o.JER_EDI_INET))
                x.JER_EDI_INET = ojo.JER_EDI_INET : x.DIAMETRO = ojo.DIAMETRO
            Next
        ElseIf ojo IsNot Nothing Then
            p.listOJOIN.RemoveAll(Function(x) x.ZOJO = ojo.ZOJO)
            p.listOJOIN.Add(ojo)
        End If
        Calcular(p)
        Return r.Reply(0, "copyPedido", p, "MensajeErrorSAP", If(p.cRETURN.TYPE = "E", p.cRETURN.MESSAGE, ""))
    End Function

    Public Function IwcfRecuperarPedido_Execute(r As Req) As XElement
        Dim p As clsPedido = r.O(Of clsPedido)("oClaseBAPI")
        Dim found As clsPedido = ByKey(p)
        If found Is Nothing Then Return r.Reply(KO, "oClaseBAPI", p, "MensajeErrorSAP", "Pedido inexistente")
        Return r.Reply(0, "oClaseBAPI", found, "MensajeErrorSAP", "")
    End Function

    ''' <summary>Whether every lens of an order is a stock lens of the offer (SERVICIO P or PL).</summary>
    Public Function DeStock(p As clsPedido) As Boolean
        Return p.listOJOIN.Where(Function(o) Not String.IsNullOrEmpty(o.JER_EDI_INET)).All(
            Function(o) Offer.listOFT_LENTES.Any(Function(l) l.JER_EDI_NET = o.JER_EDI_INET AndAlso (l.SERVICIO = "P" OrElse l.SERVICIO = "PL")))
    End Function

    ''' <summary>
    ''' The day an order leaves the lab: a stock order the day after it is placed, one with a
    ''' laboratory lens the seed's Transporte DiasLaboratorio days after.
    ''' </summary>
    Public Function Salida(p As clsPedido) As Date
        Return OrderDates(p).Date.AddDays(If(DeStock(p), 1, CInt(Seed.Element("Transporte").Attribute("DiasLaboratorio"))))
    End Function

    ''' <summary>An order can be cancelled until it leaves the lab; a request for review (no VBELN) never leaves.</summary>
    Private Function Borrable(p As clsPedido) As Boolean
        Return p.VBELN = "" OrElse Salida(p) > Today
    End Function

    Public Function IwcfBuscarAnulPedido_Execute(r As Req) As XElement
        Dim p As clsPedido = r.O(Of clsPedido)("oPedido")
        Dim found As clsPedido = ByKey(p)
        If found Is Nothing Then Return r.Reply(KO, "oPedido", p, "oClaseBAPI", r.O(Of clsPedidosLista)("oClaseBAPI"), "MensajeErrorSAP", "Pedido inexistente")
        p.BORRABLE = Borrable(found)
        Dim l As clsPedidosLista = If(r.O(Of clsPedidosLista)("oClaseBAPI"), New clsPedidosLista)
        For Each row As clsZLISTPEDIDOS In l.listLISTAPEDIDOS.Where(Function(x) x.REF_PEDIDO = found.REF_PEDIDO AndAlso x.ANO = found.YEAR)
            row.BORRABLE = If(p.BORRABLE, "X", "")
        Next
        Return r.Reply(0, "oPedido", p, "oClaseBAPI", l, "MensajeErrorSAP", "")
    End Function

    Public Function IwcfBorrarPedido_Execute(r As Req) As XElement
        Dim p As clsPedido = r.O(Of clsPedido)("oClaseBAPI")
        Dim targets As New List(Of clsPedido)
        For Each row As clsZLISTPEDIDOS In If(r.O(Of List(Of clsZLISTPEDIDOS))("oLista"), New List(Of clsZLISTPEDIDOS))
            targets.Add(ByKey(New clsPedido With {.VBELN = row.PEDIDO, .REF_PEDIDO = row.REF_PEDIDO, .YEAR = row.ANO}))
        Next
        If targets.Count = 0 Then targets.Add(ByKey(p))
        If targets.Any(Function(o) o Is Nothing OrElse Not Borrable(o)) Then
            Return r.Reply(KO, "oClaseBAPI", p, "MensajeErrorSAP", "El pedido no existe o ya no se puede anular")
        End If
        For Each o As clsPedido In targets
            Orders.Remove(o)
            OrderDates.Remove(o)
        Next
        Return r.Reply(0, "oClaseBAPI", p, "MensajeErrorSAP", "")
    End Function

    ''' <summary>How many lenses an order's output holds.</summary>
    Public Function Lentes(p As clsPedido) As Integer
        Return p.listOJOOUT.Where(Function(o) Not String.IsNullOrEmpty(o.JER_EDI_INET)).Count()
    End Function

    ''' <summary>
    ''' An order as a row of the order list. The requester and recipient are named from the seed's
    ''' clients and destinations. A placed order keeps the state it was placed with until it
    ''' leaves the lab (Salida, FECHA_SRV; FECHA_SAL is the day promised): then it is "Enviado" and
    ''' has its delivery, under the order number as RecuperarAlbaran names it, and the seed's
    ''' carrier (Transporte) tracks it and delivers it DiasEnvio days later at HoraLlegada, when it
    ''' is "Entregado"; once it has left it can be returned (DEVOL_POSIBLE). A request for review
    ''' never leaves: it has no forecast. Per eye, for the return dialog: the focus of the lens
    ''' (first letter of its material key in the offer, M or P), whether it has a treatment or a
    ''' tint, and the seed's warranty months (Garantias).
    ''' </summary>
    Public Function Row(p As clsPedido) As clsZLISTPEDIDOS
        Dim od As clsZES_OJO_INPUT = p.listOJOIN.FirstOrDefault(Function(o) o.ZOJO = "D")
        Dim oi As clsZES_OJO_INPUT = p.listOJOIN.FirstOrDefault(Function(o) o.ZOJO = "I")
        Dim cab As clsZES_CAB_INPUT = p.listCABIN.FirstOrDefault()
        Dim outp As clsZES_CAB_OUTPUT = p.listCABOUT.FirstOrDefault()
        Dim c As Client = FindClient(p.CLIENTE)
        Dim x As New clsZLISTPEDIDOS With {.PEDIDO = p.VBELN, .REF_PEDIDO = p.REF_PEDIDO, .ANO = p.YEAR, .KUNNR = p.CLIENTE,
            .FECHA_REC = OrderDates(p), .ESTADO = outp?.ESTADO, .FECHA_SAL = If(outp Is Nothing, Nothing, outp.FECHA_SAL),
            .TIPO = p.MODO_FUNCIONAM, .BORRABLE = If(Borrable(p), "X", ""), .DEVOL_POSIBLE = "", .url_tracking = "",
            .NOMBRE = If(c Is Nothing, p.CLIENTE, c.Name()), .HR_LLEGADA_CTE = ""}
        x.NOMBREPED = x.NOMBRE
        If cab IsNot Nothing Then
            x.REF_CLIENTE = cab.REF_CLIENT : x.DESTMERC = cab.KUNWE : x.TIENE_MTJ = cab.MONTAJE
            Dim dest As clsZES_DEST_MCIA = c?.AreaVenta?.listDESTINATARIOS.FirstOrDefault(Function(d) Same(d.CLIENTE, cab.KUNWE))
            If dest IsNot Nothing Then x.NOMBREPED = dest.NOMBRE
        End If
        Dim t As XElement = Seed.Element("Transporte")
        If t IsNot Nothing AndAlso p.VBELN <> "" Then
            Dim sale As Date = Salida(p), llegada As Date = sale.AddDays(CInt(t.Attribute("DiasEnvio"))), hora As String = CStr(t.Attribute("HoraLlegada"))
            x.FECHA_SRV = sale : x.FP_LLEGADA_CTE = llegada : x.FECHA_TRATA_INICIO = llegada : x.NUEVA_FECHA_PREV = llegada
            If sale <= Today Then x.ENTREGA = p.VBELN : x.url_tracking = String.Format(CStr(t.Attribute("Tracking")), p.VBELN) : x.ESTADO = "Enviado" : x.DEVOL_POSIBLE = "X"
            If llegada.Add(TimeSpan.Parse(hora)) <= Now Then x.FR_LLEGADA_CTE = llegada : x.HR_LLEGADA_CTE = hora : x.ESTADO = "Entregado"
        End If
        Dim g As XElement = Seed.Element("Garantias")
        Dim foco = Function(o As clsZES_OJO_INPUT) Left(If(Offer.listOFT_LENTES.FirstOrDefault(Function(l) l.JER_EDI_NET = o.JER_EDI_INET)?.FOCO_MATERIAL, o.FOCO_MATERIAL) & "", 1)
        Dim tiene = Function(v As String) If(String.IsNullOrEmpty(v), "", "X")
        If od IsNot Nothing Then
            x.PROD_OD = od.JER_EDI_INET : x.Z_SIGNO_ES_OD = od.SIGNO_ESF : x.Z_ESFERA_OD = od.ESFERA : x.Z_SIGNO_CL_OD = od.SIGNO_CIL
            x.Z_CILINDRO_OD = od.CILINDRO : x.ZEJE_OD = od.EJE : x.ZADICION_OD = od.ADICION
            x.FOCO_OD = foco(od) : x.TIENE_TRAT_OD = tiene(od.TRATAM1 & od.TRATAM2) : x.TIENE_COL_OD = tiene(od.COLORACION)
            x.PERPROD_OD = CStr(g?.Attribute("Producto")) : x.PERTRAT_OD = CStr(g?.Attribute("Tratamiento")) : x.PERCOLO_OD = CStr(g?.Attribute("Coloracion"))
        End If
        If oi IsNot Nothing Then
            x.PROD_OI = oi.JER_EDI_INET : x.Z_SIGNO_ES_OI = oi.SIGNO_ESF : x.Z_ESFERA_OI = oi.ESFERA : x.Z_SIGNO_CL_OI = oi.SIGNO_CIL
            x.Z_CILINDRO_OI = oi.CILINDRO : x.ZEJE_OI = oi.EJE : x.ZADICION_OI = oi.ADICION
            x.FOCO_OI = foco(oi) : x.TIENE_TRAT_OI = tiene(oi.TRATAM1 & oi.TRATAM2) : x.TIENE_COL_OI = tiene(oi.COLORACION)
            x.PERPROD_OI = CStr(g?.Attribute("Producto")) : x.PERTRAT_OI = CStr(g?.Attribute("Tratamiento")) : x.PERCOLO_OI = CStr(g?.Attribute("Coloracion"))
        End If
        Return x
    End Function

#End Region

#Region "Returns and pickups"

    Public Function IwcfBuscarPedido_executeBuscarTodosMotivosDevoluciones(r As Req) As XElement
        Dim m As clsMotivosLista = Seeded(Of clsMotivosLista)()
        m.VKORG = r.S("vkorg") : m.VTWEG = r.S("vtweg")
        Return r.Reply(0, "Motivos", m, "ExportReturnMessage", "", "mensajeError", "")
    End Function

    ''' <summary>A return of one or both lenses (D, I, P) of an order that has left the lab; it may ask for a pickup too.</summary>
    Public Function IwcfBuscarPedido_executeCrearDevolucion(r As Req) As XElement
        Dim cliente As String = r.S("cliente"), pedido As String = r.S("numPedido"), lentes As String = r.S("lentes")
        Dim p As clsPedido = Orders.FirstOrDefault(Function(o) Same(o.VBELN, pedido) AndAlso o.VBELN <> "")
        Dim msg As String = ""
        If p Is Nothing Then
            msg = "Pedido " & pedido & " inexistente"
        ElseIf Salida(p) > Today Then
            msg = "El pedido " & pedido & " aún no ha salido del laboratorio"
        ElseIf Returns.Any(Function(x) Same(x.VBELN, pedido) AndAlso (lentes = "P" OrElse x.OJO = "OD,OI" OrElse x.OJO = Ojo(lentes))) Then
            msg = "Ya existe una devolución para el pedido " & pedido
        ElseIf Not "DIP".Contains(lentes) OrElse lentes = "" Then
            msg = "Lentes no válidas: " & lentes
        End If
        If msg <> "" Then Return r.Reply(KO, "ofertaDevolucion", "", "ExportReturnMessage", "E", "mensajeError", msg)
        ' The reason's text from the seed; a check reason (comprobación) marks the return as a check.
        Dim motivos As clsMotivosLista = Seeded(Of clsMotivosLista)()
        Dim comprobacion As clsZES_IT_MOT_DEVOL = motivos.listLISTAMOTIVOS_COMPROBACIONES.FirstOrDefault(Function(m) m.MOTIVO = r.S("motivo"))
        Dim motivo As clsZES_IT_MOT_DEVOL = If(comprobacion, motivos.listLISTAMOTIVOS.FirstOrDefault(Function(m) m.MOTIVO = r.S("motivo")))
        Dim d As New clsZES_IT_LIST_DEVOL With {.OFEDEV = Number("OFEDEV", 60000000), .VBELN = p.VBELN, .CLIENTE = cliente,
            .OJO = Ojo(lentes), .MOTDEV = r.S("motivo"), .OBSERV = r.S("observaciones"), .FECCLI = r.D("fechaCliente"),
            .DESCRIPCION_MOTIVO = motivo?.BEZEI, .ES_COMPROBACION = If(comprobacion Is Nothing, "", "S"),
            .DESTMERC = p.listCABIN.FirstOrDefault()?.KUNWE, .REF_CLIENTE = p.listCABIN.FirstOrDefault()?.REF_CLIENT, .ESTADO = "Solicitada",
            .FECOFE = Today, .FECPED = OrderDates(p), .RECOG = If(r.B("pedirRecogida"), "X", "")}
        Returns.Add(d)
        If r.B("pedirRecogida") Then Pickups.Add(Tuple.Create(Number("RECOGIDA", 80000000), cliente, Today))
        Return r.Reply(0, "ofertaDevolucion", d.OFEDEV, "ExportReturnMessage", "S", "mensajeError", "")
    End Function

    Private Function Ojo(lentes As String) As String
        Return If(lentes = "D", "OD", If(lentes = "I", "OI", "OD,OI"))
    End Function

    Public Function IwcfBuscarPedido_ExecuteBuscarDevoluciones(r As Req) As XElement
        Dim l As clsDevolucionesLista = r.O(Of clsDevolucionesLista)("oClaseBAPI")
        l.listDEVOLUCIONES = Returns.Where(Function(d) (String.IsNullOrEmpty(l.KUNNR) OrElse Same(d.CLIENTE, l.KUNNR)) AndAlso
            (String.IsNullOrEmpty(l.VBELN) OrElse Same(d.VBELN, l.VBELN)) AndAlso (String.IsNullOrEmpty(l.OFEDEV) OrElse Same(d.OFEDEV, l.OFEDEV)) AndAlso
            InRange(d.FECOFE, l.FECHA_REC_LOW, l.FECHA_REC_HI)).ToList()
        Return r.Reply(0, "oClaseBAPI", l, "MensajeErrorSAP", "")
    End Function

    Public Function IwcfBuscarPedido_executeBorrarDevolucion(r As Req) As XElement
        Dim n As Integer = Returns.RemoveAll(Function(d) d.OFEDEV = r.S("numOferta") AndAlso Same(d.CLIENTE, r.S("cliente")))
        If n = 0 Then Return r.Reply(KO, "ExportReturnMessage", "E", "mensajeError", "Devolución " & r.S("numOferta") & " inexistente")
        Return r.Reply(0, "ExportReturnMessage", "S", "mensajeError", "")
    End Function

    ''' <summary>The pickups of the day at one destination.</summary>
    Private Function PickupsToday(destino As String) As List(Of Tuple(Of String, String, Date))
        Return Pickups.Where(Function(x) Same(x.Item2, destino) AndAlso x.Item3 = Today).ToList()
    End Function

    ''' <summary>The client a destination belongs to: the client of that code, or the one whose recipients hold it.</summary>
    Private Function Holder(destino As String) As Client
        Return If(FindClient(destino), Clients.FirstOrDefault(Function(x) x.AreaVenta.listDESTINATARIOS.Any(Function(d) Same(d.CLIENTE, destino))))
    End Function

    ''' <summary>How many pickups of the day count for a client: those at its own code and at its recipients'.</summary>
    Private Function PickupsHeldToday(c As Client) As Integer
        Return Pickups.Where(Function(x) x.Item3 = Today AndAlso Holder(x.Item2) Is c).Count()
    End Function

    ''' <summary>
    ''' A pickup for today at the recipient's. Past the daily allowance of the client that holds the
    ''' recipient, counted over all its destinations, the lab refuses it with message 592, which
    ''' the application reads from MensajeErrorSAP.
    ''' </summary>
    Public Function IwcfSolicitarRecogida2_ExecuteSolicitanteDestinatario(r As Req) As XElement
        Dim c As Client = FindClient(r.S("sCliente"))
        ' The pickup is the recipient's (sDestinatario), the requester's when none is named.
        Dim destino As String = If(String.IsNullOrEmpty(r.S("sDestinatario")), r.S("sCliente"), r.S("sDestinatario"))
        Dim h As Client = If(Holder(destino), c)
        If c Is Nothing OrElse PickupsHeldToday(h) >= h.PickupsPerDay Then
            Return r.Reply(KO, "MensajeErrorSAP", "592", "sReturnNumber", "No quedan recogidas disponibles hoy",
                           "sPedidoRecogida", "", "sDestinatario", r.S("sDestinatario"))
        End If
        Dim n As String = Number("RECOGIDA", 80000000)
        Pickups.Add(Tuple.Create(n, destino, Today))
        Return r.Reply(0, "MensajeErrorSAP", "", "sReturnNumber", "", "sPedidoRecogida", n, "sDestinatario", r.S("sDestinatario"))
    End Function

    Public Function IwcfSolicitarRecogida2_ExecuteBuscarRecogida(r As Req) As XElement
        Dim last As Tuple(Of String, String, Date) = PickupsToday(r.S("sCliente")).LastOrDefault()
        Return r.Reply(0, "MensajeErrorSAP", "", "sReturnNumber", "", "sPedidoRecogida", If(last Is Nothing, "", last.Item1))
    End Function

    ''' <summary>
    ''' The pickups of the day that count for a client, asked with its code or a recipient's (all
    ''' those at its own code and its recipients'), and its daily allowance, as
    ''' ExecuteSolicitanteDestinatario counts them.
    ''' </summary>
    Public Function IwcfSolicitarRecogida2_ExecuteBuscarNumeroRecogidas(r As Req) As XElement
        Dim c As Client = Holder(r.S("sCliente"))
        If c Is Nothing Then Return r.Reply(KO, "MensajeErrorSAP", "Cliente inexistente", "sReturnNumber", "", "sNumRecogidasRealizadas", "0", "sNumRecogidasDisponibles", "0")
        Dim done As Integer = PickupsHeldToday(c)
        Return r.Reply(0, "MensajeErrorSAP", "", "sReturnNumber", "", "sNumRecogidasRealizadas", done.ToString(),
                       "sNumRecogidasDisponibles", c.PickupsPerDay.ToString())
    End Function

#End Region

#Region "Prescriptions and shapes"

    ''' <summary>A prescription (an order kept to be sent later) gets its number the first time it is saved.</summary>
    Public Function IwcfGuardarReceta_Execute(r As Req) As XElement
        Dim rc As clsReceta = r.O(Of clsReceta)("oClaseBAPI")
        rc.listTRETURN = New List(Of clsBAPIRET1)
        If FindClient(rc.CLIENTE) Is Nothing Then
            rc.listTRETURN.Add(Err("Cliente inexistente"))
            Return r.Reply(KO, "oClaseBAPI", rc, "MensajeErrorSAP", "Cliente inexistente")
        End If
        If String.IsNullOrEmpty(rc.RECETA) Then rc.RECETA = Number("RECETA", 7000000)
        Recetas.Where(Function(x) x.RECETA = rc.RECETA).ToList().ForEach(AddressOf QuitarReceta)
        Recetas.Add(Clone(rc))
        ' The list rows carry no prescription number: the client and the moment it was saved name it.
        Dim ahora As Date = Now
        Dim saved As Date = ahora.AddTicks(-(ahora.Ticks Mod TimeSpan.TicksPerSecond))
        Do While RecetaDates.Values.Contains(saved)
            saved = saved.AddSeconds(1)
        Loop
        RecetaDates(Recetas.Last()) = saved
        Return r.Reply(0, "oClaseBAPI", rc, "MensajeErrorSAP", "")
    End Function

    Private Sub QuitarReceta(rc As clsReceta)
        Recetas.Remove(rc)
        RecetaDates.Remove(rc)
    End Sub

    Private Function Cabecera(rc As clsReceta) As clsZSS_RCTA_HD
        Dim cab As clsZES_CAB_INPUT = rc.listCABIN.FirstOrDefault()
        Return New clsZSS_RCTA_HD With {.KUNNR = rc.CLIENTE, .REF_CLIENT = cab?.REF_CLIENT, .KUNWE = cab?.KUNWE, .OBSERV = cab?.OBSERV,
            .PROD = rc.listOJOIN.Select(Function(o) o.JER_EDI_INET).FirstOrDefault(Function(j) Not String.IsNullOrEmpty(j)),
            .ZFECHA_GRA = RecetaDates(rc).Date, .ZHORA_GRA = RecetaDates(rc).ToString("HH:mm:ss")}
    End Function

    ''' <summary>The stored prescription a list row stands for.</summary>
    Private Function RecetaOf(h As clsZSS_RCTA_HD, cliente As String) As clsReceta
        Return Recetas.FirstOrDefault(Function(x) Same(x.CLIENTE, If(h.KUNNR, cliente)) AndAlso
            RecetaDates(x).Date = h.ZFECHA_GRA.Date AndAlso RecetaDates(x).ToString("HH:mm:ss") = h.ZHORA_GRA)
    End Function

    ''' <summary>An order with the prescription's fields, copied by name as the application itself does.</summary>
    Private Function RecetaToPedido(rc As clsReceta) As clsPedido
        Dim p As New clsPedido
        For Each pi As Reflection.PropertyInfo In GetType(clsReceta).GetProperties()
            Dim target As Reflection.PropertyInfo = GetType(clsPedido).GetProperty(pi.Name)
            If target IsNot Nothing AndAlso target.CanWrite AndAlso pi.CanRead Then target.SetValue(p, pi.GetValue(rc, Nothing), Nothing)
        Next
        Return p
    End Function

    Public Function IwcfRecuperarReceta_Execute(r As Req) As XElement
        Dim rc As clsReceta = r.O(Of clsReceta)("oClaseBAPI")
        ' By number, or by the client's reference of the latest one saved with it (the list rows carry that).
        Dim found As clsReceta = If(Recetas.FirstOrDefault(Function(x) x.RECETA = rc.RECETA),
            Recetas.LastOrDefault(Function(x) (String.IsNullOrEmpty(rc.CLIENTE) OrElse Same(x.CLIENTE, rc.CLIENTE)) AndAlso
                                              x.listCABIN.Any(Function(c) c.REF_CLIENT = rc.RECETA AndAlso rc.RECETA <> "")))
        If found Is Nothing Then Return r.Reply(KO, "oClaseBAPI", rc, "MensajeErrorSAP", "Receta inexistente")
        Return r.Reply(0, "oClaseBAPI", found, "MensajeErrorSAP", "")
    End Function

    Public Function IwcfBuscarRecetas_Execute(r As Req) As XElement
        Dim l As clsRecetasLista = r.O(Of clsRecetasLista)("oClaseBAPI")
        l.listRECETAS = Recetas.Where(Function(x) Same(x.CLIENTE, l.CLIENTE)).Select(AddressOf Cabecera).ToList()
        Return r.Reply(0, "oClaseBAPI", l, "MensajeErrorSAP", "")
    End Function

    Public Function IwcfBorrarRecetas_Execute(r As Req) As XElement
        Dim l As clsRecetasLista = r.O(Of clsRecetasLista)("oClaseBAPI")
        Dim found As List(Of clsReceta) = l.listRECETAS.Select(Function(h) RecetaOf(h, l.CLIENTE)).ToList()
        If found.Contains(Nothing) Then Return r.Reply(KO, "oClaseBAPI", l, "MensajeErrorSAP", "Alguna receta no existe")
        found.ForEach(AddressOf QuitarReceta)
        Return r.Reply(0, "oClaseBAPI", l, "MensajeErrorSAP", "")
    End Function

    ''' <summary>Sends the chosen prescriptions as orders to the destination and notes each header carries.</summary>
    Public Function IwcfEnviarPedidoReceta_Execute(r As Req) As XElement
        Dim l As clsRecetasLista = r.O(Of clsRecetasLista)("oClaseBAPI")
        For Each h As clsZSS_RCTA_HD In l.listRECETAS
            Dim rc As clsReceta = RecetaOf(h, l.CLIENTE)
            If rc Is Nothing Then Return r.Reply(KO, "oClaseBAPI", l, "MensajeErrorSAP", "Receta de " & h.ZFECHA_GRA.ToShortDateString() & " " & h.ZHORA_GRA & " inexistente")
            Dim p As clsPedido = RecetaToPedido(rc)
            For Each ci As clsZES_CAB_INPUT In p.listCABIN
                If Not String.IsNullOrEmpty(h.KUNWE) Then ci.KUNWE = h.KUNWE
                If Not String.IsNullOrEmpty(h.OBSERV) Then ci.OBSERV = h.OBSERV
            Next
            If Not Calcular(p) Then Return r.Reply(KO, "oClaseBAPI", l, "MensajeErrorSAP", "Receta " & rc.RECETA & ": " & p.cRETURN.MESSAGE)
            p.YEAR = Now.Year : p.REF_PEDIDO = Number("REF_PEDIDO", 1000000) : p.VBELN = Number("VBELN", 30000000)
            p.MODO_FUNCIONAM = "L" : p.BORRABLE = True : p.listCABOUT = CabeceraSalida(p)
            Orders.Add(p)
            OrderDates(p) = Now
            QuitarReceta(rc)

        Next
        Return r.Reply(0, "oClaseBAPI", l, "MensajeErrorSAP", "")
    End Function

    Public Function IwcfGuardarForma_Execute(r As Req) As XElement
        Dim f As clsForma = r.O(Of clsForma)("oClaseBAPI")
        If FindClient(f.CLIENTE) Is Nothing Then Return r.Reply(KO, "oClaseBAPI", f, "MensajeErrorSAP", "Cliente inexistente")
        Formas.RemoveAll(Function(x) SameForma(x, f))
        Formas.Add(Clone(f))
        FormaDates(Formas.Last()) = Today
        Return r.Reply(0, "oClaseBAPI", f, "MensajeErrorSAP", "")
    End Function

    ''' <summary>A client's shape is named by its brand and frame model.</summary>
    Private Function SameForma(a As clsForma, b As clsForma) As Boolean
        Return Same(a.CLIENTE, b.CLIENTE) AndAlso a.MARCA = b.MARCA AndAlso a.MONTURA = b.MONTURA
    End Function

    Public Function IwcfBorrarForma_Execute(r As Req) As XElement
        Dim f As clsForma = r.O(Of clsForma)("oClaseBAPI")
        If Formas.RemoveAll(Function(x) SameForma(x, f)) = 0 Then Return r.Reply(KO, "oClaseBAPI", f, "MensajeErrorSAP", "Forma inexistente")
        Return r.Reply(0, "oClaseBAPI", f, "MensajeErrorSAP", "")
    End Function

    Public Function IwcfBuscarFormas_Execute(r As Req) As XElement
        Dim l As clsFormasLista = r.O(Of clsFormasLista)("oClaseBAPI")
        Dim mine As List(Of clsForma) = Formas.Where(Function(x) Same(x.CLIENTE, l.CLIENTE)).ToList()
        l.listFORMAS_CTE_LIST = mine.Select(Function(f) New clsZFORMAS_CTE_LIST With {.MARCA = f.MARCA, .ZMONTURA_T = f.MONTURA, .ERDAT = FormaDates(f).ToString("yyyyMMdd")}).ToList()
        l.listFORMAS_CTE = mine.SelectMany(Function(f) f.listFORMAS.Select(Function(z) New clsZFORMAS_CTE With {.KUNNR = f.CLIENTE, .MARCA = f.MARCA,
            .ZMONTURA_T = f.MONTURA, .LENTE = z.LENTE, .TIPOPUNTOS = z.TIPOPUNTOS, .ERDAT = FormaDates(f).ToString("yyyyMMdd"), .TIPO_TRZDR = f.TIPO_TRZDR,
            .PUENTE = z.PUENTE, .ALTURABOX = z.ALTURABOX, .ANCHURABOX = z.ANCHURABOX, .TIPO_MONTU = z.TIPO_MONTU, .ZTIPOBISEL = f.BISEL,
            .NUMPUNTOS = z.NUMPUNTOS, .ORIGEN = z.ORIGEN, .LONGITUD = z.LONGITUD, .PUNTOS = z.PUNTOS})).ToList()
        Return r.Reply(0, "oClaseBAPI", l, "MensajeErrorSAP", "")
    End Function

#End Region

#Region "Promotions"

    Private Function Promos() As List(Of clsZUNL_PROM_PROMO)
        Return Items(Of clsZUNL_PROM_PROMO)(Seed.Element("Promos"))
    End Function

    Public Function IwcfInfoBonos_ExecuteObtenerListaPromos(r As Req) As XElement
        Return r.Reply(0, "oClaseBAPI", Promos().ToArray(), "ExportReturnMessage", "")
    End Function

    ''' <summary>
    ''' A promotion with its products; "TOT", the value the program sends, asks for every promotion
    ''' in force (ESTADO "V" and today within its dates) under a header named TOT.
    ''' </summary>
    Public Function IwcfInfoBonos_ExecuteObtenerDetallePromosNew(r As Req) As XElement
        Dim tot As Boolean = r.S("Promo") = "TOT"
        Dim elegidas As List(Of clsZUNL_PROM_PROMO) = Promos().Where(Function(p) If(tot, p.ESTADO = "V" AndAlso p.FECHA_INI <= Today AndAlso Today <= p.FECHA_FIN, p.PROMO = r.S("Promo"))).ToList()
        Dim promo As clsZUNL_PROM_PROMO = If(tot, New clsZUNL_PROM_PROMO With {.PROMO = "TOT"}, elegidas.FirstOrDefault())
        Dim prods As List(Of clsZES_PROM_PROD) = Items(Of clsZES_PROM_PROD)(Seed.Element("Promos")).Where(Function(p) elegidas.Any(Function(e) e.PROMO = p.PROMO)).ToList()
        If promo Is Nothing Then Return r.Reply(KO, "oClaseBAPI", New clsZUNL_PROM_PROMO, "DatosGeneradores", New clsZES_PROM_PROD() {},
                                                "DatosPremios", New clsZES_PROM_PROD() {}, "ExportReturnMessage", "Promoción inexistente")
        ' EFECTO "G" marks the products that generate the promotion, the others are its prizes.
        Return r.Reply(0, "oClaseBAPI", promo, "DatosGeneradores", prods.Where(Function(p) p.EFECTO = "G").ToArray(),
                       "DatosPremios", prods.Where(Function(p) p.EFECTO <> "G").ToArray(), "ExportReturnMessage", "")
    End Function

    ''' <summary>The prizes a client has earned: one per order that used a promotion's generating lens.</summary>
    Public Function IwcfInfoBonos_ExecuteObtenerPromosPremios(r As Req) As XElement
        Dim prods As List(Of clsZES_PROM_PROD) = Items(Of clsZES_PROM_PROD)(Seed.Element("Promos"))
        Dim won As New List(Of clsZES_PROM_PREMIOS)
        For Each p As clsPedido In Orders.Where(Function(o) Same(o.CLIENTE, r.S("clienteSAP")) AndAlso o.VBELN <> "")
            For Each g As clsZES_PROM_PROD In prods.Where(Function(x) x.EFECTO = "G" AndAlso p.listOJOIN.Any(Function(o) o.JER_EDI_INET = x.JERGA_EDI))
                Dim od As clsZES_OJO_INPUT = p.listOJOIN.FirstOrDefault(Function(o) o.ZOJO = "D")
                Dim oi As clsZES_OJO_INPUT = p.listOJOIN.FirstOrDefault(Function(o) o.ZOJO = "I")
                won.Add(New clsZES_PROM_PREMIOS With {.PROMO = g.PROMO, .GRUPO = g.GRUPO, .PEDIDO_GEN = p.VBELN, .CLAVE_PREM = g.PROMO & "-" & p.VBELN,
                    .ZJER_EDI_OD = od?.JER_EDI_INET, .Z_SIGNO_ES_OD = od?.SIGNO_ESF, .Z_ESFERA_OD = od?.ESFERA, .Z_CILINDRO_OD = od?.CILINDRO, .ZEJE_OD = od?.EJE, .ZADICION_OD = od?.ADICION,
                    .ZJER_EDI_OI = oi?.JER_EDI_INET, .Z_SIGNO_ES_OI = oi?.SIGNO_ESF, .Z_ESFERA_OI = oi?.ESFERA, .Z_CILINDRO_OI = oi?.CILINDRO, .ZEJE_OI = oi?.EJE, .ZADICION_OI = oi?.ADICION})
            Next
        Next
        Return r.Reply(0, "oClaseBAPI", won.ToArray(), "ExportReturnMessage", "")
    End Function

#End Region

End Module
