' Gathers module helpers for looking up an adapter's MAC address through WMI, reading and storing
' a per-machine print path through the SpycaWS web service, copying case data field by field
' between clsCASOMedCare and the clsCasoBririNor and cls_ZES_FO_EXPED types, and writing one
' appSettings value. LeeRutaPrintingOTFFS and GuardaRutaPrintingOTFFS share model.sRutaPrintingOT
' and address the same service parameter, keyed by the last two parts of the local IP. A path
' saved by one is therefore what the other reads back on that machine. The translation routines
' write into an object the caller already holds instead of returning a new one, and each direction
' copies a different set of fields. The WMI, web-service and configuration helpers swallow
' exceptions or show them in a message box instead of raising them.
Imports System.IO
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports System.Windows.Threading
Imports MessagingToolkit.Barcode
Imports MessagingToolkit
Imports System.Management
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.ValriRia
Imports iTextSharp.text
Imports iTextSharp.text.xml
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports System.Security.Permissions
Imports System.Data.OleDb
Imports Cylarel.Midetec.Aplicacion.SpycaWS
Imports Cylarel.Midetec.Aplicacion.Admin
Imports System.Configuration
Namespace Modulos
Partial Module Utilidades

    'Vamos a sobrecargar la función de búsqueda de la MAC

#Region "Nuevas funciones y sobrecargas"

    ''' <summary>
    ''' Returns the MAC address of the IP-enabled adapter whose first listed IP address equals sIP
    ''' exactly as text. It returns "" when no adapter matches or when any WMI or cast error occurs.
    ''' </summary>
    Function GetMacAddress(ByVal sIP As String) As String

        Dim strMac As String = ""

        Try

            Dim colObj As ManagementClass = New ManagementClass("Win32_NetworkAdapterConfiguration")
            Dim colInstances As ManagementObjectCollection = colObj.GetInstances()

            ' The first matching adapter wins, because Exit For stops the scan once strMac is set.
            For Each objInstace As ManagementObject In colInstances

                If CBool(objInstace("IPEnabled")) Then

                    Dim sMac As String = DirectCast(objInstace("MACAddress"), String)
                    ' Only element 0 of the IPAddress array is compared, so an adapter whose
                    ' matching address appears later in its list is not found.
                    Dim sIPADress As String = CType(objInstace("IPAddress"), String())(0)

                    If sIPADress = sIP Then
                        strMac = sMac
                        Exit For
                    End If

                End If

            Next

        Catch ex As Exception
        End Try

        ' strMac still holds its initial "" unless a match set it, so callers must test for an
        ' empty result.
        Return strMac

    End Function
    


#End Region

