Option Strict On
Option Explicit On

Namespace My

<Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "9.0.0.0"), _
 Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
Partial Friend NotInheritable Class MySettings
    Inherits Global.System.Configuration.ApplicationSettingsBase

    Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

    Public Shared ReadOnly Property [Default]() As MySettings
        Get
            Return defaultInstance
        End Get
    End Property

    <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("http://localhost:3090/srvCylarelFormaMontura.asmx"), _
     Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)> _
    Public ReadOnly Property Alroza_srvGetFormaMontura_localhost_3090_Service1() As String
        Get
            Return CType(Me("Alroza_srvGetFormaMontura_localhost_3090_Service1"), String)
        End Get
    End Property

    <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("http://192.168.64.79/srvCylarelFormaMontura/srvCylarelFormaMontura.asmx"), _
     Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)> _
    Public ReadOnly Property Alroza_DaldeniaPC_Service1() As String
        Get
            Return CType(Me("Alroza_DaldeniaPC_Service1"), String)
        End Get
    End Property

    <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/srvCylarelFormaMontura/srvCylarelFormaMontura.asmx"), _
     Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)> _
    Public ReadOnly Property Alroza_localhost_Service1() As String
        Get
            Return CType(Me("Alroza_localhost_Service1"), String)
        End Get
    End Property

    <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("http://web4.example/alroza2010/descargas/srvCylarelFormaMontura/srvCylarelFormaMontura" & _
        "/srvCylarelFormaMontura.asmx"), _
     Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)> _
    Public ReadOnly Property Alroza_cylarelWeb4_cylarelFormaMontura_Service1() As String
        Get
            Return CType(Me("Alroza_cylarelWeb4_cylarelFormaMontura_Service1"), String)
        End Get
    End Property

    <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("http://web3.example/alroza2010/descargas/srvindoformamontura/srvindoformamontura/srvindo" & _
        "formamontura.asmx"), _
     Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)> _
    Public ReadOnly Property Alroza_indoweb3_Service1() As String
        Get
            Return CType(Me("Alroza_indoweb3_Service1"), String)
        End Get
    End Property

    <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("http://192.168.64.153/wsffs/wsalroza.asmx"), _
     Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)> _
    Public ReadOnly Property Alroza_WSAlrozaFFSRemoto_ServiceAlrozaFFS() As String
        Get
            Return CType(Me("Alroza_WSAlrozaFFSRemoto_ServiceAlrozaFFS"), String)
        End Get
    End Property

    <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("http://web5.example/alroza2010/descargas/srvCylarelFormaMontura/srvCylarelFormaMontura/" & _
        "srvCylarelFormaMontura.asmx"), _
     Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)> _
    Public ReadOnly Property Alroza_indoweb5_srvCylarelFormaMontura_Service1() As String
        Get
            Return CType(Me("Alroza_indoweb5_srvCylarelFormaMontura_Service1"), String)
        End Get
    End Property

    <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("http://localhost:8697/WSAlroza.asmx")> _
    Public ReadOnly Property Alroza_WSAlrozaFFS_ServiceAlrozaFFS() As String
        Get
            Return CType(Me("Alroza_WSAlrozaFFS_ServiceAlrozaFFS"), String)
        End Get
    End Property

    <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("http://localhost:8697/WSAlroza.asmx")> _
    Public ReadOnly Property Alroza_WSAlroza_Debug_ServiceAlrozaFFS() As String
        Get
            Return CType(Me("Alroza_WSAlroza_Debug_ServiceAlrozaFFS"), String)
        End Get
    End Property

    <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("http://localhost:8700/DataFeed.asmx"), _
     Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)> _
    Public ReadOnly Property Alroza_WSDataFeedLocal_ServiceDataFeed() As String
        Get
            Return CType(Me("Alroza_WSDataFeedLocal_ServiceDataFeed"), String)
        End Get
    End Property

    <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8731/WSAlrozaFFSR.asmx"), _
     Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)> _
    Public ReadOnly Property Alroza_WSAlrozaFFSR_ServiceAlrozaFFS() As String
        Get
            Return CType(Me("Alroza_WSAlrozaFFSR_ServiceAlrozaFFS"), String)
        End Get
    End Property

    <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8731/WSZaldaNix.asmx"), _
     Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)> _
    Public ReadOnly Property Alroza_WSZaldaNix_Service1() As String
        Get
            Return CType(Me("Alroza_WSZaldaNix_Service1"), String)
        End Get
    End Property

    <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("http://web3.example/alroza2010/descargas/srvCylarelFormaMontura/srvCylarelFormaMontura/srvCylarelF" & _
        "ormaMontura.asmx")> _
    Public ReadOnly Property Alroza_indoweb3_srvCylarelFormaMontura_Service1() As String
        Get
            Return CType(Me("Alroza_indoweb3_srvCylarelFormaMontura_Service1"), String)
        End Get
    End Property

    <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8731/ValriRia.asmx"), _
     Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)> _
    Public ReadOnly Property Alroza_ValriRia_Service1() As String
        Get
            Return CType(Me("Alroza_ValriRia_Service1"), String)
        End Get
    End Property

    <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8731/SpycaWS.asmx"), _
     Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)> _
    Public ReadOnly Property Alroza_SpycaWS_SpycaWS() As String
        Get
            Return CType(Me("Alroza_SpycaWS_SpycaWS"), String)
        End Get
    End Property

    <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8731/WSAlrozaSOAP.asmx"), _
     Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl)> _
    Public ReadOnly Property Alroza_WSAlrozaSOAP_Service1() As String
        Get
            Return CType(Me("Alroza_WSAlrozaSOAP_Service1"), String)
        End Get
    End Property
End Class
End Namespace
