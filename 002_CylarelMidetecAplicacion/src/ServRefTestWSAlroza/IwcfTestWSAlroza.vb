Option Strict On
Option Explicit On


Namespace ServRefTestWSAlroza
    
    ''' <summary>
    ''' Contract of the connection test service. No session, so each call stands alone.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServRefTestWSAlroza.IwcfTestWSAlroza", SessionMode:=System.ServiceModel.SessionMode.NotAllowed)> _
    Public Interface IwcfTestWSAlroza
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfTestWSAlroza/Execute", ReplyAction:="http://tempuri.org/IwcfTestWSAlroza/ExecuteResponse")> _
        Function Execute(ByRef MensajeErrorWS As String) As Integer
    End Interface
End Namespace
