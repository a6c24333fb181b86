' Checks whether an ordered sphere and cylinder fall inside the stock ranges stored in OFT_LENGRA
' for a lens, lists the diameters that do, and looks up lens descriptions in OFT_LENTES. Both
' range checks parse the order values and fold a negative cylinder into the sphere. Then, for each
' row with the lens code, they build two boundary lines over the row's CIL1..CIL3 span, with
' slopes from getPendienteMin/getPendienteMax and intercepts from Potencia. The order is tested
' against those lines with a margin from getTolerancia. Each method opens its own ZenveNiaEntities
' context from the current client's connection string.
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.Utilidades
Imports Cylarel.Midetec.Aplicacion.Resources
Imports Cylarel.Midetec.Aplicacion.Formatters
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza

Namespace DAO
Partial Public Class OfertaDAO

    ''' <summary>
    ''' Si la lente no es escogida de la oferta en pedido nuevo y salta un dialogo se utiliza esta funcion para saber
    ''' si realmente la lente escogida esta en oferta.
    ''' </summary>
    Public Shared Function MiraSiEsDeStock(ByVal lente As String, ByVal tipolente As String, ByVal cp As String, ByVal ep As String, ByVal signoEsferaPedido As String) As Boolean

        ' The context opens before the order values are parsed, so a malformed ep or cp throws
        ' from Double.Parse outside the Try below and reaches the caller instead of being logged.
        Using Dbcontext As New ZenveNiaEntities(formatConectionString(ModelLocator.GetInstance.Cliente.CLIENTE))
            Dim adm As String = lente
            ' Fixed to "P", so the query only keeps rows whose SERVICIO is "P"; getDiametrosList
            ' sets it only when a stock argument is given.
            Dim stock1 As String = "P"

            Dim esfp As Double
            Dim cilp As Double

            ' The dot is swapped for the current culture's decimal separator so a value like
            ' "-1.25" parses under comma cultures; an empty value counts as 0.
            If String.IsNullOrEmpty(ep) Then
                esfp = 0
            Else
                esfp = Double.Parse(ep.Replace(".", Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator))
            End If
            If String.IsNullOrEmpty(cp) Then
                cilp = 0
            Else
                cilp = Double.Parse(cp.Replace(".", Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator))
            End If

            ' A negative cylinder is transposed. Sphere plus cylinder becomes the new sphere, the
            ' cylinder flips sign, and the sign comes from the new sphere: ep "-3", cp "-1" gives
            ' esfp -4, cilp 1, sign "-". With a zero or positive cylinder the caller's sign is
            ' used as given.
            If cilp < 0 Then
                esfp = esfp + cilp
                cilp = cilp * -1
                If esfp < 0 Then
                    signoEsferaPedido = "-"
                Else
                    signoEsferaPedido = "+"
                End If
            End If


            Dim lstLengra As New System.Collections.Generic.List(Of OFT_LENGRA)

            Try
                Dim qryLengra = From lengra As OFT_LENGRA In Dbcontext.OFT_LENGRA
                                Where (lengra.JER_EDI_NET.Equals(adm) And (String.IsNullOrEmpty(stock1) Or lengra.SERVICIO.Equals(stock1)))
                                Select lengra
                lstLengra = qryLengra.ToList()

                For Each lengra In lstLengra
                    ' Stored bounds are normalized by OfertaTypeFormatter.FormatNow before
                    ' parsing; a row that fails to parse ends the whole loop through the Catch.
                    Dim cilinro1 As Double = Double.Parse(OfertaTypeFormatter.FormatNow(lengra.CIL1))
                    Dim cilinro3 As Double = Double.Parse(OfertaTypeFormatter.FormatNow(lengra.CIL3))
                    Dim esfera1 As Double = Double.Parse(OfertaTypeFormatter.FormatNow(lengra.ESF1))
                    Dim esfera3 As Double = Double.Parse(OfertaTypeFormatter.FormatNow(lengra.ESF3))
                    Dim esfera2 As Double = Double.Parse(OfertaTypeFormatter.FormatNow(lengra.ESF2))
                    Dim esfera4 As Double = Double.Parse(OfertaTypeFormatter.FormatNow(lengra.ESF4))

                    ' pdi and pds are the slopes of the two boundary lines across CIL1..CIL3, and
                    ' oi and os their sphere intercepts; both Potencia calls use case 4.
                    Dim pdi As Single = getPendienteMin(cilinro1, cilinro3, esfera1, esfera2)
                    Dim pds As Single = getPendienteMax(cilinro1, cilinro3, esfera3, esfera4)

                    Dim oi As Single = Potencia(cilinro1, esfera1, cilinro3, esfera2, pdi, 4)
                    Dim os As Single = Potencia(cilinro1, esfera3, cilinro3, esfera4, pds, 4)

                    Dim tolerancia As Decimal = getTolerancia(esfp, tipolente)

                    ' For a minus sphere the order must be at or above os + pds*cilp and at most
                    ' tolerancia above oi + pdi*cilp; a plus sphere mirrors this. Row CIL1 0, CIL3
                    ' 2, ESF1 0, ESF2 -2, ESF3 -6, ESF4 -8 gives pdi = pds = -1, oi 0, os -6; esfp
                    ' -4, cilp 1 gives 3 >= 0 and -3 <= 0.125, so True.
                    If (cilp >= cilinro1 And cilp <= cilinro3) Then

                        If signoEsferaPedido.Equals("-") Then

                            If (((esfp - (pds * cilp)) - os) >= 0) And ((esfp - (pdi * cilp)) - oi) <= tolerancia Then
                                Return True
                            End If
                        Else

                            If ((((esfp - (pds * cilp) - os) <= 0) And ((esfp - (pdi * cilp)) - oi) >= Decimal.Multiply(tolerancia, New Decimal(-1)))) Then
                                Return True
                            End If

                        End If

                    End If
                Next
            Catch exc As Exception
                ' The first matching row returns True at once; after a logged failure the method
                ' returns False as if nothing matched.
                EscribirEventLog(exc.ToString, "estaEnOferta")
            End Try
        End Using

        Return False
    End Function

    ''' <summary>
    ''' Returns the distinct DIAMETRO values of rows whose ranges hold the order, as pairs of raw
    ''' value and display label. An empty stock argument drops the SERVICIO filter.
    ''' </summary>
    Public Shared Function getDiametrosList(ByVal lente As String, ByVal tipolente As String, ByVal cp As String, ByVal ep As String,
                                            ByVal stock As String) As List(Of ValuePair)
        Dim adm As String = lente
        Dim stock1 As String = ""
        If Not String.IsNullOrEmpty(stock) Then
            stock1 = "P"
        End If


        Dim esfp As Double
        Dim cilp As Double
        Dim signoEsferaPedido As String = "+"

        ' The sign starts from the first character of ep, defaulting to "+", and the transposition
        ' below overrides it when the cylinder is negative.
        If Not String.IsNullOrEmpty(ep) AndAlso ep.ElementAt(0).ToString = "-" Then
            signoEsferaPedido = "-"
        End If

        If String.IsNullOrEmpty(ep) Then
            esfp = 0
        Else
            esfp = Double.Parse(ep.Replace(".", Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator))
        End If
        If String.IsNullOrEmpty(cp) Then
            cilp = 0
        Else
            cilp = Double.Parse(cp.Replace(".", Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator))
        End If

        If cilp < 0 Then
            esfp = esfp + cilp
            cilp = cilp * -1
            If esfp < 0 Then
                signoEsferaPedido = "-"
            Else
                signoEsferaPedido = "+"
            End If
        End If


        Dim lstMateriales As New List(Of String)


        Try
            Dim lstLengra As List(Of OFT_LENGRA)

            ' The context is disposed right after ToList, so the row loop works only on
            ' materialized rows.
            Using Dbcontext As New ZenveNiaEntities(formatConectionString(ModelLocator.GetInstance.Cliente.CLIENTE))

                Dim qryLengra = From lengra As OFT_LENGRA In Dbcontext.OFT_LENGRA
                                Where (lengra.JER_EDI_NET.Equals(adm) _
                                And (String.IsNullOrEmpty(stock1) Or lengra.SERVICIO.Equals(stock1)))
                                Select lengra
                lstLengra = qryLengra.ToList()
            End Using
            If lstLengra Is Nothing Then
                lstLengra = New List(Of OFT_LENGRA)
            End If

            For Each lengra In lstLengra

                Dim cilinro1 As Double = Double.Parse(OfertaTypeFormatter.FormatNow(lengra.CIL1))
                Dim cilinro3 As Double = Double.Parse(OfertaTypeFormatter.FormatNow(lengra.CIL3))
                Dim esfera1 As Double = Double.Parse(OfertaTypeFormatter.FormatNow(lengra.ESF1))
                Dim esfera3 As Double = Double.Parse(OfertaTypeFormatter.FormatNow(lengra.ESF3))
                Dim esfera2 As Double = Double.Parse(OfertaTypeFormatter.FormatNow(lengra.ESF2))
                Dim esfera4 As Double = Double.Parse(OfertaTypeFormatter.FormatNow(lengra.ESF4))

                Dim pdi As Single = getPendienteMin(cilinro1, cilinro3, esfera1, esfera2)
                Dim pds As Single = getPendienteMax(cilinro1, cilinro3, esfera3, esfera4)

                ' Upper slopes strictly between -1 and 0 are snapped to -1 or -0.5, and CIL1 is
                ' raised by 0.25, narrowing the accepted cylinder range and moving the x1 point
                ' given to Potencia. Example: pds -0.75 becomes -1 and CIL1 0 becomes 0.25. Exact
                ' 0, -0.5 and -1 stay; CIL1 moves at most once.
                If pds < -0.5 And pds > -1 Then
                    pds = -1
                    cilinro1 += 0.25 'El cilindro mayor suplementario
                End If
                If pds < -0.0 And pds > -0.5 Then
                    pds = -0.5
                    cilinro1 += 0.25 'El cilindro mayor suplementario
                End If

                ' Lower slopes are snapped the same way but leave CIL1 alone.
                If pdi < -0.5 And pdi > -1 Then
                    pdi = -1
                End If
                If pdi < -0.0 And pdi > -0.5 Then
                    pdi = -0.5
                End If

                Dim oi As Single = Potencia(cilinro1, esfera1, cilinro3, esfera2, pdi, 4)
                Dim os As Single = Potencia(cilinro1, esfera3, cilinro3, esfera4, pds, 4)

                Dim tolerancia As Decimal = getTolerancia(esfp, tipolente)
                ' This is the same band test as MiraSiEsDeStock, except the tolerancia side is
                ' strict, so an order exactly tolerancia off the oi line is rejected here but
                ' accepted there. Each matching row adds its DIAMETRO once.
                If (cilp >= cilinro1 And cilp <= cilinro3) Then

                    If signoEsferaPedido.Equals("-") Then

                        If (((esfp - (pds * cilp)) - os) >= 0) And ((esfp - (pdi * cilp)) - oi) < tolerancia Then
                            'mirar diametros y si no los tenemos meterlos a la lista
                            If Not lstMateriales.Contains(lengra.DIAMETRO) Then
                                lstMateriales.Add(lengra.DIAMETRO)
                            End If
                        End If
                    Else

                        If ((((esfp - (pds * cilp) - os) <= 0) And ((esfp - (pdi * cilp)) - oi) > Decimal.Multiply(tolerancia, New Decimal(-1)))) Then
                            If Not lstMateriales.Contains(lengra.DIAMETRO) Then
                                lstMateriales.Add(lengra.DIAMETRO)
                            End If
                        End If

                    End If

                End If

            Next


        Catch exc As Exception
            ' Diameters gathered before a failure are still returned.
            EscribirEventLog(exc.ToString, "getDiametrosList")
        End Try
        ' "70#90" and "65#75" get fixed display labels; any other value, including others with
        ' "#", is labelled as stored.
        Dim lstResults As New List(Of ValuePair)
        For Each seleccionable As String In lstMateriales
            If Not lstResults.Contains(New ValuePair(seleccionable, seleccionable)) Then
                Dim diametro As String = seleccionable
                If seleccionable.Contains("#") Then
                    If seleccionable = "70#90" Then
                        diametro = "70x60/90"
                    ElseIf seleccionable = "65#75" Then
                        diametro = "65x55/75"
                    End If
                End If
                lstResults.Add(New ValuePair(seleccionable, diametro))
            End If
        Next
        ' When nothing matches, the list holds one entry with an empty key and the
        ' pedido_fuera_oferta text, but only if a lens code was given; otherwise it is empty.
        If lstMateriales.Count = 0 And Not String.IsNullOrEmpty(adm) Then
            lstResults.Add(New ValuePair("", Strings.pedido_fuera_oferta))
        End If
        Return lstResults
    End Function

    ''' <summary>
    ''' Slope through (CIL1, ESF3) and (CIL3, ESF4); equal cylinders give 0 instead of dividing by
    ''' zero. The doubles arrive as strings and are parsed back with the current culture. CIL1 0,
    ''' CIL3 2, ESF3 -6, ESF4 -8 gives (-6 + 8) / (0 - 2) = -1.
    ''' </summary>
    Private Shared Function getPendienteMax(ByVal cilindro1 As String, ByVal cilindro3 As String, ByVal esfera2 As String, ByVal esfera4 As String) As Single
        If Decimal.Compare(Decimal.Parse(cilindro1), Decimal.Parse(cilindro3)) = 0 Then
            Return 0
        Else
            Return CSng(Convert.ToDouble(Decimal.Subtract(Decimal.Parse(esfera2), Decimal.Parse(esfera4))) / (cilindro1 - cilindro3))
        End If
    End Function

    ''' <summary>
    ''' Slope through (CIL1, ESF1) and (CIL3, ESF2) in Decimal; equal cylinders give 0. The
    ''' parameter esfera3 receives ESF2 from both callers.
    ''' </summary>
    Private Shared Function getPendienteMin(ByVal cilindro1 As String, ByVal cilindro3 As String, ByVal esfera1 As String, ByVal esfera3 As String) As Single

        If Decimal.Compare(Decimal.Parse(cilindro1), Decimal.Parse(cilindro3)) = 0 Then
            Return 0
        Else

            Return CSng(Decimal.Divide(Decimal.Subtract(Decimal.Parse(esfera1), Decimal.Parse(esfera3)), Decimal.Subtract(Decimal.Parse(cilindro1), Decimal.Parse(cilindro3))))

        End If

    End Function

    ''' <summary>
    ''' Absolute sphere up to 56 gives 0.125, above 56 up to 80 gives 0.5, and above 80 keeps the
    ''' Decimal default 0, leaving no margin. Callers' Double and String arguments are converted
    ''' implicitly to Decimal and Char.
    ''' </summary>
    Private Shared Function getTolerancia(ByVal esfera_pedido As Decimal, ByVal tipolente As Char) As Decimal

        Dim tolerancia As Decimal

        If Decimal.Compare(Math.Abs(esfera_pedido), 56) <= 0 Then
            tolerancia = 0.125
        End If
        If Decimal.Compare(Math.Abs(esfera_pedido), 56) > 0 And Decimal.Compare(Math.Abs(esfera_pedido), 56) <= 0 Then
            If tipolente = "M" Then
                tolerancia = 0.25
            Else
                tolerancia = 0.125
            End If
        End If
        If Decimal.Compare(Math.Abs(esfera_pedido), 56) > 0 And Decimal.Compare(Math.Abs(esfera_pedido), 80) <= 0 Then
            tolerancia = 0.5
        End If

        Return tolerancia

    End Function

    ''' <summary>
    ''' Returns the intercept at cylinder 0 of the line through (x1, y1) and (x2, y2), or y1 when x1
    ''' equals x2. The slope argument is replaced by the two-point slope rounded with CInt, which
    ''' rounds halves to even (0.5 gives 0, 1.5 gives 2).
    ''' </summary>
    Private Shared Function Potencia(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal pendiente As Single, ByVal Caso As Integer) As Single
        Dim ord As Single
        Dim posord As Single
        If x1 = x2 Then
            pendiente = 0
            Return y1
        Else
            Dim pendiente2 As Single
            pendiente2 = ((y1 - y2) / (x1 - x2))
            pendiente = CInt(pendiente2)
            Select Case Caso
                Case 1
                    ' Uses the exact slope from (x1, y1) when the rounded slope's magnitude is not
                    ' at least 0.1 above the exact one.
                    If Math.Abs(pendiente) - Math.Abs(pendiente2) < 0.1 Then
                        'ord es la potencia mínima 
                        Return (y1 - (pendiente2 * x1))
                    Else
                        Return (y1 - (pendiente * x1))
                    End If
                Case 2
                    If Math.Abs(pendiente) - Math.Abs(pendiente2) < 0.1 Then
                        'ord es la potencia máxima y x = ao 
                        Return (y2 - (pendiente2 * x2))
                    Else
                        Return (y2 - (pendiente * x2))
                    End If
                Case 3
                    ' If the rounded and exact slopes give different intercepts from (x1, y1), the
                    ' intercept from (x2, y2) with the rounded slope is returned.
                    ord = (y1 - (pendiente * x1))
                    posord = (y1 - (pendiente2 * x1))
                    If posord <> ord Then
                        Return (y2 - (pendiente * x2))
                    End If
                    Return ord
                Case 4
                    ' Anchors on (x2, y2) only when |y1| exceeds 56 and |y2| is below 56; every
                    ' other case uses (x1, y1). Points (0, -4) and (2, -6) give slope -1 and
                    ' intercept -4.
                    If Math.Abs(y1) > 56 And Math.Abs(y2) < 56 Then
                        Return (y2 - (pendiente * x2))
                    ElseIf Math.Abs(y2) > 56 And Math.Abs(y1) < 56 Then
                        Return (y1 - (pendiente * x1))
                    ElseIf Math.Abs(y1) > 56 And Math.Abs(y2) < 56 Then
                        Return (y2 - (pendiente * x2))
                    ElseIf Math.Abs(y2) > 56 And Math.Abs(y1) < 56 Then
                        Return (y1 - (pendiente * x1))
                    Else
                        Return (y1 - (pendiente * x1))
                    End If
            End Select
        End If
    End Function

    Public Shared Function getLenteNameByJer(ByVal jerga As String) As String
        Using Dbcontext As New ZenveNiaEntities(formatConectionString(ModelLocator.GetInstance.Cliente.CLIENTE))
            Dim nombreLente As String = ""

            ' First throws InvalidOperationException when no row has this JER_EDI_NET;
            ' concatenating with "" turns a Nothing description into an empty string.
            Dim qry = From lentes As OFT_LENTES In Dbcontext.OFT_LENTES
                      Where lentes.JER_EDI_NET.Equals(jerga)
                      Select lentes.DESC_EDI_NET
            nombreLente = nombreLente & qry.First

            Return nombreLente

        End Using
    End Function

    ''' <summary>
    ''' Obtiene el nombre de la lente por codigo de lente en la tabla de oft_lentes
    ''' </summary>
    Public Shared Function getLenteNameByCodigo(ByVal codigo As String) As String
        Using Dbcontext As New ZenveNiaEntities(formatConectionString(ModelLocator.GetInstance.Cliente.CLIENTE))
            Dim qryCuenta = From lentes As OFT_LENTES In Dbcontext.OFT_LENTES
                            Where lentes.ZCOD_LEN.Equals(codigo)
                            Select lentes.DESC_EDI_NET
            ' Counting first makes a missing code return String.Empty instead of throwing; with
            ' several matches the first row's description is returned.
            Dim numLentes As Integer = qryCuenta.Count
            If numLentes > 0 Then
                Dim qryNombre = From lentes As OFT_LENTES In Dbcontext.OFT_LENTES
                                Where lentes.ZCOD_LEN.Equals(codigo)
                                Select lentes.DESC_EDI_NET
                Return qryNombre.First
            Else
                Return String.Empty
            End If
        End Using
    End Function


End Class
End Namespace
