' Declares the sessionless WCF client contract that fetches a customer list for a given delegado.
Option Strict On
Option Explicit On


Namespace ServRefGetCustomerList
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServRefGetCustomerList.IwcfGetCustomerList", SessionMode:=System.ServiceModel.SessionMode.NotAllowed)> _
    Public Interface IwcfGetCustomerList
        
        ''' <summary>
        ''' clientes is ByRef: whatever list the caller passes is sent, then replaced by the list
        ''' the service returns, along with MensajeErrorSAP.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfGetCustomerList/Execute", ReplyAction:="http://tempuri.org/IwcfGetCustomerList/ExecuteResponse")> _
        Function Execute(ByVal delegado As String, ByRef clientes As System.Collections.Generic.List(Of Global.Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZES_DEST_MCIA), ByRef MensajeErrorSAP As String) As Integer
    End Interface
End Namespace
