' Declares the sessionless WCF client contract that fills a clsListaZGAFAS. The object sent ByRef
' is replaced by the service's copy, with MensajeErrorSAP alongside.
Option Strict On
Option Explicit On


Namespace ServRefRecuperaMonturasSegundaGafa
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServRefRecuperaMonturasSegundaGafa.IwcfRecuperaMonturasSegundaGafa", SessionMode:=System.ServiceModel.SessionMode.NotAllowed)> _
    Public Interface IwcfRecuperaMonturasSegundaGafa
        
        ''' <summary>
        ''' The Integer result comes from the service; this contract gives it no fixed meaning.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfRecuperaMonturasSegundaGafa/Execute", ReplyAction:="http://tempuri.org/IwcfRecuperaMonturasSegundaGafa/ExecuteResponse")> _
        Function Execute(ByRef oClaseBAPI As Global.Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsListaZGAFAS, ByRef MensajeErrorSAP As String) As Integer
    End Interface
End Namespace
