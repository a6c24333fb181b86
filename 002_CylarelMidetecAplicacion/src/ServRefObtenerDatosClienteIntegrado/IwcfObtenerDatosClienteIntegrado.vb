' Declares the sessionless WCF client contract for loading a client's combined data in one call.
' Execute sends cCAV and cCD ByRef and replaces both with the service's copies, along with
' ExportReturnMessage. Because those objects can carry nested classes, the operation lists extra
' known types the serializer may meet inside them.
Option Strict On
Option Explicit On


Namespace ServRefObtenerDatosClienteIntegrado
    
    ''' <summary>
    ''' The name in ConfigurationName must match the client endpoint's contract setting, or the
    ''' proxy cannot find its binding and address.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="ServRefObtenerDatosClienteIntegrado.IwcfObtenerDatosClienteIntegrado", SessionMode:=System.ServiceModel.SessionMode.NotAllowed)> _
    Public Interface IwcfObtenerDatosClienteIntegrado
        
        ''' <summary>
        ''' ServiceKnownType entries let the DataContractSerializer handle these classes where they
        ''' appear in place of a member declared as a base type or Object; an unlisted type there
        ''' makes serialization fail. Arrays are listed apart from their element types because WCF
        ''' treats an array type as a type of its own. The list applies to this operation alone, so
        ''' a new class reached this way through cCAV or cCD needs its own entry here.
        ''' </summary>
        <System.ServiceModel.ServiceKnownTypeAttribute(GetType(Global.Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZES_DEST_MCIA)),  _
         System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IwcfObtenerDatosClienteIntegrado/Execute", ReplyAction:="http://tempuri.org/IwcfObtenerDatosClienteIntegrado/ExecuteResponse"),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Global.Cylarel.Midetec.ClassLibraryAlroza.clsComercial)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Global.Cylarel.Midetec.ClassLibraryAlroza.clsDatosCliente)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Global.Cylarel.Midetec.ClassLibraryAlroza.Bindable)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Global.Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsFavoritos)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Global.Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsFavoritos())),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Global.Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsLISTAMAIL)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Global.Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsClienteDatos)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Global.Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.ValuePair())),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Global.Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZES_INET_ESPCLI)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Global.Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZES_INET_ESPCLI())),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Global.Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsBAPICONTACT_ADDRESSDATA)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Global.Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZES_INET_DETCLI)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Global.Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZZDETITCLI_NET9)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Global.Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsBAPIRET1)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Global.Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZTEXTONOTICIAS)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Global.Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZTEXTONOTICIAS())),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Global.Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZNOTICIAS)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Global.Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZNOTICIAS())),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Global.Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZES_DEST_MCIA())),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Global.Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZZDETAVCLI)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Global.Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZZDETAVCLI()))> _
        Function Execute(ByRef cCAV As Global.Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsClienteAreaVenta, ByRef cCD As Global.Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsClienteDatos, ByRef ExportReturnMessage As String) As Integer
    End Interface
End Namespace
