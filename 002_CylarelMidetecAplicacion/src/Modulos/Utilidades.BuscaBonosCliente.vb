' Fetches the logged-in client's bonuses from the ValriRia web service into the shared `model`. It
' adds promotional banners as extra bonus entries, rewrites promotion links for older Windows
' versions and converts amount strings to the current culture's decimal separator.
' `MiraSiHayOtrosCompatibles` reads the lists that `BuscaListaBonosCLi` fills, so that call has to
' come first. Helper routines strip leading zeros, delete the application's desktop and Start-menu
' shortcuts, report the OS version, copy sales-organisation data into an order, and set colours
' and toggles in every visible main window.
Imports Cylarel.Midetec.Aplicacion.ArbolBusqueda
Imports nunit.framework
Imports System.Runtime.Serialization.Formatters.Binary
Imports Cylarel.Midetec.ClassLibraryAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports System.Security.Cryptography
Imports System.Reflection
Imports Cylarel.Midetec.Aplicacion.Model
Imports System.Data.SqlClient
Imports System.Data.Entity
Imports System.Data.Objects
Imports System.Data.EntityClient
Imports System.Data.Objects.DataClasses
Imports System.Data.SQLite
Imports System.Web.Mail
Imports System.Xml.Serialization
Imports Cylarel.Midetec.Aplicacion.Procesos
Imports System.Windows.Media
Imports System.Windows
Imports Cylarel.Alroza.Producto
Imports vb = Microsoft.VisualBasic
Imports MessagingToolkit.Barcode
Imports WpfControls.Controls
Imports System.Windows.Documents
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Deployment.Application
Imports System.Web.Security.Membership
Imports System.Net.NetworkInformation
Imports Cylarel.Midetec.Aplicacion.ServiceMailServer
Imports System.Windows.Controls.Primitives
Imports Cylarel.Midetec.Aplicacion.ServiceAlroza20
Imports System.Configuration
Imports System.Windows.Interop
Imports System.ServiceModel
Imports Microsoft.Reporting.WinForms
Imports System.Management
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Windows.Media.Animation
Imports Cylarel.Midetec.Aplicacion.ValriRia
Imports System.Reflection.Emit
Imports System.Reflection.MethodInfo
Imports System.Threading

Namespace Modulos

Partial Module Utilidades

#Region "Declaraciones"

#End Region


