' Declares the sessionless WCF client contract that sends a clsClienteDatos and sIdioma to the
' service. The object and MensajeErrorSAP come back replaced by the reply.
Option Strict On
Option Explicit On


Namespace ServRefGuardarMailMiBuzon
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServRefGuardarMailMiBuzon.IwcfGuardarMailMiBuzon", SessionMode:=System.ServiceModel.SessionMode.NotAllowed)> _
    Public Interface IwcfGuardarMailMiBuzon
        
        ''' <summary>
        ''' sIdioma is ByVal and is not returned.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfGuardarMailMiBuzon/Execute", ReplyAction:="http://tempuri.org/IwcfGuardarMailMiBuzon/ExecuteResponse")> _
        Function Execute(ByRef oClaseBAPI As Global.Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsClienteDatos, ByRef MensajeErrorSAP As String, ByVal sIdioma As String) As Integer
    End Interface
End Namespace
