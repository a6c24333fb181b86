' Proxy for the IwcfInfoBonos contract. It has four operations that all send clienteSAP,
' organizacion, Canal and sector, and return ExportReturnMessage through ByRef. Two of them fill
' arrays of clsZUNL_PROM_PROMO or clsZES_PROM_PREMIOS. The two detail operations take one Promo
' key and return a header and two clsZES_PROM_PROD arrays. Each call is its own round trip over
' the same channel, so the detail calls do not depend on an earlier list call having been made on
' this instance.
Option Strict On
Option Explicit On


Namespace ServRefInfoBonos
    
    ''' <summary>
    ''' DebuggerStepThrough lets the debugger skip these forwarding members when stepping.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    Public Class IwcfInfoBonosClient
        Inherits System.ServiceModel.ClientBase(Of Cylarel.Midetec.Aplicacion.ServRefInfoBonos.IwcfInfoBonos)
        Implements Cylarel.Midetec.Aplicacion.ServRefInfoBonos.IwcfInfoBonos
        
        ''' <summary>
        ''' Needs exactly one endpoint configured for the contract.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' The array is ByRef, so its length after the call is whatever the reply holds. For
        ''' example, an array of 0 items passed in can come back with 3, and the caller's array is
        ''' replaced, not resized.
        ''' </summary>
        Public Function ExecuteObtenerListaPromos(ByRef oClaseBAPI() As Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZUNL_PROM_PROMO, ByVal clienteSAP As String, ByVal organizacion As String, ByVal Canal As String, ByVal sector As String, ByRef ExportReturnMessage As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefInfoBonos.IwcfInfoBonos.ExecuteObtenerListaPromos
            Return MyBase.Channel.ExecuteObtenerListaPromos(oClaseBAPI, clienteSAP, organizacion, Canal, sector, ExportReturnMessage)
        End Function
        
        ''' <summary>
        ''' Same arguments as ExecuteObtenerDetallePromos but bound to a different service
        ''' operation. Switching between the two changes which remote operation runs, not how the
        ''' arguments travel.
        ''' </summary>
        Public Function ExecuteObtenerDetallePromosNew(ByRef oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZUNL_PROM_PROMO, ByRef DatosGeneradores() As Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZES_PROM_PROD, ByRef DatosPremios() As Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZES_PROM_PROD, ByVal Promo As String, ByVal clienteSAP As String, ByVal organizacion As String, ByVal Canal As String, ByVal sector As String, ByRef ExportReturnMessage As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefInfoBonos.IwcfInfoBonos.ExecuteObtenerDetallePromosNew
            Return MyBase.Channel.ExecuteObtenerDetallePromosNew(oClaseBAPI, DatosGeneradores, DatosPremios, Promo, clienteSAP, organizacion, Canal, sector, ExportReturnMessage)
        End Function
        
        ''' <summary>
        ''' oClaseBAPI, DatosGeneradores, DatosPremios and ExportReturnMessage are all replaced from
        ''' the reply; Promo and the four customer fields are sent only.
        ''' </summary>
        Public Function ExecuteObtenerDetallePromos(ByRef oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZUNL_PROM_PROMO, ByRef DatosGeneradores() As Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZES_PROM_PROD, ByRef DatosPremios() As Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZES_PROM_PROD, ByVal Promo As String, ByVal clienteSAP As String, ByVal organizacion As String, ByVal Canal As String, ByVal sector As String, ByRef ExportReturnMessage As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefInfoBonos.IwcfInfoBonos.ExecuteObtenerDetallePromos
            Return MyBase.Channel.ExecuteObtenerDetallePromos(oClaseBAPI, DatosGeneradores, DatosPremios, Promo, clienteSAP, organizacion, Canal, sector, ExportReturnMessage)
        End Function
        
        ''' <summary>
        ''' Fills the clsZES_PROM_PREMIOS array from the reply in the same way the list call fills
        ''' its array.
        ''' </summary>
        Public Function ExecuteObtenerPromosPremios(ByRef oClaseBAPI() As Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZES_PROM_PREMIOS, ByVal clienteSAP As String, ByVal organizacion As String, ByVal Canal As String, ByVal sector As String, ByRef ExportReturnMessage As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefInfoBonos.IwcfInfoBonos.ExecuteObtenerPromosPremios
            Return MyBase.Channel.ExecuteObtenerPromosPremios(oClaseBAPI, clienteSAP, organizacion, Canal, sector, ExportReturnMessage)
        End Function
    End Class
End Namespace
