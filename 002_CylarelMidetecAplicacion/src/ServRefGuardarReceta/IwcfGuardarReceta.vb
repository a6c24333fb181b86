' Declares the sessionless WCF client contract for saving a clsReceta, which travels ByRef and is
' replaced by the service's copy.
Option Strict On
Option Explicit On


Namespace ServRefGuardarReceta
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServRefGuardarReceta.IwcfGuardarReceta", SessionMode:=System.ServiceModel.SessionMode.NotAllowed)> _
    Public Interface IwcfGuardarReceta
        
        ''' <summary>
        ''' The service sets the Integer result and may fill MensajeErrorSAP in its reply.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfGuardarReceta/Execute", ReplyAction:="http://tempuri.org/IwcfGuardarReceta/ExecuteResponse")> _
        Function Execute(ByRef oClaseBAPI As Global.Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsReceta, ByRef MensajeErrorSAP As String) As Integer
    End Interface
End Namespace