#Region "Gestión de directorio de Pathing en el servidor FFS"

    ''' <summary>
    ''' Has no declared return type and no Return, so its result is Nothing. The useful output is
    ''' model.sRutaPrintingOT, which LeeRutaPrintingOTFFS sets only after a successful login.
    ''' </summary>
    Function LeeRutaPrintingOTFFS()

        Dim IP As String = sDameIPLocal()
        Dim sIPm As String = ""

        ' For a local address split as p0.p1.p2.p3, sIPm becomes "p2.p3". This per-machine key is
        ' the same one GuardaRutaPrintingOTFFS builds, so both address the same stored parameter.
        Dim arrIP As Array = IP.Split(".")
        If arrIP.Length >= 3 Then
            sIPm = arrIP(2) & "." & arrIP(3)
        End If

        With New SpycaWS.SpycaWS
            Dim SSpycaURL As String = ""
            Dim ret2 As String = ""

            Try

                SSpycaURL = ConfigurationManager.AppSettings.Item("URLWebServiceSpyca")
                .Url = SSpycaURL

                Dim sRes As String = ""

                ' The login must return "OK" before the parameter call is made. Any other reply
                ' skips the whole lookup and leaves model.sRutaPrintingOT unchanged.
                sRes = .SpycaUsrLogin("secun", "<SPYCA_PASSWORD>", sRes)

                If sRes = "OK" Then
                    ' The arguments user, 42, "L801", sIPm, "ImpresionOT" and "path" must stay
                    ' identical to those in GuardaRutaPrintingOTFFS, or a saved path would never
                    ' be read back.
                    ret2 = .SpycaAdmin_GetParam("secun", 42, "L801", sIPm, "ImpresionOT", "path", "")

                    ' When the service has no stored path, it falls back to the
                    ' FicherosImprimirFFS folder under FolderAlroza(), creating the folder first
                    ' so the returned path exists.
                    If String.IsNullOrEmpty(ret2) Then
                        'Miremos si existe el directorio. Si no, lo creamos
                        If Not FileIO.FileSystem.DirectoryExists(FolderAlroza() & "\FicherosImprimirFFS") Then
                            FileIO.FileSystem.CreateDirectory(FolderAlroza() & "\FicherosImprimirFFS")
                        End If
                        ret2 = FolderAlroza() & "\FicherosImprimirFFS"
                    End If

                    ' Reached only on a successful login, with either the service value or the
                    ' local fallback.
                    model.sRutaPrintingOT = ret2

                End If
                
            Catch ex As Exception
                ' Any failure in the URL lookup, login or folder creation is shown to the user and
                ' not rethrown, so the caller continues with the previous model.sRutaPrintingOT.
                MsgBox(ex.Message)
                SSpycaURL = ""
            Finally
                ' Dispose sits in Finally so the proxy is released on success, on a failed login
                ' and after an exception.
                .Dispose()
            End Try
        End With

    End Function

    ''' <summary>
    ''' Stores model.sRutaPrintingOT under the same per-machine key that LeeRutaPrintingOTFFS reads.
    ''' Set the model value before calling. Like the reader, it returns Nothing.
    ''' </summary>
    Function GuardaRutaPrintingOTFFS()

        Dim IP As String = sDameIPLocal()
        Dim sIPm As String = ""

        Dim arrIP As Array = IP.Split(".")
        If arrIP.Length >= 3 Then
            sIPm = arrIP(2) & "." & arrIP(3)
        End If

        With New SpycaWS.SpycaWS
            Dim SSpycaURL As String = ""
            Dim ret2 As String = ""


            Try
                SSpycaURL = ConfigurationManager.AppSettings.Item("URLWebServiceSpyca")
                .Url = SSpycaURL

                Dim sRes As String = ""
                sRes = .SpycaUsrLogin("secun", "<SPYCA_PASSWORD>", sRes)

                ' Without an "OK" login nothing is written, and no message is shown for that case.
                If sRes = "OK" Then
                    ret2 = .SpycaAdmin_SetParam("secun", 42, "L801", sIPm, "ImpresionOT", "path", model.sRutaPrintingOT)
                End If
                
            Catch ex As Exception
                ' Service or configuration errors are only displayed, so the caller cannot tell
                ' whether the path was saved.
                MsgBox(ex.Message)
                SSpycaURL = ""
            Finally
                .Dispose()
            End Try
        End With


    End Function


#End Region

