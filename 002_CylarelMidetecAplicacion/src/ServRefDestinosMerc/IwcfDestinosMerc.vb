Option Strict On
Option Explicit On

Imports System
Imports System.ServiceModel


Namespace ServRefDestinosMerc
    
    ''' <summary>
    ''' Sessions are not allowed here either, so the ByRef clsClienteAreaVenta carries all input and
    ''' output for a call. ConfigurationName must match the endpoint's contract name in the
    ''' application config, or the proxy cannot find its endpoint.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServRefDestinosMerc.IwcfDestinosMerc", SessionMode:=System.ServiceModel.SessionMode.NotAllowed)>  _
    Public Interface IwcfDestinosMerc
        
        ''' <summary>
        ''' Takes the same clsClienteAreaVenta as IwcfRecuperarAreaVenta.Execute. The object returns
        ''' by reference holding the server's data.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfDestinosMerc/Execute", ReplyAction:="http://tempuri.org/IwcfDestinosMerc/ExecuteResponse")>  _
        Function Execute(ByRef oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsClienteAreaVenta, ByRef MensajeErrorSAP As String) As Integer
        
    End Interface
    
End Namespace
