' Declares the completion-handler signatures for WSZaldaNix operations. Each takes the sender as
' Object and an arguments type used by no other delegate in the namespace, so a handler fits one
' operation only.
Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WSZaldaNix
    
    #Region "Delegates"
    
    ''' <summary>
    ''' Resolution and the two saturation readings complete independently, so code combining all
    ''' three must wait for three callbacks arriving in any order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub GetResolucionCompletedEventHandler(ByVal sender As Object, ByVal e As GetResolucionCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub GetSaturacionBlancosCompletedEventHandler(ByVal sender As Object, ByVal e As GetSaturacionBlancosCompletedEventArgs)
    
    ''' <summary>
    ''' Negros and Blancos above have distinct arguments types, so one handler method cannot be
    ''' bound to both.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub GetSaturacionNegrosCompletedEventHandler(ByVal sender As Object, ByVal e As GetSaturacionNegrosCompletedEventArgs)
    
    ''' <summary>
    ''' Saving a file reports only through this type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub GuardaArchivoCompletedEventHandler(ByVal sender As Object, ByVal e As GuardaArchivoCompletedEventArgs)
    
    ''' <summary>
    ''' HelloWorldCompletedEventHandler also exists in ValriRia and WSAlrozaSOAP as distinct
    ''' types. Qualify it where those namespaces are imported together.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub HelloWorldCompletedEventHandler(ByVal sender As Object, ByVal e As HelloWorldCompletedEventArgs)
    
    #End Region
    
End Namespace
