' Declares the sessionless WCF client contract that exchanges a clsReceta ByRef with the service,
' replacing the caller's object with the reply's.
Option Strict On
Option Explicit On


Namespace ServRefRecuperarReceta
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServRefRecuperarReceta.IwcfRecuperarReceta", SessionMode:=System.ServiceModel.SessionMode.NotAllowed)> _
    Public Interface IwcfRecuperarReceta
        
        ''' <summary>
        ''' This uses the same clsReceta type as IwcfGuardarReceta.Execute, so both calls see
        ''' changes to that class.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfRecuperarReceta/Execute", ReplyAction:="http://tempuri.org/IwcfRecuperarReceta/ExecuteResponse")> _
        Function Execute(ByRef oClaseBAPI As Global.Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsReceta, ByRef MensajeErrorSAP As String) As Integer
    End Interface
End Namespace
