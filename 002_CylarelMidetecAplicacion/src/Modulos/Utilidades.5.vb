Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Management
Imports System.Windows.Media
Imports System.Windows.Documents
Imports System.ServiceModel
Imports System.Resources
Imports System.Windows
Imports Microsoft.Win32

Imports Cylarel.Midetec.ClassLibraryAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza

Namespace Modulos
Partial Module Utilidades

#Region "Metodos generales"


    ''' <summary>
    ''' Returns the whole stream content whatever its current position, then puts the position back
    ''' so the caller can carry on reading or writing where it was.
    ''' </summary>
    Function memStream2String(ByVal memStream As MemoryStream) As String

        Dim pos As Long

        ' The position is saved before rewinding, because reading to the end moves it.
        pos = memStream.Position
        memStream.Position = 0

        ' The reader is not closed here; the caller keeps using the stream.
        Dim reader As New IO.StreamReader(memStream)

        memStream2String = reader.ReadToEnd

        memStream.Position = pos

    End Function

#End Region

#Region "Metodos entidades"

    Sub obtenerMonturas()

        Dim oListaMonturas As New clsMonturasLista

        Dim iRetorno As Integer

        With oListaMonturas
            .CANAL_DIST = model.AreaVenta.CANAL_DIST
            .CLIENTE = model.Cliente.CLIENTE
            .ORG_VENTA = model.AreaVenta.ORG_VENTA
            .SECTOR = model.AreaVenta.SECTOR
            .TIPO_MONTURA = ""
        End With

        ' The first argument selects the lookup, and the list travels in a fixed argument slot.
        ' Only a zero iRetorno is taken as success.
        AbrirVentanaEspera(51,
                           Resources.Strings.ventana_espera_monturas,
                           iRetorno,
                           "", Nothing, oListaMonturas, Nothing, Nothing, "", Nothing, Nothing, Nothing,
                           "", "", "", Nothing, "", "", "", Nothing, Nothing, False, Nothing,
                           "", "", "", "", "", Nothing, Nothing, Nothing, Nothing)

        If iRetorno = 0 Then
            model.listaMarcaMonturas = oListaMonturas.listMARCAS
        Else
            Throw New Excepciones.ExcepcionRecuperandoMonturas
        End If


    End Sub

    ''' <summary>
    ''' Splits the frames returned for the client and sales area into two model lists: collection
    ''' M04 goes to the clips list, everything else to the second-pair list.
    ''' </summary>
    Public Sub obtenerMonturasSegundaGafa()

        Dim miListaZGafas As New clsListaZGAFAS
        Dim iRetorno As Integer
        Dim i As Integer
        Dim miZGafas As Estructuras.clsZGAFAS

        With miListaZGafas
            .CANAL_DIST = model.AreaVenta.CANAL_DIST
            .CLIENTE = model.Cliente.CLIENTE
            .ORG_VENTA = model.AreaVenta.ORG_VENTA
            .SECTOR = model.AreaVenta.SECTOR
        End With

        AbrirVentanaEspera(60,
                           Resources.Strings.segunda_gafa,
                           iRetorno,
                           "", Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, Nothing,
                           "", "", "", Nothing, "", "", "", Nothing, Nothing, False, miListaZGafas,
                           "", "", "", "", "", Nothing, Nothing, Nothing, Nothing)

        ' Both lists are cleared before the result is checked. On failure they stay empty and the
        ' exception is thrown.
        model.listaMarcaMonturasCLIPS.Clear()
        model.listaMarcaMonturasSegundaGafa.Clear()

        If iRetorno = 0 Then
            i = 0
            For Each miZGafas In miListaZGafas.listaZGAFAS
                i = i + 1
                ' Concatenating with "" turns Nothing into an empty string. ToUpper and Trim make
                ' " m04 " match as well.
                If ("" & miZGafas.COLECCION).ToUpper.Trim = "M04" Then
                    model.listaMarcaMonturasCLIPS.Add(miZGafas)
                Else
                    model.listaMarcaMonturasSegundaGafa.Add(miZGafas)
                End If
            Next
        Else
            Throw New Excepciones.ExcepcionRecuperandoMonturas
        End If

    End Sub

    Public Function RetornaModel() As Model.ModelLocator
        RetornaModel = model
    End Function

    Sub obtenerMisBiselados()

        ' The client is set on the model's list before the lookup, since no list is passed in the
        ' argument slots.
        model.listaMisBiselados.CLIENTE = model.Cliente.CLIENTE

        Dim iRetorno As Integer

        AbrirVentanaEspera(52, Resources.Strings.ventana_espera_misbiselados, iRetorno,
                           "", Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, Nothing,
                           "", "", "", Nothing, "", "", "", Nothing, Nothing, False, Nothing,
                           "", "", "", "", "", Nothing, Nothing, Nothing, Nothing)

        ' Failure raises the same exception as the frame lookups.
        If iRetorno <> 0 Then
            Throw New Excepciones.ExcepcionRecuperandoMonturas
        End If

    End Sub

    ''' <summary>
    ''' Loads the initial order list. Errors are only logged, with the generic message rather than
    ''' the exception details, and are not rethrown.
    ''' </summary>
    Public Sub BuscamosPedidos()

        Dim iRetorno As Integer

        Try

            IniciamosPedidosListaInicio()

            AbrirVentanaEspera(10, Resources.Strings.ventana_espera_carga_pedidos_inicial, iRetorno,
                               "", Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, Nothing,
                               "", "", "", Nothing, "", "", "", Nothing, Nothing, False, Nothing,
                               "", "", "", "", "", Nothing, Nothing, Nothing, Nothing)

            If iRetorno <> 0 Then
                MsgBox(Resources.Strings.error_busqueda_inicial_pedidos, MsgBoxStyle.Exclamation, Resources.Strings.alroza)
            End If

        Catch ex As Exception
            LogAlroza.EscribirEventLog(Resources.Strings.error_busqueda_inicial_pedidos, "Utilidades.BuscamosPedidos")
        End Try

    End Sub

    ''' <summary>
    ''' oListaCasos is replaced with a new list before the lookup, so the caller's previous list is
    ''' lost even if the lookup fails.
    ''' </summary>
    Public Sub BuscamosCasos(ByRef oListaCasos As Cylarel.Midetec.Aplicacion.ValriRia.clsListaCasos, Optional sInicial As String = "")

        Dim iRetorno As Integer

        Try

            oListaCasos = New Cylarel.Midetec.Aplicacion.ValriRia.clsListaCasos

            IniciamosPedidosListaInicio()

            ' If neither flag is set, no lookup runs, iRetorno stays 0 and the caller gets an
            ' empty list with no message.
            If model.bParamEsCylarelMediCare Then
                AbrirVentanaEspera(171, Resources.Strings.ventana_espera_busqueda_pedidos, iRetorno,
                                   "", Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, Nothing,
                                   "", "", "", Nothing, "", "", "", Nothing, Nothing, False, Nothing,
                                   "", "", "", sInicial, "", Nothing, Nothing, oListaCasos, Nothing)
            ElseIf model.bParamEsCylarelMediCareOFT Then
                AbrirVentanaEspera(173, Resources.Strings.ventana_espera_busqueda_pedidos, iRetorno,
                                   "", Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, Nothing,
                                   "", "", "", Nothing, "", "", "", Nothing, Nothing, False, Nothing,
                                   "", "", "", sInicial, "", Nothing, Nothing, oListaCasos, Nothing)
            End If

            If iRetorno <> 0 Then
                MsgBox(Resources.Strings.error_busqueda_inicial_pedidos, MsgBoxStyle.Exclamation, Resources.Strings.alroza)
            End If

        Catch ex As Exception
            LogAlroza.EscribirEventLog(Resources.Strings.error_busqueda_inicial_pedidos, "Utilidades.BuscamosCasos")
        End Try

    End Sub

    ''' <summary>
    ''' Every text filter is cleared, leaving client and sales area as the only criteria besides
    ''' GRABADO and LASTN.
    ''' </summary>
    Sub IniciamosPedidosListaInicio()
        Try
            With model.PedidosListaInicio
                .KUNNR = model.Cliente.CLIENTE
                .VKORG = model.AreaVenta.ORG_VENTA
                .VTWEG = model.AreaVenta.CANAL_DIST
                .SPART = model.AreaVenta.SECTOR
                .VBELN = ""
                .REFCLI = ""
                .PROD = ""
                .FECHA_REC_HI = ""
                .FECHA_REC_LOW = ""
                .GRABADO = "T"
                ' This is 99 here, while the search filter uses 0.
                .LASTN = 99
                .CAMPO_ORDEN = ""
                .ORDENACION = ""
            End With
        Catch ex As Exception
            LogAlroza.EscribirEventLog(Resources.Strings.error_excepcion_producida + " " + ex.ToString, "Utilidades.IniciamosPedidosListaInicio")
            Throw ex
        End Try
    End Sub

    Sub IniciamosPedidosListaBusqueda(ByVal InicioBusqueda As Boolean)

        'IMPORTANTE SEGURO QUE UN CAMBIO EN ESTAS VARIABLES
        'GLOBALES DEBERA IR ACOMPAÑADO DE UN CAMBIO EN gestor_pedidos.vb
        'EN RealizarBusquedaTodosPedidos

        Try
            With model.PedidosListaBusqueda
                .KUNNR = model.Cliente.CLIENTE
                .VKORG = model.AreaVenta.ORG_VENTA
                .VTWEG = model.AreaVenta.CANAL_DIST
                .SPART = model.AreaVenta.SECTOR
                .VBELN = ""
                .REFCLI = ""
                ' When InicioBusqueda is False, only the client, sales area, VBELN and REFCLI are
                ' reset. The other filters keep what the user last entered.
                If InicioBusqueda Then
                    .PROD = ""

                    .FECHA_REC_HI = ""
                    .FECHA_REC_LOW = ""
                    ' The date window is the last seven days up to today. For example, run on the
                    ' 10th it gives LOW = the 3rd and HI = the 10th. ShortDate follows the current
                    ' regional settings, so the string format varies by machine.
                    .FECHA_REC1_HI = FormatDateTime(System.DateTime.Now, DateFormat.ShortDate)

                    .FECHA_REC1_LOW = FormatDateTime(System.DateTime.Now.AddDays(-7), DateFormat.ShortDate)
                    .FECHA_REC2_HI = ""
                    .FECHA_REC2_LOW = ""
                    .GRABADO = "T"
                    .LASTN = 0
                    .CAMPO_ORDEN = "FECHA_REC"
                    .ORDENACION = "D"
                End If
            End With
        Catch ex As Exception
            LogAlroza.EscribirEventLog(Resources.Strings.error_excepcion_producida + " " + ex.ToString, "Utilidades.IniciamosPedidosListaBusqueda")
            Throw ex
        End Try
    End Sub

    Sub IniciamosRecetasListaBusqueda(ByVal InicioBusqueda As Boolean)

        Try
            With model.RecetasListaBusqueda
                .CLIENTE = model.Cliente.CLIENTE
                .ORG_VENTA = model.AreaVenta.ORG_VENTA
                .CANAL_DIST = model.AreaVenta.CANAL_DIST
                .SECTOR = model.AreaVenta.SECTOR
                .REFCLI = ""
                ' Unlike orders, no GRABADO, LASTN or sort order is set for prescriptions.
                If InicioBusqueda Then
                    .PROD = ""

                    .FECHA_REC_HI = ""
                    .FECHA_REC_LOW = ""
                    .FECHA_REC1_HI = FormatDateTime(System.DateTime.Now, DateFormat.ShortDate)
                    .FECHA_REC1_LOW = FormatDateTime(System.DateTime.Now.AddDays(-7), DateFormat.ShortDate)
                    .FECHA_REC2_HI = ""
                    .FECHA_REC2_LOW = ""
                End If
            End With
        Catch ex As Exception
            LogAlroza.EscribirEventLog(Resources.Strings.error_excepcion_producida + " " + ex.ToString, "Utilidades.IniciamosPedidosListaBusqueda")
            Throw ex
        End Try
    End Sub
    Sub IniciamosDevolucionesListaBusqueda(ByVal InicioBusqueda As Boolean)
        Try
            With model.DevolucionesListaBusqueda
                .KUNNR = model.Cliente.CLIENTE
                .VKORG = model.AreaVenta.ORG_VENTA
                .VTWEG = model.AreaVenta.CANAL_DIST
                .SPART = model.AreaVenta.SECTOR
                .VBELN = ""
                .OFEDEV = ""
                ' The same seven-day window as orders applies to returns.
                If InicioBusqueda Then
                    .FECHA_REC_HI = ""
                    .FECHA_REC_LOW = ""
                    .FECHA_REC1_HI = FormatDateTime(System.DateTime.Now, DateFormat.ShortDate)
                    .FECHA_REC1_LOW = FormatDateTime(System.DateTime.Now.AddDays(-7), DateFormat.ShortDate)
                    .FECHA_REC2_HI = ""
                    .FECHA_REC2_LOW = ""
                    .CAMPO_ORDEN = "FECHA_REC"
                    .ORDENACION = "D"
                End If
            End With
        Catch ex As Exception
            LogAlroza.EscribirEventLog(Resources.Strings.error_excepcion_producida + " " + ex.ToString, "Utilidades.IniciamosPedidosListaBusqueda")
            Throw ex
        End Try
    End Sub


