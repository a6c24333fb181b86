Imports NUnit.Framework
Imports Cylarel.Midetec.Aplicacion.DAO
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.AgenteTrazador.Utilidades
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras

''' <summary>
''' The order's frame lists (MonturasDAO over the lists the session holds) and the shapes a
''' tracer's OMA text turns into (UtilidadesTrazador over Utilidades.ImportaOMA).
''' </summary>
<TestFixture()> Public Class MonturasFormasTests

    ''' <summary>
    ''' Runs before each test and replaces the session's three frame lists, so every test starts
    ''' from the same catalogue. The clips list is left empty.
    ''' </summary>
    <SetUp()> Public Sub Catalogos()
        With ModelLocator.GetInstance()
            .listaMarcaMonturas = New List(Of clsZES_INET_MARCAS) From {
                New clsZES_INET_MARCAS With {.MARCA = "RIVA", .MODELO = "R1", .CALIBRE = "52", .PUENTE = "18.5", .ALTURABOX = "40", .TIPO_MONTURA = "M", .BISEL = "V", .ORIENTACION = "F", .CLAVEMONTURA = 7},
                New clsZES_INET_MARCAS With {.MARCA = "RIVA", .MODELO = "R1", .CALIBRE = "54", .PUENTE = "19", .ALTURABOX = "42", .TIPO_MONTURA = "M", .BISEL = "V", .ORIENTACION = "T", .CLAVEMONTURA = 8},
                New clsZES_INET_MARCAS With {.MARCA = "MARE", .MODELO = "M2", .CALIBRE = "50", .PUENTE = "17", .TIPO_MONTURA = "N", .BISEL = "R"}}
            .listaMarcaMonturasSegundaGafa = New List(Of clsZGAFAS) From {
                New clsZGAFAS With {.MARCA = "SOL", .MODELO = "S1", .COLOR = "NEGRO", .CALIBRE = "54", .PUENTE = "18", .TIPO_MONTU = "A", .EAN11 = "8412345000011"},
                New clsZGAFAS With {.MARCA = "SOL", .MODELO = "S1", .COLOR = "CAREY", .CALIBRE = "54", .PUENTE = "18", .TIPO_MONTU = "A", .EAN11 = "8412345000028"}}
            .listaMarcaMonturasCLIPS = New List(Of clsZGAFAS)
        End With
    End Sub

    <Test()> Public Sub Catalogo_de_marcas_filtra_en_cascada()
        ' RIVA's two rows give one entry, so brands come out once each and in catalogue order.
        Assert.AreEqual({"RIVA", "MARE"}, MonturasDAO.filterListaMarcas("M").ToArray())
        Assert.AreEqual({"52", "54"}, MonturasDAO.filterListaCalibre("R1", "M", "RIVA").ToArray())
        ' Orientations are read from the items' id. The bevel V rows give F and T.
        Assert.AreEqual({"F", "T"}, MonturasDAO.filterOrientacion("V", "M").Select(Function(p) p.id).ToArray())
        ' The calibre brings its bridge and boxing height; the key also needs the original bridge.
        Assert.AreEqual("19", MonturasDAO.getPuente("RIVA", "54", "R1", "M"))
        Assert.AreEqual("40", MonturasDAO.getAlturaBoxing("RIVA", "52", "R1", "M"))
        ' The stored bridge is "18.5" and the one passed is "18,5", yet key 7 is still found.
        ' Comma and dot are taken as the same bridge.
        Assert.AreEqual("7", MonturasDAO.getClaveMontura("RIVA", "R1", "52", "M", "18,5"))
        ' Origin "B" gives an empty string rather than a key.
        Assert.AreEqual("", MonturasDAO.getClaveMontura("RIVA", "R1", "52", "B", "18.5"))
    End Sub

    <Test()> Public Sub Segunda_gafa_se_elige_por_color_y_se_busca_por_EAN()
        Assert.AreEqual({"NEGRO", "CAREY"}, MonturasDAO.filterListaColoresSegundaGafa("SOL", "S1", "G").ToArray())
        ' The colour picks the row, so CAREY gives the second EAN.
        Assert.AreEqual("8412345000028", MonturasDAO.filterEAN11SegundaGafa("SOL", "S1", "G", "CAREY", ""))
        ' Origin "CLIPS" searches the clips list, which the setup leaves empty, so no EAN comes
        ' back.
        Assert.AreEqual("", MonturasDAO.filterEAN11SegundaGafa("SOL", "S1", "CLIPS", "CAREY", ""))
        Assert.AreEqual("CAREY", MonturasDAO.BuscaDatosSegundaGafa("8412345000028").Single().COLOR)
        ' An empty EAN matches no row and gives an empty list.
        Assert.IsEmpty(MonturasDAO.BuscaDatosSegundaGafa(""))
    End Sub

    <Test()> Public Sub OMA_da_por_ojo_600_radios_y_su_forma_hex()
        Dim derecho As New List(Of String), izquierdo As New List(Of String)
        For i As Integer = 0 To 399
            ' The right eye's 400 radii follow 2500 + 300·cos, from 2800 down to 2200 and back.
            ' The left eye is a constant 2400.
            derecho.Add(CStr(2500 + CInt(300 * Math.Cos(i * 2 * Math.PI / 400))))
            izquierdo.Add("2400")
        Next
        Dim oma As String = "HBOX=50.00;50.00" & vbCrLf & "VBOX=40.00;40.00" & vbCrLf & "CIRC=150.00;150.00" & vbCrLf & "DBL=18.00" & vbCrLf &
            "TRCFMT=1;400;E;R;F" & vbCrLf & "R=" & String.Join(";", derecho) & vbCrLf &
            "TRCFMT=1;400;E;L;F" & vbCrLf & "R=" & String.Join(";", izquierdo) & vbCrLf
        Dim filas As New ArrayList

        ' Fills filas with one clsLecturasTrazador per TRCFMT block, in the order the blocks
        ' appear.
        UtilidadesTrazador.ImportaFichero("JALMENIA", "", Nothing, oma, False, filas)

        Assert.AreEqual({"R", "L"}, filas.Cast(Of clsLecturasTrazador).Select(Function(f) f.LENTE).ToArray())
        ' The 400 traced radii come back resampled to 600.
        Dim radios As String() = filas(0).PUNTOS_CALCULADOS.Split(";"c)
        Assert.AreEqual(600, radios.Length)
        ' A quarter turn round, the cosine is back at the middle radius.
        Assert.AreEqual({"2800", "2500", "2200"}, {radios(0), radios(150), radios(300)})
        Dim hex As String = UtilidadesTrazador.ConvercionPuntosToHEX(filas(0).PUNTOS_CALCULADOS)
        ' The first radius takes 4 characters and each of the 599 following points adds two.
        Assert.AreEqual(4 + 599 * 2, hex.Length)
        ' A constant radius has a step of zero every time, written as 7F.
        Assert.AreEqual("2400" & String.Concat(Enumerable.Repeat("7F", 599)), UtilidadesTrazador.ConvercionPuntosToHEX(filas(1).PUNTOS_CALCULADOS))
        ' Each step d is written as 7F + d. From 2500, +2 gives 81 and then -3 gives 7C.
        Assert.AreEqual("2500817C", UtilidadesTrazador.ConvercionPuntosToHEX("2500;2502;2499"))
    End Sub

    <Test()> Public Sub OMA_que_acaba_en_una_etiqueta_sin_salto_de_linea_da_su_lectura_del_dia()
        ' The text ends in the DBL line with no line break after it.
        Dim oma As String = "TRCFMT=1;400;E;R;F" & vbCrLf & "R=" & String.Join(";", Enumerable.Repeat("2500", 400)) & vbCrLf & "DBL=18.00"
        Dim filas As New ArrayList

        UtilidadesTrazador.ImportaFichero("JALMENIA", "", Nothing, oma, False, filas)

        Dim lectura As clsLecturasTrazador = filas.Cast(Of clsLecturasTrazador).Single()
        ' The final DBL line is still read as the bridge even without a line break after it.
        Assert.AreEqual({"R", "18.00"}, {lectura.LENTE, lectura.PUENTE})
        ' FECHA is stamped with the import day as yyyyMMdd.
        Assert.AreEqual(Format(Now, "yyyyMMdd"), lectura.FECHA)
    End Sub

End Class
