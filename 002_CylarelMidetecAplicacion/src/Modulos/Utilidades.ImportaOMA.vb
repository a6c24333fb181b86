' Imports an OMA tracer text, from a file or a string, into a list of clsLecturasTrazador records,
' one per point list found for each side. ImportaOMA first normalises line breaks. It then reads
' single-valued tags with BuscaParametrosOma, which returns a pair split on ';', and reads the
' TRCFMT and ZFMT point blocks with sBuscaRadios. Next it completes missing boxing values with
' CalculaBoxing, reorders each point list by its companion angle list, and builds the records.
' Read errors are logged, and every failure reaches the caller as an exception with a generic
' message.
Imports System.IO

Namespace Modulos
Partial Module Utilidades



    ''' <summary>
    ''' Text comes from sOMA when it is non-blank; otherwise it comes from sFolder\sFile when both
    ''' names are given; with neither, the import fails. oLecturasTrazador is replaced by a new
    ''' list, so anything the caller passed in is discarded. The returned sMensaje is never changed
    ''' from empty, so results arrive only through the list and errors only as exceptions.
    ''' </summary>
    Function ImportaOMA(ByVal sFile As String, ByVal sFolder As String, ByVal sOMA As String, ByRef oLecturasTrazador As ArrayList) As String
        Dim sMensaje As String = ""

        ImportaOMA = sMensaje

        ' Tracer name written into every record when the text has no MODEL tag.
        Dim sTrazador As String = "FICHERO"
        Dim sPuente As String
        Dim o As ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador
        Dim FMT As String()
        Dim R, ak, FMTL, Rx, Lx, akx, akax, akaxx As String()


        ' Each two-slot array holds the values in the order the tag lists them: slot 0 feeds
        ' records built from the side-R arrays, slot 1 those built from the side-L arrays.
        Dim sCirc(1) As String
        Dim vboxl(1) As String ' 0-> R, 1->L
        Dim sHBox(1) As String
        Dim sVBox(1) As String
        Dim sBaseGafa(1) As String ' BASEGAFA

        o = Nothing
        oLecturasTrazador = New ArrayList
        Dim oLectura As New ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador
        Dim sAMA As String

        If Not String.IsNullOrEmpty(sFile) And Not String.IsNullOrEmpty(sFolder) Then
            oLectura.JOB = sFile.ToUpper.Replace(sFolder.ToUpper + "\", "")
        End If
        ' From here on, null names are treated as empty, so the ToUpper and Replace calls that
        ' build JOB cannot fail on Nothing.
        If sFile Is Nothing Then sFile = ""
        If sFolder Is Nothing Then sFolder = ""

        Try
            'Validamos nombre de fichero y leemos fichero OMA si hace falta
            oLecturasTrazador.Clear()

            sAMA = ""
            Try
                If Not String.IsNullOrEmpty(sFile) And Not String.IsNullOrEmpty(sFolder) Then
                    Dim sJOB As String = ""
                    ' A trailing backslash is removed before joining, so "C:\Trz\" and "C:\Trz"
                    ' both give "C:\Trz\name". The same trimmed folder is later stripped from the
                    ' upper-cased file name to form JOB.
                    If Right(sFolder.Trim, 1) = "\" Then sFolder = sFolder.Trim.Substring(0, sFolder.Trim.Length - 1)
                    sJOB = sFolder + "\" + sFile
                    If sOMA.Trim = "" Then
                        ' The file is decoded as ASCII, so any byte above 127 becomes '?'.
                        sAMA += File.ReadAllText(sJOB, System.Text.Encoding.ASCII)
                    Else
                        sAMA = sOMA
                    End If
                ElseIf Not String.IsNullOrEmpty(sOMA.Trim) Then
                    sAMA = sOMA

                Else
                    Throw New Exception("No se ha enviado fichero ni OMA para importar")
                End If

                ' Line breaks are rewritten so that every LF ends up preceded by a CR, because
                ' BuscaParametrosOma ends a value at the next CR. For example,
                ' "HBOX=50;49\nVBOX=30" becomes "HBOX=50;49\r\nVBOX=30". The loops repeat each
                ' Replace until no doubled CR or LF is left, since one pass only partly collapses
                ' runs of three or more.
                sAMA = sAMA.Replace(Chr(10), vbCrLf)
                sAMA = sAMA.Replace(vbCr, vbCrLf)
                Do Until sAMA.IndexOf(vbCr + vbCr) < 0
                    sAMA = sAMA.Replace(vbCr + vbCr, vbCr)
                Loop
                sAMA = sAMA.Replace(Chr(10) + vbCr, vbCrLf)
                Do Until sAMA.IndexOf(Chr(10) + Chr(10)) < 0
                    sAMA = sAMA.Replace(Chr(10) + Chr(10), Chr(10))
                Loop

            Catch ex As Exception
                LogAlroza.EscribirEventLog(ex.Message, "")
                Throw ex
            End Try

            ' Every point array starts with seven empty slots, so the checks on slots 1, 3, 4 and
            ' 5 below can be made even when a block is missing from the text.
            ReDim Rx(6), Lx(6), FMT(6), FMTL(6), ak(6), akx(6), akax(6), akaxx(6)
            Dim Orden(), Ordena(), csor() As String
            Dim j As Integer

            'Buscamos valor de trazador
            vboxl = BuscaParametrosOma(sAMA.ToUpper, "MODEL")
            If Not String.IsNullOrEmpty(vboxl(0)) Then
                vboxl(0) = vboxl(0).Replace("""", "").Trim
                sTrazador = vboxl(0)
            End If

            'leemos puente, circunferencia, base gafa, altura, ancho
            vboxl = BuscaParametrosOma(sAMA, "CIRC")
            ' BuscaParametrosOma always returns two non-null strings, so these copies and the Trim
            ' below need no null check; a missing tag leaves both slots empty.
            sCirc(0) = vboxl(0) : sCirc(1) = vboxl(1)
            vboxl = BuscaParametrosOma(sAMA, "HBOX")
            sHBox(0) = vboxl(0) : sHBox(1) = vboxl(1)
            vboxl = BuscaParametrosOma(sAMA, "VBOX")
            sVBox(0) = vboxl(0) : sVBox(1) = vboxl(1)
            vboxl = BuscaParametrosOma(sAMA, "FCRV")
            sBaseGafa(0) = vboxl(0) : sBaseGafa(1) = vboxl(1)
            vboxl = BuscaParametrosOma(sAMA, "BRGSIZ")
            ' A BRGSIZ tag with an empty first value counts as missing, and DBL is used instead.
            ' Only the first slot is kept, so one bridge value serves both sides.
            If vboxl(0).Trim = "" Then vboxl = BuscaParametrosOma(sAMA, "DBL") 'Si no existe puente ponemos DBL
            sPuente = vboxl(0)

            ReDim R(6), FMT(6), FMTL(6), ak(6), akx(6)
            Dim sMuestra As String = ""
            sMuestra = sAMA
            ' Each sBuscaRadios result is used by slot: 1 is stored as the point count, 3 is the
            ' side letter, 4 must be non-empty for a record to be built, and 5 is the
            ' ';'-separated value list. The side letter chooses FMT or FMTL. Any other letter only
            ' raises a message box, and only when the text came from a file.
            R = sBuscaRadios(sMuestra, "TRCFMT", "R=")
            If R.Length >= 3 Then
                If Not String.IsNullOrEmpty(R(5)) Then
                    If R(3) = "R" Then
                        FMT = R
                    ElseIf R(3) = "L" Then
                        FMTL = R
                    Else
                        If Not String.IsNullOrEmpty(sFile + sFolder) Then MsgBox("Error de lectura radios")
                    End If
                End If
            End If
            ' The A= list is later used as the sort key for the radius list of the same side; it
            ' is kept in Rx for side R and in Lx for side L.
            R = sBuscaRadios(sMuestra, "TRCFMT", "A=")
            If R.Length >= 3 Then
                If Not String.IsNullOrEmpty(R(5)) Then
                    If R(3) = "R" Then
                        Rx = R
                    ElseIf R(3) = "L" Then
                        Lx = R
                    Else
                        If Not String.IsNullOrEmpty(sFile + sFolder) Then MsgBox("Error de lectura Angulos radios")
                    End If
                End If
            End If
            ' ZFMT is read the same way: Z= values go to ak or akx, and their ZA= keys go to akax
            ' or akaxx.
            R = sBuscaRadios(sMuestra, "ZFMT", "Z=")
            If R.Length >= 3 Then
                If Not String.IsNullOrEmpty(R(5)) Then
                    If R(3) = "R" Then
                        ak = R
                    ElseIf R(3) = "L" Then
                        akx = R
                    Else
                        If Not String.IsNullOrEmpty(sFile + sFolder) Then MsgBox("Error de lectura alturas")
                    End If
                End If
            End If
            R = sBuscaRadios(sMuestra, "ZFMT", "ZA=")
            If R.Length >= 3 Then
                If Not String.IsNullOrEmpty(R(5)) Then
                    If R(3) = "R" Then
                        akax = R
                    ElseIf R(3) = "L" Then
                        akaxx = R
                    Else
                        If Not String.IsNullOrEmpty(sFile + sFolder) Then MsgBox("Error de lectura Angulos alturas")
                    End If
                End If
            End If

            Dim i As Integer
            ' The second pass gives sBuscaRadios only the text after the first TRCFMT (6 is the
            ' tag's length), so whatever it returns comes from a later part of the text. Its side
            ' letter again picks the array, overwriting what the first pass stored for that side.
            ' With no TRCFMT at all, the sample is empty.
            i = sAMA.IndexOf("TRCFMT")
            sMuestra = ""
            If i >= 0 Then sMuestra = sAMA.Substring(i + 6, sAMA.Length - i - 6)

            R = sBuscaRadios(sMuestra, "TRCFMT", "R=")
            If R.Length >= 3 Then
                If Not String.IsNullOrEmpty(R(5)) Then
                    If R(3) = "R" Then
                        FMT = R
                    ElseIf R(3) = "L" Then
                        FMTL = R
                    Else
                        If Not String.IsNullOrEmpty(sFile + sFolder) Then MsgBox("Error de lectura radios")
                    End If
                End If
            End If
            R = sBuscaRadios(sMuestra, "TRCFMT", "A=")
            If R.Length >= 3 Then
                If Not String.IsNullOrEmpty(R(5)) Then
                    If R(3) = "R" Then
                        Rx = R
                    ElseIf R(3) = "L" Then
                        Lx = R
                    Else
                        If Not String.IsNullOrEmpty(sFile + sFolder) Then MsgBox("Error de lectura angulos radios")
                    End If
                End If
            End If

            i = sAMA.IndexOf("ZFMT")
            sMuestra = ""
            ' Same second pass for ZFMT, skipping the tag's 4 characters.
            If i >= 0 Then sMuestra = sAMA.Substring(i + 4, sAMA.Length - i - 4)

            R = sBuscaRadios(sMuestra, "ZFMT", "Z=")
            If R.Length >= 3 Then
                If Not String.IsNullOrEmpty(R(5)) Then
                    If R(3) = "R" Then
                        ak = R
                    ElseIf R(3) = "L" Then
                        akx = R
                    Else
                        If Not String.IsNullOrEmpty(sFile + sFolder) Then MsgBox("Error de lectura alturas")
                    End If
                End If
            End If
            R = sBuscaRadios(sMuestra, "ZFMT", "ZA=")
            If R.Length >= 3 Then
                If Not String.IsNullOrEmpty(R(5)) Then
                    If R(3) = "R" Then
                        akax = R
                    ElseIf R(3) = "L" Then
                        akaxx = R
                    Else
                        If Not String.IsNullOrEmpty(sFile + sFolder) Then MsgBox("Error de lectura angulos alturas")
                    End If
                End If
            End If

            Dim dHBox_D, dVBox_D, dCir_D As Double
            'Si falta algún dato de boxing, lo calculamos
            If FMT(5) <> Nothing And FMT(1) <> Nothing Then
                If sVBox(0) = "" Or sHBox(0) = "" Or sCirc(0) = "" Then
                    dHBox_D = 0 : dVBox_D = 0 : dCir_D = 0

                    ' Values that are present are passed in through Val, which always reads '.' as
                    ' the decimal point; absent ones start at 0. After CalculaBoxing only the
                    ' blank strings are replaced, so values taken from the text are never
                    ' overwritten.
                    If sHBox(0) <> "" Then dHBox_D = Val(sHBox(0))
                    If sVBox(0) <> "" Then dVBox_D = Val(sVBox(0))
                    If sCirc(0) <> "" Then dCir_D = Val(sCirc(0))

                    CalculaBoxing(dHBox_D, dVBox_D, dCir_D, FMT(5), FMT(1))
                    If sHBox(0) = "" Then sHBox(0) = FormatPunto(dHBox_D, "0.00")
                    If sVBox(0) = "" Then sVBox(0) = FormatPunto(dVBox_D, "0.00")
                    ' The circumference is divided by 100 before formatting with two decimals, so
                    ' 15234 is stored as 152.34.
                    If sCirc(0) = "" Then sCirc(0) = FormatPunto((dCir_D / 100), "0.00")

                End If
            End If
            Dim dHBox_I, dVBox_I, dCir_I As Double
            ' The same completion for side L, using slot 1 of each pair and the FMTL list.
            If FMTL(5) <> Nothing And FMTL(1) <> Nothing Then
                If sVBox(1) = "" Or sHBox(1) = "" Or sCirc(1) = "" Then
                    dHBox_I = 0 : dVBox_I = 0 : dCir_I = 0
                    If sHBox(1) <> "" Then dHBox_I = Val(sHBox(1))
                    If sVBox(1) <> "" Then dVBox_I = Val(sVBox(1))
                    If sCirc(1) <> "" Then dCir_I = Val(sCirc(1))

                    CalculaBoxing(dHBox_I, dVBox_I, dCir_I, FMTL(5), FMTL(1))
                    If sHBox(1) = "" Then sHBox(1) = FormatPunto(dHBox_I, "0.00")
                    If sVBox(1) = "" Then sVBox(1) = FormatPunto(dVBox_I, "0.00")
                    If sCirc(1) = "" Then sCirc(1) = FormatPunto((dCir_I / 100), "0.00")
                End If
            End If

            'Si las radios estan desordenadas
            If Rx.Count > 0 And Not Rx(5) Is Nothing Then
                ' Radii and angles are paired by position and sorted by angle. Each angle is
                ' left-padded with zeros to five characters, so text order matches numeric order
                ' for whole non-negative angles of up to five digits. Each padded angle is then
                ' joined to its radius with '*'. Example: angles "90;0;180" with radii
                ' "25.1;24.0;23.7" give keys 00090*25.1, 00000*24.0 and 00180*23.7, which sort to
                ' angles 00000;00090;00180 and radii 24.0;25.1;23.7.
                Orden = FMT(5).Split(";")
                Ordena = Rx(5).Split(";")
                Dim Orden1(Orden.Count - 1) As String
                ' The loop runs over the radius count, so the angle list needs at least as many
                ' entries. A shorter one raises an error that ends the import.
                For j = 0 To Orden.Count - 1
                    Orden1(j) = Ordena(j).PadLeft(5, "0") + "*" + Orden(j)
                Next
                Array.Sort(Orden1)

                'Asignamos los valores
                Rx(5) = "" : FMT(5) = ""
                ' Angles are written back in their padded form, so "0" becomes "00000".
                For j = 0 To Orden1.Count - 1
                    csor = Orden1(j).Split("*")
                    Ordena(j) = csor(0)
                    Orden(j) = csor(1)
                    Rx(5) += Ordena(j) + ";"
                    FMT(5) += Orden(j) + ";"
                Next
                ' Both lists were built with a trailing ';', which is cut off here.
                Rx(5) = Rx(5).Substring(0, Rx(5).Length - 1)
                FMT(5) = FMT(5).Substring(0, FMT(5).Length - 1)
            End If

            'Si las Z no estan seguidas de numeros correlativos, ordenamos el array
            If akax.Count > 0 And Not akax(5) Is Nothing Then
                ' The same reordering for the side-R heights, keyed by the akax list.
                Orden = ak(5).Split(";")
                Ordena = akax(5).Split(";")
                Dim Orden1(Orden.Count - 1) As String
                For j = 0 To Orden.Count - 1
                    Orden1(j) = Ordena(j).PadLeft(5, "0") + "*" + Orden(j)
                Next
                Array.Sort(Orden1)

                'Asignamos los valores
                akax(5) = "" : ak(5) = ""
                For j = 0 To Orden1.Count - 1
                    csor = Orden1(j).Split("*")
                    Ordena(j) = csor(0)
                    Orden(j) = csor(1)
                    akax(5) += Ordena(j) + ";"
                    ak(5) += Orden(j) + ";"
                Next
                akax(5) = akax(5).Substring(0, akax(5).Length - 1)
                ak(5) = ak(5).Substring(0, ak(5).Length - 1)
            End If

            If Lx.Count > 0 And Not Lx(5) Is Nothing Then
                ' The same reordering for the side-L radii, keyed by the Lx list.
                Orden = FMTL(5).Split(";")
                Ordena = Lx(5).Split(";")
                Dim Orden1(Orden.Count - 1) As String
                For j = 0 To Orden.Count - 1
                    Orden1(j) = Ordena(j).PadLeft(5, "0") + "*" + Orden(j)
                Next
                Array.Sort(Orden1)

                'Asignamos los valores
                Lx(5) = "" : FMTL(5) = ""
                For j = 0 To Orden1.Count - 1
                    csor = Orden1(j).Split("*")
                    Ordena(j) = csor(0)
                    Orden(j) = csor(1)
                    Lx(5) += Ordena(j) + ";"
                    FMTL(5) += Orden(j) + ";"
                Next
                Lx(5) = Lx(5).Substring(0, Lx(5).Length - 1)
                FMTL(5) = FMTL(5).Substring(0, FMTL(5).Length - 1)
            End If

            'Y si las Z estan desordenadas
            If akaxx.Count > 0 And Not akaxx(5) Is Nothing Then
                ' The same reordering for the side-L heights, keyed by the akaxx list.
                Orden = akx(5).Split(";")
                Ordena = akaxx(5).Split(";")
                Dim Orden1(Orden.Count - 1) As String
                For j = 0 To Orden.Count - 1
                    Orden1(j) = Ordena(j).PadLeft(5, "0") + "*" + Orden(j)
                Next
                Array.Sort(Orden1)

                'Asignamos los valores
                akaxx(5) = "" : akx(5) = ""
                For j = 0 To Orden1.Count - 1
                    csor = Orden1(j).Split("*")
                    Ordena(j) = csor(0)
                    Orden(j) = csor(1)
                    akaxx(5) += Ordena(j) + ";"
                    akx(5) += Orden(j) + ";"
                Next
                akaxx(5) = akaxx(5).Substring(0, akaxx(5).Length - 1)
                akx(5) = akx(5).Substring(0, akx(5).Length - 1)
            End If

            ' Records are added in a fixed order. First come the side-R radii (R), angles (G),
            ' heights (A) and height angles (GA), then the same four for side L. Each one is added
            ' only when slot 4 of its array is non-empty. Side-R records take slot 0 of the
            ' boxing, circumference and base values.
            If FMT(4) <> Nothing Then
                o = New ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador
                ' JOB is the upper-cased file name with any leading folder path removed, so
                ' "123.oma" gives "123.OMA". It is empty when the text came from sOMA alone. FECHA
                ' is today's date as yyyyMMdd.
                o.JOB = sFile.ToUpper.Replace(sFolder.ToUpper + "\", "")
                o.FECHA = Format(Now, "yyyyMMdd")
                o.TRAZADOR = sTrazador
                o.LENTE = FMT(3)
                o.TIPO_PUNTOS = "R"
                o.PUENTE = sPuente
                o.ALTURA_BOX = sHBox(0)
                o.ANCHURA_BOX = sVBox(0)
                ' The count in slot 1 fills both NUMERO_PUNTOS and LONGITUD.
                o.NUMERO_PUNTOS = FMT(1)
                o.LONGITUD = FMT(1)
                o.PUNTOS_ORIGINALES = FMT(5)
                o.CIRCUNFERENCIA = sCirc(0)
                o.BASEGAFA = sBaseGafa(0)

                oLecturasTrazador.Add(o)
            End If
            ' The G record carries the reordered Rx list, so its points line up with the R
            ' record's radii.
            If Rx(4) <> Nothing Then
                o = New ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador
                o.JOB = sFile.ToUpper.Replace(sFolder.ToUpper + "\", "")
                o.FECHA = Format(Now, "yyyyMMdd")
                o.TRAZADOR = sTrazador
                o.LENTE = Rx(3)
                o.TIPO_PUNTOS = "G"
                o.PUENTE = sPuente
                o.ALTURA_BOX = sHBox(0)
                o.ANCHURA_BOX = sVBox(0)
                o.NUMERO_PUNTOS = Rx(1)
                o.LONGITUD = Rx(1)
                o.PUNTOS_ORIGINALES = Rx(5)
                o.CIRCUNFERENCIA = sCirc(0)
                o.BASEGAFA = sBaseGafa(0)
                oLecturasTrazador.Add(o)
            End If
            If ak(4) <> Nothing Then
                o = Nothing
                o = New ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador
                o.JOB = sFile.ToUpper.Replace(sFolder.ToUpper + "\", "")
                o.FECHA = Format(Now, "yyyyMMdd")
                o.TRAZADOR = sTrazador
                o.LENTE = ak(3)
                o.TIPO_PUNTOS = "A"
                o.PUENTE = sPuente
                o.ALTURA_BOX = sHBox(0)
                o.ANCHURA_BOX = sVBox(0)
                o.NUMERO_PUNTOS = ak(1)
                o.LONGITUD = ak(1)
                o.PUNTOS_ORIGINALES = ak(5)
                o.CIRCUNFERENCIA = sCirc(0)
                o.BASEGAFA = sBaseGafa(0)
                oLecturasTrazador.Add(o)
            End If
            If akax(4) <> Nothing Then
                o = Nothing
                o = New ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador
                o.JOB = sFile.ToUpper.Replace(sFolder.ToUpper + "\", "")
                o.FECHA = Format(Now, "yyyyMMdd")
                o.TRAZADOR = sTrazador
                o.LENTE = akax(3)
                o.TIPO_PUNTOS = "GA"
                o.PUENTE = sPuente
                o.ALTURA_BOX = sHBox(0)
                o.ANCHURA_BOX = sVBox(0)
                o.NUMERO_PUNTOS = akax(1)
                o.LONGITUD = akax(1)
                o.PUNTOS_ORIGINALES = akax(5)
                o.CIRCUNFERENCIA = sCirc(0)
                o.BASEGAFA = sBaseGafa(0)
                oLecturasTrazador.Add(o)
            End If

            ' Side-L records take slot 1 of the boxing, circumference and base values.
            If FMTL(4) <> Nothing Then
                o = Nothing
                o = New ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador
                o.JOB = sFile.ToUpper.Replace(sFolder.ToUpper + "\", "")
                o.FECHA = Format(Now, "yyyyMMdd")
                o.TRAZADOR = sTrazador
                o.LENTE = FMTL(3)
                o.TIPO_PUNTOS = "R"
                o.PUENTE = sPuente
                o.ALTURA_BOX = sHBox(1)
                o.ANCHURA_BOX = sVBox(1)
                o.NUMERO_PUNTOS = FMTL(1)
                o.LONGITUD = FMTL(1)
                o.PUNTOS_ORIGINALES = FMTL(5)
                o.CIRCUNFERENCIA = sCirc(1)
                o.BASEGAFA = sBaseGafa(1)
                oLecturasTrazador.Add(o)
            End If
            If Lx(4) <> Nothing Then
                o = Nothing
                o = New ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador
                o.JOB = sFile.ToUpper.Replace(sFolder.ToUpper + "\", "")
                o.FECHA = Format(Now, "yyyyMMdd")
                o.TRAZADOR = sTrazador
                o.LENTE = Lx(3)
                o.TIPO_PUNTOS = "G"
                o.PUENTE = sPuente
                o.ALTURA_BOX = sHBox(1)
                o.ANCHURA_BOX = sVBox(1)
                o.NUMERO_PUNTOS = Lx(1)
                o.LONGITUD = Lx(1)
                o.PUNTOS_ORIGINALES = Lx(5)
                o.CIRCUNFERENCIA = sCirc(1)
                o.BASEGAFA = sBaseGafa(1)
                oLecturasTrazador.Add(o)
            End If
            If akx(4) <> Nothing Then
                o = Nothing
                o = New ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador
                o.JOB = sFile.ToUpper.Replace(sFolder.ToUpper + "\", "")
                o.FECHA = Format(Now, "yyyyMMdd")
                o.TRAZADOR = sTrazador
                o.LENTE = akx(3)
                o.TIPO_PUNTOS = "A"
                o.PUENTE = sPuente
                o.ALTURA_BOX = sHBox(1)
                o.ANCHURA_BOX = sVBox(1)
                o.NUMERO_PUNTOS = akx(1)
                o.LONGITUD = akx(1)
                o.PUNTOS_ORIGINALES = akx(5)
                o.CIRCUNFERENCIA = sCirc(1)
                o.BASEGAFA = sBaseGafa(1)
                oLecturasTrazador.Add(o)
            End If
            If akaxx(4) <> Nothing Then
                o = Nothing
                o = New ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador
                o.JOB = sFile.ToUpper.Replace(sFolder.ToUpper + "\", "")
                o.FECHA = Format(Now, "yyyyMMdd")
                o.TRAZADOR = sTrazador
                o.LENTE = akaxx(3)
                o.TIPO_PUNTOS = "GA"
                o.PUENTE = sPuente
                o.ALTURA_BOX = sHBox(1)
                o.ANCHURA_BOX = sVBox(1)
                o.NUMERO_PUNTOS = akaxx(1)
                o.LONGITUD = akaxx(1)
                o.PUNTOS_ORIGINALES = akaxx(5)
                o.CIRCUNFERENCIA = sCirc(1)
                o.BASEGAFA = sBaseGafa(1)
                oLecturasTrazador.Add(o)
            End If

        Catch ex As Exception
            ' Any failure, including one already logged above, is replaced by this generic
            ' message, so the original detail does not reach the caller.
            Throw New Exception("Error importando fichero")
        End Try
    End Function


    ''' <summary>
    ''' Returns the first two ';'-separated values of a tag as a two-element array, trimmed and
    ''' never null; when the tag is absent, both are empty. The search is case-sensitive and matches
    ''' "TAG=" anywhere in the text, so a longer tag ending in the same letters that appears earlier
    ''' is found instead.
    ''' </summary>
    Private Function BuscaParametrosOma(ByVal sCadenaOMA As String, ByVal sEtiqueta As String) As String()
        Dim sOMA() As String = {"", ""}
        ' The value runs from the "=" to the next CR, or to the end of the text. The substring also takes that CR, and Trim
        ' removes it. Only the first occurrence of the tag is read.
        Dim iInd As Integer = sCadenaOMA.IndexOf(sEtiqueta.Trim + "=")
        If iInd >= 0 Then
            Dim sPar As String
            Dim iIniPar, iFinPar As Integer

            ' For "HBOX=50.1;49.8" followed by a CR, the tag starts at 0, '=' is at 4 and the CR
            ' is at 14, so Substring(5, 10) takes the value plus the CR.
            iFinPar = sCadenaOMA.IndexOf(vbCr, iInd + 1)
            If iFinPar < 0 Then iFinPar = sCadenaOMA.Length - 1
            iIniPar = sCadenaOMA.IndexOf("=", iInd + 1)
            sPar = sCadenaOMA.Substring(iIniPar + 1, iFinPar - iIniPar)

            sOMA = sPar.Split(";")
            ' Extra values are dropped, and a missing second value becomes Nothing, which the next
            ' line turns into empty text; "DBL=18" gives {"18", ""}.
            ReDim Preserve sOMA(1)
            If sOMA(0) = Nothing Then sOMA(0) = "" Else sOMA(0) = sOMA(0).Trim
            If sOMA(1) = Nothing Then sOMA(1) = "" Else sOMA(1) = sOMA(1).Trim
        End If

        Return sOMA

    End Function


End Module
End Namespace