#Region "Traducción de casos MedCare a Bridavia"

    ''' <summary>
    ''' Fills the existing CasoBridavia in place, field by field. Fields not listed keep their
    ''' previous values.
    ''' </summary>
    Sub TraduceCaso(ByVal miCaso As clsCASOMedCare, ByRef CasoBridavia As clsCasoBririNor)

        ' No new instance is created here. Every value is written onto the object the caller
        ' passed in, by plain assignment with no conversion.
        With CasoBridavia
            .sCODIGO_CLIENTE = miCaso.sCODIGO_CLIENTE
            .sCODIGO_EXPEDIENTE = miCaso.sCODIGO_EXPEDIENTE
            .sCODIGO_PACIENTE = miCaso.sCODIGO_PACIENTE
            .sComentarios = miCaso.sComentarios
            .sEdad = miCaso.sEdad
            .sFicheroImagenes = miCaso.sFicheroImagenes
            .sGenero = miCaso.sGenero
            .sTipoDiagnostico = miCaso.sTipoDiagnostico
            .sTipoServicio = miCaso.sTipoServicio
            .condicion_previa = miCaso.condicion_previa
            .sSerial = miCaso.sSerial
            .sCodigoEspecialistaAsignado = miCaso.sCodigoEspecialistaAsignado
            .sNombreFacultativo = miCaso.sNombreFacultativo
            .sNumeroColegiado = miCaso.sNumeroColegiado
            .sReferenciaOPT = miCaso.sReferenciaOPT
            .sResultado1OD = miCaso.sResultado1OD
            .sResultado2OD = miCaso.sResultado2OD
            .sResultado3OD = miCaso.sResultado3OD
            .sResultado4OD = miCaso.sResultado4OD
            .sResultado5OD = miCaso.sResultado5OD
            .sResultado6OD = miCaso.sResultado6OD
            .sResultado1OI = miCaso.sResultado1OI
            .sResultado2OI = miCaso.sResultado2OI
            .sResultado3OI = miCaso.sResultado3OI
            .sResultado4OI = miCaso.sResultado4OI
            .sResultado5OI = miCaso.sResultado5OI
            .sResultado6OI = miCaso.sResultado6OI
            .sResultado_20_OD = miCaso.sResultado_20_OD
            .sResultado_21_OD = miCaso.sResultado_21_OD
            .sResultado_22_OD = miCaso.sResultado_22_OD
            .sResultado_23_OD = miCaso.sResultado_23_OD
            .sResultado_24_OD = miCaso.sResultado_24_OD
            .sResultado_20_OI = miCaso.sResultado_20_OI
            .sResultado_21_OI = miCaso.sResultado_21_OI
            .sResultado_22_OI = miCaso.sResultado_22_OI
            .sResultado_23_OI = miCaso.sResultado_23_OI
            .sResultado_24_OI = miCaso.sResultado_24_OI
            .sOtrosResultadosOD = miCaso.sOtrosResultadosOD
            .sOtrosResultadosOI = miCaso.sOtrosResultadosOI
            .sAlteracion1OD = miCaso.sAlteracion1OD
            .sAlteracion2OD = miCaso.sAlteracion2OD
            .sAlteracion3OD = miCaso.sAlteracion3OD
            .sAlteracion4OD = miCaso.sAlteracion4OD
            .sAlteracion1OI = miCaso.sAlteracion1OI
            .sAlteracion2OI = miCaso.sAlteracion2OI
            .sAlteracion3OI = miCaso.sAlteracion3OI
            .sAlteracion4OI = miCaso.sAlteracion4OI
            .sOtrosHallazgosOD = miCaso.sOtrosHallazgosOD
            .sOtrosHallazgosOI = miCaso.sOtrosHallazgosOI
            .sRecomendacion1 = miCaso.sRecomendacion1
            .sRecomendacion2 = miCaso.sRecomendacion2
            .sRecomendacion3 = miCaso.sRecomendacion3
            .sRecomendacion4 = miCaso.sRecomendacion4
            .sOtrasRecomendaciones = miCaso.sOtrasRecomendaciones
            .sEsferaOD = miCaso.sEsferaOD
            .sCilindroOD = miCaso.sCilindroOD
            .sEjeOD = miCaso.sEjeOD
            .sAdicionOD = miCaso.sAdicionOD
            .sAgudezaVisualOD = miCaso.sAgudezaVisualOD
            .sPIOD = miCaso.sPIOD
            .sEsferaOI = miCaso.sEsferaOI
            .sCilindroOI = miCaso.sCilindroOI
            .sEjeOI = miCaso.sEjeOI
            .sAdicionOI = miCaso.sAdicionOI
            .sAgudezaVisualOI = miCaso.sAgudezaVisualOI
            .sPIOI = miCaso.sPIOI
            .sMotivoConsulta = miCaso.sMotivoConsulta
            .sModel = miCaso.sModel
            .sNombreOptico = miCaso.sNombreOptico
            .sDiabetes = miCaso.sDiabetes

            ' The OCT block and sReferenciaOPT are written in this direction only.
            .sOCT1OD = miCaso.sOCT1OD
            .sOCT2OD = miCaso.sOCT2OD
            .sOCT3OD = miCaso.sOCT3OD
            .sOCT4OD = miCaso.sOCT4OD
            .sOCT5OD = miCaso.sOCT5OD
            .sOCT1OI = miCaso.sOCT1OI
            .sOCT2OI = miCaso.sOCT2OI
            .sOCT3OI = miCaso.sOCT3OI
            .sOCT4OI = miCaso.sOCT4OI
            .sOCT5OI = miCaso.sOCT5OI
            .sOtrosOCTOD = miCaso.sOtrosOCTOD
            .sOtrosOCTOI = miCaso.sOtrosOCTOI

        End With

    End Sub

    ''' <summary>
    ''' Fills the existing MedCare case miCaso in place from the Bridavia case CasoBridavia, the
    ''' reverse of TraduceCaso. sReferenciaOPT, the _20_ to _24_ results and the OCT fields are not
    ''' copied, so they keep whatever miCaso already held, and a round trip through TraduceCaso
    ''' loses them.
    ''' </summary>
    Sub TraduceCasoBRIDAVIAaMedCare(ByVal CasoBridavia As clsCasoBririNor, ByRef miCaso As clsCASOMedCare)

        ' Each field is assigned unchanged from the same-named source field. A Nothing in the
        ' source therefore stays Nothing here, unlike the "" & conversions used in the
        ' cls_ZES_FO_EXPED translations.
        With miCaso
            .sCODIGO_CLIENTE = CasoBridavia.sCODIGO_CLIENTE
            .sCODIGO_EXPEDIENTE = CasoBridavia.sCODIGO_EXPEDIENTE
            .sCODIGO_PACIENTE = CasoBridavia.sCODIGO_PACIENTE
            .sComentarios = CasoBridavia.sComentarios
            .sEdad = CasoBridavia.sEdad
            .sFicheroImagenes = CasoBridavia.sFicheroImagenes
            .sGenero = CasoBridavia.sGenero
            .sTipoDiagnostico = CasoBridavia.sTipoDiagnostico
            .sTipoServicio = CasoBridavia.sTipoServicio
            .condicion_previa = CasoBridavia.condicion_previa
            .sSerial = CasoBridavia.sSerial
            .sCodigoEspecialistaAsignado = CasoBridavia.sCodigoEspecialistaAsignado
            .sNombreFacultativo = CasoBridavia.sNombreFacultativo
            .sNumeroColegiado = CasoBridavia.sNumeroColegiado
            .sResultado1OD = CasoBridavia.sResultado1OD
            .sResultado2OD = CasoBridavia.sResultado2OD
            .sResultado3OD = CasoBridavia.sResultado3OD
            .sResultado4OD = CasoBridavia.sResultado4OD
            .sResultado5OD = CasoBridavia.sResultado5OD
            .sResultado6OD = CasoBridavia.sResultado6OD
            .sResultado1OI = CasoBridavia.sResultado1OI
            .sResultado2OI = CasoBridavia.sResultado2OI
            .sResultado3OI = CasoBridavia.sResultado3OI
            .sResultado4OI = CasoBridavia.sResultado4OI
            .sResultado5OI = CasoBridavia.sResultado5OI
            .sResultado6OI = CasoBridavia.sResultado6OI
            .sOtrosResultadosOD = CasoBridavia.sOtrosResultadosOD
            .sOtrosResultadosOI = CasoBridavia.sOtrosResultadosOI
            .sAlteracion1OD = CasoBridavia.sAlteracion1OD
            .sAlteracion2OD = CasoBridavia.sAlteracion2OD
            .sAlteracion3OD = CasoBridavia.sAlteracion3OD
            .sAlteracion4OD = CasoBridavia.sAlteracion4OD
            .sAlteracion1OI = CasoBridavia.sAlteracion1OI
            .sAlteracion2OI = CasoBridavia.sAlteracion2OI
            .sAlteracion3OI = CasoBridavia.sAlteracion3OI
            .sAlteracion4OI = CasoBridavia.sAlteracion4OI
            .sOtrosHallazgosOD = CasoBridavia.sOtrosHallazgosOD
            .sOtrosHallazgosOI = CasoBridavia.sOtrosHallazgosOI
            .sRecomendacion1 = CasoBridavia.sRecomendacion1
            .sRecomendacion2 = CasoBridavia.sRecomendacion2
            .sRecomendacion3 = CasoBridavia.sRecomendacion3
            .sRecomendacion4 = CasoBridavia.sRecomendacion4
            .sOtrasRecomendaciones = CasoBridavia.sOtrasRecomendaciones
            .sEsferaOD = CasoBridavia.sEsferaOD
            .sCilindroOD = CasoBridavia.sCilindroOD
            .sEjeOD = CasoBridavia.sEjeOD
            .sAdicionOD = CasoBridavia.sAdicionOD
            .sAgudezaVisualOD = CasoBridavia.sAgudezaVisualOD
            .sPIOD = CasoBridavia.sPIOD
            .sEsferaOI = CasoBridavia.sEsferaOI
            .sCilindroOI = CasoBridavia.sCilindroOI
            .sEjeOI = CasoBridavia.sEjeOI
            .sAdicionOI = CasoBridavia.sAdicionOI
            .sAgudezaVisualOI = CasoBridavia.sAgudezaVisualOI
            .sPIOI = CasoBridavia.sPIOI
            .sMotivoConsulta = CasoBridavia.sMotivoConsulta
            .sModel = CasoBridavia.sModel
            .sNombreOptico = CasoBridavia.sNombreOptico
            .sDiabetes = CasoBridavia.sDiabetes


        End With

    End Sub

