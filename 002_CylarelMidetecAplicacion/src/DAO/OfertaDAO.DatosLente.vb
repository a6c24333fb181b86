' Looks up lens rows in OFT_LENTES and returns single attributes of the first matching row. Every
' method opens its own ZenveNiaEntities context, built from the current client in ModelLocator, so
' that client must be set before any call. getLenteJerEdiByCodigo maps a ZCOD_LEN code to its
' JER_EDI_NET value, and the other methods take that JER_EDI_NET value as their key, so callers
' can chain them. A missing row gives an empty string, Nothing, the default Point or an empty
' lentilla instead of an exception.
Imports LensWidget
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.Modulos

Namespace DAO
    Partial Public Class OfertaDAO

        ''' <summary>
        ''' Función para obtener el codigo de jerga de la lente
        ''' </summary>
        Public Shared Function getLenteJerEdiByCodigo(ByVal codigo As String) As String
            Using baseModel As New ZenveNiaEntities(formatConectionString(ModelLocator.GetInstance().Cliente.CLIENTE))
                ' The Count query runs before First so that a code with no row returns "" instead
                ' of First throwing on an empty sequence; the match is then queried a second time.
                If (From lentes In baseModel.OFT_LENTES
                        Where lentes.ZCOD_LEN.Equals(codigo)
                        Select lentes.JER_EDI_NET).Count > 0 Then

                    Return (From lentes In baseModel.OFT_LENTES
                        Where lentes.ZCOD_LEN.Equals(codigo)
                        Select lentes.JER_EDI_NET).First

                End If
                ' Reached only when no row has this ZCOD_LEN. There is no Try, so a database error
                ' reaches the caller.
                Return ""
            End Using
        End Function

        ''' <summary>
        ''' Función para obtener el tipo de lente
        ''' </summary>
        Public Shared Function getTipoLente(ByVal jerga As String) As String

            Using baseModel As New ZenveNiaEntities(formatConectionString(ModelLocator.GetInstance().Cliente.CLIENTE))

                Dim tipoLente As String = ""
                Dim foco As String = ""
                ' Errors are logged, and a failed query and an unknown code both
                ' return "".
                Try
                    If (From lentes In baseModel.OFT_LENTES
                      Where lentes.JER_EDI_NET.Equals(jerga)
                      Select lentes.FOCO_MATERIAL).Count > 0 Then

                        foco = (From lentes In baseModel.OFT_LENTES
                          Where lentes.JER_EDI_NET.Equals(jerga)
                          Select lentes.FOCO_MATERIAL).First
                        If (Not String.IsNullOrEmpty(foco)) Then
                            ' Only the first character of FOCO_MATERIAL is kept: ElementAt(0)
                            ' yields a Char that is widened to String, so "AB" gives "A". A null
                            ' or empty foco leaves tipoLente as "".
                            tipoLente = foco.ElementAt(0)
                        End If

                    End If
                Catch ex As Exception
                    LogAlroza.EscribirEventLog(ex.ToString, "getTipoLente")
                End Try

                Return tipoLente
            End Using
        End Function

        Public Shared Function getClaveTaladro(ByVal lente As String) As String

            Using baseModel As New ZenveNiaEntities(formatConectionString(ModelLocator.GetInstance().Cliente.CLIENTE))
                Dim clave As String = ""
                Try
                    ' Without the Count guard used elsewhere, a missing row makes First throw. The
                    ' exception is logged and "" is returned.
                    clave = (From lentes In baseModel.OFT_LENTES
                       Where lentes.JER_EDI_NET = lente
                       Select lentes.CLAVE_TLDRO).First


                Catch ex As Exception
                    LogAlroza.EscribirEventLog(ex.ToString, "getClaveTaladro")
                End Try

                Return clave

            End Using
        End Function
        Public Shared Function getIndiceRefraccion(ByVal lente As String) As String

            Using baseModel As New ZenveNiaEntities(formatConectionString(ModelLocator.GetInstance().Cliente.CLIENTE))
                Dim indice As String = ""
                Try
                    ' FirstOrDefault does not throw on no match, so an unknown lens returns
                    ' Nothing rather than "".
                    indice = (From lentes In baseModel.OFT_LENTES
                       Where lentes.JER_EDI_NET = lente
                       Select lentes.IND_REFR).FirstOrDefault

                Catch ex As Exception
                    ' The inner Try stops a failure while recording or logging from escaping, and
                    ' indice then still holds "".
                    Try
                        Dim model As ModelLocator = ModelLocator.GetInstance()
                        ' Stores the error as a usage entry for the current client and order
                        ' TOKEN, which needs model.pedido to be set.
                        GuardaRegistroUsos(model.Cliente.CLIENTE, model.pedido.TOKEN, "REALIZAR PEDIDO",
                    Now(), Now(), "USO GENERICO", "OfertaDAO", "",
                    "Error", ex.ToString, "", "",
                    "", "", "", "")
                        model = Nothing

                        LogAlroza.EscribirEventLog(ex.ToString, "getIndeceRefraccion")
                    Catch ex2 As Exception

                    End Try
                End Try

                Return indice

            End Using
        End Function

        Public Shared Function getCruzMontaje(ByVal lente As String) As System.Windows.Point

            Using baseModel As New ZenveNiaEntities(formatConectionString(ModelLocator.GetInstance().Cliente.CLIENTE))
                Dim _lente As OFT_LENTES
                Try

                    If (From lentes In baseModel.OFT_LENTES
                        Where lentes.JER_EDI_NET = lente
                        Select lentes).Count > 0 Then

                        _lente = (From lentes In baseModel.OFT_LENTES
                   Where lentes.JER_EDI_NET = lente
                   Select lentes).First
                        ' Both coordinates must be non-empty. And evaluates both sides, unlike
                        ' AndAlso. Every path that skips the Return leaves the function without a
                        ' value, so VB gives the default Point (0,0).
                        If (Not String.IsNullOrEmpty(_lente.CRUZ_POSX) And Not String.IsNullOrEmpty(_lente.CRUZ_POSY)) Then
                            Return New System.Windows.Point(_lente.CRUZ_POSX.ToDouble, _lente.CRUZ_POSY.ToDouble)
                        End If
                    End If
                Catch ex As Exception
                    LogAlroza.EscribirEventLog(ex.ToString, "getCruzMontaje")
                End Try

            End Using

        End Function

        Public Shared Function getLentilla(ByVal lente As String) As lentilla

            Using baseModel As New ZenveNiaEntities(formatConectionString(ModelLocator.GetInstance().Cliente.CLIENTE))
                Dim lentillaBusqueda As New lentilla
                Dim _lente As OFT_LENTES
                ' There is no Try here, so database errors reach the caller. With no match, the
                ' new lentilla is returned with Ancho and Tipo left unset.
                If (From lentes In baseModel.OFT_LENTES
                         Where lentes.JER_EDI_NET = lente
                         Select lentes).Count > 0 Then

                    _lente = (From lentes In baseModel.OFT_LENTES
                       Where lentes.JER_EDI_NET = lente
                       Select lentes).First
                    lentillaBusqueda.Ancho = _lente.ANCHO_LENTLLA
                    lentillaBusqueda.Tipo = _lente.TIPO_LENTLLA

                End If
                Return lentillaBusqueda
            End Using

        End Function

    End Class
End Namespace
