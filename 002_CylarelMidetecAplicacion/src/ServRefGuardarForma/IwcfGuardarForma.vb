' Declares the sessionless WCF client contract for saving a clsForma. The object is sent, and the
' service's copy comes back in its place.
Option Strict On
Option Explicit On


Namespace ServRefGuardarForma
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServRefGuardarForma.IwcfGuardarForma", SessionMode:=System.ServiceModel.SessionMode.NotAllowed)> _
    Public Interface IwcfGuardarForma
        
        ''' <summary>
        ''' MensajeErrorSAP is ByRef, so the service can fill it in the reply.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfGuardarForma/Execute", ReplyAction:="http://tempuri.org/IwcfGuardarForma/ExecuteResponse")> _
        Function Execute(ByRef oClaseBAPI As Global.Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsForma, ByRef MensajeErrorSAP As String) As Integer
    End Interface
End Namespace
