' Declares the sessionless WCF client contract for recogida calls keyed by sCliente,
' sOrganizacion, sCanal and sSector. Execute and ExecuteSolicitanteDestinatario also send sTipo,
' sIdioma and sOrigen and return sPedidoRecogida. The two Buscar calls send just the key and
' receive results through ByRef strings.
Option Strict On
Option Explicit On


Namespace ServRefSolicitarRecogida2
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServRefSolicitarRecogida2.IwcfSolicitarRecogida2", SessionMode:=System.ServiceModel.SessionMode.NotAllowed)> _
    Public Interface IwcfSolicitarRecogida2
        
        ''' <summary>
        ''' This adds ByRef sPedidoRecogida after the parameters of IwcfSolicitarRecogida.Execute,
        ''' so the two contracts are not interchangeable.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfSolicitarRecogida2/Execute", ReplyAction:="http://tempuri.org/IwcfSolicitarRecogida2/ExecuteResponse")> _
        Function Execute(ByVal sCliente As String, ByVal sOrganizacion As String, ByVal sCanal As String, ByVal sSector As String, ByVal sTipo As String, ByRef MensajeErrorSAP As String, ByRef sReturnNumber As String, ByVal sIdioma As String, ByVal sOrigen As String, ByRef sPedidoRecogida As String) As Integer

        ''' <summary>
        ''' This takes no sTipo, sIdioma or sOrigen; sPedidoRecogida comes back alongside
        ''' MensajeErrorSAP and sReturnNumber.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfSolicitarRecogida2/ExecuteBuscarRecogida", ReplyAction:="http://tempuri.org/IwcfSolicitarRecogida2/ExecuteBuscarRecogidaResponse")> _
        Function ExecuteBuscarRecogida(ByVal sCliente As String, ByVal sOrganizacion As String, ByVal sCanal As String, ByVal sSector As String, ByRef MensajeErrorSAP As String, ByRef sReturnNumber As String, ByRef sPedidoRecogida As String) As Integer
        
       ''' <summary>
       ''' The counts arrive as text, so callers must parse sNumRecogidasRealizadas and
       ''' sNumRecogidasDisponibles before comparing them as numbers.
       ''' </summary>
       <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfSolicitarRecogida2/ExecuteBuscarNumeroRecogidas", ReplyAction:="http://tempuri.org/IwcfSolicitarRecogida2/ExecuteBuscarNumeroRecogidasResponse")> _
       Function ExecuteBuscarNumeroRecogidas(ByVal sCliente As String, ByVal sOrganizacion As String, ByVal sCanal As String, ByVal sSector As String, ByRef MensajeErrorSAP As String, ByRef sReturnNumber As String, ByRef sNumRecogidasRealizadas As String, ByRef sNumRecogidasDisponibles As String) As Integer

        ''' <summary>
        ''' This has the same parameters as Execute plus ByRef sDestinatario at the end, which is
        ''' returned with the reply.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfSolicitarRecogida2/ExecuteSolicitanteDestinatario", ReplyAction:="http://tempuri.org/IwcfSolicitarRecogida2/ExecuteSolicitanteDestinatarioResponse")> _
        Function ExecuteSolicitanteDestinatario(ByVal sCliente As String, ByVal sOrganizacion As String, ByVal sCanal As String, ByVal sSector As String, ByVal sTipo As String, ByRef MensajeErrorSAP As String, ByRef sReturnNumber As String, ByVal sIdioma As String, ByVal sOrigen As String, ByRef sPedidoRecogida As String, ByRef sDestinatario As String) As Integer

    End Interface
End Namespace
