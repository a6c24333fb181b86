Imports NUnit.Framework
Imports System.IO
Imports Cylarel.Midetec.Aplicacion.MediatorLib
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras

''' <summary>
''' The application core: the mediator that carries messages between view models, and the
''' Utilidades rules that touch no WPF type.
''' </summary>
<TestFixture()> Public Class CoreTests

    ''' <summary>
    ''' Stands for a view model: a sink per message, recording what reaches it.
    ''' </summary>
    Public Class Colega
        Public Recibidos As New List(Of String)

        <MediatorMessageSink("ChangeWorkFlow", ParameterType:=GetType(Integer))>
        Public Sub ChangeWorkFlow(ByVal pWorkFlow As Integer)
            Recibidos.Add("ChangeWorkFlow " & pWorkFlow)
        End Sub

        <MediatorMessageSink("BorraPedidoEnCesta", ParameterType:=GetType(String))>
        Public Sub borraPedidoEnCesta(ByVal TOKEN As String)
            Recibidos.Add("BorraPedidoEnCesta " & TOKEN)
        End Sub
    End Class

    <Test()> Public Sub Mediator_entrega_cada_mensaje_a_su_receptor()
        Dim mediador As New Mediator
        Dim vista As New Colega
        mediador.Register(vista)

        mediador.NotifyColleagues(Of String)("BorraPedidoEnCesta", "T1")
        ' A message nobody registered is dropped.
        mediador.NotifyColleagues("RecargaListas", 0)

        Assert.AreEqual({"BorraPedidoEnCesta T1"}, vista.Recibidos.ToArray())
    End Sub

    <Test()> Public Sub Mediator_guarda_un_solo_receptor_por_mensaje()
        ' The main window and the MediCare view models all register "ChangeWorkFlow": the last one
        ' registered receives it.
        Dim mediador As New Mediator
        Dim primera As New Colega
        Dim segunda As New Colega
        mediador.Register(primera)
        mediador.Register(segunda)

        mediador.NotifyColleagues("ChangeWorkFlow", 3)

        Assert.IsEmpty(primera.Recibidos)
        Assert.AreEqual({"ChangeWorkFlow 3"}, segunda.Recibidos.ToArray())
    End Sub

    <Test()> Public Sub Mediator_entrega_un_enumerado_a_un_receptor_entero()
        ' The order screen sends WorkItemName.frmListaPedidos to the Integer sink ChangeWorkFlow.
        Dim mediador As New Mediator
        Dim vista As New Colega
        mediador.Register(vista)

        mediador.NotifyColleagues("ChangeWorkFlow", ClassLibraryAlroza.WorkItemName.frmListaPedidos)

        Assert.AreEqual({"ChangeWorkFlow " & CInt(ClassLibraryAlroza.WorkItemName.frmListaPedidos)}, vista.Recibidos.ToArray())
    End Sub

    <Test()> Public Sub Fechas_de_SAP()
        Dim fecha As New Date(2023, 11, 5)
        Assert.AreEqual("20231105", Utilidades.Fecha_a_String(fecha))
        Assert.AreEqual(fecha, Utilidades.String_a_Fecha("20231105"))
        Assert.AreEqual(Date.MinValue, Utilidades.String_a_Fecha(""))
        Assert.AreEqual(New TimeSpan(14, 30, 0), Utilidades.String_a_Hora("14:30").TimeOfDay)

        Dim sep As String = Globalization.DateTimeFormatInfo.CurrentInfo.DateSeparator
        Assert.AreEqual("05" & sep & "11" & sep & "2023", Utilidades.GetFechaDDMMAAAA("20231105"))
        ' Dates before 2000 (and empty ones) are shown blank.
        Assert.AreEqual("", Utilidades.GetFechaDDMMAAAA("19991231"))
    End Sub

    <Test()> Public Sub Errores_de_SAP()
        Assert.IsTrue(Utilidades.EsErrorSAP(Enumeraciones.eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_PeriodoValidezExcedidoUsuarioInternet))
        ' Code 20 asks for a new password and is not an error.
        Assert.IsFalse(Utilidades.EsErrorSAP(Enumeraciones.eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_DebeReiniciarContraseña))
        Assert.AreEqual("Error en SAP", Utilidades.GetMensajeErrorSAP(Enumeraciones.eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_PeriodoValidezExcedidoUsuarioInternet))
    End Sub

    <Test()> Public Sub GZip_de_la_imagen_escaneada()
        Dim origen As String = Path.GetTempFileName()
        Dim comprimido As String = origen & ".gzip"
        Dim salida As String = origen & ".jpg"
        Dim datos(9999) As Byte
        For i As Integer = 0 To datos.Length - 1
            datos(i) = CByte(i Mod 7)
        Next
        File.WriteAllBytes(origen, datos)

        Assert.IsTrue(Utilidades.ComprimeImagen(origen, comprimido))
        Assert.Less(New FileInfo(comprimido).Length, datos.Length)
        Assert.IsTrue(Utilidades.DescomprimeImagen(comprimido, salida))
        Assert.AreEqual(datos, File.ReadAllBytes(salida))
    End Sub

    <Test()> Public Sub DeepCopy_da_una_copia_independiente()
        Dim original As New clsZRUTAPEDIDOS With {.REF_PEDIDO = "R1", .LENTE = "D", .ANO = 2023}

        Dim copia As clsZRUTAPEDIDOS = Utilidades.deepCopy(original)
        copia.REF_PEDIDO = "R2"

        Assert.AreEqual("R1", original.REF_PEDIDO)
        Assert.AreEqual("D", copia.LENTE)
        Assert.AreEqual(2023, copia.ANO)
    End Sub

    <Test()> Public Sub Cesta_de_pedidos_se_guarda_y_se_recupera()
        ' An order goes into the basket as ViewModelPedido copies it (its output header emptied,
        ' deepCopy2, limpiaPedido), and the basket is saved and read back.
        Dim oPedido As New clsPedido
        oPedido.ojoInDerecho.JER_EDI_INET = "SV15" : oPedido.ojoInDerecho.ESFERA = "1.00"
        oPedido.ojoInIzquierdo.JER_EDI_INET = "SV15" : oPedido.ojoInIzquierdo.ESFERA = "2.00"
        oPedido.CABIN.KUNNR = "0000010001"
        oPedido.CABFRM.CALIBRE = "52"
        oPedido.listCABOUT = New List(Of clsZES_CAB_OUTPUT)
        Dim oCopia As clsPedido = Utilidades.deepCopy2(oPedido)
        Utilidades.limpiaPedido(oCopia, False)
        ' Sending it from the basket (EnviarPedidoThread) writes to its output header.
        Assert.IsNotNull(oCopia.CABOUT)
        Dim cesta As New List(Of clsPedidoEnCesta)
        cesta.Add(New clsPedidoEnCesta With {.TOKEN = "T1", .DescripcionOD = "Lente OD", .pedido = oCopia})
        cesta.Add(New clsPedidoEnCesta With {.TOKEN = "T2"})

        Dim texto As String = Utilidades.SerializaListaPedidosCesta(cesta)
        Dim recuperada As List(Of clsPedidoEnCesta) = Utilidades.DesSerializaListaPedidosCesta(texto)

        Assert.AreEqual({"T1", "T2"}, recuperada.Select(Function(p) p.TOKEN).ToArray())
        Assert.AreEqual("Lente OD", recuperada(0).DescripcionOD)
        ' The copy and the order read back hold the order's own eyes, header and frame, no blank ones.
        For Each oLeido As clsPedido In {oCopia, recuperada(0).pedido}
            Assert.AreEqual({"D SV15 1.00", "I SV15 2.00"}, oLeido.listOJOIN.Select(Function(o) o.ZOJO & " " & o.JER_EDI_INET & " " & o.ESFERA).ToArray())
            Assert.AreEqual(2, oLeido.listOJOOUT.Count)
            Assert.AreEqual("0000010001", oLeido.listCABIN.Single().KUNNR)
            Assert.AreEqual("52", oLeido.listCABFRM.Single().CALIBRE)
        Next
    End Sub

    <Test()> Public Sub Log_que_no_se_puede_abrir_no_bloquea_el_siguiente_hilo()
        ' The day's log file cannot be opened (a folder stands in its place), so every write fails.
        Dim sDir As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N")) & "\"
        Directory.CreateDirectory(sDir)
        Directory.CreateDirectory(sDir & DateTime.Now.ToString("yyyy-MM-dd") & ".log")
        Dim oLog As New AlroZa_Real.MensajeLog
        oLog.Path = sDir
        oLog.WriteLog("uno")

        Dim tarea = Threading.Tasks.Task.Run(Function() oLog.WriteLog("dos"))
        Assert.IsTrue(tarea.Wait(5000))
    End Sub

    <Test()> Public Sub Version_nueva_guardada_con_BOM_y_salto_de_linea_da_el_nombre_del_instalador()
        ' The lab's version.txt as a Windows editor saves it: a byte order mark and a closing line break.
        Dim sDir As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(sDir)
        File.WriteAllText(Path.Combine(sDir, "version.txt"), "1.0.1.exe" & vbCrLf, New Text.UTF8Encoding(True))
        Dim oVersiones As New clsVersionesAlroza("1.0.0", New Uri(sDir).AbsoluteUri)
        Dim sVersionNueva As String = ""

        Assert.AreEqual(1, oVersiones.ComprovarCambioVersion(sVersionNueva))
        Assert.AreEqual("1.0.1.exe", sVersionNueva)
    End Sub

End Class
