Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras

Namespace DAO
    ''' <summary>
    ''' Frame lists for the shape combos, filtered from the lists the session already holds (no
    ''' local table keeps frames). Origin "G" reads the second-pair frames and "CLIPS" the clip-ons
    ''' (both loaded by Utilidades.obtenerMonturasSegundaGafa), "C" my bevels (obtenerMisBiselados),
    ''' any other origin the brand catalogue (obtenerMonturas). An empty filter value matches all.
    ''' </summary>
    Public Class MonturasDAO

        Private Shared Function Coincide(ByVal filtro As String, ByVal valor As String) As Boolean
            Return String.IsNullOrEmpty(filtro) OrElse filtro = valor
        End Function

        Private Shared Function EsSegundaGafa(ByVal origen As String) As Boolean
            Return origen = "G" OrElse origen = "CLIPS"
        End Function

        Private Shared Function Gafas(ByVal origen As String) As List(Of clsZGAFAS)
            If origen = "CLIPS" Then Return ModelLocator.GetInstance().listaMarcaMonturasCLIPS
            Return ModelLocator.GetInstance().listaMarcaMonturasSegundaGafa
        End Function

        Private Shared Function Catalogo(ByVal marca As String, ByVal modelo As String, ByVal calibre As String) As IEnumerable(Of clsZES_INET_MARCAS)
            Return ModelLocator.GetInstance().listaMarcaMonturas.Where(Function(m) Coincide(marca, m.MARCA) AndAlso Coincide(modelo, m.MODELO) AndAlso Coincide(calibre, m.CALIBRE))
        End Function

        Private Shared Function Distintos(ByVal valores As IEnumerable(Of String)) As List(Of String)
            Return valores.Where(Function(v) Not String.IsNullOrEmpty(v)).Distinct().ToList()
        End Function

        Private Shared Function Pares(ByVal valores As IEnumerable(Of String)) As List(Of ValuePair)
            Return Distintos(valores).Select(Function(v) New ValuePair(v, v)).ToList()
        End Function

        Public Shared Function filterListaMarcas(ByVal origen As String) As List(Of String)
            If origen = "C" Then Return Distintos(ModelLocator.GetInstance().listaMisBiselados.listFORMAS_CTE_LIST.Select(Function(f) f.MARCA))
            Return Distintos(ModelLocator.GetInstance().listaMarcaMonturas.Select(Function(m) m.MARCA))
        End Function

        Public Shared Function filterListaMarcasSegundaGafa(ByVal origen As String) As List(Of String)
            Return Distintos(Gafas(origen).Select(Function(g) g.MARCA))
        End Function

        Public Shared Function filterListaModelos(ByVal marca As String, ByVal origen As String) As List(Of String)
            If EsSegundaGafa(origen) Then Return Distintos(Gafas(origen).Where(Function(g) Coincide(marca, g.MARCA)).Select(Function(g) g.MODELO))
            If origen = "C" Then Return Distintos(ModelLocator.GetInstance().listaMisBiselados.listFORMAS_CTE_LIST.Where(Function(f) Coincide(marca, f.MARCA)).Select(Function(f) f.ZMONTURA_T))
            Return Distintos(Catalogo(marca, "", "").Select(Function(m) m.MODELO))
        End Function

        Public Shared Function filterListaCalibre(ByVal modelo As String, ByVal origen As String, ByVal marca As String) As List(Of String)
            If EsSegundaGafa(origen) Then Return Distintos(Gafas(origen).Where(Function(g) Coincide(marca, g.MARCA) AndAlso Coincide(modelo, g.MODELO)).Select(Function(g) g.CALIBRE))
            Return Distintos(Catalogo(marca, modelo, "").Select(Function(m) m.CALIBRE))
        End Function

        Public Shared Function filterListaColoresSegundaGafa(ByVal marca As String, ByVal modelo As String, ByVal origen As String) As List(Of String)
            ' Only second-pair frames and clips come in colours.
            If Not EsSegundaGafa(origen) Then Return New List(Of String)
            Return Distintos(Gafas(origen).Where(Function(g) Coincide(marca, g.MARCA) AndAlso Coincide(modelo, g.MODELO)).Select(Function(g) g.COLOR))
        End Function

        ''' <summary>
        ''' The EAN of the first second-pair frame or clip that fits; "" for other origins or no match.
        ''' </summary>
        Public Shared Function filterEAN11SegundaGafa(ByVal marca As String, ByVal modelo As String, ByVal origen As String, ByVal color As String, ByVal calibre As String) As String
            If Not EsSegundaGafa(origen) Then Return ""
            Dim gafa As clsZGAFAS = Gafas(origen).FirstOrDefault(Function(g) Coincide(marca, g.MARCA) AndAlso Coincide(modelo, g.MODELO) AndAlso Coincide(color, g.COLOR) AndAlso Coincide(calibre, g.CALIBRE))
            Return If(gafa Is Nothing, "", "" & gafa.EAN11)
        End Function

        ''' <summary>
        ''' The second-pair frames and clips with this EAN.
        ''' </summary>
        Public Shared Function BuscaDatosSegundaGafa(ByVal ean11 As String) As List(Of clsZGAFAS)
            If String.IsNullOrEmpty(ean11) Then Return New List(Of clsZGAFAS)
            Return Gafas("G").Concat(Gafas("CLIPS")).Where(Function(g) g.EAN11 = ean11.Trim).ToList()
        End Function

        ''' <summary>
        ''' Frame types (TIPO_MONTURA) as code pairs; an EAN narrows second-pair frames to that one.
        ''' </summary>
        Public Shared Function filterListaMontura(ByVal marca As String, ByVal modelo As String, ByVal origen As String, ByVal ean11 As String) As List(Of ValuePair)
            If EsSegundaGafa(origen) Then Return Pares(Gafas(origen).Where(Function(g) Coincide(marca, g.MARCA) AndAlso Coincide(modelo, g.MODELO) AndAlso Coincide(ean11, g.EAN11)).Select(Function(g) g.TIPO_MONTU))
            Return Pares(Catalogo(marca, modelo, "").Select(Function(m) m.TIPO_MONTURA))
        End Function

        ''' <summary>
        ''' Bevels of the catalogue for the frame type. Second-pair frames carry no bevel, so for
        ''' them only the frame type filters.
        ''' </summary>
        Public Shared Function filterListaBisel(ByVal marca As String, ByVal modelo As String, ByVal calibre As String, ByVal tipoMontura As String, ByVal origen As String) As List(Of ValuePair)
            If EsSegundaGafa(origen) Then marca = "" : modelo = "" : calibre = ""
            Return Pares(Catalogo(marca, modelo, calibre).Where(Function(m) Coincide(tipoMontura, m.TIPO_MONTURA)).Select(Function(m) m.BISEL))
        End Function

        Public Shared Function filterOrientacion(ByVal bisel As String, ByVal origen As String) As List(Of ValuePair)
            If String.IsNullOrEmpty(bisel) Then Return New List(Of ValuePair)
            Return Pares(Catalogo("", "", "").Where(Function(m) m.BISEL = bisel).Select(Function(m) m.ORIENTACION))
        End Function

        ''' <summary>
        ''' The catalogue bridge of the frame, with a dot as decimal separator; "" when unknown.
        ''' </summary>
        Public Shared Function getPuente(ByVal marca As String, ByVal calibre As String, ByVal modelo As String, ByVal origen As String) As String
            If EsSegundaGafa(origen) Then
                Dim gafa As clsZGAFAS = Gafas(origen).FirstOrDefault(Function(g) Coincide(marca, g.MARCA) AndAlso Coincide(modelo, g.MODELO) AndAlso Coincide(calibre, g.CALIBRE))
                Return If(gafa Is Nothing, "", "" & gafa.PUENTE)
            End If
            Dim montura As clsZES_INET_MARCAS = Catalogo(marca, modelo, calibre).FirstOrDefault()
            Return If(montura Is Nothing, "", "" & montura.PUENTE)
        End Function

        Public Shared Function getAlturaBoxing(ByVal marca As String, ByVal calibre As String, ByVal modelo As String, ByVal origen As String) As String
            If EsSegundaGafa(origen) Then Return ""
            Dim montura As clsZES_INET_MARCAS = Catalogo(marca, modelo, calibre).FirstOrDefault()
            Return If(montura Is Nothing, "", "" & montura.ALTURABOX)
        End Function

        ''' <summary>
        ''' The catalogue key of a brand-database frame ("M"), matched by its original bridge when
        ''' one is given whatever its decimal separator; "" for other origins or no match.
        ''' </summary>
        Public Shared Function getClaveMontura(ByVal marca As String, ByVal modelo As String, ByVal calibre As String, ByVal origen As String, ByVal puente As String) As String
            If origen <> "M" Then Return ""
            Dim montura As clsZES_INET_MARCAS = Catalogo(marca, modelo, calibre).FirstOrDefault(Function(m) Coincide(("" & puente).Replace(",", "."), ("" & m.PUENTE).Replace(",", ".")))
            Return If(montura Is Nothing, "", CStr(montura.CLAVEMONTURA))
        End Function

    End Class
End Namespace