#End Region

#Region "Traducción de casos MedCare a ValriRia"

    ''' <summary>
    ''' Maps case fields onto the numbered DATO columns of cls_ZES_FO_EXPED.
    ''' TraduceCasoDesdeZES_FO_EXPED must use the same column numbers for each field, for example
    ''' DATO2 for age and DATO10 to DATO21 for the eye measurements.
    ''' </summary>
    Sub TraduceCasoAZES_FO_EXPED(ByVal miCaso As clsCASOMedCare, ByRef CasoBridavia As cls_ZES_FO_EXPED)

        'Para los campos 7,8,9 y 10 la generica es NULL y aqui no lo pasamos
        'Curiosamente para los campos 68, 69 y 70 la generica pone "N" en todas
        ' y aqui tampoco los pasamos

        With CasoBridavia
            .OPTICO = miCaso.sCODIGO_CLIENTE
            .NUM_EXP = miCaso.sCODIGO_EXPEDIENTE
            .DATO9 = miCaso.sComentarios 'GENERICA envía 24.104 caracteres
            'Personalizada es Varchar2(32767 BYTE)
            .DATO2 = Val("0" & miCaso.sEdad)
            .DATO1 = miCaso.sGenero

            .DATO8 = miCaso.sTipoDiagnostico

            .DATO7 = miCaso.sMotivoConsulta

            ' Concatenating with "" turns a Nothing field into an empty string, so the target
            ' never receives Nothing for these measurements.
            .DATO10 = "" & miCaso.sEsferaOD
            .DATO11 = "" & miCaso.sCilindroOD
            .DATO12 = "" & miCaso.sEjeOD
            .DATO13 = "" & miCaso.sAdicionOD
            .DATO14 = "" & miCaso.sAgudezaVisualOD
            .DATO15 = "" & miCaso.sPIOD


            .DATO16 = "" & miCaso.sEsferaOI
            .DATO17 = "" & miCaso.sCilindroOI
            .DATO18 = "" & miCaso.sEjeOI
            .DATO19 = "" & miCaso.sAdicionOI
            .DATO20 = "" & miCaso.sAgudezaVisualOI
            .DATO21 = "" & miCaso.sPIOI

            ' An exception from either read is swallowed. If the DATO22 line throws, DATO23 is
            ' skipped as well and keeps its previous value.
            Try
                .DATO22 = "" & miCaso.HoraPIO_OD
                .DATO23 = "" & miCaso.HoraPIO_OI
            Catch ex As Exception
                'No estaban previstos
            End Try


            ' CInt returns 0 for a Nothing string but throws InvalidCastException for "" or
            ' non-numeric text. That exception is not caught here and reaches the caller. "3"
            ' gives 3.
            .PRIORIDAD = CInt(miCaso.sTipoServicio)

            .DATO3 = miCaso.condicion_previa 'Condicion Preembarazo 1==Si

            .DATO4 = miCaso.sDiabetes 'Diabetes 
            .DATO5 = miCaso.sModel 'model 
            .DATO6 = miCaso.sNombreOptico 'nombre optico 
            .CARPETA = miCaso.sRutaFicheroCaso 'Carpeta 
            .SERIAL = miCaso.sSerial
            ' The patient code is the default reference. A non-empty sReferenciaOPT replaces it,
            ' so with sCODIGO_PACIENTE "P1" and sReferenciaOPT "" the result is "P1".
            .REFERENCIA_OPT = miCaso.sCODIGO_PACIENTE

            If Not String.IsNullOrEmpty(miCaso.sReferenciaOPT) Then
                .REFERENCIA_OPT = miCaso.sReferenciaOPT
            End If

        End With

    End Sub

    ''' <summary>
    ''' Reverse of TraduceCasoAZES_FO_EXPED. It also reads ESTADO_EXP, REFERENCIA_OFT and OFTALM,
    ''' which the forward translation never writes, so those values come only from records filled
    ''' elsewhere.
    ''' </summary>
    Sub TraduceCasoDesdeZES_FO_EXPED(ByRef miCaso As clsCASOMedCare, ByVal CasoBridavia As cls_ZES_FO_EXPED)

        With CasoBridavia
            miCaso.sCODIGO_CLIENTE = .OPTICO
            miCaso.sCODIGO_EXPEDIENTE = .NUM_EXP

            miCaso.sComentarios = .DATO9

            ' The age arrives through an implicit conversion. An age that was empty on the way out
            ' went through Val as 0, so it returns as "0" rather than "".
            miCaso.sEdad = .DATO2

            miCaso.sGenero = .DATO1

            miCaso.sTipoDiagnostico = .DATO8

            ' PRIORIDAD is converted implicitly back to text, so an original sTipoServicio of "03"
            ' returns as "3".
            miCaso.sTipoServicio = .PRIORIDAD
            miCaso.condicion_previa = .DATO3
            miCaso.sRutaFicheroCaso = .CARPETA
            miCaso.sSerial = .SERIAL
            miCaso.sEstadoExpediente = .ESTADO_EXP
            miCaso.sReferenciaOFT = .REFERENCIA_OFT
            miCaso.sEsferaOD = "" & .DATO10
            miCaso.sCilindroOD = "" & .DATO11
            miCaso.sEjeOD = "" & .DATO12
            miCaso.sAdicionOD = "" & .DATO13
            miCaso.sAgudezaVisualOD = "" & .DATO14
            miCaso.sPIOD = "" & .DATO15
            miCaso.sEsferaOI = "" & .DATO16
            miCaso.sCilindroOI = "" & .DATO17
            miCaso.sEjeOI = "" & .DATO18
            miCaso.sAdicionOI = "" & .DATO19
            miCaso.sAgudezaVisualOI = "" & .DATO20
            miCaso.sPIOI = "" & .DATO21
            miCaso.sMotivoConsulta = "" & .DATO7
            miCaso.sDiabetes = "" & .DATO4

            miCaso.sModel = "" & .DATO5
            miCaso.sNombreOptico = "" & .DATO6 'nombre optico 
            miCaso.sCodigoEspecialistaAsignado = "" & .OFTALM 'El especialista que tomó el caso
            ' After a round trip sReferenciaOPT holds whatever the forward step chose. If
            ' sReferenciaOPT was empty, that is the patient code.
            miCaso.sReferenciaOPT = .REFERENCIA_OPT
            Try
                miCaso.HoraPIO_OD = "" & .DATO22
                miCaso.HoraPIO_OI = "" & .DATO23
            Catch ex As Exception
                'No estaban previstos
            End Try

        End With

    End Sub


#End Region

#Region "Configuración"

    ''' <summary>
    ''' Overwrites the value of an existing appSettings key in the executable's own config file and
    ''' saves it.
    ''' </summary>
    Sub GuardaValorEnConfig(ByVal sClave As String, ByVal sValor As String)

        Try
            Dim appSettings As AppSettingsSection
            Dim config As System.Configuration.Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
            appSettings = config.AppSettings
            ' The indexer returns Nothing for a key that is not already in the file. The resulting
            ' exception is swallowed, so a missing key is silently not created and nothing is
            ' saved.
            appSettings.Settings(sClave).Value = sValor
            ' Modified mode writes only the changed settings back to the file.
            config.Save(ConfigurationSaveMode.Modified)
            ' Refreshing the section makes later ConfigurationManager.AppSettings reads in this
            ' process see the new value instead of the cached one.
            ConfigurationManager.RefreshSection("appSettings")
        Catch ex As Exception
        End Try

    End Sub

#End Region

End Module

End Namespace
