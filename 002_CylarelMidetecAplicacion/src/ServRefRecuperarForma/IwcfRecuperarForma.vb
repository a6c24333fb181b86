' Declares the sessionless WCF client contract that sends a clsForma ByRef and gets back the
' service's copy, plus MensajeErrorSAP.
Option Strict On
Option Explicit On


Namespace ServRefRecuperarForma
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServRefRecuperarForma.IwcfRecuperarForma", SessionMode:=System.ServiceModel.SessionMode.NotAllowed)> _
    Public Interface IwcfRecuperarForma
        
        ''' <summary>
        ''' This has the same parameters as IwcfGuardarForma.Execute; the Action URI routes it to
        ''' this service's operation.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfRecuperarForma/Execute", ReplyAction:="http://tempuri.org/IwcfRecuperarForma/ExecuteResponse")> _
        Function Execute(ByRef oClaseBAPI As Global.Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsForma, ByRef MensajeErrorSAP As String) As Integer
    End Interface
End Namespace
