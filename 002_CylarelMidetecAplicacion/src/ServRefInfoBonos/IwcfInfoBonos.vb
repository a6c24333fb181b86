' Declares the sessionless WCF client contract for Promos queries keyed by clienteSAP,
' organizacion, Canal and sector. ExecuteObtenerListaPromos returns an array of
' clsZUNL_PROM_PROMO. The two detail calls take one Promo code and fill a promo object plus the
' DatosGeneradores and DatosPremios arrays. ExecuteObtenerPromosPremios returns another array.
' Arrays passed ByRef come back as the arrays the service sent, so their length before the call
' does not limit what returns.
Option Strict On
Option Explicit On


Namespace ServRefInfoBonos
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServRefInfoBonos.IwcfInfoBonos", SessionMode:=System.ServiceModel.SessionMode.NotAllowed)> _
    Public Interface IwcfInfoBonos
        
        ''' <summary>
        ''' oClaseBAPI is an array passed ByRef; after the call it refers to the array the service
        ''' sent.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfInfoBonos/ExecuteObtenerListaPromos", ReplyAction:="http://tempuri.org/IwcfInfoBonos/ExecuteObtenerListaPromosResponse")> _
        Function ExecuteObtenerListaPromos(ByRef oClaseBAPI() As Global.Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZUNL_PROM_PROMO, ByVal clienteSAP As String, ByVal organizacion As String, ByVal Canal As String, ByVal sector As String, ByRef ExportReturnMessage As String) As Integer
        
        ''' <summary>
        ''' This has the same parameters as ExecuteObtenerDetallePromos. The Action URI alone
        ''' selects which server operation runs, so swapping the two calls changes the server logic
        ''' used without any compile error.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfInfoBonos/ExecuteObtenerDetallePromosNew", ReplyAction:="http://tempuri.org/IwcfInfoBonos/ExecuteObtenerDetallePromosNewResponse")> _
        Function ExecuteObtenerDetallePromosNew(ByRef oClaseBAPI As Global.Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZUNL_PROM_PROMO, ByRef DatosGeneradores() As Global.Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZES_PROM_PROD, ByRef DatosPremios() As Global.Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZES_PROM_PROD, ByVal Promo As String, ByVal clienteSAP As String, ByVal organizacion As String, ByVal Canal As String, ByVal sector As String, ByRef ExportReturnMessage As String) As Integer
        
        ''' <summary>
        ''' The server receives this request under the ExecuteObtenerDetallePromos Action.
        ''' oClaseBAPI, DatosGeneradores and DatosPremios all come back from the reply.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfInfoBonos/ExecuteObtenerDetallePromos", ReplyAction:="http://tempuri.org/IwcfInfoBonos/ExecuteObtenerDetallePromosResponse")> _
        Function ExecuteObtenerDetallePromos(ByRef oClaseBAPI As Global.Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZUNL_PROM_PROMO, ByRef DatosGeneradores() As Global.Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZES_PROM_PROD, ByRef DatosPremios() As Global.Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZES_PROM_PROD, ByVal Promo As String, ByVal clienteSAP As String, ByVal organizacion As String, ByVal Canal As String, ByVal sector As String, ByRef ExportReturnMessage As String) As Integer
        
        ''' <summary>
        ''' This takes the same key parameters as ExecuteObtenerListaPromos but returns
        ''' clsZES_PROM_PREMIOS items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfInfoBonos/ExecuteObtenerPromosPremios", ReplyAction:="http://tempuri.org/IwcfInfoBonos/ExecuteObtenerPromosPremiosResponse")> _
        Function ExecuteObtenerPromosPremios(ByRef oClaseBAPI() As Global.Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZES_PROM_PREMIOS, ByVal clienteSAP As String, ByVal organizacion As String, ByVal Canal As String, ByVal sector As String, ByRef ExportReturnMessage As String) As Integer
    End Interface
End Namespace
