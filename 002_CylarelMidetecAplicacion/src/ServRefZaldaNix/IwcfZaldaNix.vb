' Declares the sessionless WCF client contract for the ZaldaNix service. GuardaArchivo sends
' contenido with text fields and returns a String. Three parameterless getters return Integer
' values set by the service. GetFormaFromImagen sends an image string and exchanges
' datosAdicionales ByRef. No session links the calls.
Option Strict On
Option Explicit On


Namespace ServRefZaldaNix
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServRefZaldaNix.IwcfZaldaNix", SessionMode:=System.ServiceModel.SessionMode.NotAllowed)> _
    Public Interface IwcfZaldaNix
        
        ''' <summary>
        ''' All five inputs are ByVal, so the String result is the only thing returned.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfZaldaNix/GuardaArchivo", ReplyAction:="http://tempuri.org/IwcfZaldaNix/GuardaArchivoResponse")> _
        Function GuardaArchivo(ByVal contenido As String, ByVal Asunto As String, ByVal Cuerpo As String, ByVal Sucursal As String, ByVal idCliente As String) As String
        
        ''' <summary>
        ''' This sends an empty request; the service alone decides the Integer.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfZaldaNix/GetResolucion", ReplyAction:="http://tempuri.org/IwcfZaldaNix/GetResolucionResponse")> _
        Function GetResolucion() As Integer
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfZaldaNix/GetSaturacionNegros", ReplyAction:="http://tempuri.org/IwcfZaldaNix/GetSaturacionNegrosResponse")> _
        Function GetSaturacionNegros() As Integer
        
        ''' <summary>
        ''' GetSaturacionBlancos works like GetSaturacionNegros: an empty request and an Integer
        ''' reply.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfZaldaNix/GetSaturacionBlancos", ReplyAction:="http://tempuri.org/IwcfZaldaNix/GetSaturacionBlancosResponse")> _
        Function GetSaturacionBlancos() As Integer

        ''' <summary>
        ''' The scanner's image (base64) to a frame shape: returns the image analysed, base64 of a
        ''' gzip'd BMP; datosAdicionales goes with it and comes back as the shape's XML.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfZaldaNix/GetFormaFromImagen", ReplyAction:="http://tempuri.org/IwcfZaldaNix/GetFormaFromImagenResponse")> _
        Function GetFormaFromImagen(ByVal imagen As String, ByRef datosAdicionales As String) As String
    End Interface
End Namespace
