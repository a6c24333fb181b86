' Declares the sessionless WCF client contract that sends a clsMonturasLista ByRef and receives
' the service's copy, with MensajeErrorSAP.
Option Strict On
Option Explicit On


Namespace ServRefRecuperarMonturas
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServRefRecuperarMonturas.IwcfRecuperarMonturas", SessionMode:=System.ServiceModel.SessionMode.NotAllowed)> _
    Public Interface IwcfRecuperarMonturas
        
        ''' <summary>
        ''' Both parameters are ByRef, so the request carries their current values too.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfRecuperarMonturas/Execute", ReplyAction:="http://tempuri.org/IwcfRecuperarMonturas/ExecuteResponse")> _
        Function Execute(ByRef oClaseBAPI As Global.Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsMonturasLista, ByRef MensajeErrorSAP As String) As Integer
    End Interface
End Namespace
