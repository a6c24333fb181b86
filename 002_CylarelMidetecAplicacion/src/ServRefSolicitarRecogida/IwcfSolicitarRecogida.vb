' Declares the sessionless WCF client contract for requesting a recogida for a client key made of
' sCliente, sOrganizacion, sCanal and sSector.
Option Strict On
Option Explicit On


Namespace ServRefSolicitarRecogida
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServRefSolicitarRecogida.IwcfSolicitarRecogida", SessionMode:=System.ServiceModel.SessionMode.NotAllowed)> _
    Public Interface IwcfSolicitarRecogida
        
        ''' <summary>
        ''' sTipo, sIdioma and sOrigen go one way; MensajeErrorSAP and sReturnNumber come back from
        ''' the reply.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfSolicitarRecogida/Execute", ReplyAction:="http://tempuri.org/IwcfSolicitarRecogida/ExecuteResponse")> _
        Function Execute(ByVal sCliente As String, ByVal sOrganizacion As String, ByVal sCanal As String, ByVal sSector As String, ByVal sTipo As String, ByRef MensajeErrorSAP As String, ByRef sReturnNumber As String, ByVal sIdioma As String, ByVal sOrigen As String) As Integer
    End Interface
End Namespace
