' Declares the sessionless WCF client contract whose getlistOferta call sends sTipoLlamada and
' iTramo by value and exchanges a clsOferta ByRef.
Option Strict On
Option Explicit On


Namespace ServRefObtenerListaOferta
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServRefObtenerListaOferta.IwcfObtenerListaOferta", SessionMode:=System.ServiceModel.SessionMode.NotAllowed)> _
    Public Interface IwcfObtenerListaOferta
        
        ''' <summary>
        ''' The Action string, not the VB method name, routes the call, so it must keep the server's
        ''' spelling.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfObtenerListaOferta/getlistOferta", ReplyAction:="http://tempuri.org/IwcfObtenerListaOferta/getlistOfertaResponse")> _
        Function getlistOferta(ByVal sTipoLlamada As String, ByVal iTramo As Integer, ByRef oOferta As Global.Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsOferta) As Integer
    End Interface
End Namespace
