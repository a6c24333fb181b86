' Part of the lab server stand-in: the ASMX services (SOAP 1.1 document/literal, each operation in
' the namespace its proxy's SoapDocumentMethodAttribute names). Each handler is
' <Service>_<Operation>, the service being the .asmx name. Part 001 types go through
' XmlSerializer; the proxies' own types (ValriRia's clsDatosCliente, clsRespuesta, ...) are
' written as records with their property names.
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras

Module Asmx

    ''' <summary>A session stays alive this long after the last call that used it.</summary>
    Private ReadOnly SessionTime As TimeSpan = TimeSpan.FromMinutes(30)
    Public ReadOnly Sessions As New Dictionary(Of String, Date)

    Private Function Alive(key As String) As Boolean
        Dim t As Date
        If Not Sessions.TryGetValue(key, t) OrElse Now - t > SessionTime Then Return False
        Sessions(key) = Now
        Return True
    End Function

    Private Function Respuesta(retorno As String, mensaje As String) As XElement
        Return Rec("Mensaje", mensaje, "sRetorno", retorno)
    End Function

    ''' <summary>A one-page PDF with one line of Helvetica per text line.</summary>
    Public Function Pdf(lines As IEnumerable(Of String)) As Byte()
        Dim esc = Function(t As String) (t & "").Replace("\", "\\").Replace("(", "\(").Replace(")", "\)")
        Dim content As String = "BT /F1 11 Tf 50 800 Td 16 TL " & String.Concat(lines.Select(Function(l) "(" & esc(l) & ") ' ")) & "ET"
        Dim objs As String() = {"<</Type/Catalog/Pages 2 0 R>>", "<</Type/Pages/Kids[3 0 R]/Count 1>>",
            "<</Type/Page/Parent 2 0 R/MediaBox[0 0 595 842]/Contents 4 0 R/Resources<</Font<</F1 5 0 R>>>>>>",
            "<</Length " & content.Length & ">>stream" & vbLf & content & vbLf & "endstream", "<</Type/Font/Subtype/Type1/BaseFont/Helvetica/Encoding/WinAnsiEncoding>>"}
        Dim sb As New Text.StringBuilder("%PDF-1.4" & vbLf)
        Dim offsets As New List(Of Integer)
        Dim enc As Text.Encoding = Text.Encoding.GetEncoding(1252)
        For i As Integer = 0 To objs.Length - 1
            offsets.Add(enc.GetByteCount(sb.ToString()))
            sb.Append(i + 1 & " 0 obj" & vbLf & objs(i) & vbLf & "endobj" & vbLf)
        Next
        Dim xref As Integer = enc.GetByteCount(sb.ToString())
        sb.Append("xref" & vbLf & "0 " & objs.Length + 1 & vbLf & "0000000000 65535 f " & vbLf)
        offsets.ForEach(Sub(o) sb.Append(o.ToString("0000000000") & " 00000 n " & vbLf))
        sb.Append("trailer<</Size " & objs.Length + 1 & "/Root 1 0 R>>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF")
        Return enc.GetBytes(sb.ToString())
    End Function

#Region "WSAlrozaSOAP"

    Public Function WSAlrozaSOAP_HelloWorld(r As Req) As XElement
        Return r.Reply("Hello World")
    End Function

    ''' <summary>
    ''' The sign-in. A wrong password gives CodigoRetorno 503, an unknown client 500 and a blocked
    ''' one 502, each with result -1. A temporary password gives 20 with result 0: the client is in
    ''' and must choose a new password.
    ''' </summary>
    Public Function WSAlrozaSOAP_autenticarAlroza(r As Req) As XElement
        Dim c As Client = FindClient(r.S("sClienteSAP"))
        Dim code As Integer = 0
        If c Is Nothing Then
            code = 500
        ElseIf c.Blocked Then
            code = 502
        ElseIf c.Password <> r.S("sPasswordSAP") Then
            code = 503
        ElseIf c.MustReset Then
            code = 20
        End If
        If code <> 0 AndAlso code <> 20 Then
            Return r.Reply(-1, "tipo", r.I("tipo"), "CodigoRetorno", code, "MensajeErrorSAP", "Error de autenticación (" & code & ")", "PedidoRapido", False)
        End If
        Sessions(c.Code) = Now
        Return r.Reply(0, "tipo", c.Tipo, "CodigoRetorno", code, "MensajeErrorSAP", "", "PedidoRapido", c.PedidoRapido)
    End Function

    Public Function WSAlrozaSOAP_MiraSiHaAceptatCondicions(r As Req) As XElement
        Dim c As Client = FindClient(r.S("sClienteSAP"))
        If c Is Nothing Then Return r.Reply(False, "CodigoRetorno", 500, "MensajeError", "Cliente inexistente")
        Return r.Reply(c.Accepted.Contains(r.S("Aplicacion")), "CodigoRetorno", 0, "MensajeError", "")
    End Function

    Public Function WSAlrozaSOAP_GuardaRegistreAceptacioCondicionsALROZA(r As Req) As XElement
        Dim c As Client = FindClient(r.S("sClienteSAP"))
        If c Is Nothing Then Return r.Reply(False, "CodigoRetorno", 500, "MensajeError", "Cliente inexistente")
        c.Accepted.Add(r.S("Aplicacion"))
        Return r.Reply(True, "CodigoRetorno", 0, "MensajeError", "")
    End Function

    ''' <summary>The sales area and the optician data the lab holds for cCAV.CLIENTE.</summary>
    Public Function WSAlrozaSOAP_obtenerDatosClienteIntegrado(r As Req) As XElement
        Dim av As clsClienteAreaVenta = r.O(Of clsClienteAreaVenta)("cCAV")
        Dim c As Client = If(av Is Nothing, Nothing, FindClient(av.CLIENTE))
        If c Is Nothing Then Return r.Reply(-1, "cCAV", av, "cCD", r.O(Of clsClienteDatos)("cCD"), "MensajeErrorSAP", "Cliente inexistente")
        Return r.Reply(0, "cCAV", c.AreaVenta, "cCD", c.Datos, "MensajeErrorSAP", "")
    End Function

    ''' <summary>
    ''' The client's orders that match the filters of c, newest first: received between
    ''' FECHA_REC_LOW and FECHA_REC_HI, the range the search screen works out from its dates (the
    ''' FECHA_REC1/FECHA_REC2 fields are the screen's own); GRABADO "S" keeps the placed orders,
    ''' "N" those sent for review, "T" all.
    ''' </summary>
    Public Function WSAlrozaSOAP_obtenerListaPedidos(r As Req) As XElement
        Dim l As clsPedidosLista = r.O(Of clsPedidosLista)("c")
        Dim c As Client = FindClient(l.KUNNR)
        If c Is Nothing Then Return r.Reply(-1, "c", l, "ExportReturnMessage", "Cliente inexistente")
        Dim mine As IEnumerable(Of clsPedido) = Orders.Where(Function(p) Same(p.CLIENTE, l.KUNNR) OrElse
            (l.TodosLosSolicitantes AndAlso c.Customers.Any(Function(cu) Same(cu.CLIENTE, p.CLIENTE))))
        l.listLISTAPEDIDOS = mine.Select(AddressOf Wcf.Row).Where(Function(x) _
            (String.IsNullOrEmpty(l.VBELN) OrElse Same(x.PEDIDO, l.VBELN)) AndAlso
            (String.IsNullOrEmpty(l.ENTREGA) OrElse Same(x.ENTREGA, l.ENTREGA)) AndAlso
            (String.IsNullOrEmpty(l.REFCLI) OrElse (x.REF_CLIENTE & "").IndexOf(l.REFCLI, StringComparison.OrdinalIgnoreCase) >= 0) AndAlso
            (String.IsNullOrEmpty(l.PROD) OrElse x.PROD_OD = l.PROD OrElse x.PROD_OI = l.PROD) AndAlso
            Graduacion(l.esfera, x.Z_SIGNO_ES_OD & x.Z_ESFERA_OD, x.Z_SIGNO_ES_OI & x.Z_ESFERA_OI) AndAlso
            Graduacion(l.cilindro, x.Z_SIGNO_CL_OD & x.Z_CILINDRO_OD, x.Z_SIGNO_CL_OI & x.Z_CILINDRO_OI) AndAlso
            Graduacion(l.adicion, x.ZADICION_OD, x.ZADICION_OI) AndAlso
            (String.IsNullOrEmpty(l.GRABADO) OrElse l.GRABADO = "T" OrElse (l.GRABADO = "S") = (x.PEDIDO <> "")) AndAlso
            InRange(x.FECHA_REC, l.FECHA_REC_LOW, l.FECHA_REC_HI)).
            OrderByDescending(Function(x) x.FECHA_REC).Take(If(l.LASTN > 0, l.LASTN, Integer.MaxValue)).ToList()
        l.listLISTARUTAPEDIDOS = l.listLISTAPEDIDOS.SelectMany(Function(x) {
            New clsZRUTAPEDIDOS With {.REF_PEDIDO = x.REF_PEDIDO, .ANO = x.ANO, .LENTE = x.PROD_OD, .ESFERA = x.Z_ESFERA_OD, .CILINDRO = x.Z_CILINDRO_OD},
            New clsZRUTAPEDIDOS With {.REF_PEDIDO = x.REF_PEDIDO, .ANO = x.ANO, .LENTE = x.PROD_OI, .ESFERA = x.Z_ESFERA_OI, .CILINDRO = x.Z_CILINDRO_OI}}).
            Where(Function(x) Not String.IsNullOrEmpty(x.LENTE)).ToList()
        l.oRETURN = New clsBAPIRET1 With {.TYPE = "S", .MESSAGE = l.listLISTAPEDIDOS.Count & " pedidos"}
        Return r.Reply(0, "c", l, "ExportReturnMessage", "")
    End Function

    ''' <summary>Whether a power typed in the search (comma or point) is one eye's, signed; an empty one matches all.</summary>
    Private Function Graduacion(filtro As String, ParamArray ojos As String()) As Boolean
        If String.IsNullOrWhiteSpace(filtro) Then Return True
        Return ojos.Any(Function(o) o <> "" AndAlso Val(o.Replace(",", ".")) = Val(filtro.Replace(",", ".")))
    End Function

#End Region

#Region "ValriRia: sessions and accounts"

    ''' <summary>"OK" while the client signed in less than SessionTime ago; the call keeps it alive.</summary>
    Public Function ValriRia_MantenerSesionActiva(r As Req) As XElement
        Dim c As Client = FindClient(r.S("cliente"))
        Return r.Reply(If(c IsNot Nothing AndAlso Alive(c.Code), "OK", "KO"))
    End Function

    ''' <summary>The account record ValriRia answers a sign-in with; iRetorno 0 when it succeeded.</summary>
    Private Function DatosCliente(c As Client, password As String, Optional only As Func(Of Client, Boolean) = Nothing) As XElement
        Dim msg As String = ""
        If c Is Nothing Then
            msg = "Usuario inexistente"
        ElseIf c.Blocked OrElse c.Password <> password Then
            msg = "Clave de acceso incorrecta"
        ElseIf only IsNot Nothing AndAlso Not only(c) Then
            msg = "Usuario no autorizado"
        End If
        If msg <> "" Then Return Rec("iRetorno", -1, "sMensajeSAP", msg)

        Return Rec("CLIENTE", c.Code, "NOMBRE", c.Name, "ORGANIZACION_VENTAS", c.AreaVenta.ORG_VENTA, "CANAL_DISTRIBUCION", c.AreaVenta.CANAL_DIST,
                   "SECTOR", c.AreaVenta.SECTOR, "TIPO", c.Tipo.ToString(), "sMensajeSAP", "", "iRetorno", 0, "SMAIL", c.Email,
                   "SMAILING", c.Datos.MAILING, "EsVALTELOR", If(c.Flag("EsVALTELOR"), "S", ""))
    End Function

    Public Function ValriRia_autenticar_IP(r As Req) As XElement
        Dim c As Client = FindClient(r.S("Cliente"))
        Dim d As XElement = DatosCliente(c, r.S("password"))
        If CInt(d.Element("iRetorno")) = 0 Then Sessions(c.Code) = Now
        Return r.Reply(d)
    End Function

    Public Function ValriRia_MantenerSesionActiva_IP_IM(r As Req) As XElement
        Dim c As Client = FindClient(r.S("cliente"))
        Return r.Reply(If(c IsNot Nothing AndAlso Alive("IM|" & c.Code & "|" & r.S("sIP")), "OK", "KO"))
    End Function

    Public Function ValriRia_LogoutIM(r As Req) As XElement
        Dim c As Client = FindClient(r.S("Cliente"))
        Return r.Reply(If(c IsNot Nothing AndAlso Sessions.Remove("IM|" & c.Code & "|" & r.S("IP")), "OK", "KO"))
    End Function

    ''' <summary>The ophthalmologists' sign-in (MedCare): clients the seed marks Oftalmologo.</summary>
    Public Function ValriRia_autenticar_OFTALMOLOGO(r As Req) As XElement
        Dim d As XElement = DatosCliente(FindClient(r.S("Cliente")), r.S("password"), Function(c) c.Flag("Oftalmologo"))
        Dim ok As Boolean = CInt(d.Element("iRetorno")) = 0
        Return r.Reply(Respuesta(If(ok, "0", "4"), CStr(d.Element("sMensajeSAP"))), "oDatosCliente", d)
    End Function

    ''' <summary>Whether the lab has a newer version than sMensaje, the caller's; sMensaje comes back as the lab's.</summary>
    Public Function ValriRia_NuevaVersionNoCO(r As Req) As XElement
        Dim latest As String = CStr(Seed.Attribute("Version"))
        Dim mine As Version = Nothing, lab As Version = Nothing
        Dim newer As Boolean = Version.TryParse(latest, lab) AndAlso Version.TryParse(r.S("sMensaje"), mine) AndAlso lab > mine
        Return r.Reply(newer, "sMensaje", latest)
    End Function

    Public Function ValriRia_CambioPasswordIM(r As Req) As XElement
        Dim c As Client = FindClient(r.S("Cliente"))
        Dim msg As String = ""
        If c Is Nothing OrElse c.Password <> r.S("password") Then
            msg = "Clave de acceso incorrecta"
        ElseIf String.IsNullOrEmpty(r.S("NewPassword")) OrElse r.S("NewPassword") <> r.S("VerifyPassword") Then
            msg = "Las claves de acceso no coinciden"
        Else
            c.Password = r.S("NewPassword")
        End If
        Return r.Reply(Respuesta(If(msg = "", "0", "4"), msg))
    End Function

    Public Function ValriRia_CambioEmailIM(r As Req) As XElement
        Dim c As Client = FindClient(r.S("Cliente"))
        If c Is Nothing OrElse c.Password <> r.S("password") Then Return r.Reply(Respuesta("4", "Clave de acceso incorrecta"))
        c.Email = r.S("mail")
        Return r.Reply(Respuesta("0", "OK"))
    End Function

    Public Function ValriRia_Recibir_mailings_renovacion_bono(r As Req) As XElement
        Dim c As Client = FindClient(r.S("Cliente"))
        If c Is Nothing Then Return r.Reply(Respuesta("4", "Cliente inexistente"))
        c.Datos.MAILING = r.S("Mailing")
        Return r.Reply(Respuesta("0", "OK"))
    End Function

    ''' <summary>The customers an account manager looks after.</summary>
    Public Function ValriRia_BuscarListaClientes(r As Req) As XElement
        Dim c As Client = FindClient(r.S("cliente_manager"))
        Dim l As IEnumerable(Of clsZES_DEST_MCIA) = If(c Is Nothing, Enumerable.Empty(Of clsZES_DEST_MCIA), c.Customers)
        Return r.Reply(Rec("listaSolicitantes", Arr("clsSolicitante", l.Select(Function(x) Rec("CLIENTE", x.CLIENTE, "NOMBRE", x.NOMBRE)))))
    End Function

    Public Function ValriRia_RecuperaAvatar(r As Req) As XElement
        Dim c As Client = FindClient(r.S("nombre"))
        Dim avatar As String = If(c Is Nothing, Nothing, CStr(c.Seed.Element("Avatar")))
        If avatar Is Nothing Then Return r.Reply("KO", "oFichero", Nothing)
        Return r.Reply("OK", "oFichero", Convert.FromBase64String(avatar))
    End Function

    ''' <summary>A contact form: it gets an incident number, which the lab's support would answer by mail.</summary>
    Public Function ValriRia_EnviarMail2SRI(r As Req) As XElement
        Dim form As XElement = r.Record("oFormulario")
        If form Is Nothing Then Return r.Reply(Respuesta("4", "Formulario vacío"), "MensajeErrorWS", "Formulario vacío")
        Dim n As String = Number("SRI", 900000)
        Console.WriteLine("Incident {0} from {1} ({2}): {3}", n, r.S("sCliente"), CStr(form.Element("sEmailContacto")), CStr(form.Element("sObservaciones")))
        Return r.Reply(Respuesta("0", "Incidencia " & n), "MensajeErrorWS", "")
    End Function

    ''' <summary>
    ''' An optician's entry in the lab's web finder, as a flat JSON object keyed by codigo_cliente:
    ''' "read" answers its fields (Mensaje the field, sRetorno the value), or Nothing when there is
    ''' none; "delete" drops it; anything else stores it. A store or delete answers Nothing.
    ''' </summary>
    Public Function ValriRia_DatosBuscadorWeb(r As Req) As XElement
        Dim data As Dictionary(Of String, Object) = New Web.Script.Serialization.JavaScriptSerializer().Deserialize(Of Dictionary(Of String, Object))(r.S("texto"))
        Dim code As String = CStr(data("codigo_cliente")).TrimStart("0"c)
        Dim entry As Dictionary(Of String, Object) = Nothing
        If data.ContainsKey("read") Then
            If Not Finder.TryGetValue(code, entry) Then Return r.Reply(True, "respuesta", Nothing)
            Return r.Reply(True, "respuesta", Arr("clsRespuesta", entry.Select(Function(kv) Respuesta(CStr(kv.Value), kv.Key.ToUpperInvariant()))))
        End If
        If data.ContainsKey("delete") Then Finder.Remove(code) Else Finder(code) = data
        Return r.Reply(True, "respuesta", Nothing)
    End Function

    ''' <summary>An optician's logo for the web finder; Ruta is where the stand-in serves it (GET /logos/...).</summary>
    Public Function ValriRia_LogoBuscadorWeb(r As Req) As XElement
        If String.IsNullOrEmpty(r.S("Logo")) Then Return r.Reply(False, "Ruta", "")
        Dim name As String = "logo_" & r.S("Codigo") & "." & r.S("tipo")
        Logos(name) = Convert.FromBase64String(r.S("Logo"))
        Return r.Reply(True, "Ruta", Program.AsmxBase & "logos/" & name)
    End Function

    ''' <summary>Measurements a JalmeNia device left for the client: the seed's readings.</summary>
    Public Function ValriRia_DescargaLecturasDatosJalmeNia(r As Req) As XElement
        If FindClient(r.S("Cliente")) Is Nothing Then Return r.Reply(Respuesta("4", "Cliente inexistente"), "oListaDatos", Nothing)
        Return r.Reply(Respuesta("0", ""), "oListaDatos", Items(Of clsLecturaJalmeNia)(Seed.Element("Readings")))
    End Function

#End Region

#Region "ValriRia: the offer in the cloud"

    ' The same queries the application runs on its local copy of the offer (OfertaDAO), run on the
    ' lab's offer for a client that works with the offer in the cloud.

    ''' <summary>Empty asks for anything; a value must match, with Nothing and "" alike.</summary>
    Private Function Fits(wanted As String, value As String) As Boolean
        Return String.IsNullOrEmpty(wanted) OrElse (value & "") = wanted
    End Function

    Private Function Stock(l As clsZOFT_INET_LENTRA) As Boolean
        Return l.SERVICIO = "P" OrElse l.SERVICIO = "PL"
    End Function

    ''' <summary>The keys of a class (FM, CO, TR...) that some row uses, in their order.</summary>
    Private Function Claves(clase As String, used As IEnumerable(Of String)) As XElement
        Dim u As New HashSet(Of String)(used.Select(Function(x) x & ""))
        Return Arr("ValuePair", Offer.listOFT_CLAVES.Where(Function(c) (c.CLASE_CARACT & "").Contains(clase) AndAlso u.Contains(c.CARACTERISTICA)).
            OrderBy(Function(c) c.ORDEN).Select(Function(c) Rec("id", c.CARACTERISTICA, "name", c.DESC_CARACT)))
    End Function

    Public Function ValriRia_getFocoMaterialesList(r As Req) As XElement
        Dim mono As Boolean = String.IsNullOrEmpty(r.S("adicion")) OrElse r.S("adicion") = "0"
        Return r.Reply(Claves("FM", Offer.listOFT_LENTES.Select(Function(l) l.FOCO_MATERIAL).Where(Function(f) (f & "").StartsWith("M") = mono)))
    End Function

    Public Function ValriRia_getColoracionList(r As Req) As XElement
        Dim od As String = r.S("focoMaterialOD"), oi As String = r.S("focoMaterialOI")
        Return r.Reply(Claves("CO", Offer.listOFT_LENTRA.Where(Function(l) (String.IsNullOrEmpty(r.S("soloStock")) OrElse Stock(l)) AndAlso
            (Fits(od, l.FOCO_MATERIAL) OrElse Fits(oi, l.FOCO_MATERIAL)) AndAlso Fits(r.S("fotocromatico"), l.FOTOCROMICO)).Select(Function(l) l.COLORACION)))
    End Function

    Public Function ValriRia_getIndicesList(r As Req) As XElement
        If String.IsNullOrEmpty(r.S("focoMaterial")) Then Return r.Reply(Arr("ValuePair", {}))
        Dim indices = Offer.listOFT_LENTRA.Where(Function(l) Fits(r.S("focoMaterial"), l.FOCO_MATERIAL) AndAlso Fits(r.S("fotocromatico"), l.FOTOCROMICO) AndAlso
            Fits(r.S("coloracion"), l.COLORACION) AndAlso (String.IsNullOrEmpty(r.S("stock")) OrElse Stock(l))).Select(Function(l) l.IND_REFR).Distinct()
        Return r.Reply(Arr("ValuePair", indices.Select(Function(i) Rec("id", i, "name", i))))
    End Function

    Public Function ValriRia_getTratamientosList(r As Req) As XElement
        Dim rows = Offer.listOFT_LENTRA.Where(Function(l) (l.FOTOCROMICO & "") = (r.S("fotocromatico") & "") AndAlso (l.COLORACION & "") = (r.S("coloracion") & "") AndAlso
            (l.FOCO_MATERIAL & "") = (r.S("focoMaterial") & "") AndAlso (l.IND_REFR & "") = (r.S("indice") & ""))
        Return r.Reply(Claves("TR", rows.Select(Function(l) l.TRATAM1).Concat(rows.Select(Function(l) l.TRATAM2))))
    End Function

    ''' <summary>The lenses that fit the choices so far; the application keeps its favourites among them.</summary>
    Public Function ValriRia_getLentesSoloFavoritosList(r As Req) As XElement
        Dim t1 As String = r.S("sTratamiento"), t2 As String = r.S("sTratamiento2")
        Dim lentes = From t In Offer.listOFT_LENTRA Join l In Offer.listOFT_LENTES On t.JER_EDI_NET Equals l.JER_EDI_NET
                     Where Fits(r.S("sFocoMaterial"), t.FOCO_MATERIAL) AndAlso (t.FOTOCROMICO & "") = (r.S("sFotocromatico") & "") AndAlso
                           (t.COLORACION & "") = (r.S("sColoracion") & "") AndAlso Fits(r.S("sColor"), t.COLOR) AndAlso Fits(r.S("sTono"), t.TONO) AndAlso
                           Fits(r.S("sIndice"), t.IND_REFR) AndAlso (String.IsNullOrEmpty(r.S("sSoloStock")) OrElse Stock(t)) AndAlso
                           (String.IsNullOrEmpty(t1) OrElse t.TRATAM1 = t1 OrElse t.TRATAM2 = t1) AndAlso (String.IsNullOrEmpty(t2) OrElse t.TRATAM1 = t2 OrElse t.TRATAM2 = t2)
                     Order By l.ZFLAG_MB Descending, l.ORDEN_LEN, l.DESC_EDI_NET
                     Select l.JER_EDI_NET, l.DESC_EDI_NET Distinct
        Return r.Reply(Arr("ValuePair", lentes.Select(Function(l) Rec("id", l.JER_EDI_NET, "name", l.DESC_EDI_NET))))
    End Function

    ''' <summary>The kind of a lens: the first letter of its focus/material key (M single vision, P progressive...).</summary>
    Public Function ValriRia_getTipoLente(r As Req) As XElement
        Dim l As clsZOFT_INET_LENTES = Offer.listOFT_LENTES.FirstOrDefault(Function(x) x.JER_EDI_NET = r.S("jerga"))
        Return r.Reply(If(l Is Nothing OrElse String.IsNullOrEmpty(l.FOCO_MATERIAL), "", l.FOCO_MATERIAL.Substring(0, 1)))
    End Function

    ''' <summary>The whole offer as a DataSet, one table per offer table, named as the application's own (OFT_LENTES...).</summary>
    Public Function ValriRia_getTodaOfertaList(r As Req) As XElement
        Dim ds As New DataSet("Oferta")
        For Each pi As Reflection.PropertyInfo In GetType(clsOferta).GetProperties().Where(Function(p) p.Name.StartsWith("listOFT_"))
            Dim rows As IList = CType(pi.GetValue(Offer, Nothing), IList)
            Dim cols As Reflection.PropertyInfo() = pi.PropertyType.GetGenericArguments()(0).GetProperties()
            Dim t As DataTable = ds.Tables.Add(pi.Name.Substring(4))
            For Each c As Reflection.PropertyInfo In cols
                t.Columns.Add(c.Name, If(Nullable.GetUnderlyingType(c.PropertyType), c.PropertyType))
            Next
            For Each row As Object In rows
                t.Rows.Add(cols.Select(Function(c) If(c.GetValue(row, Nothing), DBNull.Value)).ToArray())
            Next
        Next
        Return r.Reply(ds)
    End Function

#End Region

#Region "ValriRia: GalleRen invoices, statistics and vouchers"

    ''' <summary>The customers whose data a GalleRen user sees: one given solicitante, or all of the manager's.</summary>
    Private Function ScopeOf(manager As String, solicitante As String) As List(Of String)
        If Not String.IsNullOrEmpty(solicitante) Then Return New List(Of String) From {solicitante}
        Dim c As Client = FindClient(manager)
        If c Is Nothing Then Return New List(Of String)
        Return c.Customers.Select(Function(x) x.CLIENTE).Concat({c.Code}).ToList()
    End Function

    ''' <summary>Seed records of a ValriRia type whose Cliente attribute is in the scope.</summary>
    Private Function GalleRen(type As String, scope As List(Of String)) As IEnumerable(Of XElement)
        Return Seed.Element("GalleRen").Elements(type).Where(Function(e) scope.Any(Function(s) Same(s, CStr(e.Attribute("Cliente")))))
    End Function

    Public Function ValriRia_BuscarListaFacturas(r As Req) As XElement
        Dim desde As Date = r.D("fecha_inicio"), hasta As Date = r.D("fecha_fin")
        Dim found = GalleRen("clsFactura", ScopeOf(r.S("cliente_manager"), r.S("solicitante"))).Where(Function(f)
            Dim d As Date = Date.ParseExact(CStr(f.Element("FECHA_FACTURA")), "yyyyMMdd", Nothing)
            Return d >= desde.Date AndAlso d <= hasta.Date AndAlso
                (String.IsNullOrEmpty(r.S("tipo_factura")) OrElse r.S("tipo_factura") = "T" OrElse CStr(f.Element("TIPO_FACTURA")) = r.S("tipo_factura")) AndAlso
                (String.IsNullOrEmpty(r.S("factura")) OrElse CStr(f.Element("FACTURA")) = r.S("factura")) AndAlso
                {"albaran", "referencia"}.All(Function(k) String.IsNullOrEmpty(r.S(k)) OrElse f.Elements(k.ToUpperInvariant()).Any(Function(e) Same(e.Value, r.S(k))))
        End Function)
        Return r.Reply(Arr("clsFactura", found))
    End Function

    ''' <summary>
    ''' Orders placed and not yet invoiced, priced at the seed's LensPrice per lens, each under its
    ''' order number (its delivery note); sRetorno is their total amount.
    ''' </summary>
    Public Function ValriRia_BuscarPendienteFacturar(r As Req) As XElement
        Dim scope As List(Of String) = ScopeOf(r.S("cliente_manager"), r.S("solicitante"))
        Dim price As Decimal = CDec(Val(CStr(Seed.Attribute("LensPrice"))))
        Dim mine As List(Of clsPedido) = Orders.Where(Function(p) p.VBELN <> "" AndAlso scope.Any(Function(s) Same(s, p.CLIENTE))).ToList()
        Dim pending = mine.Select(Function(p)
            Dim neto As Decimal = price * Lentes(p)
            Return Rec("FACTURA", p.VBELN, "TIPO_FACTURA", "P", "FECHA_FACTURA", OrderDates(p).ToString("yyyyMMdd"), "NETO", neto.ToString("0.00"),
                       "IVA", (neto * 0.21D).ToString("0.00"), "IMPORTE", (neto * 1.21D).ToString("0.00"), "BRUTO", neto.ToString("0.00"), "DTO", "0.00")
        End Function)
        Return r.Reply(Rec("listaFacturas", Arr("clsFactura", pending), "Respuesta", Respuesta((mine.Sum(Function(p) price * Lentes(p)) * 1.21D).ToString("0.00"), "")))
    End Function

    ''' <summary>A document as the portal hands it over: a one-page PDF of the lines given.</summary>
    Private Function Fichero(nombre As String, lines As IEnumerable(Of String)) As XElement
        Return Rec("contenido", Pdf(lines), "sRetorno", "OK", "Mensaje", nombre)
    End Function

    Public Function ValriRia_RecuperarFactura(r As Req) As XElement
        Dim f As XElement = GalleRen("clsFactura", ScopeOf(r.S("pagador"), Nothing)).FirstOrDefault(Function(x) CStr(x.Element("FACTURA")) = r.S("sNumero"))
        If f Is Nothing Then Return r.Reply(Rec("sRetorno", "KO", "Mensaje", "Factura inexistente"))
        Return r.Reply(Fichero("Factura " & r.S("sNumero"), f.Elements().Select(Function(e) e.Name.LocalName & ": " & e.Value)))
    End Function

    ''' <summary>
    ''' The delivery note of an order, or one an invoice of the manager's customers lists;
    ''' sSolicitante comes back as the customer it went to.
    ''' </summary>
    Public Function ValriRia_RecuperarAlbaran(r As Req) As XElement
        Dim scope As List(Of String) = ScopeOf(r.S("sCliente"), Nothing)
        Dim p As clsPedido = Orders.FirstOrDefault(Function(o) Same(o.VBELN, r.S("pedido")) AndAlso o.VBELN <> "" AndAlso scope.Any(Function(s) Same(s, o.CLIENTE)))
        Dim f As XElement = GalleRen("clsFactura", scope).FirstOrDefault(Function(x) x.Elements("ALBARAN").Any(Function(a) Same(a.Value, r.S("pedido"))))
        If p Is Nothing AndAlso f IsNot Nothing Then
            Return r.Reply(Fichero("Albaran " & r.S("pedido"), {"Albarán " & r.S("pedido"), "Cliente: " & CStr(f.Attribute("Cliente")), "Factura: " & CStr(f.Element("FACTURA"))}),
                           "sSolicitante", CStr(f.Attribute("Cliente")))
        End If
        If p Is Nothing Then Return r.Reply(Rec("sRetorno", "KO", "Mensaje", "Albarán inexistente"), "sSolicitante", r.S("sSolicitante"))
        Dim lines As New List(Of String) From {"Albarán del pedido " & p.VBELN, "Cliente: " & p.CLIENTE, "Fecha: " & OrderDates(p).ToString("dd/MM/yyyy")}
        lines.AddRange(p.listOJOOUT.Where(Function(o) o.JER_EDI_INET <> "").Select(Function(o) o.ZOJO & ": " & o.TXT_LENT & " " & o.ESF_CTRL & " " & o.CIL_CTRL & " " & o.EJE_CTRL))
        Return r.Reply(Fichero("Albaran " & p.VBELN, lines), "sSolicitante", p.CLIENTE)
    End Function

    ''' <summary>The months from mes_inicial/anyo_inicial to mes_final/anyo_final.</summary>
    Private Function Months(r As Req) As List(Of Date)
        Dim d As New Date(CInt(r.S("anyo_inicial")), CInt(r.S("mes_inicial")), 1)
        Dim last As New Date(CInt(r.S("anyo_final")), CInt(r.S("mes_final")), 1)
        Dim l As New List(Of Date)
        Do While d <= last
            l.Add(d) : d = d.AddMonths(1)
        Loop
        Return l
    End Function

    ''' <summary>The description the offer gives a key of a class (FM, TR...), or the key itself.</summary>
    Private Function Texto(clase As String, clave As String) As String
        Dim k As clsZOFT_INET_CLAVES = Offer.listOFT_CLAVES.FirstOrDefault(Function(c) c.CLASE_CARACT = clase AndAlso c.CARACTERISTICA = clave)
        Return If(k Is Nothing, clave, k.DESC_CARACT)
    End Function

    ''' <summary>
    ''' The lenses the manager's customers ordered in the months asked, one row per month and lens of
    ''' the offer, its levels "(code) text": the lens's family (FOCO_MATERIAL) and line (the lens).
    ''' The supplements, one row per month and treatment ordered with a lens, under "(TR) Tratamientos".
    ''' Rows come by levels, then month, as the screen groups them. Also how the orders of those
    ''' months were placed, and the returns asked for in them.
    ''' </summary>
    Public Function ValriRia_BuscarEstadisticasConsumos(r As Req) As XElement
        Dim scope As List(Of String) = ScopeOf(r.S("cliente_manager"), Nothing)
        Dim meses As List(Of Date) = Months(r)
        Dim mes = Function(d As Date) New Date(d.Year, d.Month, 1)
        Dim mine As List(Of clsPedido) = Orders.Where(Function(p) p.VBELN <> "" AndAlso scope.Any(Function(s) Same(s, p.CLIENTE)) AndAlso meses.Contains(mes(OrderDates(p)))).ToList()
        Dim ojos = (From p In mine Let m = mes(OrderDates(p))
                    From o In p.listOJOIN Let l = Offer.listOFT_LENTES.FirstOrDefault(Function(x) x.JER_EDI_NET = o.JER_EDI_INET) Where l IsNot Nothing
                    Select m, l, o).ToList()
        Dim filas = Function(t As IEnumerable(Of Tuple(Of String, String, Date))) Arr("cls_ZES_STATISTICS_BILL",
            t.GroupBy(Function(x) x).OrderBy(Function(g) g.Key.Item1, StringComparer.Ordinal).ThenBy(Function(g) g.Key.Item2, StringComparer.Ordinal).ThenBy(Function(g) g.Key.Item3).
            Select(Function(g) Rec("IM_NIVEL1", g.Key.Item1, "IM_NIVEL2", g.Key.Item2, "PZA_MES", g.Count().ToString(), "MES_CNS", g.Key.Item3.Month.ToString("00"), "ANY_CNS", g.Key.Item3.Year.ToString())))
        Dim consumos = ojos.Select(Function(x) Tuple.Create("(" & x.l.FOCO_MATERIAL & ") " & Texto("FM", x.l.FOCO_MATERIAL), "(" & x.l.FOCO_MATERIAL & "." & x.l.JER_EDI_NET & ") " & x.l.DESC_EDI_NET, x.m))
        Dim suplementos = ojos.SelectMany(Function(x) {x.o.TRATAM1, x.o.TRATAM2}.Where(Function(t) Not String.IsNullOrEmpty(t)).Select(Function(t) Tuple.Create("(TR) Tratamientos", "(TR." & t & ") " & Texto("TR", t), x.m)))
        Dim modos = mine.GroupBy(Function(p) p.MODO_FUNCIONAM).Select(Function(g) Rec("BSARK", g.Key, "PORCENTAJE", (100.0 * g.Count() / mine.Count).ToString("0")))
        Return r.Reply(Rec("Respuesta", Respuesta("0", ""), "LISTACONSUMOS", filas(consumos), "LISTASUPLEMENTOS", filas(suplementos),
                           "LISTAMODOPEDIDO", Arr("cls_ZES_MODO_PEDIDO", modos), "DEVOLUCIONES", Returns.Where(Function(d) scope.Any(Function(s) Same(s, d.CLIENTE)) AndAlso meses.Contains(mes(d.FECOFE))).Count().ToString()))
    End Function

    ''' <summary>
    ''' Orders per month, served from stock (PACK: every lens a stock lens of the offer, SERVICIO P or
    ''' PL) or by the laboratory (LAB), and of each how many leave the lab by the date promised
    ''' (FECHA_SAL) and how many later: an order leaves the lab on the day Wcf.Salida gives it.
    ''' </summary>
    Public Function ValriRia_BuscarEstadisticasServicio(r As Req) As XElement
        Dim scope As List(Of String) = ScopeOf(r.S("cliente_manager"), Nothing)
        Dim tarde = Function(p As clsPedido) p.listCABOUT.Any(Function(c) Wcf.Salida(p) > c.FECHA_SAL.Date)
        Dim servicio = Months(r).Select(Function(m)
            Dim campos As New List(Of Object) From {"ANY_CNS", m.Year.ToString(), "MES_CNS", m.Month.ToString("00")}
            For Each g As String In {"PACK", "LAB"}
                Dim n As List(Of clsPedido) = Orders.Where(Function(p) p.VBELN <> "" AndAlso scope.Any(Function(s) Same(s, p.CLIENTE)) AndAlso
                                                               OrderDates(p).Year = m.Year AndAlso OrderDates(p).Month = m.Month AndAlso Wcf.DeStock(p) = (g = "PACK")).ToList()
                campos.AddRange({"SERVICIO_" & g, n.Count.ToString(), "CUMPLE_" & g, n.Where(Function(p) Not tarde(p)).Count().ToString(), "DEMORAS_" & g, n.Where(tarde).Count().ToString()})
            Next
            Return Rec(campos.ToArray())
        End Function)
        Return r.Reply(Rec("Respuesta", Respuesta("0", ""), "LISTASERVICIO", Arr("cls_ZES_STATISTICS_SERV", servicio)))
    End Function

    Public Function ValriRia_BuscarListaDetallePuntosBonos(r As Req) As XElement
        Dim found = GalleRen("clsDetallePuntosBono", ScopeOf(r.S("cliente_manager"), Nothing)).
            Where(Function(b) String.IsNullOrEmpty(r.S("bono")) OrElse CStr(b.Element("BONO")) = r.S("bono"))
        Return r.Reply(Rec("listaRespuestaDetallePuntosBonos", Arr("clsDetallePuntosBono", found), "Respuesta", Respuesta("0", "")))
    End Function

    Private Function Bonos(scope As List(Of String)) As XElement
        Return Rec("listaBonosCli", Arr("clsBonoCli", GalleRen("clsBonoCli", scope)), "listaBonos", Arr("clsBono", GalleRen("clsBono", scope)),
                   "Respuesta", Respuesta("0", ""))
    End Function

    Public Function ValriRia_BuscarListaBonosCli(r As Req) As XElement
        Return r.Reply(Bonos(ScopeOf(r.S("cliente_manager"), Nothing)))
    End Function

    Public Function ValriRia_BuscarListaBonosCliDesdeIM(r As Req) As XElement
        Return r.Reply(Bonos(ScopeOf(r.S("cliente_manager"), r.S("cliente"))))
    End Function

    ''' <summary>
    ''' Renews a voucher: a new one with the same pack, none of it used, from today for a year,
    ''' following the old; it joins both the customer's vouchers (clsBono) and his vouchers to
    ''' renew (clsBonoCli).
    ''' </summary>
    Public Function ValriRia_RenovarBonoCliente(r As Req) As XElement
        Dim scope As List(Of String) = ScopeOf(r.S("cliente_manager"), r.S("cliente"))
        Dim old As XElement = GalleRen("clsBono", scope).FirstOrDefault(Function(b) CStr(b.Element("BONO")) = r.S("bono"))
        If old Is Nothing Then Return r.Reply(Rec("bonoRenovado", Rec(), "Respuesta", Respuesta("4", "Bono inexistente"), "ESTADO", "E"))
        Dim n As String = Number("BONO", 100000)
        For Each tipo As String In {"clsBono", "clsBonoCli"}
            Dim viejo As XElement = GalleRen(tipo, scope).FirstOrDefault(Function(b) CStr(b.Element("BONO")) = r.S("bono"))
            If viejo Is Nothing Then Continue For
            Dim nuevo As New XElement(viejo)
            For Each f As String In {"BONO", "FECINI", "FECFIN", "BONO_INI", "CANTIDAD_CONSUMIDA"}
                nuevo.SetElementValue(f, Nothing)
            Next
            nuevo.Add(New XElement("BONO", n), New XElement("FECINI", Scalar(Today)), New XElement("FECFIN", Scalar(Today.AddYears(1))))
            If tipo = "clsBono" Then nuevo.Add(New XElement("BONO_INI", r.S("bono")), New XElement("CANTIDAD_CONSUMIDA", 0))
            Seed.Element("GalleRen").Add(nuevo)
        Next
        Dim renovado As XElement = Rec("BONO", n, "ORG_VENTAS", r.S("org_ventas"), "CANAL", r.S("canal"), "SECTOR", r.S("sector"), "DESCRIP", CStr(old.Element("DESCRIPCION")),
                                       "PACK", CStr(old.Element("PACK")), "CLIENTE", CStr(old.Attribute("Cliente")), "FECINI", Today, "FECFIN", Today.AddYears(1), "BONO_ANT", r.S("bono"))
        Return r.Reply(Rec("bonoRenovado", renovado, "Respuesta", Respuesta("0", "Bono " & n), "ESTADO", "S"))
    End Function

#End Region

#Region "ValriRia: MedCare cases (LorsaRex)"

    Private Function FindCase(numExp As String) As Caso
        Return Cases.FirstOrDefault(Function(c) CStr(c.Exp.Element("NUM_EXP")) = numExp)
    End Function

    Private Function CaseOf(r As Req, name As String) As Caso
        Dim x As XElement = r.Record(name)
        Return If(x Is Nothing, Nothing, FindCase(CStr(x.Element("NUM_EXP"))))
    End Function

    Private Sub SetState(c As Caso, estado As String, descripcion As String)
        c.Exp.SetElementValue("ESTADO_EXP", estado)
        c.Exp.SetElementValue("DESCESTADO_EXP", descripcion)
        c.Exp.SetElementValue("FEC_ESTADO", Scalar(Today))
    End Sub

    ''' <summary>A new case from an optician, with its images (oFichero) and logo; the answer carries its number.</summary>
    Public Function ValriRia_CrearNuevoCasoLorsaRex(r As Req) As XElement
        Dim exp As XElement = If(r.Record("oCasoIN"), New XElement("r"))
        If FindClient(r.S("cliente")) Is Nothing Then Return r.Reply("Cliente inexistente", "oCasoOUT", exp)
        Dim n As String = Number("NUM_EXP", 2000)
        Dim kv As String() = {"NUM_EXP", n, "OPTICO", r.S("cliente"), "CARPETA", "EXP" & n, "FEC_ALTA", Scalar(Today),
                              "HOR_ALTA", Scalar(Now), "FEC_FIN_PREV", Scalar(Today.AddDays(2)), "HOR_FIN_PREV", Scalar(Now)}
        For i As Integer = 0 To kv.Length - 1 Step 2
            exp.SetElementValue(kv(i), kv(i + 1))
        Next
        Dim c As New Caso With {.Exp = exp, .Fichero = r.O(Of Byte())("oFichero"), .Esquema = r.S("sEsquema"), .Logo = r.O(Of Byte())("oLogo")}
        SetState(c, "1", "Pendiente")
        Cases.Add(c)
        Return r.Reply("", "oCasoOUT", exp)
    End Function

    ''' <summary>
    ''' An optician's cases (sTipoPet "O") or an ophthalmologist's ("F": the ones assigned to them
    ''' and those nobody diagnoses yet), narrowed by the filters of oListaCasos.
    ''' </summary>
    Public Function ValriRia_ListaCasosLorsaRex(r As Req) As XElement
        Dim f As XElement = If(r.Record("oListaCasos"), New XElement("r"))
        Dim cliente As String = r.S("cliente")
        Dim desde As Date = If(f.Element("dFEC_DES") Is Nothing, Date.MinValue, CDate(f.Element("dFEC_DES")))
        Dim hasta As Date = If(f.Element("dFEC_HAS") Is Nothing OrElse CDate(f.Element("dFEC_HAS")) = Date.MinValue, Date.MaxValue, CDate(f.Element("dFEC_HAS")))
        Dim found = Cases.Select(Function(c) c.Exp).Where(Function(e)
            Dim mine As Boolean = If(r.S("sTipoPet") = "F", Same(CStr(e.Element("OFTALM")), cliente) OrElse CStr(e.Element("ESTADO_EXP")) = "1",
                                     Same(CStr(e.Element("OPTICO")), cliente))
            Dim alta As Date = CDate(e.Element("FEC_ALTA"))
            Return mine AndAlso alta >= desde.Date AndAlso alta <= hasta AndAlso
                (String.IsNullOrEmpty(CStr(f.Element("sEstado"))) OrElse CStr(f.Element("sEstado")) = "T" OrElse CStr(e.Element("ESTADO_EXP")) = CStr(f.Element("sEstado"))) AndAlso
                (String.IsNullOrEmpty(CStr(f.Element("sNumExp"))) OrElse Same(CStr(e.Element("NUM_EXP")), CStr(f.Element("sNumExp")))) AndAlso
                (String.IsNullOrEmpty(CStr(f.Element("sReferencia"))) OrElse CStr(e.Element("REFERENCIA_OPT")) = CStr(f.Element("sReferencia")))
        End Function).ToList()
        f.SetElementValue("listaCasos", Nothing)
        f.AddFirst(New XElement(Arr("cls_ZES_FO_EXPED", found)) With {.Name = "listaCasos"})
        Return r.Reply("", "oListaCasos", f)
    End Function

    ''' <summary>
    ''' sTipoTratamiento "B" deletes the case; "M" notes, in the same state, that the ophthalmologist
    ''' took it (sTipoPeticion "F") or the optician downloaded it ("O"). oCasoIN names the case.
    ''' </summary>
    Public Function ValriRia_ModificaCasoLorsaRex(r As Req) As XElement
        Dim c As Caso = CaseOf(r, "oCasoIN")
        If c Is Nothing Then Return r.Reply("ERROR")
        If r.S("sTipoTratamiento") = "B" Then
            Cases.Remove(c)
        Else
            SetState(c, CStr(c.Exp.Element("ESTADO_EXP")), If(r.S("sTipoPeticion") = "F", "Tomado por el oftalmólogo", "Descargado por el óptico"))
        End If
        Return r.Reply("")
    End Function

    ''' <summary>A case's photos and their scheme; none (an empty file, whose length the screens check) for a case not there.</summary>
    Public Function ValriRia_RecuperaCaso(r As Req) As XElement
        Dim c As Caso = CaseOf(r, "oCasoIN")
        If c Is Nothing Then Return r.Reply("Caso inexistente", "oFichero", New Byte() {}, "sEsquema", "")
        Return r.Reply("", "oFichero", c.Fichero, "sEsquema", c.Esquema)
    End Function

    Public Function ValriRia_RecuperaLogoOptico(r As Req) As XElement
        Dim c As Caso = CaseOf(r, "oCasoIN")
        If c Is Nothing Then Return r.Reply("Caso inexistente", "oFichero", New Byte() {})
        Return r.Reply("", "oFichero", c.Logo)
    End Function

    ''' <summary>An ophthalmologist's assessment: a serialized case whose sCODIGO_EXPEDIENTE names the case it belongs to.</summary>
    Public Function ValriRia_SubeValoracion(r As Req) As XElement
        Dim bytes As Byte() = Nothing, c As Caso = Nothing
        Try
            bytes = Convert.FromBase64String(r.Record("oFichero").Element("contenido").Value)
            c = FindCase(XDocument.Load(New IO.MemoryStream(bytes)).Descendants().First(Function(e) e.Name.LocalName = "sCODIGO_EXPEDIENTE").Value)
        Catch ex As Exception
        End Try
        If c Is Nothing Then Return r.Reply("KO", "oRespuesta", Respuesta("4", "Caso inexistente"))
        c.Valoracion = bytes
        SetState(c, "1", "Valorado")
        Return r.Reply("OK", "oRespuesta", Respuesta("0", ""))
    End Function

    Public Function ValriRia_RecuperaValoracion(r As Req) As XElement
        Dim c As Caso = FindCase(r.S("sNumero"))
        If c Is Nothing OrElse c.Valoracion Is Nothing Then Return r.Reply("KO", "oListaFicheros", Arr("clsFicheroFactura", {}))
        Return r.Reply("", "oListaFicheros", Arr("clsFicheroFactura", {Rec("contenido", c.Valoracion, "sRetorno", "OK")}))
    End Function

    Public Function ValriRia_SubeDiagnosticoDesdeOftalm(r As Req) As XElement
        Dim c As Caso = CaseOf(r, "oCasoIN")
        If c Is Nothing Then Return r.Reply("KO", "oRespuesta", Respuesta("4", "Caso inexistente"))
        c.Diagnostico = r.O(Of Byte())("oFichero")
        c.Exp.SetElementValue("OFTALM", r.S("cliente"))
        c.Exp.SetElementValue("FEC_FIN_REAL", Scalar(Today))
        SetState(c, "2", "Diagnosticado")
        Return r.Reply("OK", "oRespuesta", Respuesta("0", ""))
    End Function

    Public Function ValriRia_RechazarDiagnostico(r As Req) As XElement
        Dim c As Caso = CaseOf(r, "oCasoIN")
        If c Is Nothing Then Return r.Reply("KO", "oRespuesta", Respuesta("4", "Caso inexistente"))
        SetState(c, "3", "Rechazado")
        Return r.Reply("OK", "oRespuesta", Respuesta("0", ""))
    End Function

    ''' <summary>What ImprimirPedido writes into its folder before the report's fill: the seed's file (the font) under the name the fill opens.</summary>
    Public Function ValriRia_ObtienePlantillaLorsaRex(r As Req) As XElement
        Dim plantilla As XElement = Seed.Element("PlantillaLorsaRex")
        Dim contenido As Byte() = IO.File.ReadAllBytes(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, CStr(plantilla.Attribute("Fichero"))))
        Return r.Reply("", "oListaFicheros", Arr("clsFicheroFactura", {Rec("contenido", contenido, "sRetorno", "OK", "Mensaje", CStr(plantilla.Attribute("Nombre")))}))
    End Function

    Public Function ValriRia_ObtieneDiagnosticoLorsaRex(r As Req) As XElement
        Dim c As Caso = FindCase(r.S("sNum_Exp"))
        If c Is Nothing OrElse c.Diagnostico Is Nothing Then Return r.Reply("Sin diagnóstico", "oListaFicheros", Arr("clsFicheroFactura", {}))
        Return r.Reply("", "oListaFicheros", Arr("clsFicheroFactura", {Rec("contenido", c.Diagnostico, "sRetorno", "OK", "Mensaje", "diagnostico_" & r.S("sNum_Exp") & ".pdf")}))
    End Function

    ''' <summary>The messages between optician and ophthalmologist of a case; a text adds one, and all come back.</summary>
    Public Function ValriRia_EnviaMensajesOptOft(r As Req) As XElement
        Dim c As Caso = FindCase(r.S("caso"))
        If c Is Nothing Then Return r.Reply(Respuesta("4", "Caso inexistente"), "sTextoTodo", "", "sMensajeError", "Caso inexistente")
        If Not String.IsNullOrEmpty(r.S("sTexto")) Then c.Mensajes &= Now.ToString("dd/MM/yyyy HH:mm") & " [" & r.S("sMensajea") & "] " & r.S("sTexto") & vbCrLf
        Return r.Reply(Respuesta("0", ""), "sTextoTodo", c.Mensajes, "sMensajeError", "")
    End Function

#End Region

#Region "SpycaWS, WSZaldaNix, WSAlrozaFFSR"

    Private ReadOnly Params As New Dictionary(Of String, String)

    ''' <summary>The workshop software's users are the seed's SpycaUser entries.</summary>
    Public Function SpycaWS_SpycaUsrLogin(r As Req) As XElement
        Dim u As XElement = Seed.Elements("SpycaUser").FirstOrDefault(Function(x) CStr(x.Attribute("Id")) = r.S("idUser") AndAlso CStr(x.Attribute("Password")) = r.S("pwd"))
        Return r.Reply(If(u Is Nothing, "KO", "OK"), "UserName", If(u Is Nothing, "", CStr(u.Attribute("Name"))))
    End Function

    Private Function ParamKey(r As Req) As String
        Return String.Join("|", r.S("idApp"), r.S("centro"), r.S("Celula"), r.S("Seccion"), r.S("Parametro"))
    End Function

    Public Function SpycaWS_SpycaAdmin_GetParam(r As Req) As XElement
        Dim v As String = Nothing
        Return r.Reply(If(Params.TryGetValue(ParamKey(r), v), v, r.S("DefaultValue")))
    End Function

    Public Function SpycaWS_SpycaAdmin_SetParam(r As Req) As XElement
        Params(ParamKey(r)) = r.S("Valor")
        Return r.Reply(True)
    End Function

    ''' <summary>The job ticket of an order in OMA (VCA) records, for the workshop to print.</summary>
    Public Function SpycaWS_SpycaOMA_GetOMAOT(r As Req) As XElement
        Dim p As clsPedido = Orders.FirstOrDefault(Function(o) Same(o.VBELN, r.S("Pedido")) AndAlso o.VBELN <> "")
        Return r.Reply(If(p Is Nothing, "", Oma(p)))
    End Function

    ''' <summary>The OMA (VCA) records of an order: JOB, lenses, powers, diameters and frame box.</summary>
    Private Function Oma(p As clsPedido) As String
        Dim od As clsZES_OJO_INPUT = p.listOJOIN.FirstOrDefault(Function(x) x.ZOJO = "D")
        Dim oi As clsZES_OJO_INPUT = p.listOJOIN.FirstOrDefault(Function(x) x.ZOJO = "I")
        Dim pair = Function(f As Func(Of clsZES_OJO_INPUT, String)) If(od Is Nothing, "", f(od)) & ";" & If(oi Is Nothing, "", f(oi))
        Dim sb As New Text.StringBuilder
        sb.AppendLine("JOB=" & If(p.VBELN <> "", p.VBELN, p.REF_PEDIDO)).AppendLine("CLIENT=" & p.CLIENTE)
        sb.AppendLine("LNAM=" & pair(Function(x) x.JER_EDI_INET))
        sb.AppendLine("SPH=" & pair(Function(x) If(x.SIGNO_ESF = "-", "-", "") & x.ESFERA))
        sb.AppendLine("CYL=" & pair(Function(x) x.CILINDRO)).AppendLine("AX=" & pair(Function(x) x.EJE)).AppendLine("ADD=" & pair(Function(x) x.ADICION))
        sb.AppendLine("CRIB=" & pair(Function(x) x.DIAMETRO))
        Dim frm As clsZES_CAB_FORMA = p.listCABFRM.FirstOrDefault()
        If frm IsNot Nothing Then sb.AppendLine("HBOX=" & frm.CALIBRE & ";" & frm.CALIBRE).AppendLine("VBOX=" & frm.ALT_BOX & ";" & frm.ALT_BOX).AppendLine("DBL=" & frm.PUENTE)
        Return sb.ToString()
    End Function

    Public Function WSZaldaNix_GetResolucion(r As Req) As XElement
        Return r.Reply(CInt(Seed.Element("Scanner").Attribute("Resolucion")))
    End Function

    Public Function WSZaldaNix_GetSaturacionNegros(r As Req) As XElement
        Return r.Reply(CInt(Seed.Element("Scanner").Attribute("SaturacionNegros")))
    End Function

    Public Function WSZaldaNix_GetSaturacionBlancos(r As Req) As XElement
        Return r.Reply(CInt(Seed.Element("Scanner").Attribute("SaturacionBlancos")))
    End Function

    ''' <summary>A scanned lens image (base64) with its subject and data; "True" when it is kept.</summary>
    Public Function WSZaldaNix_GuardaArchivo(r As Req) As XElement
        Dim ok As Boolean = False
        Try
            ok = Convert.FromBase64String(r.S("contenido")).Length > 0 AndAlso FindClient(r.S("idCliente")) IsNot Nothing
        Catch ex As FormatException
        End Try
        If Not ok Then Return r.Reply("Imagen vacía o cliente inexistente")
        Console.WriteLine("Scanned lens {0} from {1}: {2}", Number("SCAN", 0), r.S("idCliente"), r.S("Asunto"))
        Return r.Reply("True")
    End Function

#End Region

#Region "WSAlrozaFFSR: the FreeForm workshop's tables"

    ' The workshop's configuration tables (rings, macros, laser marks, thickness limits, blanks,
    ' families, manufacturers, screens) are the client's own: each Consulta* hands back the table,
    ' at first as seed.xml gives it, and each Actualiza* merges in the changes it is sent. Every answer carries
    ' CODIGO_RETORNO 0 and MENSAJE_ERROR "" unless the user is unknown.

    Private ReadOnly FfsTables As New Dictionary(Of String, DataTable)
    Private ReadOnly FfsOma As New Dictionary(Of String, String)

    Private Function FfsReply(r As Req, result As Object, ParamArray more As Object()) As XElement
        Dim ok As Boolean = FindClient(r.S("userAlroza")) IsNot Nothing
        Dim parts As New List(Of Object)
        If result IsNot Nothing OrElse Not ok Then parts.Add(If(ok, result, Nothing))
        parts.AddRange({"CODIGO_RETORNO", If(ok, 0, -1), "MENSAJE_ERROR", If(ok, "", "Usuario inexistente")})
        If ok Then parts.AddRange(more)
        Return r.Reply(parts.ToArray())
    End Function

    ''' <summary>The client's stored table of a kind, at first the one seed.xml gives it, or an empty one of that name.</summary>
    Private Function FfsTable(r As Req, kind As String) As DataTable
        Dim t As DataTable = Nothing
        If Not FfsTables.TryGetValue(r.S("userAlroza") & "|" & kind, t) Then t = FfsSeeded(FindClient(r.S("userAlroza")), kind)
        If t Is Nothing Then Return New DataTable(kind)
        FfsTables(r.S("userAlroza") & "|" & kind) = t
        Return t.Copy()
    End Function

    ''' <summary>
    ''' A kind's table as seed.xml's FfsTabla describes it (columns, key, Allows), with the rows
    ''' of the client (Fila Cliente) and those of every client (Fila without Cliente).
    ''' </summary>
    Private Function FfsSeeded(c As Client, kind As String) As DataTable
        Dim s As XElement = Seed.Elements("FfsTabla").FirstOrDefault(Function(e) CStr(e.Attribute("Nombre")).Split(" "c).Contains(kind))
        If s Is Nothing OrElse c Is Nothing Then Return Nothing
        Dim t As New DataTable(kind) With {.Locale = Globalization.CultureInfo.InvariantCulture}
        For Each col As XElement In s.Elements("Columna")
            t.Columns.Add(CStr(col.Attribute("Nombre")), Type.GetType(If(CStr(col.Attribute("Tipo")), "System.String")))
        Next
        t.PrimaryKey = CStr(s.Attribute("Clave")).Split(" "c).Select(Function(n) t.Columns(n)).ToArray()
        t.ExtendedProperties("Allows") = CStr(s.Attribute("Allows"))
        For Each f As XElement In s.Elements("Fila").Where(Function(x) x.Attribute("Cliente") Is Nothing OrElse Same(CStr(x.Attribute("Cliente")), c.Code))
            t.Rows.Add(t.Columns.Cast(Of DataColumn).Select(Function(col) If(CObj(CStr(f.Attribute(col.ColumnName))), DBNull.Value)).ToArray())
        Next
        t.AcceptChanges()
        Return t
    End Function

    ''' <summary>
    ''' A save sends GetChanges() of the table shown: each row changed or deleted there is found
    ''' here by its original key (every column where the table has no key), a new one is added.
    ''' No table (nothing changed) changes nothing.
    ''' </summary>
    Private Function FfsStore(r As Req, kind As String, param As String) As XElement
        If FindClient(r.S("userAlroza")) Is Nothing Then Return FfsReply(r, Nothing)
        Dim changes As DataTable = r.O(Of DataTable)(param)
        If changes Is Nothing OrElse changes.Rows.Count = 0 Then Return FfsReply(r, Nothing)
        Dim t As DataTable = FfsTable(r, kind)
        If t.Columns.Count = 0 Then t = changes.Clone()
        Dim key As DataColumn() = If(t.PrimaryKey.Length > 0, t.PrimaryKey, t.Columns.Cast(Of DataColumn).ToArray())
        For Each row As DataRow In changes.Rows
            Dim stored As DataRow = If(row.RowState = DataRowState.Added, Nothing,
                t.Select().FirstOrDefault(Function(x) key.All(Function(k) (x(k) & "") = (row(k.ColumnName, DataRowVersion.Original) & ""))))
            If row.RowState = DataRowState.Deleted Then
                stored?.Delete()
                Continue For
            End If
            Dim added As Boolean = stored Is Nothing
            If added Then stored = t.NewRow()
            For Each col As DataColumn In t.Columns.Cast(Of DataColumn).Where(Function(x) changes.Columns.Contains(x.ColumnName))
                stored(col) = row(col.ColumnName)
            Next
            If added Then t.Rows.Add(stored)
        Next
        t.AcceptChanges()
        FfsTables(r.S("userAlroza") & "|" & kind) = t
        Return FfsReply(r, Nothing)
    End Function

    ''' <summary>A table's rows whose column (when the table has it) holds the value asked for, if any (a negative id asks for none).</summary>
    Private Function Filtered(t As DataTable, column As String, value As String) As DataTable
        If String.IsNullOrEmpty(value) OrElse value = "0" OrElse Val(value) < 0 OrElse Not t.Columns.Contains(column) Then Return t
        Dim f As DataTable = t.Clone()
        For Each row As DataRow In t.Rows.Cast(Of DataRow).Where(Function(x) (x(column) & "") = value)
            f.ImportRow(row)
        Next
        Return f
    End Function

    Private Function InSet(ParamArray tables As DataTable()) As DataSet
        Dim ds As New DataSet("FFS")
        ds.Tables.AddRange(tables)
        Return ds
    End Function

    Public Function WSAlrozaFFSR_ConsultaAnillas(r As Req) As XElement
        Return FfsReply(r, FfsTable(r, "Anillas" & r.B("conPrisma")))
    End Function
    Public Function WSAlrozaFFSR_ActualizaAnillas(r As Req) As XElement
        Return FfsStore(r, "Anillas" & r.B("conPrisma"), "dtAnillas")
    End Function
    Public Function WSAlrozaFFSR_ConsultaMacros(r As Req) As XElement
        Return FfsReply(r, Filtered(FfsTable(r, "Macros"), "id_producto", r.S("id_producto")))
    End Function
    Public Function WSAlrozaFFSR_ActualizaMacros(r As Req) As XElement
        Return FfsStore(r, "Macros", "dtMacros")
    End Function
    Public Function WSAlrozaFFSR_ConsultaMarcasLaser(r As Req) As XElement
        Return FfsReply(r, Filtered(FfsTable(r, "MarcasLaser"), "id_producto", r.S("id_producto")))
    End Function
    Public Function WSAlrozaFFSR_ActualizaMarcasLaser(r As Req) As XElement
        Return FfsStore(r, "MarcasLaser", "dtMarcasLaser")
    End Function
    Public Function WSAlrozaFFSR_ConsultaRestriccionesEspesores(r As Req) As XElement
        Return FfsReply(r, FfsTable(r, "Espesores"))
    End Function
    Public Function WSAlrozaFFSR_ActualizaEspesores(r As Req) As XElement
        Return FfsStore(r, "Espesores", "dtEspesores")
    End Function
    Public Function WSAlrozaFFSR_ConsultaRestriccionesEspesoresBorde(r As Req) As XElement
        Return FfsReply(r, FfsTable(r, "EspesoresBorde"))
    End Function
    Public Function WSAlrozaFFSR_ActualizaEspesoresBorde(r As Req) As XElement
        Return FfsStore(r, "EspesoresBorde", "dtEspesoresBorde")
    End Function
    Public Function WSAlrozaFFSR_ConsultaTablaConfiguracionPantallas(r As Req) As XElement
        Return FfsReply(r, FfsTable(r, "ConfiguracionPantallas"))
    End Function

    Public Function WSAlrozaFFSR_ConsultaListaSemiterminados(r As Req) As XElement
        Dim t As DataTable = Filtered(FfsTable(r, "Semiterminados"), "alroza_semiterminados-id_familia", r.S("idFamilia"))
        Return FfsReply(r, Filtered(t, "alroza_semiterminados-id_Fabricante", r.S("idFabricante")))
    End Function
    Public Function WSAlrozaFFSR_ActualizaST(r As Req) As XElement
        Return FfsStore(r, "Semiterminados", "dtSemiterminados")
    End Function
    Public Function WSAlrozaFFSR_ConsultaListaFamiliasST(r As Req) As XElement
        Return FfsReply(r, InSet(FfsTable(r, "ST_FAMILIAS"), FfsTable(r, "ST_FABRICANTES"), FfsTable(r, "IndiceNormalizado")))
    End Function
    Public Function WSAlrozaFFSR_ActualizaFamiliaST(r As Req) As XElement
        Return FfsStore(r, "ST_FAMILIAS", "dtSTFamilia")
    End Function
    Public Function WSAlrozaFFSR_ActualizaFabricanteST(r As Req) As XElement
        Return FfsStore(r, "ST_FABRICANTES", "dtSTFamilia")
    End Function

    ''' <summary>The workshop's products are the lenses of the offer.</summary>
    Public Function WSAlrozaFFSR_ConsultaListaProductos(r As Req) As XElement
        Dim t As New DataTable("Productos")
        t.Columns.Add("id_producto") : t.Columns.Add("Nombre") : t.Columns.Add("Nombrealternativo")
        Offer.listOFT_LENTES.ForEach(Sub(l) t.Rows.Add(l.JER_EDI_NET, l.DESC_EDI_NET, l.DESC_EDI_NET))
        Return FfsReply(r, InSet(t))
    End Function

    ''' <summary>The client's orders between two dates (the workshop's jobs); requests are the ones still without an order number.</summary>
    Private Function Jobs(r As Req, requests As Boolean) As DataSet
        Dim t As New DataTable(If(requests, "Peticiones", "Omas"))
        For Each col As String In {"id_oma", "job", "fecha", "id_producto", "estado"}
            t.Columns.Add(col)
        Next
        Dim desde As Date = If(IsDate(r.S("fechadesde")), CDate(r.S("fechadesde")), Date.MinValue)
        Dim hasta As Date = If(IsDate(r.S("fechahasta")), CDate(r.S("fechahasta")).AddDays(1), Date.MaxValue)
        For Each p As clsPedido In Orders.Where(Function(o) Same(o.CLIENTE, FindClient(r.S("userAlroza"))?.Code) AndAlso (o.VBELN = "") = requests AndAlso
                                                     OrderDates(o) >= desde AndAlso OrderDates(o) < hasta)
            Dim job As String = If(requests, p.REF_PEDIDO, p.VBELN), prod As String = p.listOJOIN.Select(Function(o) o.JER_EDI_INET).FirstOrDefault(Function(j) j <> "")
            If (String.IsNullOrEmpty(r.S("job")) OrElse r.S("job") = job) AndAlso (String.IsNullOrEmpty(r.S("id_producto")) OrElse r.S("id_producto") = prod) Then
                t.Rows.Add(p.REF_PEDIDO, job, OrderDates(p).ToString("yyyy-MM-dd HH:mm"), prod, p.listCABOUT.FirstOrDefault()?.ESTADO)
            End If
        Next
        Return InSet(t)
    End Function

    Public Function WSAlrozaFFSR_ConsultaListaOmas(r As Req) As XElement
        Return FfsReply(r, Jobs(r, False))
    End Function
    Public Function WSAlrozaFFSR_ConsultaListaPeticiones(r As Req) As XElement
        Return FfsReply(r, Jobs(r, True))
    End Function

    ''' <summary>The OMA of a job (by id or job number); pideOmain asks for the client's own records on top.</summary>
    Public Function WSAlrozaFFSR_ConsultaOMA(r As Req) As XElement
        Dim p As clsPedido = Orders.FirstOrDefault(Function(o) o.REF_PEDIDO = r.S("id_oma") OrElse (o.VBELN <> "" AndAlso Same(o.VBELN, r.S("job"))))
        Dim extra As String = ""
        If r.B("pideOmain") Then FfsOma.TryGetValue(r.S("userAlroza"), extra)
        Return FfsReply(r, If(p Is Nothing, "", Oma(p) & extra))
    End Function

    ''' <summary>The client's own OMA records, which every job ticket carries.</summary>
    Public Function WSAlrozaFFSR_ActualizaOMAPersonalizada(r As Req) As XElement
        FfsOma(r.S("userAlroza")) = r.S("sOMA")
        Return FfsReply(r, Nothing)
    End Function

    Public Function WSAlrozaFFSR_ConsultaConfig(r As Req) As XElement
        Dim s As String = ""
        FfsOma.TryGetValue(r.S("userAlroza"), s)
        Return FfsReply(r, s, "resultSerialized", s)
    End Function

    ''' <summary>The client's invoices as credit movements; conHistorico adds the paid ones (all of the seed's are).</summary>
    Public Function WSAlrozaFFSR_ConsultaCredito(r As Req) As XElement
        Dim t As New DataTable("Credito")
        t.Columns.Add("bonus_restantes") : t.Columns.Add("bonus_local") : t.Columns.Add("bonus_clicks") : t.Columns.Add("bonus_clicks_local")
        t.Columns.Add("factura") : t.Columns.Add("fecha") : t.Columns.Add("importe")
        ' The balance comes first: the seed's prepaid jobs less the orders the client has placed.
        Dim c As Client = FindClient(r.S("userAlroza"))
        Dim credito As XElement = If(c Is Nothing, Nothing, c.Seed.Element("Credito"))
        If credito IsNot Nothing Then
            Dim hechos As Integer = Orders.Where(Function(o) Same(o.CLIENTE, c.Code) AndAlso o.VBELN <> "").Count()
            t.Rows.Add(CInt(credito.Attribute("Bonus")) - hechos, CStr(credito.Attribute("Local")), CStr(credito.Attribute("Clicks")), CStr(credito.Attribute("ClicksLocal")))
        End If
        If r.B("conHistorico") Then
            For Each f As XElement In GalleRen("clsFactura", ScopeOf(r.S("userAlroza"), Nothing))
                t.Rows.Add(Nothing, Nothing, Nothing, Nothing, CStr(f.Element("FACTURA")), CStr(f.Element("FECHA_FACTURA")), CStr(f.Element("IMPORTE")))
            Next
        End If
        Return FfsReply(r, InSet(t))
    End Function

    ''' <summary>
    ''' The client's stored blanks (ActualizaST) for the order sent (serialized as XmlSerializer
    ''' writes clsPedido), with the columns the order screen reads: Priority ranks them by how far
    ''' their front base (dioptres) is from Vogel's rule for the stronger eye, and baseoptima is "S"
    ''' on the nearest.
    ''' </summary>
    Public Function WSAlrozaFFSR_AlrozaCalculoBases(r As Req) As XElement
        Dim bases As DataTable = FfsTable(r, "Semiterminados"), blank As New DataTable("BlankRange")
        bases.TableName = "Bases"
        For Each col As String In {"alroza_semiterminados-frnt", "alroza_semiterminados-dia", "alroza_semiterminados-bcthk", "alroza_semiterminados-back", "alroza_semiterminados-Cantidad",
                                   "alroza_st_fabricante-desc_Fabricante", "alroza_st_familias-descripcion", "baseoptima", "Priority"}
            If Not bases.Columns.Contains(col) Then bases.Columns.Add(col, If(col = "Priority", GetType(Integer), GetType(String)))
        Next
        ' The maker and family descriptions are the blank's own, as the configuration stores it.
        For Each b As DataRow In bases.Rows
            If IsDBNull(b("alroza_st_fabricante-desc_Fabricante")) AndAlso bases.Columns.Contains("alroza_semiterminados-fabricante") Then b("alroza_st_fabricante-desc_Fabricante") = b("alroza_semiterminados-fabricante")
            If IsDBNull(b("alroza_st_familias-descripcion")) AndAlso bases.Columns.Contains("alroza_semiterminados-descripcion") Then b("alroza_st_familias-descripcion") = b("alroza_semiterminados-descripcion")
        Next
        Dim p As clsPedido = Nothing
        Try
            p = CType(New Xml.Serialization.XmlSerializer(GetType(clsPedido)).Deserialize(New IO.StringReader(r.S("resultSerialized"))), clsPedido)
        Catch ex As Exception
        End Try
        If p Is Nothing Then
            bases.Clear()
            Return FfsReply(r, Nothing, "resultSerialized", r.S("resultSerialized"), "dtBases", bases, "dtDatosBlankRange", blank)
        End If
        Dim se As Double = p.listOJOIN.Where(Function(o) o.JER_EDI_INET <> "").Select(Function(o) Val(o.ESFERA) * If(o.SIGNO_ESF = "-", -1, 1)).OrderByDescending(Function(s) Math.Abs(s)).FirstOrDefault()
        Dim ideal As Double = Math.Max(0.5, Math.Round(If(se >= 0, se + 6, se / 2 + 6)))
        Dim distancia = Function(b As DataRow) Math.Abs(Val(b("alroza_semiterminados-frnt") & "") - ideal)
        Dim orden As List(Of DataRow) = bases.Rows.Cast(Of DataRow).OrderBy(distancia).ToList()
        For i As Integer = 0 To orden.Count - 1
            orden(i)("Priority") = i + 1
            orden(i)("baseoptima") = If(distancia(orden(i)) = distancia(orden(0)), "S", "N")
        Next
        Return FfsReply(r, Nothing, "resultSerialized", r.S("resultSerialized"), "dtBases", bases, "dtDatosBlankRange", blank)
    End Function

#End Region

End Module
