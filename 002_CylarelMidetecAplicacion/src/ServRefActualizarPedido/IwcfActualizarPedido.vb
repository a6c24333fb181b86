Option Strict On
Option Explicit On

Imports System
Imports System.ServiceModel


Namespace ServRefActualizarPedido
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServRefActualizarPedido.IwcfActualizarPedido", SessionMode:=System.ServiceModel.SessionMode.NotAllowed)>  _
    Public Interface IwcfActualizarPedido
        
        ''' <summary>
        ''' In WCF, ByRef parameters travel both ways, so the caller's order and error text are
        ''' replaced by the service's values, while the Integer result comes back separately.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfActualizarPedido/Execute", ReplyAction:="http://tempuri.org/IwcfActualizarPedido/ExecuteResponse")>  _
        Function Execute(ByRef oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsPedido, ByVal bObtenerBase As Boolean, ByRef MensajeErrorSAP As String, Optional ByVal sIdioma As String = "") As Integer
        
        ''' <summary>
        ''' oClaseBAPI is only sent and copyPedido returns the service's copy. When omitted,
        ''' precalibrado is False and sIdioma is an empty string.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfActualizarPedido/Comparar", ReplyAction:="http://tempuri.org/IwcfActualizarPedido/CompararResponse")>  _
        Function Comparar(ByVal oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsPedido, ByRef copyPedido As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsPedido, ByVal oClaseAComparar As Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZES_OJO_INPUT, ByRef MensajeErrorSAP As String, Optional ByVal precalibrado As Boolean = false, Optional ByVal sIdioma As String = "") As Integer
        
    End Interface
    
End Namespace