#End Region


#Region "FindAncestorOrSelf"


    Function FindAncestorOrSelf(obj As DependencyObject) As DependencyObject
        While obj IsNot Nothing
            Dim adorner As DependencyObject = obj

            If adorner IsNot Nothing Then
                Return adorner
            End If
            obj = VisualTreeHelper.GetParent(obj)
        End While
        Return Nothing
    End Function

#End Region


#Region "VentanaEspera"


    ''' <summary>
    ''' Finds the application among the machine's uninstall entries by an exact DisplayName match
    ''' and starts NombreExe from the uninstaller's folder.
    ''' </summary>
    Sub AbrirAplicacion(ByVal NombreAplicacion As String, ByVal NombreExe As String)

        Dim lExiste As Boolean
        Dim sRutaUnInstall As String
        Dim sRutaAplicacion As String
        Dim sKey As String
        Dim RegPath As RegistryKey
        Dim Subkeys As RegistryKey

        Try

            lExiste = False
            sRutaUnInstall = "SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall"

            RegPath = Registry.LocalMachine.OpenSubKey(sRutaUnInstall)
            ' Every matching entry starts a process, so duplicate entries start the program more
            ' than once.
            For Each sKey In RegPath.GetSubKeyNames
                Subkeys = RegPath.OpenSubKey(sKey)
                If Subkeys.GetValue("DisplayName") = NombreAplicacion Then
                    Dim entero As Integer
                    ' Only entries whose UninstallString contains UNWISE.EXE are used; the path is
                    ' the text before it. For example, "C:\Prog\UNWISE.EXE /A" gives "C:\Prog\" +
                    ' NombreExe.
                    entero = InStr(Subkeys.GetValue("UninstallString"), "UNWISE.EXE")
                    If entero > 0 Then
                        sRutaAplicacion = Left(Subkeys.GetValue("UninstallString"), entero - 1)
                        System.Diagnostics.Process.Start(sRutaAplicacion + NombreExe, "")
                        lExiste = True
                    End If
                End If
            Next
            ' The exception raised here is caught just below, logged and rethrown.
            If Not lExiste Then
                Throw New Excepciones.ExcepcionAbrirAplicacion()
            End If

        Catch ex As Exception
            LogAlroza.EscribirEventLog(ex.ToString, "Utilidades.AbrirAplicacion")
            Throw ex
        End Try

    End Sub

    Public Sub SetOwnerParaVentanaEspera(ByVal oWindow As System.Windows.Window)

        ownerWindow_VentanaEspera = New System.Windows.Window()
        ownerWindow_VentanaEspera = oWindow

    End Sub

    Public Sub SetOwnerParaVentanaEspera2(ByVal oWindow As System.Windows.Window)

        ownerWindow_VentanaEspera2 = New System.Windows.Window()
        ownerWindow_VentanaEspera2 = oWindow

    End Sub


#End Region


#Region "ScreenPopup"

    Public Sub AbrirScreenPopup()

        Try
            ' The image is loaded from an assembly resource.
            PantallaEspera = New SplashScreen("preload4.gif")
            ' With False the splash stays open until CerrarScreenPopup is called.
            PantallaEspera.Show(False)
        Catch ex As Exception
            LogAlroza.EscribirEventLog(ex.ToString, "Utilidades.AbrirSreenPopup")
        End Try

    End Sub

    Public Sub CerrarScreenPopup()

        Try
            If Not PantallaEspera Is Nothing Then
                ' A zero TimeSpan closes the splash at once, with no fade. Errors here are only
                ' logged.
                PantallaEspera.Close(New TimeSpan(0, 0, 0))
            End If
        Catch ex As Exception
            LogAlroza.EscribirEventLog(ex.ToString, "Utilidades.CerrarScreenPopup")
        End Try

    End Sub

#End Region

End Module
End Namespace
