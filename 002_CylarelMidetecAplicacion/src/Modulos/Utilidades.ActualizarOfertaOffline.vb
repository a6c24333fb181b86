' Refreshes the offer data stored locally for the current client. It decides whether a download is
' urgent, asks the offer service for a newer offer, and loads whatever comes back into the local
' database and the shared model lists. State is shared through the module-level model object: a
' timer that is stopped on entry and restarted on exit, the loading-notice flag and text, the
' offer date, and the forms and brand lists. A cached offer file named after the client, kept in
' FolderAlroza(), supplies a date and can be installed when the service returns no tables.
' bBuscaFechaOfertaEnBDD reads the current offer date from the local SQLite store, and a second
' routine runs an interactive update that asks the user before loading.
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.ClassLibraryAlroza
Imports Cylarel.Midetec.Aplicacion.Servicios
Imports Cylarel.Midetec.Aplicacion.Excepciones
Imports RecursoIdiomas = Cylarel.Midetec.Aplicacion.Resources.Strings
Imports System.Text
Imports System.Collections.Generic
Imports System.Deployment.Application
Imports System.IO
Imports System.Xml.Serialization
Imports System.Data.OleDb
Imports System.Drawing.Imaging
Imports ReadFromCsv

Namespace Modulos
Partial Module Utilidades

    ''' <summary>
    ''' Every exception is caught and logged, so callers never see one. The Finally block always
    ''' re-enables the force-download flag, clears the notice, resets estaDescargandoOferta and
    ''' restarts the timer, so the next tick can run again even after a failure.
    ''' </summary>
    Sub ActualizarOfertaOFFLine()

        Try

            Dim nResult As Integer

            ' The timer is stopped first so that a tick cannot start a second update while this
            ' one runs. It is started again at the end of the Try and again in Finally.
            model.tTimer.Stop()

            model.bMuestraAvisoCargandoOferta = False

            ' Both cultures come from model.ci, so the resource strings below and date handling
            ' such as CDate and Format follow the user's chosen culture on this thread.
            System.Threading.Thread.CurrentThread.CurrentCulture = model.ci
            System.Threading.Thread.CurrentThread.CurrentUICulture = model.ci

            '---

            model.sMuestraAvisoCargandoOferta = RecursoIdiomas.comprobando_si_BBDD
            Dim FichPedido As String = ""
            ' This path is only tested for existence further down. A missing database file makes
            ' the download urgent.
            FichPedido = Utilidades.sNombreBBDDOferta()
            model.sMuestraAvisoCargandoOferta = RecursoIdiomas.comprobando_si_nueva_oferta
            '---
            model.sMuestraAvisoCargandoOferta = ""

            model.bMuestraAvisoCargandoOferta = True

            ' This is the request object. It carries the client, the sales-area keys and the
            ' current offer date to the service, and the code after the service call reads
            ' FECHA_NVA and the table lists back from it.
            Dim Oferta As New Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsOferta

            If System.Configuration.ConfigurationManager.AppSettings("EntornoAppConfig") = "TEST" Or
               System.Configuration.ConfigurationManager.AppSettings("EntornoAppConfig") = "DEBUG" Then
                If String.IsNullOrEmpty(model.AreaVenta.SECTOR) Or
                    String.IsNullOrEmpty(model.AreaVenta.CANAL_DIST) Or
                    String.IsNullOrEmpty(model.AreaVenta.ORG_VENTA) Then
                End If
            End If

            With Oferta
                .CLIENTE = model.Cliente.CLIENTE
                .SECTOR = model.AreaVenta.SECTOR
                .CANAL_DIST = model.AreaVenta.CANAL_DIST
                .ORG_VENTA = model.AreaVenta.ORG_VENTA
                .TIPO_MONTURA = ""
            End With

            ' With no local database file there is nothing to compare against, so the download is
            ' marked as a priority.
            If IO.File.Exists(FichPedido) = False Then
                Oferta.bDescargaEsPrioritaria = True
            End If

            ' The client code is trimmed and left-padded with zeros to eight characters. For
            ' example, client "12345 " gives "Oferta-00012345.txt". The same name is used later to
            ' re-read and delete the cached file.
            Dim NombreFichero As String = FolderAlroza() & "\Oferta-" & Oferta.CLIENTE.Trim.PadLeft(8, "0") & ".txt"
            Dim LeeOferta As Boolean = False
            Dim tmpOferta As New Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsOferta
            ' When the cached file exists, only its FECHA_OFT is copied into the request. Its
            ' tables stay on disk until the ElseIf branch further down decides whether to install
            ' it. LeeOferta records that the file was found.
            If IO.File.Exists(NombreFichero) Then
                LeeOferta = True
                Dim reader As System.IO.StreamReader
                reader = New StreamReader(NombreFichero)
                Dim ofertaString As String = reader.ReadToEnd()
                reader.Close()

                ' The text is turned back into UTF-8 bytes, so non-ASCII characters are kept before deserialising.
                Dim MemoriaOferta As New MemoryStream(Encoding.UTF8.GetBytes(ofertaString))

                Dim serOferta As New XmlSerializer(GetType(Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsOferta))

                tmpOferta = serOferta.Deserialize(MemoriaOferta)

                Oferta.FECHA_OFT = tmpOferta.FECHA_OFT

            Else

                ' Only the "SQLite" setting is accepted. Any other value, including a missing key,
                ' is logged and throws ExcepcionBaseDatos, which the outer Catch logs before
                ' Finally restores the timer and flags.
                Dim sTipoBBDD As String = System.Configuration.ConfigurationManager.AppSettings("BaseDatosLocal")
                Dim objConex As clsSQLite

                Select Case sTipoBBDD
                    Case "SQLite"
                        objConex = New clsSQLite(model.Cliente.CLIENTE)
                    Case Else
                        LogAlroza.EscribirEventLog(RecursoIdiomas.error_tipo_de_base_de_datos_desconocida, "Utilidades.ActualizarOfertaOFFLine")
                        Throw New ExcepcionBaseDatos
                End Select

                ' FECHA_OFT is passed ByRef, and VB copies the value back whether it is a field or
                ' a property. The Boolean result is not checked, so if the lookup fails the date
                ' keeps whatever value it already had.
                With Oferta
                    '----- Fecha actual de catalogo ----//
                    bBuscaFechaOfertaEnBDD(.FECHA_OFT)

                End With


                ' An empty OFT_LENTES table means no usable offer is installed locally, so the
                ' download is marked as a priority. The result object is late-bound, hence the
                ' lower-case hasrows.
                Dim sDescargaFichero As String = "SELECT * FROM OFT_LENTES"
                objConex.Conectar()
                Dim oDr As Object = objConex.EjecutarConsulta(sDescargaFichero)
                If oDr.hasrows = False Then
                    Oferta.bDescargaEsPrioritaria = True
                End If
                objConex.Cerrar()

            End If

            ' This overrides the date taken from the file or the database. Because Finally sets
            ' the flag back to True, the override only affects one run after the flag was cleared.
            If model.bEnableBotonForzarDescarga = False Then
                'Forzamos a que la fecha de la oferta sea válida. Previamente el usuario ha elegido no descargar la oferta.
                Oferta.FECHA_OFT = CDate("2000-01-01")
                Oferta.bDescargaEsPrioritaria = True
            End If

            ' This restores the status text that was cleared earlier, so the notice names the
            ' check while the service is contacted.
            If Oferta.bDescargaEsPrioritaria = True Then
                model.sMuestraAvisoCargandoOferta = RecursoIdiomas.comprobando_si_nueva_oferta
                model.bMuestraAvisoCargandoOferta = True
            End If

            'Descarga de oferta

            If model.Mode <> "INDONFFS" Then
                'Esto verifica si hay nueva oferta
                nResult = ServicioOferta.Actualizar3(Oferta)
            Else
                If model.Mode = "ALROZAFFS" Then
                    Dim metodo As String = "Utilidades->ActualizarOfertaOFFLine"
                    Dim sOferta As New XmlSerializer(GetType(Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsOferta))

                    Dim sclave As String = ""
                    Dim usu As String = model.Cliente.CLIENTE

                    nResult = -1

                    Dim sError As String = ""


                    Try
                        Dim webservice As New WSAlrozaFFSR.ServiceAlrozaFFS

                        Try
                            Dim sUrl As String = System.Configuration.ConfigurationManager.AppSettings("URLWebServiceFreeFormSolutions")
                            webservice.Url = sUrl
                        Catch ex As Exception
                            Throw
                        End Try

                        Dim dFecha As Date
                        dFecha = Date.Now
                        Utilidades.bBuscaFechaOfertaEnBDD(dFecha)
                        webservice.Timeout = 7000000
                        webservice.ConsultaOfertaAlroza(nResult, sError, Format(Oferta.FECHA_OFT, "yyyy-MM-dd"), usu, sclave)
                        webservice.Timeout = 90000

                        If nResult = 0 Then
                            If sclave.Length > 0 Then


                                Dim MemoriaOferta As New MemoryStream(Encoding.ASCII.GetBytes(sclave))

                                tmpOferta = sOferta.Deserialize(MemoriaOferta)

                                Oferta = tmpOferta


                                model.tTimer.Interval = CInt(1000 * 3600)
                            Else

                                System.Threading.Thread.CurrentThread.Abort()
                            End If
                        Else
                            LogAlroza.EscribirEventLog(sError, metodo)
                            model.tTimer.Interval = 900000
                            Throw New Exception
                        End If

                    Catch ex As Exception
                        model.tTimer.Interval = 900000
                        LogAlroza.EscribirEventLog(ex.Message, metodo)
                    End Try


                End If

            End If


            ' Only a return code of 0 leads to any loading. Any other code is just logged in the
            ' Else branch at the end.
            If nResult = 0 Then

                ' The new offer date replaces the old one before the offer is written, so the
                ' stored date reflects the downloaded offer.
                Oferta.FECHA_OFT = Oferta.FECHA_NVA

                Dim nMsgBox As MsgBoxResult = MsgBoxResult.No

                ' The check passes when any of the eleven table lists has at least one row.
                ' Because Or is used rather than OrElse, every list is evaluated, so a list that
                ' is Nothing raises an exception that only the outer Catch handles.
                If nResult = 0 And
                    (Oferta.listOFT_CLAVES.Count > 0 Or
                     Oferta.listOFT_LENDAT.Count > 0 Or
                     Oferta.listOFT_LENDIA.Count > 0 Or
                     Oferta.listOFT_LENGRA.Count > 0 Or
                     Oferta.listOFT_LENSUP.Count > 0 Or
                     Oferta.listOFT_LENTES.Count > 0 Or
                     Oferta.listOFT_LENTRA.Count > 0 Or
                     Oferta.listOFT_SPLCAB.Count > 0 Or
                     Oferta.listOFT_SPLDAT.Count > 0 Or
                     Oferta.listOFT_TRACAB.Count > 0 Or
                     Oferta.listOFT_VALFIJ.Count > 0) Then

                    nMsgBox = MsgBoxResult.Yes
                    If nMsgBox = MsgBoxResult.Yes Then 'carga oferta

                        Try

                            ' The write is wrapped in its own Try, so a failure while loading is
                            ' logged with its own source text and the method still reaches the
                            ' shared cleanup.
                            model.sMuestraAvisoCargandoOferta = RecursoIdiomas.actualizando_nueva_oferta

                            ' The offer goes to BBDD.InformamosOfertaBD, and BBDD is closed
                            ' afterwards. Setting CABIN.Reinicio then flags the current order for
                            ' restart, as the existing note describes.
                            BBDD.InformamosOfertaBD(Oferta)
                            BBDD.cerrar()

                            'reinicio del pedido si venía de una oferta
                            model.pedido.CABIN.Reinicio = True

                            ' Each model list is replaced with a new instance rather than cleared.
                            ' A list that is Nothing in the offer therefore leaves an empty list
                            ' instead of stale entries, and the second-glasses brand list is
                            ' always left empty.
                            model.listaFormas = New List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZFORMAS)
                            If Oferta.listFORMAS IsNot Nothing Then
                                model.listaFormas.AddRange(Oferta.listFORMAS)
                            End If

                            model.listaMarcaMonturas = New List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZES_INET_MARCAS)
                            If Oferta.listMARCAS IsNot Nothing Then
                                model.listaMarcaMonturas.AddRange(Oferta.listMARCAS)
                            End If

                            model.listaMarcaMonturasSegundaGafa = New List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZGAFAS)

                            model.sMuestraAvisoCargandoOferta = RecursoIdiomas.oferta_actualizada

                            Try
                                Dim sFechaOferta As String = ""
                                ' The date is read back from configuration after the write, so
                                ' model.FechaOferta shows what was actually stored. A failure here
                                ' is logged on its own and does not undo the load.
                                sFechaOferta = DAO.ConfiguracionDAO.getFechaOferta
                                model.FechaOferta = sFechaOferta
                                MsgBox(RecursoIdiomas.nueva_oferta_actualizada_correctamente)

                                model.bEnableBotonForzarDescarga = True

                            Catch ex As Exception
                                LogAlroza.EscribirEventLog(ex.ToString, "Utilidades.ActualizarOfertaOFFLine (Gravar data al actualitzar oferta")
                            End Try

                        Catch ex As Exception
                            LogAlroza.EscribirEventLog(ex.ToString, "Utilidades.ActualizarOfertaOFFLine (Actualitzar oferta")
                        End Try


                    Else 'no carga nueva oferta

                        model.sMuestraAvisoCargandoOferta = "."
                        Dim serializer As New XmlSerializer(GetType(Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsOferta))

                        Dim stream As New MemoryStream(10000000)

                        serializer.Serialize(stream, Oferta)

                        Dim OfertaString As String = memStream2String(stream)

                        Dim FileName As String = FolderAlroza()
                        FileName &= "\Oferta-" & Oferta.CLIENTE.Trim.PadLeft(8, "0") & ".txt"

                        Dim writer As New StreamWriter(FileName)
                        writer.WriteLine(OfertaString)
                        writer.Close()

                        model.bInstalaNuevaOferta = False

                    End If

                ElseIf LeeOferta = True And model.bInstalaNuevaOferta = True Then

                    ' This branch runs when the service returned code 0 but all eleven lists were
                    ' empty, a cached file was found earlier, and bInstalaNuevaOferta is set. The
                    ' file is read again in full, because earlier only its date was kept, and its
                    ' contents are installed instead.
                    Dim reader As System.IO.StreamReader
                    reader = New StreamReader(NombreFichero)
                    Dim ofertaString As String = reader.ReadToEnd()
                    reader.Close()

                    Dim MemoriaOferta As New MemoryStream(Encoding.UTF8.GetBytes(ofertaString))

                    Dim serOferta As New XmlSerializer(GetType(Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsOferta))

                    Oferta = serOferta.Deserialize(MemoriaOferta)

                    Try

                        model.sMuestraAvisoCargandoOferta = RecursoIdiomas.actualizando_nueva_oferta

                        ' The installation steps match the download branch: write the offer, flag
                        ' the order for restart, then rebuild the forms and brand lists from the
                        ' deserialised offer.
                        BBDD.InformamosOfertaBD(Oferta)


                        'reinicio del pedido si venía de una oferta
                        model.pedido.CABIN.Reinicio = True

                        model.listaFormas = New List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZFORMAS)
                        If Oferta.listFORMAS IsNot Nothing Then
                            model.listaFormas.AddRange(Oferta.listFORMAS)
                        End If

                        model.listaMarcaMonturas = New List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZES_INET_MARCAS)
                        If Oferta.listMARCAS IsNot Nothing Then
                            model.listaMarcaMonturas.AddRange(Oferta.listMARCAS)
                        End If

                        model.listaMarcaMonturasSegundaGafa = New List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZGAFAS)

                        Try
                            Dim sFechaOferta As String = ""
                            sFechaOferta = DAO.ConfiguracionDAO.getFechaOferta
                            model.FechaOferta = sFechaOferta

                            ' The cached file is deleted only after the stored date has been read
                            ' back, so it is not installed a second time on the next run. If the
                            ' date read throws, the file stays on disk.
                            IO.File.Delete(NombreFichero)

                        Catch ex As Exception
                            LogAlroza.EscribirEventLog(ex.ToString, "Utilidades.ActualizarOfertaOFFLine (Gravar data i esborrar fitxer quan no hi ha oferta nova pero sí fitxer")
                        End Try


                        MsgBox(RecursoIdiomas.nueva_oferta_actualizada_correctamente)

                        model.bEnableBotonForzarDescarga = True

                    Catch ex As Exception
                        LogAlroza.EscribirEventLog(ex.ToString, "Utilidades.ActualizarOfertaOFFLine (Actualitza oferta quan no hi ha oferta nova però sí fitxer)")
                    End Try

                End If


            Else
                ' The code is appended without a separator. For example, a result of -1 is logged
                ' as "Código retorno-1".
                LogAlroza.EscribirEventLog("Código retorno" & nResult.ToString, "Utilidades.ActualizarOfertaOFFLine (No ha podido descargar oferta)")
            End If

            ' These lines clear the notice and restart the timer on the normal path. Finally
            ' repeats the same steps so that they also happen after an exception.
            model.sMuestraAvisoCargandoOferta = ""
            model.bMuestraAvisoCargandoOferta = False


            model.tTimer.Start()

        Catch ex As Exception
            LogAlroza.EscribirEventLog(ex.ToString, "Utilidades.ActualizarOfertaOFFLine (error general)")
        Finally
            model.bEnableBotonForzarDescarga = True
            model.sMuestraAvisoCargandoOferta = ""
            model.bMuestraAvisoCargandoOferta = False

            model.estaDescargandoOferta = False
            model.tTimer.Start()
        End Try

    End Sub


    ''' <summary>
    ''' Reads the current offer date from the local store into dFechaOferta, which is passed ByRef.
    ''' Returns True once the store was opened and queried, and False after logging any exception.
    ''' The caller's date is only changed by get_INFO_ALROZA.
    ''' </summary>
    Function bBuscaFechaOfertaEnBDD(ByRef dFechaOferta As Date) As Boolean


        Try

            Dim sTipoBBDD As String = System.Configuration.ConfigurationManager.AppSettings("BaseDatosLocal")
            Dim objConex As clsSQLite

            '----- Fecha actual de catalogo ----//
            Try

                ' For a BaseDatosLocal value other than "SQLite", the thrown ExcepcionBaseDatos is
                ' caught just below, so the function returns False and objConex stays Nothing.
                Select Case sTipoBBDD
                    Case "SQLite"
                        objConex = New clsSQLite(model.Cliente.CLIENTE)
                    Case Else
                        LogAlroza.EscribirEventLog(RecursoIdiomas.error_tipo_de_base_de_datos_desconocida, "Utilidades.ActualizarOfertaOFFLine")
                        Throw New ExcepcionBaseDatos
                End Select

                objConex.Conectar()

                ' The numeric and string arguments are passed through exactly as they stand. The
                ' date result comes back through the ByRef parameter.
                objConex.get_INFO_ALROZA(1, dFechaOferta, "")

                Return True  'si se ha accedido a info_alroza correctamente

            Catch ex As Exception
                LogAlroza.EscribirEventLog(ex.ToString, "Utilidades.bBuscaFechaOfertaEnBDD")
                Return False

            Finally
                ' The connection is closed whether the query succeeded or threw. The Nothing check
                ' covers the case where the database type was rejected before any connection was
                ' created.
                If objConex IsNot Nothing Then objConex.Cerrar()
            End Try


        Finally
        End Try

    End Function


    ''' <summary>
    ''' An interactive update with no exception handling, so every error reaches the caller. It
    ''' reads the stored date, calls ServicioOferta.Actualizar2, and then asks the user whether to
    ''' load the returned tables. If the user declines, it saves them to a timestamped file. If no
    ''' tables came back, it installs an existing cached file instead.
    ''' </summary>
    Sub ActualizarOfertaOFFLine_old()


        Dim Oferta As New Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsOferta
        Dim nResult As Integer

        With Oferta
            .CLIENTE = model.Cliente.CLIENTE
            .SECTOR = model.AreaVenta.SECTOR
            .CANAL_DIST = model.AreaVenta.CANAL_DIST
            .ORG_VENTA = model.AreaVenta.ORG_VENTA
            .TIPO_MONTURA = ""
        End With

        Dim objConex As clsSQLite

        ' As in the other routines, only "SQLite" is accepted. Here the ExcepcionBaseDatos
        ' propagates straight to the caller.
        Dim sTipoBBDD As String = System.Configuration.ConfigurationManager.AppSettings("BaseDatosLocal")
        Select Case sTipoBBDD
            Case "SQLite"
                objConex = New clsSQLite(model.Cliente.CLIENTE)
            Case Else
                LogAlroza.EscribirEventLog(RecursoIdiomas.error_tipo_de_base_de_datos_desconocida, "Utilidades.ActualizarOfertaOFFLine")
                Throw New ExcepcionBaseDatos
        End Select

        ' The connection stays open only for the date lookup. FECHA_OFT is filled through the
        ' ByRef argument before the service call.
        objConex.Conectar()

        '----- Fecha actual de catalogo ----//
        objConex.get_INFO_ALROZA(1, Oferta.FECHA_OFT, "")
        objConex.Cerrar()

        'Descarga de oferta

        nResult = ServicioOferta.Actualizar2(Oferta)

        ' The forms and brand lists are filled from the service result before the user is asked,
        ' so the model shows the returned lists even if loading into the database is declined.
        model.listaFormas = New List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZFORMAS)
        If Oferta.listFORMAS IsNot Nothing Then
            model.listaFormas.AddRange(Oferta.listFORMAS)
        End If

        model.listaMarcaMonturas = New List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZES_INET_MARCAS)
        If Oferta.listMARCAS IsNot Nothing Then
            model.listaMarcaMonturas.AddRange(Oferta.listMARCAS)
        End If

        model.listaMarcaMonturasSegundaGafa = New List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZGAFAS)


        Dim nMsgBox As MsgBoxResult = MsgBoxResult.No

        ' The same eleven-list test as in the main routine decides whether the service returned
        ' any tables at all.
        If (Oferta.listOFT_CLAVES.Count > 0 Or
                     Oferta.listOFT_LENDAT.Count > 0 Or
                     Oferta.listOFT_LENDIA.Count > 0 Or
                     Oferta.listOFT_LENGRA.Count > 0 Or
                     Oferta.listOFT_LENSUP.Count > 0 Or
                     Oferta.listOFT_LENTES.Count > 0 Or
                     Oferta.listOFT_LENTRA.Count > 0 Or
                     Oferta.listOFT_SPLCAB.Count > 0 Or
                     Oferta.listOFT_SPLDAT.Count > 0 Or
                     Oferta.listOFT_TRACAB.Count > 0 Or
                     Oferta.listOFT_VALFIJ.Count > 0) Then
            ' The answer to the Yes/No prompt decides between writing the offer to the database
            ' and saving it to a file.
            nMsgBox = MsgBox("Quiere cargar la nueva oferta?", MsgBoxStyle.YesNo)

            If nMsgBox = MsgBoxResult.Yes Then 'carga oferta

                ' After the offer is written, the model lists are rebuilt again from the same
                ' offer, and the stored date is read back. A failure reading the date is ignored,
                ' leaving model.FechaOferta unchanged.
                BBDD.InformamosOfertaBD(Oferta)

                model.listaFormas = New List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZFORMAS)
                If Oferta.listFORMAS IsNot Nothing Then
                    model.listaFormas.AddRange(Oferta.listFORMAS)
                End If

                model.listaMarcaMonturas = New List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZES_INET_MARCAS)
                If Oferta.listMARCAS IsNot Nothing Then
                    model.listaMarcaMonturas.AddRange(Oferta.listMARCAS)
                End If

                model.listaMarcaMonturasSegundaGafa = New List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZGAFAS)

                Try
                    Dim sFechaOferta As String = ""
                    sFechaOferta = DAO.ConfiguracionDAO.getFechaOferta
                    model.FechaOferta = sFechaOferta
                Catch ex As Exception

                End Try

            Else 'no carga nueva oferta

                Dim serializer As New XmlSerializer(GetType(Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsOferta))

                ' The MemoryStream starts with a capacity of ten million bytes and still grows if
                ' the serialised offer is larger.
                Dim stream As New MemoryStream(10000000)

                serializer.Serialize(stream, Oferta)

                Dim OfertaString As String = memStream2String(stream)

                Dim FileName As String = FolderAlroza()
                ' The client code is zero-padded to eight characters as elsewhere, followed by the
                ' current time in yyyyMMdd-HHmmss form, so each declined offer gets a separate
                ' file.
                FileName &= "\Oferta-" & Oferta.CLIENTE.Trim.PadLeft(8, "0") & "-" & Format(Now, "yyyyMMdd-HHmmss") & ".txt"
                Dim writer As New StreamWriter(FileName)
                writer.WriteLine(OfertaString)
                writer.Close()


            End If

        Else

            ' With no tables returned, the cached file under the plain client name is installed
            ' instead, if it exists.
            Dim NombreFichero As String = FolderAlroza() & "\Oferta-" & Oferta.CLIENTE.Trim.PadLeft(8, "0") & ".txt"
            If IO.File.Exists(NombreFichero) Then
                Dim reader As System.IO.StreamReader
                reader = New StreamReader(NombreFichero)
                Dim ofertaString As String = reader.ReadToEnd()
                reader.Close()

                ' The text is converted back to UTF-8 bytes before deserialising, as in the main
                ' routine.
                Dim MemoriaOferta As New MemoryStream(Encoding.UTF8.GetBytes(ofertaString))

                Dim tmpOferta As New Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsOferta

                Dim serOferta As New XmlSerializer(GetType(Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsOferta))

                tmpOferta = serOferta.Deserialize(MemoriaOferta)

                ' The cached offer is written to the database and the model lists are rebuilt from
                ' it exactly as when a downloaded offer is accepted.
                BBDD.InformamosOfertaBD(tmpOferta)

                model.listaFormas = New List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZFORMAS)
                If tmpOferta.listFORMAS IsNot Nothing Then
                    model.listaFormas.AddRange(tmpOferta.listFORMAS)
                End If

                model.listaMarcaMonturas = New List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZES_INET_MARCAS)
                If tmpOferta.listMARCAS IsNot Nothing Then
                    model.listaMarcaMonturas.AddRange(tmpOferta.listMARCAS)
                End If

                model.listaMarcaMonturasSegundaGafa = New List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZGAFAS)


                Try
                    Dim sFechaOferta As String = ""
                    sFechaOferta = DAO.ConfiguracionDAO.getFechaOferta
                    model.FechaOferta = sFechaOferta

                    ' The file is deleted only if reading the stored date succeeded. Any exception
                    ' in this block is ignored, so a failed delete leaves the file for the next
                    ' run.
                    IO.File.Delete(NombreFichero)

                Catch ex As Exception

                End Try

            End If


        End If


    End Sub

End Module
End Namespace
