' Declares the client WCF contract for authentication: checking credentials, creating a temporary
' password, checking a new password, and saving usage records. Sessions are not allowed, so each
' operation stands alone and must pass everything it needs in its own arguments. Every operation
' returns an Integer and reports text through a ByRef message parameter.
Option Strict On
Option Explicit On

Imports System
Imports System.ServiceModel


Namespace ServRefAutenticacion
    
    <System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServRefAutenticacion.IwcfAutenticacion", SessionMode:=System.ServiceModel.SessionMode.NotAllowed),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    Public Interface IwcfAutenticacion
        
        ''' <summary>
        ''' tipo and CodigoRetorno are ByRef, so besides the Integer result the service hands back a
        ''' type value and a separate return code.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfAutenticacion/Execute", ReplyAction:="http://tempuri.org/IwcfAutenticacion/ExecuteResponse")>  _
        Function Execute(ByVal sClienteSAP As String, ByVal sPasswordSAP As String, ByRef tipo As Integer, ByRef CodigoRetorno As Integer, ByRef MensajeErrorSAP As String, ByVal sIdioma As String) As Integer
        
        ''' <summary>
        ''' emailCliente is ByRef, so the customer's e-mail comes back along with CodigoRetorno.
        ''' sAplicacion and sIP are only sent.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfAutenticacion/ExecuteCreaPwdTemporal", ReplyAction:="http://tempuri.org/IwcfAutenticacion/ExecuteCreaPwdTemporalResponse")>  _
        Function ExecuteCreaPwdTemporal(ByVal sUsuario As String, ByVal sPwd As String, ByVal sClienteSAP As String, ByVal sIP As String, ByRef CodigoRetorno As Integer, ByRef MensajeErrorSAP As String, ByVal sIdioma As String, ByRef emailCliente As String, ByVal sAplicacion As String) As Integer
        
        ''' <summary>
        ''' oDatosCliente is ByRef, so the service's customer data replaces the caller's object.
        ''' Both password strings are sent as given.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfAutenticacion/executeChequeaPasswordIM", ReplyAction:="http://tempuri.org/IwcfAutenticacion/executeChequeaPasswordIMResponse")>  _
        Function executeChequeaPasswordIM(ByRef ExportReturnMessage As String, ByRef oDatosCliente As Cylarel.Midetec.ClassLibraryAlroza.clsDatosCliente, ByVal sIP As String, ByVal sMail As String, ByVal sNuevoPassword As String, ByVal sVerifyPassword As String, ByVal sTipo As String) As Integer
        
        ''' <summary>
        ''' The records list is sent by value, so only ExportReturnMessage and the Integer come back
        ''' and the caller's list is not updated.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfAutenticacion/executeGuardaRegistroUsos", ReplyAction:="http://tempuri.org/IwcfAutenticacion/executeGuardaRegistroUsosResponse")>  _
        Function executeGuardaRegistroUsos(ByRef ExportReturnMessage As String, ByVal oListaRegistros As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsRegistroUsos)) As Integer
        
    End Interface
    
End Namespace
