Option Strict On
Option Explicit On

Imports System
Imports System.ServiceModel


Namespace ServRefActualizarOferta
    
    ''' <summary>
    ''' SessionMode.Required means the endpoint binding must support sessions, or creating the
    ''' channel fails. ConfigurationName must match the contract name on the endpoint in the
    ''' application config.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServRefActualizarOferta.IwcfActualizarOferta", SessionMode:=System.ServiceModel.SessionMode.Required)>  _
    Public Interface IwcfActualizarOferta
        
        ''' <summary>
        ''' Action and ReplyAction must match the service exactly, because the server dispatches
        ''' messages on them. ByRef parameters travel both ways: the server's changes to oClaseBAPI
        ''' and MensajeErrorSAP come back in the reply. sIdioma is optional only on the VB side.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfActualizarOferta/Execute", ReplyAction:="http://tempuri.org/IwcfActualizarOferta/ExecuteResponse")>  _
        Function Execute(ByRef oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsOfertaCabecera, ByRef MensajeErrorSAP As String, Optional ByVal sIdioma As String = "") As Integer
        
        ''' <summary>
        ''' Every getlistOFT_ call returns the rows as its result and a status in the ByRef
        ''' Resultado. The element types match the Actualizar_OFT_ methods of IBaseDatosAlroza one
        ''' to one.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfActualizarOferta/getlistOFT_LENTES", ReplyAction:="http://tempuri.org/IwcfActualizarOferta/getlistOFT_LENTESResponse")>  _
        Function getlistOFT_LENTES(ByRef Resultado As Integer) As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZOFT_INET_LENTES)
        
        ''' <summary>
        ''' Resultado is ByRef, so WCF sends the caller's current value in the request and replaces
        ''' it with the server's value from the reply. The returned list and that status arrive
        ''' together in one reply message.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfActualizarOferta/getlistOFT_LENGRA", ReplyAction:="http://tempuri.org/IwcfActualizarOferta/getlistOFT_LENGRAResponse")>  _
        Function getlistOFT_LENGRA(ByRef Resultado As Integer) As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZOFT_INET_LENGRA)
        
        ''' <summary>
        ''' Each Action is built from the tempuri.org base, the interface name and the operation
        ''' name, and the ReplyAction adds Response. Renaming this method without changing both
        ''' strings leaves the server unable to dispatch the call.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfActualizarOferta/getlistOFT_LENDIA", ReplyAction:="http://tempuri.org/IwcfActualizarOferta/getlistOFT_LENDIAResponse")>  _
        Function getlistOFT_LENDIA(ByRef Resultado As Integer) As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZOFT_INET_LENDIA)
        
        ''' <summary>
        ''' The interface requires a session, and no operation sets IsInitiating or IsTerminating.
        ''' So any of these calls may open the session and none of them closes it; the session lasts
        ''' until the proxy is closed or the channel faults.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfActualizarOferta/getlistOFT_CLAVES", ReplyAction:="http://tempuri.org/IwcfActualizarOferta/getlistOFT_CLAVESResponse")>  _
        Function getlistOFT_CLAVES(ByRef Resultado As Integer) As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZOFT_INET_CLAVES)
        
        ''' <summary>
        ''' This call shares one session with Execute and the other getlistOFT_ reads when they go
        ''' through the same proxy. If the channel faults, that proxy can no longer be used for any
        ''' of them, and a new one is needed.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfActualizarOferta/getlistOFT_LENTRA", ReplyAction:="http://tempuri.org/IwcfActualizarOferta/getlistOFT_LENTRAResponse")>  _
        Function getlistOFT_LENTRA(ByRef Resultado As Integer) As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZOFT_INET_LENTRA)
        
        ''' <summary>
        ''' Each getlistOFT_ operation is its own request-reply round trip with no parameters
        ''' besides Resultado. A caller that needs several tables makes one call per table and must
        ''' check each call's Resultado separately.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfActualizarOferta/getlistOFT_LENSUP", ReplyAction:="http://tempuri.org/IwcfActualizarOferta/getlistOFT_LENSUPResponse")>  _
        Function getlistOFT_LENSUP(ByRef Resultado As Integer) As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZOFT_INET_LENSUP)
        
        ''' <summary>
        ''' The element type clsZOFT_INET_LENDAT comes from the Estructuras namespace of the shared
        ''' class library. The reply is mapped onto that type, so client and service must agree on
        ''' its data contract or the rows cannot be read.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfActualizarOferta/getlistOFT_LENDAT", ReplyAction:="http://tempuri.org/IwcfActualizarOferta/getlistOFT_LENDATResponse")>  _
        Function getlistOFT_LENDAT(ByRef Resultado As Integer) As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZOFT_INET_LENDAT)
        
        ''' <summary>
        ''' The call waits for the getlistOFT_TRACABResponse message. A timeout, communication error
        ''' or service fault surfaces to the caller as an exception, not as a value in Resultado.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfActualizarOferta/getlistOFT_TRACAB", ReplyAction:="http://tempuri.org/IwcfActualizarOferta/getlistOFT_TRACABResponse")>  _
        Function getlistOFT_TRACAB(ByRef Resultado As Integer) As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZOFT_INET_TRACAB)
        
        ''' <summary>
        ''' GeneratedCodeAttribute marks this interface as output of the service-reference tool.
        ''' Regenerating the reference replaces hand edits here, so changes to an operation belong
        ''' on the service and are then pulled into this file.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfActualizarOferta/getlistOFT_SPLCAB", ReplyAction:="http://tempuri.org/IwcfActualizarOferta/getlistOFT_SPLCABResponse")>  _
        Function getlistOFT_SPLCAB(ByRef Resultado As Integer) As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZOFT_INET_SPLCAB)
        
        ''' <summary>
        ''' None of the getlistOFT_ operations takes data produced by another. The contract
        ''' therefore allows them to be called in any order and any number of times within the
        ''' session.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfActualizarOferta/getlistOFT_SPLDAT", ReplyAction:="http://tempuri.org/IwcfActualizarOferta/getlistOFT_SPLDATResponse")>  _
        Function getlistOFT_SPLDAT(ByRef Resultado As Integer) As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZOFT_INET_SPLDAT)
        
        ''' <summary>
        ''' Like the other table reads, this one returns a generic List of a single structure type.
        ''' Both sides must keep the data contract name and namespace of clsZOFT_INET_VALFIJ
        ''' identical, or the rows will not deserialize.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfActualizarOferta/getlistOFT_VALFIJ", ReplyAction:="http://tempuri.org/IwcfActualizarOferta/getlistOFT_VALFIJResponse")>  _
        Function getlistOFT_VALFIJ(ByRef Resultado As Integer) As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZOFT_INET_VALFIJ)
        
    End Interface
    
End Namespace
