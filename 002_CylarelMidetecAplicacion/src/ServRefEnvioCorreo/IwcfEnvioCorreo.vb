' Declares the sessionless WCF client contract for the mail service. Its single call passes
' ConCopia, Subject and Body by value, so nothing but the Integer result comes back.
Option Strict On
Option Explicit On


Namespace ServRefEnvioCorreo
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServRefEnvioCorreo.IwcfEnvioCorreo", SessionMode:=System.ServiceModel.SessionMode.NotAllowed)> _
    Public Interface IwcfEnvioCorreo
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfEnvioCorreo/Execute", ReplyAction:="http://tempuri.org/IwcfEnvioCorreo/ExecuteResponse")> _
        Function Execute(ByVal ConCopia As String, ByVal Subject As String, ByVal Body As String) As Integer
    End Interface
End Namespace
