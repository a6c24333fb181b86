' Declares the sessionless WCF client contract that asks the service a yes-or-no question for one
' sCliente, answered by the Boolean result.
Option Strict On
Option Explicit On


Namespace ServRefPermiteFalloClickOnce
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServRefPermiteFalloClickOnce.IwcfPermiteFalloClickOnce", SessionMode:=System.ServiceModel.SessionMode.NotAllowed)> _
    Public Interface IwcfPermiteFalloClickOnce
        
        ''' <summary>
        ''' The sole parameter is ByVal, so the Boolean is all that returns.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfPermiteFalloClickOnce/Execute", ReplyAction:="http://tempuri.org/IwcfPermiteFalloClickOnce/ExecuteResponse")> _
        Function Execute(ByVal sCliente As String) As Boolean
    End Interface
End Namespace
