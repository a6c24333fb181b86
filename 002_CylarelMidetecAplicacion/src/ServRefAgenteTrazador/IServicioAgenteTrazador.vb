' Declares the client WCF contract for a tracer agent service that reads, stores and imports
' tracer readings and separate JalmeNia readings. Every lookup returns a list, and lookups for a
' single job take its identifier as a string. No SessionMode is set, unlike the other contracts
' here, so the WCF default (Allowed) applies and a sessionful binding may be used.
Option Strict On
Option Explicit On

Imports System
Imports System.ServiceModel


Namespace ServRefAgenteTrazador
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServRefAgenteTrazador.IServicioAgenteTrazador")>  _
    Public Interface IServicioAgenteTrazador
        
        ''' <summary>
        ''' Takes no arguments and returns only a Boolean, so it can serve as a reachability check
        ''' before the other operations.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServicioAgenteTrazador/Conexion", ReplyAction:="http://tempuri.org/IServicioAgenteTrazador/ConexionResponse")>  _
        Function Conexion() As Boolean
        
        ''' <summary>
        ''' Has no filter argument, so the caller receives whatever set of readings the service
        ''' selects.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServicioAgenteTrazador/getlistLECTURAS", ReplyAction:="http://tempuri.org/IServicioAgenteTrazador/getlistLECTURASResponse")>  _
        Function getlistLECTURAS() As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador)
        
        ''' <summary>
        ''' Returns a list for one idjob, so a job with several stored readings yields several
        ''' entries.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServicioAgenteTrazador/ObtenerLectura", ReplyAction:="http://tempuri.org/IServicioAgenteTrazador/ObtenerLecturaResponse")>  _
        Function ObtenerLectura(ByVal idjob As String) As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador)
        
        ''' <summary>
        ''' Returns a list even for the latest reading, so callers must index into it instead of
        ''' receiving a single object.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServicioAgenteTrazador/ObtenerUltimaLectura", ReplyAction:="http://tempuri.org/IServicioAgenteTrazador/ObtenerUltimaLecturaResponse")>  _
        Function ObtenerUltimaLectura() As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador)
        
        ''' <summary>
        ''' Sends one reading by value; the Boolean is the only feedback, with no error text.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServicioAgenteTrazador/GuardarLectura", ReplyAction:="http://tempuri.org/IServicioAgenteTrazador/GuardarLecturaResponse")>  _
        Function GuardarLectura(ByVal oLectura As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador) As Boolean
        
        ''' <summary>
        ''' oLecturasTrazador and sMensaje are ByRef, so the service's list and message replace the
        ''' caller's. The other four arguments are only sent.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServicioAgenteTrazador/IniciarImportacionFichero", ReplyAction:="http://tempuri.org/IServicioAgenteTrazador/IniciarImportacionFicheroResponse")>  _
        Function IniciarImportacionFichero(ByRef oLecturasTrazador As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador), ByRef sMensaje As String, ByVal bMostrarMensajes As Boolean, ByVal sFolder As String, ByVal sFichero As String, ByVal sOMA As String) As Boolean
        
        ''' <summary>
        ''' Returns a String rather than a Boolean, so the outcome of storing the OMADatos lines
        ''' must be read from that text.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServicioAgenteTrazador/GuardarDatosJalmeNia", ReplyAction:="http://tempuri.org/IServicioAgenteTrazador/GuardarDatosJalmeNiaResponse")>  _
        Function GuardarDatosJalmeNia(ByVal Identificador As String, ByVal TipoAparato As String, ByVal OMADatos As System.Collections.Generic.List(Of String)) As String
        
        ''' <summary>
        ''' Filters JalmeNia readings by device type only, while ObtenerLecturaJalmeNia filters by
        ''' job identifier.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServicioAgenteTrazador/GetListDatosJalmeNia", ReplyAction:="http://tempuri.org/IServicioAgenteTrazador/GetListDatosJalmeNiaResponse")>  _
        Function GetListDatosJalmeNia(ByVal TipoAparato As String) As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsLecturaJalmeNia)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IServicioAgenteTrazador/ObtenerLecturaJalmeNia", ReplyAction:="http://tempuri.org/IServicioAgenteTrazador/ObtenerLecturaJalmeNiaResponse")>  _
        Function ObtenerLecturaJalmeNia(ByVal idjob As String) As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsLecturaJalmeNia)
        
    End Interface
    
End Namespace
