' Declares the client WCF contract for order lookups and returns. It searches orders, runs an
' anulabilidad lookup for one order, creates, lists and deletes returns, and loads return reasons.
' Lookups pass container objects ByRef so the service's copies come back, while the return
' operations take plain strings for customer and document numbers. Every operation yields an
' Integer plus error text in ByRef parameters, and sessions are not allowed.
Option Strict On
Option Explicit On

Imports System
Imports System.ServiceModel


Namespace ServRefBuscarPedido
    
    <System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServRefBuscarPedido.IwcfBuscarPedido", SessionMode:=System.ServiceModel.SessionMode.NotAllowed),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    Public Interface IwcfBuscarPedido
        
        ''' <summary>
        ''' One clsPedidosLista goes out and the service's copy comes back in the same variable.
        ''' sIdioma is required.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfBuscarPedido/Execute", ReplyAction:="http://tempuri.org/IwcfBuscarPedido/ExecuteResponse")>  _
        Function Execute(ByRef oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsPedidosLista, ByRef MensajeErrorSAP As String, ByVal sIdioma As String) As Integer
        
        ''' <summary>
        ''' Both the single order and the list are ByRef, so the service may send back changes to
        ''' either one.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfBuscarPedido/ExecuteBuscarAnulabilidad", ReplyAction:="http://tempuri.org/IwcfBuscarPedido/ExecuteBuscarAnulabilidadResponse")>  _
        Function ExecuteBuscarAnulabilidad(ByRef oPedido As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsPedido, ByRef oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsPedidosLista, ByRef MensajeErrorSAP As String, ByVal sIdioma As String) As Integer
        
        ''' <summary>
        ''' Builds a return from plain values, and the resulting offer number comes back in
        ''' ofertaDevolucion. pedirRecogida and fechaCliente are only sent.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfBuscarPedido/executeCrearDevolucion", ReplyAction:="http://tempuri.org/IwcfBuscarPedido/executeCrearDevolucionResponse")>  _
        Function executeCrearDevolucion(ByVal cliente As String, ByVal numPedido As String, ByVal lentes As String, ByVal motivo As String, ByVal observaciones As String, ByVal pedirRecogida As Boolean, ByVal fechaCliente As Date, ByRef ofertaDevolucion As String, ByRef ExportReturnMessage As String, ByRef mensajeError As String) As Integer
        
        ''' <summary>
        ''' Mirrors Execute but fills a clsDevolucionesLista instead of an order list.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfBuscarPedido/ExecuteBuscarDevoluciones", ReplyAction:="http://tempuri.org/IwcfBuscarPedido/ExecuteBuscarDevolucionesResponse")>  _
        Function ExecuteBuscarDevoluciones(ByRef oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsDevolucionesLista, ByRef MensajeErrorSAP As String, ByVal sIdioma As String) As Integer
        
        ''' <summary>
        ''' Identifies the return by customer and offer number strings rather than by an object.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfBuscarPedido/executeBorrarDevolucion", ReplyAction:="http://tempuri.org/IwcfBuscarPedido/executeBorrarDevolucionResponse")>  _
        Function executeBorrarDevolucion(ByVal cliente As String, ByVal numOferta As String, ByRef ExportReturnMessage As String, ByRef mensajeError As String) As Integer
        
        ''' <summary>
        ''' vkorg, vtweg and spras are the only inputs. Reasons, classifications and guarantees come
        ''' back as three separate ByRef lists.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfBuscarPedido/executeBuscarMotivosDevoluciones", ReplyAction:="http://tempuri.org/IwcfBuscarPedido/executeBuscarMotivosDevolucionesResponse")>  _
        Function executeBuscarMotivosDevoluciones(ByVal vkorg As String, ByVal vtweg As String, ByVal spras As String, ByRef ListaMotivos As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZES_IT_MOT_DEVOL), ByRef ListaClasificacion As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZUNL_INET_CLSDEV), ByRef ListaGarantias As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZUNL_INET_GARANT), ByRef ExportReturnMessage As String, ByRef mensajeError As String) As Integer

        ''' <summary>
        ''' Takes the same three inputs as executeBuscarMotivosDevoluciones but returns everything
        ''' in one clsMotivosLista instead of three lists.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfBuscarPedido/executeBuscarTodosMotivosDevoluciones", ReplyAction:="http://tempuri.org/IwcfBuscarPedido/executeBuscarTodosMotivosDevolucionesResponse")> _
        Function executeBuscarTodosMotivosDevoluciones(ByVal vkorg As String, ByVal vtweg As String, ByVal spras As String, ByRef Motivos As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsMotivosLista, ByRef ExportReturnMessage As String, ByRef mensajeError As String) As Integer
    End Interface
    
End Namespace
