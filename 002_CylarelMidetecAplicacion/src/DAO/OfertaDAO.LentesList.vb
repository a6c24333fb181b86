' Builds the list of lens choices for a pick list from the lens tables of the current client's
' database. getLentesList copies the screen filters into a private criteria object. It then picks
' one of four joined OFT_LENTRA/OFT_LENTES queries, depending on whether soloStock and the two
' treatments are given, and walks the ordered rows once. On that pass it can drop rows outside the
' chosen promotion's generator list. It emits one ValuePair per run of the same JER_EDI_NET code,
' showing either the code or its description as the text according to the client configuration.
Option Explicit On
Imports System.Data.Objects.SqlClient
Imports System.Web.Mail
Imports System.Data.Entity
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports System.Data.Entity.Core.Objects
Imports System.Transactions
Imports System.Data.SqlClient
Imports Microsoft.Reporting.WinForms
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.Aplicacion.Modulos.lensearchModule

Namespace DAO
Partial Public Class OfertaDAO

    ''' <summary>
    ''' Any non-empty soloStock switches the treatment rules; its content is not otherwise read. The
    ''' query runs only when the loop below enumerates it, so database errors surface inside the Try
    ''' and are logged rather than thrown.
    ''' </summary>
    Public Shared Function getLentesList(ByVal focoMaterial As String, ByVal fotocromatico As String,
                                    ByVal coloracion As String, ByVal color As String, ByVal tono As String,
                                     ByVal indice As String, ByVal tratamiento As String,
                                    ByVal tratamiento2 As String, ByVal soloStock As String, ByVal cp As String, ByVal ep As String) As List(Of ValuePair)

        Dim factorSimbolo As String

        'poblar listbox de DESC_EDI_NET
        Dim selectedCriteria As New criteria
        selectedCriteria.focoMaterial = focoMaterial
        selectedCriteria.fotocromatico = fotocromatico
        selectedCriteria.coloracion = coloracion
        selectedCriteria.color = color
        selectedCriteria.tono = tono
        selectedCriteria.indice = indice
        selectedCriteria.tratamiento = tratamiento
        selectedCriteria.tratamiento2 = tratamiento2

        ' The context is opened on the connection string formatted for the client held by
        ' ModelLocator, so results depend on which client is currently selected. It is disposed
        ' when the Using block ends, after the rows have been read.
        Using entidades As New ZenveNiaEntities(BaseDaoManager.formatConectionString(Model.ModelLocator.GetInstance.Cliente.CLIENTE))

            Dim lentesValues = New List(Of ValuePair)
            Dim queryList As IQueryable

            Try

                ' With soloStock set, the two treatments are matched by a stricter rule chosen
                ' from three cases; without it, each treatment is an optional filter bound to its
                ' own column.
                If Not String.IsNullOrEmpty(soloStock) Then

                    ' Empty or Nothing treatments become empty strings, so the second case below
                    ' compares TRATAM2 against an empty string and therefore requires lenses with
                    ' no second treatment.
                    If String.IsNullOrEmpty(selectedCriteria.tratamiento) Then
                        selectedCriteria.tratamiento = ""
                    End If
                    If String.IsNullOrEmpty(selectedCriteria.tratamiento2) Then
                        selectedCriteria.tratamiento2 = ""
                    End If

                    If String.IsNullOrEmpty(selectedCriteria.tratamiento) And String.IsNullOrEmpty(selectedCriteria.tratamiento2) Then


                        ' No treatment chosen: only the shared filters apply. FOTOCROMICO and
                        ' COLORACION must always equal the given values, while material, color,
                        ' tone and index are skipped when empty, and SERVICIO must be P or PL.
                        ' Distinct runs over the four selected columns. Rows are ordered by
                        ' ZFLAG_MB descending, then ORDEN_LEN, then upper-cased description, so a
                        ' row with a larger flag lists first even when its ORDEN_LEN is higher.
                        queryList = (From lentes In entidades.OFT_LENTRA
                                     Join l In entidades.OFT_LENTES On lentes.JER_EDI_NET Equals l.JER_EDI_NET
                                         Where (String.IsNullOrEmpty(selectedCriteria.focoMaterial) Or lentes.FOCO_MATERIAL.Equals(selectedCriteria.focoMaterial)) _
                                         And (lentes.FOTOCROMICO.Equals(selectedCriteria.fotocromatico)) _
                                         And (lentes.COLORACION.Equals(selectedCriteria.coloracion)) _
                                         And (String.IsNullOrEmpty(selectedCriteria.color) Or lentes.COLOR.Equals(selectedCriteria.color)) _
                                         And (String.IsNullOrEmpty(selectedCriteria.tono) Or lentes.TONO.Equals(selectedCriteria.tono)) _
                                         And (String.IsNullOrEmpty(selectedCriteria.indice) Or lentes.IND_REFR.Equals(selectedCriteria.indice)) _
                                         And (lentes.SERVICIO = "P" Or lentes.SERVICIO = "PL")
                                         Select l.ORDEN_LEN, l.DESC_EDI_NET, l.JER_EDI_NET, l.ZFLAG_MB).Distinct.OrderByDescending(Function(l) l.ZFLAG_MB).ThenBy(Function(l) l.ORDEN_LEN).ThenBy(Function(l) l.DESC_EDI_NET.ToUpper)


                    ElseIf (Not String.IsNullOrEmpty(selectedCriteria.tratamiento) And String.IsNullOrEmpty(selectedCriteria.tratamiento2)) Then

                        ' First treatment only: TRATAM1 must equal it and TRATAM2 must equal the
                        ' empty string set above, so a lens carrying any second treatment is
                        ' excluded.
                        queryList = (From lentes In entidades.OFT_LENTRA
                                     Join l In entidades.OFT_LENTES On lentes.JER_EDI_NET Equals l.JER_EDI_NET
                                     Where (String.IsNullOrEmpty(selectedCriteria.focoMaterial) Or lentes.FOCO_MATERIAL.Equals(selectedCriteria.focoMaterial)) _
                                         And (lentes.FOTOCROMICO.Equals(selectedCriteria.fotocromatico)) _
                                         And (lentes.COLORACION.Equals(selectedCriteria.coloracion)) _
                                         And (String.IsNullOrEmpty(selectedCriteria.color) Or lentes.COLOR.Equals(selectedCriteria.color)) _
                                         And (String.IsNullOrEmpty(selectedCriteria.tono) Or lentes.TONO.Equals(selectedCriteria.tono)) _
                                         And (String.IsNullOrEmpty(selectedCriteria.indice) Or lentes.IND_REFR.Equals(selectedCriteria.indice)) _
                                         And (lentes.SERVICIO = "P" Or lentes.SERVICIO = "PL") _
                                         And lentes.TRATAM1.Equals(selectedCriteria.tratamiento) _
                                         And lentes.TRATAM2.Equals(selectedCriteria.tratamiento2)
                                     Select l.ORDEN_LEN, l.DESC_EDI_NET, l.JER_EDI_NET, l.ZFLAG_MB).Distinct.OrderByDescending(Function(l) l.ZFLAG_MB).ThenBy(Function(l) l.ORDEN_LEN).ThenBy(Function(l) l.DESC_EDI_NET.ToUpper)

                    Else

                        ' Reached whenever a second treatment is chosen, with or without a first.
                        ' The first treatment and the second treatment may each sit in either
                        ' TRATAM1 or TRATAM2.
                        queryList = (From lentes In entidades.OFT_LENTRA
                                     Join l In entidades.OFT_LENTES On lentes.JER_EDI_NET Equals l.JER_EDI_NET
                                     Where (String.IsNullOrEmpty(selectedCriteria.focoMaterial) Or lentes.FOCO_MATERIAL.Equals(selectedCriteria.focoMaterial)) _
                                     And (lentes.FOTOCROMICO.Equals(selectedCriteria.fotocromatico)) _
                                     And (lentes.COLORACION.Equals(selectedCriteria.coloracion)) _
                                     And (String.IsNullOrEmpty(selectedCriteria.color) Or lentes.COLOR.Equals(selectedCriteria.color)) _
                                     And (String.IsNullOrEmpty(selectedCriteria.tono) Or lentes.TONO.Equals(selectedCriteria.tono)) _
                                     And (String.IsNullOrEmpty(selectedCriteria.indice) Or lentes.IND_REFR.Equals(selectedCriteria.indice)) _
                                     And (lentes.SERVICIO = "P" Or lentes.SERVICIO = "PL") _
                                     And (lentes.TRATAM1.Equals(selectedCriteria.tratamiento) Or lentes.TRATAM2.Equals(selectedCriteria.tratamiento)) _
                                     And (lentes.TRATAM1.Equals(selectedCriteria.tratamiento2) Or lentes.TRATAM2.Equals(selectedCriteria.tratamiento2))
                                     Select l.ORDEN_LEN, l.DESC_EDI_NET, l.JER_EDI_NET, l.ZFLAG_MB).Distinct.OrderByDescending(Function(l) l.ZFLAG_MB).ThenBy(Function(l) l.ORDEN_LEN).ThenBy(Function(l) l.DESC_EDI_NET.ToUpper)


                    End If

                Else

                    ' Without soloStock, each treatment filter is skipped when empty and otherwise
                    ' tied to its own column: the first to TRATAM1, the second to TRATAM2. This
                    ' differs from the either-column match used when a second treatment is chosen
                    ' with soloStock.
                    queryList = (From lentes In entidades.OFT_LENTRA
                                 Join l In entidades.OFT_LENTES On lentes.JER_EDI_NET Equals l.JER_EDI_NET
                                 Where (String.IsNullOrEmpty(selectedCriteria.focoMaterial) Or lentes.FOCO_MATERIAL.Equals(selectedCriteria.focoMaterial)) _
                                         And (lentes.FOTOCROMICO.Equals(selectedCriteria.fotocromatico)) _
                                         And (lentes.COLORACION.Equals(selectedCriteria.coloracion)) _
                                         And (String.IsNullOrEmpty(selectedCriteria.color) Or lentes.COLOR.Equals(selectedCriteria.color)) _
                                         And (String.IsNullOrEmpty(selectedCriteria.tono) Or lentes.TONO.Equals(selectedCriteria.tono)) _
                                         And (String.IsNullOrEmpty(selectedCriteria.indice) Or lentes.IND_REFR.Equals(selectedCriteria.indice)) _
                                         And (lentes.SERVICIO = "P" Or lentes.SERVICIO = "PL") _
                                         And (String.IsNullOrEmpty(selectedCriteria.tratamiento) Or lentes.TRATAM1.Equals(selectedCriteria.tratamiento)) _
                                         And (String.IsNullOrEmpty(selectedCriteria.tratamiento2) Or lentes.TRATAM2.Equals(selectedCriteria.tratamiento2))
                                 Select l.ORDEN_LEN, l.DESC_EDI_NET, l.JER_EDI_NET, l.ZFLAG_MB).Distinct.OrderByDescending(Function(l) l.ZFLAG_MB).ThenBy(Function(l) l.ORDEN_LEN).ThenBy(Function(l) l.DESC_EDI_NET.ToUpper)


                End If

                factorSimbolo = "+"
                If Not String.IsNullOrEmpty(ep) Then

                    If ep.ElementAt(0) = "-" Then

                        factorSimbolo = "-"

                    End If

                End If

                Dim bHayDatos As Boolean = False

                ' When ENTRA_JERGA is exactly S, the visible text of each pair is the JER_EDI_NET
                ' code itself; any other value shows DESC_EDI_NET instead.
                If String.Compare(Model.ModelLocator.GetInstance.DatosConfig.DETALLES.ENTRA_JERGA, "S") = 0 Then
                    bHayDatos = True
                Else
                    bHayDatos = False
                End If

                Dim ultimoJergaValue As String = ""

                lentesValues.Clear()

                Dim firstTime As Boolean = True

                Dim cantidad As Integer = 0

                ' Rows arrive as anonymous objects through the untyped IQueryable, so their fields
                ' are resolved at run time by late binding. Names such as jer_edi_net still match
                ' JER_EDI_NET because Visual Basic ignores case.
                For Each oLentes In queryList

                    ' When a promotion has been chosen, a row is kept only if its JER_EDI_NET
                    ' appears as JERGA_EDI in one of the filtered generator records. The inner
                    ' loop stops at the first match, and unmatched rows are skipped before being
                    ' counted.
                    If Not String.Compare(Model.ModelLocator.GetInstance.SOLO_PROMO_ESCOGIDA, "") = 0 Then
                        Dim JergaOk As Boolean = False

                        For Each datos As clsZES_PROM_PROD In Model.ModelLocator.GetInstance.datosGeneradoresFiltrados
                            'campos son ZES_KEY, ZCONTADOR, ZES_JERGA_EDI, ZES_CODE, ZES_DESCR, ZES_SERVICIO

                            If datos.JERGA_EDI = oLentes.jer_edi_net Then
                                JergaOk = True
                                Exit For
                            End If

                        Next

                        If Not JergaOk Then
                            Continue For
                        End If
                    End If
                    cantidad = cantidad + 1


                    ' A pair is added only when the code differs from the previous kept row, so
                    ' only consecutive repeats collapse: codes A, A, B, A give three pairs A, B,
                    ' A. The ordering is by flag, order and description rather than by code, so
                    ' the same code can still appear twice.
                    If Not ultimoJergaValue = oLentes.jer_edi_net Then
                        firstTime = True

                        If bHayDatos Then

                            ' Key and text are both the code here.
                            lentesValues.Add(New ValuePair(oLentes.JER_EDI_NET, oLentes.JER_EDI_NET))

                        Else
                            'Reemplazamos el Jegar por el DESC_EDI_NET
                            lentesValues.Add(New ValuePair(oLentes.JER_EDI_NET, oLentes.DESC_EDI_NET))
                        End If

                        ultimoJergaValue = oLentes.jer_edi_net

                    End If
                Next

            Catch

                ' After logging, execution falls through to the Return, so callers get the pairs
                ' added before the failure, or an empty list, and never an exception from the
                ' query.
                Call LogAlroza.EscribirEventLog(Err.Description, "getLentesList")

            End Try

            Return lentesValues

        End Using
    End Function

    ''' <summary>
    ''' The filters chosen on the order screen, as getLentesList hands them to its queries.
    ''' </summary>
    Private Class criteria
        Public focoMaterial As String
        Public fotocromatico As String
        Public coloracion As String
        Public color As String
        Public tono As String
        Public indice As String
        ''' <summary>
        ''' getLentesList may overwrite tratamiento and tratamiento2 with empty strings when
        ''' soloStock is given, before the queries read them.
        ''' </summary>
        Public tratamiento As String
        Public tratamiento2 As String
    End Class

End Class
End Namespace
