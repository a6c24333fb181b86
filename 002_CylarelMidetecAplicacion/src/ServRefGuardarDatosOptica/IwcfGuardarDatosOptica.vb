' Declares the sessionless WCF client contract for saving optica data. Execute round-trips a
' clsClienteDatos object. ExecuteGuardarFavoritos sends oDatosAreaVenta and oListaFavoritos by
' value and receives MensajeErrorSAP and bPasarAClientes back.
Option Strict On
Option Explicit On


Namespace ServRefGuardarDatosOptica
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServRefGuardarDatosOptica.IwcfGuardarDatosOptica", SessionMode:=System.ServiceModel.SessionMode.NotAllowed)> _
    Public Interface IwcfGuardarDatosOptica
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfGuardarDatosOptica/Execute", ReplyAction:="http://tempuri.org/IwcfGuardarDatosOptica/ExecuteResponse")> _
        Function Execute(ByRef oClaseBAPI As Global.Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsClienteDatos, ByRef MensajeErrorSAP As String) As Integer
        
        ''' <summary>
        ''' Both objects are ByVal, so the service's changes to them never reach the caller. Besides
        ''' the Integer result, only MensajeErrorSAP and bPasarAClientes return.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfGuardarDatosOptica/ExecuteGuardarFavoritos", ReplyAction:="http://tempuri.org/IwcfGuardarDatosOptica/ExecuteGuardarFavoritosResponse")> _
        Function ExecuteGuardarFavoritos(ByVal oDatosAreaVenta As Global.Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsClienteAreaVenta, ByVal oListaFavoritos As System.Collections.Generic.List(Of Global.Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsFavoritos), ByRef MensajeErrorSAP As String, ByRef bPasarAClientes As Boolean) As Integer
    End Interface
End Namespace
