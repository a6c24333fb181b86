' Declares the sessionless WCF client contract that exchanges a clsPedido ByRef with the service,
' which sends back its copy and MensajeErrorSAP.
Option Strict On
Option Explicit On


Namespace ServRefRecuperarPedido
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServRefRecuperarPedido.IwcfRecuperarPedido", SessionMode:=System.ServiceModel.SessionMode.NotAllowed)> _
    Public Interface IwcfRecuperarPedido
        
        ''' <summary>
        ''' clsPedido is also used by IwcfEnviarPedido and IwcfRecuperarBases, so that class must
        ''' serialize the same way for all three.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfRecuperarPedido/Execute", ReplyAction:="http://tempuri.org/IwcfRecuperarPedido/ExecuteResponse")> _
        Function Execute(ByRef oClaseBAPI As Global.Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsPedido, ByRef MensajeErrorSAP As String) As Integer
    End Interface
End Namespace
