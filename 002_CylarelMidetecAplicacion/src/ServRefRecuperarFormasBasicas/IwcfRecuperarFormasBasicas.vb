' Declares the sessionless WCF client contract that exchanges a clsOferta ByRef with the service,
' replacing the caller's object with the reply's.
Option Strict On
Option Explicit On


Namespace ServRefRecuperarFormasBasicas
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServRefRecuperarFormasBasicas.IwcfRecuperarFormasBasicas", SessionMode:=System.ServiceModel.SessionMode.NotAllowed)> _
    Public Interface IwcfRecuperarFormasBasicas
        
        ''' <summary>
        ''' clsOferta is also the parameter type of IwcfObtenerListaOferta.getlistOferta, so changes
        ''' to that class affect both calls.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfRecuperarFormasBasicas/Execute", ReplyAction:="http://tempuri.org/IwcfRecuperarFormasBasicas/ExecuteResponse")> _
        Function Execute(ByRef oClaseBAPI As Global.Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsOferta, ByRef MensajeErrorSAP As String) As Integer
    End Interface
End Namespace