#Region "BUSCA BONOS CLIENTE"

    ''' <summary>
    ''' Fills `model.ListaBonosCli` and `model.ListaBonos` in fixed stages, each in its own Try, so
    ''' a failing stage does not stop the later ones. Afterwards both lists are non-Nothing whenever
    ''' the empty-array stage succeeds.
    ''' </summary>
    Public Sub BuscaListaBonosCLi()

        Dim ws_bridavia As New ValriRia.Service1

        Dim respuesta As ValriRia.respuestaListaBonosCli
        Dim url_bridavia As String = ""

        ' If the setting cannot be read, `url_bridavia` stays an empty string and the following
        ' service calls fail inside their own Try blocks.
        Try
            url_bridavia = ConfigurationManager.AppSettings.Item("URLWebServiceBRIDAVIA")
        Catch ex As Exception

        End Try

        Try

            ' The service timeout is 60000 milliseconds, that is 60 seconds per call.
            ws_bridavia.Timeout = 60000
            ws_bridavia.Url = url_bridavia

            ' Any reply other than "OK" from the keep-alive call makes the code authenticate again
            ' by IP before the bonus query. The `iRetorno` code is only logged and is never
            ' checked.
            Dim respuestaSesion As String = ws_bridavia.MantenerSesionActiva(model.Cliente.CLIENTE)
            If Not respuestaSesion = "OK" Then
                EscribirEventLog("Mantener sesión activa: " & respuestaSesion & ". Autentica IP", "")
                Dim obj_autenticacion As ValriRia.clsDatosCliente = ws_bridavia.autenticar_IP(model.Cliente.CLIENTESAP, model.Cliente.PASSWORD, "ES", comprobarip)
                EscribirEventLog("Autenticar_IP: " & obj_autenticacion.iRetorno.ToString, "")
            End If

        Catch ex As Exception

        End Try

        Try
            ' A failed call leaves the model lists as they were and writes only the exception
            ' message to the event log.
            respuesta = ws_bridavia.BuscarListaBonosCli(model.Cliente.CLIENTESAP, model.AreaVenta.ORG_VENTA, model.AreaVenta.CANAL_DIST, model.AreaVenta.SECTOR, comprobarip, "ES")
            model.ListaBonosCli = respuesta.listaBonosCli
            model.ListaBonos = respuesta.listaBonos
        Catch ex As Exception
            EscribirEventLog("Error al buscar bonos: " & ex.Message, "")
        End Try

        Try

            ' Nothing is replaced with empty arrays so that the later loops, and
            ' `MiraSiHayOtrosCompatibles`, can iterate without a null reference.
            If model.ListaBonosCli Is Nothing Then
                Dim listabonosAux As New List(Of ValriRia.clsBonoCli)
                model.ListaBonosCli = listabonosAux.ToArray
            End If

            If model.ListaBonos Is Nothing Then
                Dim listabonosAux As New List(Of ValriRia.clsBono)
                model.ListaBonos = listabonosAux.ToArray
            End If

        Catch ex As Exception

        End Try

        'AÑADIR BANNER PROMOCIONAL
        Try
            Dim clienteBono As ValriRia.clsBonoCli = Nothing
            ' The sort happens in place on the area's banner list, so banners are appended in
            ' ascending `ORDEN`.
            model.AreaVenta.listBANNERS.Sort(AddressOf ord_banner)
            For Each b As clsBanner In model.AreaVenta.listBANNERS
                If String.IsNullOrEmpty(b.LINKPROMO) Then Continue For
                ' `And` evaluates both sides, so a Nothing `TIPO` or `LINKPROMO` on the area
                ' throws here, and the catch ends the whole banner loop. P1 banners whose link
                ' matches the area's `LINKPROMO` are skipped.
                If b.TIPO.ToString.ToUpper = "P1" And b.LINKPROMO.ToString.ToUpper = model.AreaVenta.LINKPROMO.ToString.ToUpper Then Continue For
                ' The P2 test compares the upper-cased banner link with the upper-cased LINKPROMO2,
                ' so case does not matter.
                If b.TIPO.ToString.ToUpper = "P2" And b.LINKPROMO.ToString.ToUpper = ("" & model.AreaVenta.LINKPROMO2).ToUpper Then Continue For

                ' Each remaining banner becomes a pseudo-bonus with `BONO` "BANNER" and
                ' `FLAG_SIEMPRE` "X". All its dates are set to now and both its URLs are the
                ' banner link.
                clienteBono = New ValriRia.clsBonoCli
                With clienteBono
                    .BONO = "BANNER"
                    .CLIENTE = model.Cliente.CLIENTESAP
                    .CLIENTE_JERARQUIA = ""
                    .DESCRIP = b.DESCRIP
                    .DIAS_FIN = "0"
                    .DIAS_INI = "0"
                    .FECFIN = Now
                    .FECINI = Now
                    .FECPLAZO = Now
                    .FLAG_NO_AVISAR = ""
                    .FLAG_SIEMPRE = "X"
                    .URL_FIN = b.LINKPROMO
                    .URL_INICIO = b.LINKPROMO
                    .TIPO = "" & b.TIPO
                End With

                ' The array is copied into a list, grown by one item and turned back into an array
                ' for every banner added.
                Dim listabonos As New List(Of ValriRia.clsBonoCli)
                listabonos = model.ListaBonosCli.ToList
                listabonos.Add(clienteBono)
                model.ListaBonosCli = listabonos.ToArray
            Next


        Catch ex As Exception

        End Try

        Try
            Dim SO As String
            ' If `getOSVersion` throws, "98" stays and the XP rewrite below is skipped.
            SO = "98"
            Try
                SO = getOSVersion()
            Catch ex As Exception

            End Try

            ' The string is compared numerically. On NT `getOSVersion` returns the major version,
            ' so "5" (2000/XP/2003) passes and "10" does not. A non-numeric name fails the
            ' conversion, and the catch skips the rewrite.
            If SO <= 5 Then

                For Each item As ValriRia.clsBonoCli In model.ListaBonosCli
                    ' Banner entries added above are rewritten too, and `FLAG_NO_AVISAR` is
                    ' cleared on every entry.
                    item.URL_INICIO = Introduce_XP(item.URL_INICIO)
                    item.URL_FIN = Introduce_XP(item.URL_FIN)
                    item.FLAG_NO_AVISAR = ""
                Next

                ' All four area promotion links receive the same "_XP" insertion.
                model.AreaVenta.LINKPROMO = Introduce_XP(model.AreaVenta.LINKPROMO)
                model.AreaVenta.LINKPROMO2 = Introduce_XP(model.AreaVenta.LINKPROMO2)
                model.AreaVenta.LINKPROMO3 = Introduce_XP(model.AreaVenta.LINKPROMO3)
                model.AreaVenta.LINKPROMO4 = Introduce_XP(model.AreaVenta.LINKPROMO4)
            End If

        Catch ex As Exception

        End Try


        Try
            Dim CommaDecimal As String
            For Each item As ValriRia.clsBono In model.ListaBonos
                ' Both "." and "," become the culture's separator. For example, "12.5" under a
                ' culture whose separator is "," is stored as "12,5". A Nothing amount becomes an
                ' empty string.
                CommaDecimal = "" & item.CANTIDAD_TOTAL_BONO
                CommaDecimal = CommaDecimal.Replace(".", Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)
                CommaDecimal = CommaDecimal.Replace(",", Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)
                item.CANTIDAD_TOTAL_BONO = CommaDecimal

                CommaDecimal = "" & item.CANTIDAD_CONSUMIDA
                CommaDecimal = CommaDecimal.Replace(".", Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)
                CommaDecimal = CommaDecimal.Replace(",", Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)
                item.CANTIDAD_CONSUMIDA = CommaDecimal
            Next

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Banners in the order the lab numbers them (ORDEN).
    ''' </summary>
    Private Function ord_banner(ByVal a As clsBanner, ByVal b As clsBanner) As Integer
        ' `Val` reads the leading number of the string, so a non-numeric `ORDEN` counts as 0 and
        ' sorts first.
        Return Val(a.ORDEN).CompareTo(Val(b.ORDEN))
    End Function

    ''' <summary>
    ''' Upper-cases the text and inserts "_XP" before the last dot, so "promo.png" gives
    ''' "PROMO_XP.PNG".
    ''' </summary>
    Private Function Introduce_XP(ByVal texto As String) As String
        Try
            Dim AuxLink As String = ""
            AuxLink = texto.ToString.ToUpper
            Dim i As Integer = 0
            ' Without a dot, `LastIndexOf` returns -1 and `Substring` throws. The catch then
            ' returns the original text unchanged, as it also does for Nothing.
            i = AuxLink.LastIndexOf(".")
            Dim linknou As String = ""
            linknou = AuxLink.Substring(0, i)
            linknou += ("_XP")
            linknou += AuxLink.Substring(i)
            Introduce_XP = linknou
            Exit Function
        Catch ex As Exception

        End Try
        Return texto
    End Function


    ''' <summary>
    ''' Loads bonuses for the client passed in, identified through `model.CodigoIM`, into the
    ''' separate IM lists. Unlike `BuscaListaBonosCLi`, it has no session keep-alive, no banners and
    ''' no XP rewrite.
    ''' </summary>
    Public Sub BuscaListaBonosCLiIM(sClienteIM As String)

        Dim ws_bridavia As New ValriRia.Service1

        Dim respuesta As ValriRia.respuestaListaBonosCli
        Dim url_bridavia As String = ""

        Try
            url_bridavia = ConfigurationManager.AppSettings.Item("URLWebServiceBRIDAVIA")
            ws_bridavia.Url = url_bridavia
        Catch ex As Exception

        End Try

        Try

        Catch ex As Exception

        End Try
        Try
            ' On failure the IM lists keep their previous values, and only the message is logged.
            respuesta = ws_bridavia.BuscarListaBonosCliDesdeIM(model.CodigoIM, sClienteIM, model.AreaVenta.ORG_VENTA, model.AreaVenta.CANAL_DIST, model.AreaVenta.SECTOR, comprobarip, "ES")
            model.ListaBonosCliIM = respuesta.listaBonosCli
            model.ListaBonosIM = respuesta.listaBonos
        Catch ex As Exception
            EscribirEventLog("Error al buscar bonos IM: " & ex.Message, "")
        End Try

        Try

            ' As in the main loader, Nothing lists become empty arrays so the loops below can run.
            If model.ListaBonosCliIM Is Nothing Then
                Dim listabonosAux As New List(Of ValriRia.clsBonoCli)
                model.ListaBonosCliIM = listabonosAux.ToArray
            End If

            If model.ListaBonosIM Is Nothing Then
                Dim listabonosAux As New List(Of ValriRia.clsBono)
                model.ListaBonosIM = listabonosAux.ToArray
            End If

        Catch ex As Exception

        End Try

        Try
            ' Each bonus's start and end URL is written to the event log for diagnosis.
            For Each item As ValriRia.clsBonoCli In model.ListaBonosCliIM
                EscribirEventLog("BonoIM: " & item.BONO & " URL INICIO:" & item.URL_INICIO & "URL FIN: " & item.URL_FIN, "")
            Next
        Catch ex As Exception

        End Try


        Try
            Dim CommaDecimal As String
            ' Uses the same separator normalisation as the main loader, here on the IM amounts.
            For Each item As ValriRia.clsBono In model.ListaBonosIM
                CommaDecimal = "" & item.CANTIDAD_TOTAL_BONO
                CommaDecimal = CommaDecimal.Replace(".", Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)
                CommaDecimal = CommaDecimal.Replace(",", Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)
                item.CANTIDAD_TOTAL_BONO = CommaDecimal

                CommaDecimal = "" & item.CANTIDAD_CONSUMIDA
                CommaDecimal = CommaDecimal.Replace(".", Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)
                CommaDecimal = CommaDecimal.Replace(",", Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)
                item.CANTIDAD_CONSUMIDA = CommaDecimal
            Next

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Looks at every bonus in `model.ListaBonosCli` that shares `oBono`'s `GRUPO`, including
    ''' `oBono` itself if it is present. It returns True as soon as one meets the test chosen by
    ''' `motivo`.
    ''' </summary>
    Public Function MiraSiHayOtrosCompatibles(ByVal oBono As ValriRia.clsBonoCli, ByVal motivo As String) As Boolean
        Dim bHayOtrosCompatibles As Boolean = False
        Dim Dif As Integer
        Dim Dft As Integer

        Dif = -9999
        Dft = -9999

        Dim InicioBono As Integer

        ' Iterating a Nothing list throws, and this function has no Try, so a loader must have run
        ' before it is called.
        For Each bono As ValriRia.clsBonoCli In model.ListaBonosCli
            Dif = -9999
            Dft = -9999
            If bono.GRUPO = oBono.GRUPO Then
                'Comprobamos que sean del mismo grupo
                For Each itemsclass As ValriRia.clsBono In model.ListaBonos
                    If itemsclass.BONO = bono.BONO Then
                        ' `Val` takes only "." as a decimal point and the result is stored in an
                        ' Integer. So "12,5" yields 12, and a bonus with no matching entry keeps
                        ' -9999 for both values.
                        Dif = Val("0" & itemsclass.CANTIDAD_TOTAL_BONO)
                        Dft = Val("0" & itemsclass.CANTIDAD_CONSUMIDA)
                        Exit For
                    End If
                Next

                ' This is the number of days from now until `FECPLAZO`. The negative of the test
                ' below means more days remain than `DIAS_FIN` allows.
                InicioBono = DateDiff(DateInterval.Day, Now, bono.FECPLAZO)
                Dim FinBono As Integer
                FinBono = DateDiff(DateInterval.Day, bono.FECINI, Now)

                Select Case motivo
                    Case "PUNTOS Y FIN"
                        ' Example: total 100 and consumed 80 give (100-80)/100 = 0.2 > 0.15, which
                        ' is True. Both values at -9999 give 0, and a zero total gives NaN or an
                        ' infinity, none of which exceeds 0.15.
                        If (Dif - Dft) / Dif > 0.15 Or bono.DIAS_FIN - InicioBono < 0 Then
                            bHayOtrosCompatibles = True
                            Exit For
                        End If
                    Case "PUNTOS"
                        If (Dif - Dft) / Dif > 0.15 Then
                            bHayOtrosCompatibles = True
                            Exit For
                        End If
                    ' "INICIO" and any unknown `motivo` stop at the first same-group bonus and
                    ' return False.
                    Case "INICIO"
                        bHayOtrosCompatibles = False
                        Exit For
                    Case "FIN"
                        If bono.DIAS_FIN - InicioBono < 0 Then
                            bHayOtrosCompatibles = True
                            Exit For
                        End If
                    Case Else
                        Exit For
                End Select
            End If
        Next
        Return bHayOtrosCompatibles
    End Function

