' Declares the sessionless WCF client contract that exchanges a clsClienteDatos ByRef with the
' service, passing sOrganizacion and sCanal by value.
Option Strict On
Option Explicit On


Namespace ServRefRecuperarDatosOptica
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServRefRecuperarDatosOptica.IwcfRecuperarDatosOptica", SessionMode:=System.ServiceModel.SessionMode.NotAllowed)> _
    Public Interface IwcfRecuperarDatosOptica
        
        ''' <summary>
        ''' sOrganizacion and sCanal follow the ByRef pair, so positional calls must keep that
        ''' order.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfRecuperarDatosOptica/Execute", ReplyAction:="http://tempuri.org/IwcfRecuperarDatosOptica/ExecuteResponse")> _
        Function Execute(ByRef oClaseBAPI As Global.Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsClienteDatos, ByRef MensajeErrorSAP As String, ByVal sOrganizacion As String, ByVal sCanal As String) As Integer
    End Interface
End Namespace
