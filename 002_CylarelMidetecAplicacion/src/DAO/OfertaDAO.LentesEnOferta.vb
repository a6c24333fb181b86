' Reads lens offer tables through a context built on each call from the current client's
' connection string. Some methods return ValuePair lists for selection and estaEnOferta decides
' whether a prescription falls inside an offer. Each method opens its own context, logs any
' exception and returns what it gathered so far, so a failure yields a partial or empty list, or
' False. estaEnOferta moves a negative cylinder into sphere, then checks each matching OFT_LENGRA
' row against two boundary lines built from the row's corner values with getPendienteMin,
' getPendienteMax and Potencia.
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Formatters
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza

Namespace DAO
Partial Public Class OfertaDAO

    Public Shared Function getLentes() As List(Of ValuePair)
        Using entites As New ZenveNiaEntities(BaseDaoManager.formatConectionString(ModelLocator.GetInstance().Cliente.CLIENTE))
            Dim lentes As New List(Of ValuePair)
            Try
                ' Distinct runs over the four projected columns, so a JER_EDI_NET whose rows
                ' differ in another column still appears more than once. The outer Order By sets
                ' the final order: flagged rows first, then by ORDEN_LEN.
                For Each l As Object In (From fila In (From lente In entites.OFT_LENTES Order By lente.ORDEN_LEN Select lente.ORDEN_LEN, lente.JER_EDI_NET, lente.DESC_EDI_NET, lente.ZFLAG_MB
                                  Distinct) Order By fila.ZFLAG_MB Descending, fila.ORDEN_LEN Select fila).ToList()
                    Dim p As New ValuePair(CStr(l.JER_EDI_NET), CStr(l.DESC_EDI_NET))
                    lentes.Add(p)
                Next
            Catch ex As Exception
                LogAlroza.EscribirEventLog(ex.ToString(), "getLentes")
            End Try
            Return lentes
        End Using
    End Function

    Public Shared Function getTaladros(tipo As String) As List(Of ValuePair)
        Using entites As New ZenveNiaEntities(BaseDaoManager.formatConectionString(ModelLocator.GetInstance().Cliente.CLIENTE))
            Dim lentes As New List(Of ValuePair)
            Try

                ' Rows with an empty CARACTERISTICA are dropped, so every returned pair has a
                ' non-empty key.
                For Each l In (From c In entites.OFT_CLAVES Where c.CLASE_CARACT.Equals(tipo) And String.IsNullOrEmpty(c.CARACTERISTICA) = False _
                     Order By c.ORDEN).ToList()
                    lentes.Add(New ValuePair(l.CARACTERISTICA, l.DESC_CARACT))
                Next
            Catch ex As Exception
                LogAlroza.EscribirEventLog(ex.ToString(), "getTaladros")
            End Try
            Return lentes
        End Using
    End Function

    Public Shared Function getDiametrosEspecialesList(lente As String) As List(Of ValuePair)
        Using entites As New ZenveNiaEntities(BaseDaoManager.formatConectionString(ModelLocator.GetInstance().Cliente.CLIENTE))
            Dim lentes As New List(Of ValuePair)
            Try
                For Each diametro In (From diametros In entites.OFT_LENDIA Where diametros.JER_EDI_NET.Equals(lente) Select valorDiametro = diametros.DIAMETRO).ToList()
                    ' Repeated diameters are skipped only as far as ValuePair's equality treats
                    ' two pairs with the same value as equal.
                    If lentes.Contains(New ValuePair(diametro, diametro)) = False Then
                        lentes.Add(New ValuePair(diametro, diametro))
                    End If
                Next
            Catch ex As Exception
                LogAlroza.EscribirEventLog(ex.ToString(), "getDiametrosEspecialesList")
            End Try
            Return lentes
        End Using
    End Function


    Public Shared Function estaEnOferta(lente As String, tipolente As String, cp As String, ep As String, signoEsferaPedido As String, stock As String) As Boolean
        Using entites As New ZenveNiaEntities(BaseDaoManager.formatConectionString(ModelLocator.GetInstance().Cliente.CLIENTE))
            Dim servi As String = ""
            ' Any non-empty stock value limits the search to SERVICIO "P". An empty servi disables
            ' that filter in the query below.
            If String.IsNullOrEmpty(stock) = False Then
                servi = "P"
            End If
            Dim esfera As Double
            Dim cilindro As Double
            If String.IsNullOrEmpty(ep) Then
                esfera = 0
            Else
                ' Swapping "." for the current culture's separator lets "1.25" parse under a comma
                ' culture. A missing ep is treated as 0.
                esfera = Double.Parse(ep.Replace(".", Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator))
            End If
            If String.IsNullOrEmpty(cp) Then
                cilindro = 0
            Else
                cilindro = Double.Parse(cp.Replace(".", Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator))
            End If
            ' Transposes to a positive cylinder. For example, ep "2.00" and cp "-0.75" become
            ' esfera 1.25 and cilindro 0.75, with sign "+".
            If cilindro < 0 Then
                esfera = esfera + cilindro
                cilindro = cilindro * -1
                If esfera < 0 Then
                    ' The caller's sign is replaced only when a transposition happens. Otherwise
                    ' the passed value drives the comparison below.
                    signoEsferaPedido = "-"
                Else
                    signoEsferaPedido = "+"
                End If
            End If

            Dim listOferta As List(Of OFT_LENGRA)
            Dim aux As New List(Of OFT_LENGRA)
            Dim lengras As IQueryable(Of OFT_LENGRA)
            Try
                Dim CIL1, CIL3, ESF1, ESF2, ESF3, ESF4 As Double
                Dim pendienteMaxino, pendienteMinimo As Single
                Dim Ordenada1, Ordenada2 As Single
                'Seleccionamos el tipo
                lengras = From lengra In entites.OFT_LENGRA
                          Where lengra.JER_EDI_NET.Equals(lente) _
                          And (String.IsNullOrEmpty(servi) Or lengra.SERVICIO.Equals(servi)) Select lengra
                listOferta = lengras.ToList()
                For Each oferta As OFT_LENGRA In listOferta
                    ' A corner value that fails to parse jumps to the catch, which ends the whole
                    ' loop and returns False.
                    CIL1 = Double.Parse(OfertaTypeFormatter.FormatNow(oferta.CIL1))
                    CIL3 = Double.Parse(OfertaTypeFormatter.FormatNow(oferta.CIL3))
                    ESF1 = Double.Parse(OfertaTypeFormatter.FormatNow(oferta.ESF1))
                    ESF2 = Double.Parse(OfertaTypeFormatter.FormatNow(oferta.ESF2))
                    ESF3 = Double.Parse(OfertaTypeFormatter.FormatNow(oferta.ESF3))
                    ESF4 = Double.Parse(OfertaTypeFormatter.FormatNow(oferta.ESF4))
                    pendienteMinimo = getPendienteMin(CStr(CIL1), CStr(CIL3), CStr(ESF1), CStr(ESF2))
                    pendienteMaxino = getPendienteMax(CStr(CIL1), CStr(CIL3), CStr(ESF3), CStr(ESF4))

                    ' Each ordenada is the intercept paired with its slope, so the row bounds the
                    ' sphere between two lines in cylinder.
                    Ordenada1 = Potencia(CSng(CIL1), CSng(ESF1), CSng(CIL3), CSng(ESF2), pendienteMinimo, 4)
                    Ordenada2 = Potencia(CSng(CIL1), CSng(ESF3), CSng(CIL3), CSng(ESF4), pendienteMaxino, 4)
                    Dim toleranciaMinima As Decimal = getTolerancia(CDec(esfera), CChar(tipolente))
                    ' The cylinder must lie within CIL1..CIL3, inclusive at both ends.
                    If cilindro >= CIL1 And cilindro <= CIL3 Then
                        ' For "-", the sphere must sit on or above the max line and no further
                        ' than the tolerance above the min line. Any other sign mirrors this using
                        ' the negated tolerance.
                        If signoEsferaPedido.Equals("-") Then
                            If esfera - pendienteMaxino * cilindro - Ordenada2 >= 0 And esfera - pendienteMinimo * cilindro - Ordenada1 <= Convert.ToDouble(toleranciaMinima) Then
                                ' The first matching row ends the search.
                                Return True
                            End If
                        Else
                            If esfera - pendienteMaxino * cilindro - Ordenada2 <= 0 And esfera - pendienteMinimo * cilindro - Ordenada1 >= Convert.ToDouble(Decimal.Multiply(toleranciaMinima, Decimal.MinusOne)) Then
                                Return True
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception
                LogAlroza.EscribirEventLog(ex.ToString(), "estaEnOferta")
            End Try
            ' Reached when no row matched or an exception was logged.
            Return False
        End Using
    End Function

End Class
End Namespace