#End Region

    ''' <summary>
    ''' Strips leading zeros in place through the ByRef argument, so "000123" becomes "123" and
    ''' "000" becomes "". The function's own return value is never set.
    ''' </summary>
    Public Function netejaZeros(ByRef sCadena As String)
        Try
            Dim sNeteja As String
            Dim x As Integer
            sNeteja = ""
            For x = 0 To sCadena.Length - 1
                ' Each character is converted to a number for the comparison. A non-numeric
                ' character throws, and the catch leaves `sCadena` unchanged.
                If sCadena.Substring(x, 1) = 0 Then
                    Continue For
                Else
                    sNeteja = sCadena.Substring(x, sCadena.Length - x)
                    Exit For
                End If
            Next
            ' This is reached only when the loop finished without an exception.
            sCadena = sNeteja
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Removes the desktop `.appref-ms` shortcut and then the Start-menu program folder for the
    ''' configured environment. Each removal is in its own Try, so the second runs even if the first
    ''' fails.
    ''' </summary>
    Public Sub EliminaAccesosDirectos()
        Dim sEntradaMenu As String = ""
        Dim sEntorno As String = ConfigurationManager.AppSettings.Item("EntornoAppConfig")
        Dim sFolder As String = ""
        Try

            sFolder = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
            ' Non-production shortcuts carry the environment in brackets: "TEST" gives
            ' "\alroza[TEST].appref-ms". A missing setting is Nothing, which is not "PRODUCCION",
            ' so it gives "\alroza[].appref-ms".
            If sEntorno <> "PRODUCCION" Then
                sEntradaMenu = "\alroza[" & sEntorno & "].appref-ms"
            Else
                sEntradaMenu = "\alroza.appref-ms"
            End If

            EscribirEventLog("Elimina entrada menu alroza: " & sFolder & sEntradaMenu, "")

            ' `File.Delete` does not throw when the file is already absent, so a missing shortcut
            ' is not logged as an error.
            File.Delete(sFolder & sEntradaMenu)
        Catch ex As Exception
            EscribirEventLog("Error al eliminar link alroza: " & sFolder & sEntradaMenu, "")
        End Try

        Try

            ' The folder under Programs is deleted recursively. A missing folder throws and is
            ' ignored silently.
            sFolder = Environment.GetFolderPath(Environment.SpecialFolder.Programs)
            If sEntorno <> "PRODUCCION" Then
                sEntradaMenu = "\Cylarel\Alroza[" & sEntorno & "]"
            Else
                sEntradaMenu = "\Cylarel\Alroza"
            End If

            EscribirEventLog("Elimina link alroza: " & sFolder & sEntradaMenu, "")

            Directory.Delete(sFolder & sEntradaMenu, True)
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Returns a name for Win9x platforms, the major version number as text for NT platforms, and
    ''' "99" for anything else.
    ''' </summary>
    Public Function getOSVersion() As String

        Dim objCI As New Devices.ComputerInfo()
        Dim objOSVersion As OperatingSystem = Environment.OSVersion
        With objOSVersion

            Select Case .Platform

                ' A minor version other than 0, 10 or 90 leaves the result as Nothing.
                Case PlatformID.Win32Windows

                    Select Case .Version.Minor

                        Case 0

                            getOSVersion = "Windows 95"

                        Case 10

                            If .Version.Revision.ToString() = "2222A" Then

                                getOSVersion = "Windows 98 Second Edition"

                            Else

                                getOSVersion = "Windows 98"

                            End If

                        Case 90

                            getOSVersion = "Windows Me"

                    End Select

                Case PlatformID.Win32NT

                    Select Case .Version.Major

                        Case 3

                            getOSVersion = "Windows NT 3.51"

                        Case 4

                            getOSVersion = "Windows NT 4.0"

                        Case 5

                            Select Case .Version.Minor

                                Case 0

                                    getOSVersion = "Windows 2000"

                                Case 1

                                    getOSVersion = "Windows XP"

                                Case 2

                                    getOSVersion = "Windows Server 2003"

                            End Select

                        Case Is > 5

                            getOSVersion = "Windows 8 or greater"

                        Case Else

                            getOSVersion = "Failed"

                    End Select

                    ' This line runs for every NT version and replaces the names set above, so
                    ' Windows XP returns "5" and Windows 10 returns "10".
                    getOSVersion = .Version.Major

                Case Else

                    ' Non-Windows platforms return "99", which is above 5 and so skips the XP
                    ' rewrite.
                    getOSVersion = "99"

            End Select

        End With


    End Function

    Public Sub rellenaDatosOrganizacion(ByRef pedido As clsPedido)

        pedido.VKORG = model.AreaVenta.ORG_VENTA

        ' The configured `VKORG` replaces the area's `ORG_VENTA` set just above. The channel comes
        ' from the configuration and the sector from the area.
        pedido.VKORG = model.DatosConfig.CONFIGURACION.VKORG
        pedido.VTWEG = model.DatosConfig.CONFIGURACION.VTWEG

        pedido.SPART = model.AreaVenta.SECTOR
    End Sub

    ''' <summary>
    ''' Prizes, promotions and second-prescription modes share the same green product-border colour.
    ''' `CreaColorNormal` restores the pale green.
    ''' </summary>
    Public Sub CreaColorPremiosActivat()
        Dim aBrush As Brush
        Dim aColor As Color
        aColor = New Color()

        aColor = ColorConverter.ConvertFromString("#469b19")
        aBrush = New SolidColorBrush(aColor)

        adjudicaBrush(aBrush)
    End Sub

    Public Sub CreaColorPromosActivat()
        Dim aBrush As Brush
        Dim aColor As Color
        aColor = New Color()

        aColor = ColorConverter.ConvertFromString("#469b19")
        aBrush = New SolidColorBrush(aColor)

        adjudicaBrush(aBrush)
    End Sub

    Public Sub CreaColorSegundaRecetaActivat()
        Dim aBrush As Brush
        Dim aColor As Color
        aColor = New Color()

        aColor = ColorConverter.ConvertFromString("#469b19")
        aBrush = New SolidColorBrush(aColor)

        adjudicaBrush(aBrush)
    End Sub

    Public Sub CreaColorNormal()
        Dim aBrush As Brush
        Dim aColor As Color
        aColor = New Color()

        aColor = ColorConverter.ConvertFromString("#D3E5D4")
        aBrush = New SolidColorBrush(aColor)

        adjudicaBrush(aBrush)
    End Sub

    Public Sub AdjudicaEstilPromos()



    End Sub

    Public Sub AdjudicaEstilGuiaPromos()

    End Sub

    ''' <summary>
    ''' Clears the promotions-only checkbox in every visible window. `w` is late-bound, so each
    ''' visible window must be a `MainView`, or the cast throws and the catch ends the loop.
    ''' </summary>
    Public Sub DesactivaChkSoloPromos()

        Try
            Dim o As MainView
            For Each w In Application.Current.Windows
                If w.isvisible Then
                    o = w
                    o.viewPedido.frmDatosBasicos.chkSoloPromos.IsChecked = False
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Sets the prizes/promotions toggle in every visible `MainView`, using the same late-bound
    ''' cast as `DesactivaChkSoloPromos`.
    ''' </summary>
    Public Sub ActivaBtnPremiosPromos()

        Try
            Dim o As MainView
            For Each w In Application.Current.Windows
                If w.isvisible Then
                    o = w
                    o.viewPedido.frmDatosBasicos.btnPremiosPromos.IsChecked = True
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub

    Public Sub DesactivaBtnPremiosPromos()

        Try
            Dim o As MainView
            For Each w In Application.Current.Windows
                If w.isvisible Then
                    o = w
                    o.viewPedido.frmDatosBasicos.btnPremiosPromos.IsChecked = False
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Paints the product border of every visible `MainView` with the given brush. A visible window
    ''' of another type throws on the cast, which ends the loop.
    ''' </summary>
    Private Sub adjudicaBrush(ByVal b As Brush)


        Try
            Dim o As MainView
            For Each w In Application.Current.Windows
                If w.isvisible Then
                    o = w
                    o.viewPedido.frmDatosBasicos.DatosPedidoOD.BorderProductoOD.Background = b
                End If
            Next
        Catch ex As Exception

        End Try


    End Sub

#Region "LITEXPRESS"


#End Region

End Module

End Namespace
