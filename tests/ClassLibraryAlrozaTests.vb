Imports NUnit.Framework
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras

''' <summary>
''' The rules of the class library (part 001): customer padding, SAP dates, the resets and how a
''' code finds its entry in a list of pairs.
''' </summary>
<TestFixture>
Public Class ClassLibraryAlrozaTests

    ''' <summary>
    ''' The two cases split on whether the customer code is numeric: "12345" is padded with leading
    ''' zeros to ten characters, "0000012345", while "ABC" comes back unchanged.
    ''' </summary>
    <TestCase("12345", "0000012345")>
    <TestCase("ABC", "ABC")>
    Public Sub CLIENTESAP_RellenaADiezDigitosSoloLosNumerosPositivos(ByVal sCliente As String, ByVal sEsperado As String)
        ' The same rule is checked on each of the three classes that carry CLIENTE, so changing
        ' the padding in one of them and not the others fails here.
        Assert.AreEqual(sEsperado, New clsOferta With {.CLIENTE = sCliente}.CLIENTESAP)
        Assert.AreEqual(sEsperado, New clsMonturasLista With {.CLIENTE = sCliente}.CLIENTESAP)
        Assert.AreEqual(sEsperado, New clsListaZGAFAS With {.CLIENTE = sCliente}.CLIENTESAP)
    End Sub

    <Test>
    Public Sub FechasSAP_CadaFormaReescribeLaOtra()
        Dim oOferta As New clsOferta
        ' The time of day is dropped: 7 March 2024 at 15:30 gives the eight characters yyyyMMdd,
        ' "20240307".
        oOferta.FECHA_OFT = New Date(2024, 3, 7, 15, 30, 0)
        Assert.AreEqual("20240307", oOferta.FECHA_OFT_SAP)

        oOferta.FECHA_NVA_SAP = "20231231"
        Assert.AreEqual(New Date(2023, 12, 31), oOferta.FECHA_NVA)

        ' An empty text gives Date.MinValue, while a text too short for yyyyMMdd, such as "2024",
        ' throws ArgumentOutOfRangeException when set.
        oOferta.FECHA_NVA_SAP = ""
        Assert.AreEqual(Date.MinValue, oOferta.FECHA_NVA)

        Assert.Throws(Of ArgumentOutOfRangeException)(Sub() oOferta.FECHA_OFT_SAP = "2024")
    End Sub

    <Test>
    Public Sub Oferta_INIT_RestableceAreaDeVentaClienteFechasYRetorno()
        ' Every field set here holds a non-default value, so each assertion after Oferta_INIT
        ' shows the field was reset rather than left as it was.
        Dim oOferta As New clsOferta With {.ORG_VENTA = "0100", .CANAL_DIST = "01", .SECTOR = "01", .CLIENTE = "123",
                                           .TIPO_MONTURA = "M", .TIPO_LLAMADA = "5", .FECHA_OFT_SAP = "20240101"}
        ' The return object is kept before the reset so that AreSame below can prove Oferta_INIT
        ' clears its TYPE and MESSAGE in place instead of replacing the object.
        Dim oRetorno As clsBAPIRET1 = oOferta.oRETURN
        oRetorno.TYPE = "E"
        oRetorno.MESSAGE = "error"
        oOferta.listOFT_LENTES.Add(New clsZOFT_INET_LENTES)

        oOferta.Oferta_INIT()

        ' The sales area is not emptied but set to fixed codes: 0803, 06 and 03.
        Assert.AreEqual("0803", oOferta.ORG_VENTA)
        Assert.AreEqual("06", oOferta.CANAL_DIST)
        Assert.AreEqual("03", oOferta.SECTOR)
        Assert.AreEqual("", oOferta.TIPO_MONTURA)
        Assert.AreEqual("", oOferta.TIPO_LLAMADA)
        Assert.AreEqual("", oOferta.CLIENTESAP)
        ' The text forms are cleared last, so both dates end as String_a_Fecha("").
        Assert.AreEqual("", oOferta.FECHA_OFT_SAP)
        Assert.AreEqual(Date.MinValue, oOferta.FECHA_OFT)
        Assert.AreEqual(Date.MinValue, oOferta.FECHA_NVA)
        Assert.AreSame(oRetorno, oOferta.oRETURN)
        Assert.AreEqual("", oRetorno.TYPE)
        Assert.AreEqual("", oRetorno.MESSAGE)
        ' The lens row added before the reset is still there, so Oferta_INIT leaves listOFT_LENTES
        ' untouched.
        Assert.AreEqual(1, oOferta.listOFT_LENTES.Count)
    End Sub

    <Test>
    Public Sub ValuePair_DeUnCodigoEncuentraLaEntradaDeEseCodigo()
        ' As the order tab probes its lists (a treatment, a diameter): the code as both fields.
        Dim lLista As New List(Of ValuePair) From {New ValuePair("", "Seleccione..."), New ValuePair("AR", "Antirreflejante")}
        ' The probe's second field is "AR", not "Antirreflejante", so this passes only if
        ' ValuePair equality ignores that field and matches on the code; "HC", which no entry has,
        ' is not found.
        Assert.IsTrue(lLista.Contains(New ValuePair("AR", "AR")))
        Assert.IsFalse(lLista.Contains(New ValuePair("HC", "HC")))
    End Sub

    <Test>
    Public Sub MARCAS_INIT_VaciaTextosYPoneLaClaveACero()
        ' Of the fields set here, CLAVEMONTURA is the only number, set to 7; the reset must bring
        ' it to zero while the thirteen text fields checked below become empty.
        Dim oMarca As New clsZES_INET_MARCAS With {.MARCA = "M", .MODELO = "X", .CALIBRE = "52", .PUENTE = "18", .TIPO_MONTURA = "C",
                                                   .BISEL = "B", .ORIENTACION = "O", .CLAVEMONTURA = 7, .ANCHURABOX = "50", .ALTURABOX = "40",
                                                   .FLAG_RDMSP = "X", .FLAG_RDMTP = "X", .FLAG_RDMIF = "X", .FLAG_COMPLETO = "X"}
        oMarca.MARCAS_INIT()

        For Each sValor As String In {oMarca.MARCA, oMarca.MODELO, oMarca.CALIBRE, oMarca.PUENTE, oMarca.TIPO_MONTURA, oMarca.BISEL,
                                      oMarca.ORIENTACION, oMarca.ANCHURABOX, oMarca.ALTURABOX, oMarca.FLAG_RDMSP, oMarca.FLAG_RDMTP,
                                      oMarca.FLAG_RDMIF, oMarca.FLAG_COMPLETO}
            Assert.AreEqual("", sValor)
        Next
        Assert.AreEqual(0, oMarca.CLAVEMONTURA)
    End Sub

End Class
