' Declares the sessionless WCF client contract that sends a clsClienteDatos object to the service
' and receives its updated copy back.
Option Strict On
Option Explicit On


Namespace ServRefGuardarAceptarCondicionesRecogida
    
    ''' <summary>
    ''' The ConfigurationName string is split with &amp; only to keep the line short; client
    ''' configuration must match the joined name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServRefGuardarAceptarCondicionesRecogida.IwcfGuardarAceptarCondicionesReco"& _
        "gida", SessionMode:=System.ServiceModel.SessionMode.NotAllowed)> _
    Public Interface IwcfGuardarAceptarCondicionesRecogida
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfGuardarAceptarCondicionesRecogida/Execute", ReplyAction:="http://tempuri.org/IwcfGuardarAceptarCondicionesRecogida/ExecuteResponse")> _
        Function Execute(ByRef oClaseBAPI As Global.Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsClienteDatos, ByRef MensajeErrorSAP As String, ByVal sIdioma As String) As Integer
    End Interface
End Namespace
