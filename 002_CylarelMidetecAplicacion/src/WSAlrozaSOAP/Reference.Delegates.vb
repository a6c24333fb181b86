Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WSAlrozaSOAP
    
    #Region "Delegates"
    
    ''' <summary>
    ''' Saving acceptance of the terms and checking for it complete through different handlers. A
    ''' check issued before GuardaRegistreAceptacioCondicionsALROZACompletedEventHandler fires may
    ''' not yet see the new acceptance.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub GuardaRegistreAceptacioCondicionsALROZACompletedEventHandler(ByVal sender As Object, ByVal e As GuardaRegistreAceptacioCondicionsALROZACompletedEventArgs)
    
    ''' <summary>
    ''' The same name appears in ValriRia and WSZaldaNix as separate types. Qualify it where
    ''' those namespaces are imported together.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub HelloWorldCompletedEventHandler(ByVal sender As Object, ByVal e As HelloWorldCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub MiraSiHaAceptatCondicionsCompletedEventHandler(ByVal sender As Object, ByVal e As MiraSiHaAceptatCondicionsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub autenticarAlrozaCompletedEventHandler(ByVal sender As Object, ByVal e As autenticarAlrozaCompletedEventArgs)
    
    ''' <summary>
    ''' obtenerDatosClienteIntegrado2 and obtenerDatosClienteIntegrado are distinct operations whose
    ''' arguments types are not interchangeable. A handler written for one cannot be attached to the
    ''' other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub obtenerDatosClienteIntegrado2CompletedEventHandler(ByVal sender As Object, ByVal e As obtenerDatosClienteIntegrado2CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub obtenerDatosClienteIntegradoCompletedEventHandler(ByVal sender As Object, ByVal e As obtenerDatosClienteIntegradoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub obtenerListaPedidosCompletedEventHandler(ByVal sender As Object, ByVal e As obtenerListaPedidosCompletedEventArgs)
    
    #End Region
    
End Namespace
