' Declares the sessionless WCF client contract that sends a clsPedido ByRef and receives the
' service's copy of it, plus MensajeErrorSAP.
Option Strict On
Option Explicit On


Namespace ServRefRecuperarBases
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServRefRecuperarBases.IwcfRecuperarBases", SessionMode:=System.ServiceModel.SessionMode.NotAllowed)> _
    Public Interface IwcfRecuperarBases
        
        ''' <summary>
        ''' This has the same parameters as IwcfRecuperarPedido.Execute; endpoint and Action keep
        ''' them apart.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfRecuperarBases/Execute", ReplyAction:="http://tempuri.org/IwcfRecuperarBases/ExecuteResponse")> _
        Function Execute(ByRef oClaseBAPI As Global.Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsPedido, ByRef MensajeErrorSAP As String) As Integer
    End Interface
End Namespace
