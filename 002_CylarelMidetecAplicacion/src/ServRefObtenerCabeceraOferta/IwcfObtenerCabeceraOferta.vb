' Declares the sessionless WCF client contract that asks the service for a clsOfertaCabecera. The
' object passed ByRef is sent and then replaced by the one in the reply.
Option Strict On
Option Explicit On


Namespace ServRefObtenerCabeceraOferta
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServRefObtenerCabeceraOferta.IwcfObtenerCabeceraOferta", SessionMode:=System.ServiceModel.SessionMode.NotAllowed)> _
    Public Interface IwcfObtenerCabeceraOferta
        
        ''' <summary>
        ''' MensajeErrorSAP also returns from the reply.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfObtenerCabeceraOferta/Execute", ReplyAction:="http://tempuri.org/IwcfObtenerCabeceraOferta/ExecuteResponse")> _
        Function Execute(ByRef oClaseBAPI As Global.Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsOfertaCabecera, ByRef MensajeErrorSAP As String) As Integer
    End Interface
End Namespace
