Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WSDataFeedLocal
    
    #Region "Delegates"
    
    ''' <summary>
    ''' The second parameter is an arguments type that belongs to this operation alone, so a handler
    ''' written for ProdParametros_UploadSAP cannot be attached to any other completion event here
    ''' unless that parameter is declared as Object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ProdParametros_UploadSAPCompletedEventHandler(ByVal sender As Object, ByVal e As ProdParametros_UploadSAPCompletedEventArgs)
    
    ''' <summary>
    ''' TestConexionCompletedEventHandler is also declared in WSAlrozaFFSR as a separate type. A
    ''' file that imports both namespaces must qualify the name, or Visual Basic reports it as
    ''' ambiguous.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub TestConexionCompletedEventHandler(ByVal sender As Object, ByVal e As TestConexionCompletedEventArgs)
    
    ''' <summary>
    ''' This handler gets plain AsyncCompletedEventArgs, so the call returns no result. Error,
    ''' Cancelled and UserState are all it reports.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub asignaAlPedidoCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub devuelveElPedidoCompletedEventHandler(ByVal sender As Object, ByVal e As devuelveElPedidoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub getIndiceNormalizadoCompletedEventHandler(ByVal sender As Object, ByVal e As getIndiceNormalizadoCompletedEventArgs)
    
    ''' <summary>
    ''' getPublickey differs from getPublicKey in WSAlrozaFFSR only in letter case. Visual Basic
    ''' ignores case, so the two clash when both namespaces are imported.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub getPublickeyCompletedEventHandler(ByVal sender As Object, ByVal e As getPublickeyCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub pruebaFormasMNCompletedEventHandler(ByVal sender As Object, ByVal e As pruebaFormasMNCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub pruebaAlrozaConsultaCreditoCompletedEventHandler(ByVal sender As Object, ByVal e As pruebaAlrozaConsultaCreditoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub traspasaCreditoCompletedEventHandler(ByVal sender As Object, ByVal e As traspasaCreditoCompletedEventArgs)
    
    #End Region
    
End Namespace
