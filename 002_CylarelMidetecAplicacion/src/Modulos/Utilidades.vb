' Shared helpers for the application. They pick the report footer text from the model's current
' mode and find a local IPv4 address through the first adapter with a usable gateway. They also
' apply configured timeouts to service proxies, reached late-bound, and resolve and create the
' local data folder. The model locator instance and the mediator are captured once, when the
' module first initialises, and every caller then shares them. The timeouts are read from
' appSettings keys at each call, so a missing or non-numeric value makes Double.Parse throw.
Imports System.Management
Imports System.Security.Cryptography
Imports System.Configuration
Imports System.Windows.Threading
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.Security
Imports System.Web
Imports System.Net.Mail
Imports System.IO
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Windows.Interop
Imports Microsoft.Reporting.WinForms
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.ServiceModel
Imports System.Windows
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Data.Entity
Imports ClassLibraryAlroza.tablas
Imports Cylarel.Midetec.Aplicacion.guardarClases
Imports Cylarel.Midetec.Aplicacion.CLMedico

Namespace Modulos

    Partial Friend Module Utilidades

        Public Const AGENTE_DEFECTO As String = "localhost"
        Public Const REPORTE_TEXTO_PIE As String = "EMPRESA EJEMPLO, S.L. - Calle Ejemplo, 1 - 00000 Ciudad Ejemplo - Provincia Ejemplo"
        Public Const FECHA_LIMITE_STRING As String = "20000101"

#Region "Variables"

        ' The wait-window owners and the splash screen are held As Object, so the module loads where
        ' WPF is absent (the service layer and its tests); their members are reached late-bound.
        Private ownerWindow_VentanaEspera As Object
        Private ownerWindow_VentanaEspera2 As Object
        Private PantallaEspera As Object
        Private webproxy As WebProxy
        ''' <summary>
        ''' The ModelLocator instance from GetInstance is held here, and Report_Pie_de_Pagina reads
        ''' its Mode at each call, so a later mode change takes effect.
        ''' </summary>
        Private modelo As Model.ModelLocator = Global.Cylarel.Midetec.Aplicacion.Model.ModelLocator.GetInstance()
        ''' <summary>
        ''' Created once with the module, so every reader of Mediator gets this same instance.
        ''' </summary>
        Private _mediator As New MediatorLib.Mediator
#End Region


#Region "Funciones globales"

        Public ReadOnly Property Report_Pie_de_Pagina() As String
            Get
                ' Any mode other than "SOLNELOR", including an unset one, gets the default footer.
                If modelo.Mode = "ALROZA" Then
                    Return REPORTE_TEXTO_PIE
                ElseIf modelo.Mode = "SOLNELOR" Then
                    Return "SOLNELOR - " & Resources.Strings.direccion_cylarel
                Else
                    Return REPORTE_TEXTO_PIE
                End If
            End Get
        End Property
        Public Function comprobarip() As String
            Dim gatewayAddr As String = ""
            Dim adapters As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces()
            Dim ipproperties As IPInterfaceProperties = Nothing
            Dim gateways As GatewayIPAddressInformationCollection = Nothing
            Dim ipAddress As String = ""
            If adapters IsNot Nothing Then
                Dim ok As Boolean = False
                For Each adapter As NetworkInterface In adapters
                    ' --- Get gateway.
                    ipproperties = adapter.GetIPProperties()
                    gateways = ipproperties.GatewayAddresses
                    If gateways IsNot Nothing Then
                        ' --- Set address.
                        For Each gateway As GatewayIPAddressInformation In gateways

                            If gateway.Address.ToString() = "::" Or gateway.Address.ToString().Contains("10.11") Or gateway.Address.ToString() = "0.0.0.0" Then
                                ' --- Do nothing for IPv6 addresses or errored addresses.
                            Else
                                gatewayAddr = gateway.Address.ToString()
                                For Each ipInfo As UnicastIPAddressInformation In ipproperties.UnicastAddresses
                                    If ipInfo.Address.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork Then
                                        ipAddress = ipInfo.Address.ToString()
                                        ok = True
                                        Exit For
                                    End If
                                Next
                                ' The ok flag carries the match out of the nested loops: this exit
                                ' leaves the gateway loop, and the one below leaves the adapter
                                ' loop.
                                If ok Then
                                    Exit For
                                End If

                            End If
                        Next
                        ' --- Wrap up.
                        If ok Then
                            Exit For
                        End If
                    End If
                Next
            End If
            Return ipAddress
        End Function


        ''' <summary>
        ''' The setting is read as minutes. A value of "2" sets both send and close timeouts to two
        ''' minutes. The proxy is any object exposing Endpoint.Binding, resolved at run time.
        ''' </summary>
        Public Sub ConfiguracionServicio(ByRef proxy As Object)
            Dim timeout As Double = Double.Parse(ConfigurationManager.AppSettings("ServicioTimeout"))
            proxy.Endpoint.Binding.SendTimeout = TimeSpan.FromMinutes(timeout)
            proxy.Endpoint.Binding.CloseTimeout = TimeSpan.FromMinutes(timeout)
        End Sub
        ''' <summary>
        ''' The setting here is read as seconds, not minutes. When sinTimeout is True, the
        ''' configuration is not read at all and both timeouts become one second.
        ''' </summary>
        Public Sub ConfiguracionServicioTrazador(ByRef proxy As Object, Optional sinTimeout As Boolean = False)
            If sinTimeout Then
                proxy.Endpoint.Binding.SendTimeout = TimeSpan.FromSeconds(1)
                proxy.Endpoint.Binding.CloseTimeout = TimeSpan.FromSeconds(1)
            Else
                Dim timeout As Double = Double.Parse(ConfigurationManager.AppSettings("ServicioTrazadorTimeout"))
                proxy.Endpoint.Binding.SendTimeout = TimeSpan.FromSeconds(timeout)
                proxy.Endpoint.Binding.CloseTimeout = TimeSpan.FromSeconds(timeout)
            End If
        End Sub
        ''' <summary>
        ''' Only the exact, case-sensitive value "User" selects the per-user roaming AppData folder.
        ''' Any other value, including a missing key, uses the machine-wide common application data
        ''' folder. "\Midetec" is appended and the folder is created if absent.
        ''' </summary>
        Public Function FolderAlroza() As String
            Try
                Dim Ruta As String
                Dim carpeta As String = "\Midetec"
                If ConfigurationManager.AppSettings("CarpetaDatos") = "User" Then
                    Ruta = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & carpeta
                Else
                    Ruta = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & carpeta
                End If
                If Not System.IO.Directory.Exists(Ruta) Then
                    Dim directorio_nuevo As New System.IO.DirectoryInfo(Ruta)
                    directorio_nuevo.Create()
                End If
                Return Ruta
            Catch ex As Exception
                ' Failures from the path lookup or folder creation are logged under this method's
                ' name and then rethrown to the caller.
                LogAlroza.EscribirEventLog(ex.ToString, "Utilidades.FolderAlroza")
                Throw ex
            End Try
        End Function


        Public ReadOnly Property Mediator As MediatorLib.Mediator
            Get
                Return _mediator
            End Get
        End Property

#End Region


    End Module

End Namespace
