' Declares the sessionless WCF client contract that sends sNoticia and sCliente by value to the
' service. It receives only MensajeErrorSAP and an Integer result.
Option Strict On
Option Explicit On


Namespace ServRefModNoticiaEmergente
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServRefModNoticiaEmergente.IwcfModNoticiaEmergente", SessionMode:=System.ServiceModel.SessionMode.NotAllowed)> _
    Public Interface IwcfModNoticiaEmergente
        
        ''' <summary>
        ''' Neither input string is returned.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfModNoticiaEmergente/Execute", ReplyAction:="http://tempuri.org/IwcfModNoticiaEmergente/ExecuteResponse")> _
        Function Execute(ByVal sNoticia As String, ByVal sCliente As String, ByRef MensajeErrorSAP As String) As Integer
    End Interface
End Namespace
