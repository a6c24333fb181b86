Option Strict On
Option Explicit On

Imports System
Imports System.Data.EntityClient
Imports System.Data.Objects
Imports System.Data.Objects.DataClasses
Imports System.Xml.Serialization
Imports System.Runtime.Serialization
<Serializable(), _
 System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName:="Model", Name:="OFT_LENTRA"),  _
 DataContract(IsReference:=true)>  _
Public Class OFT_LENTRA
    Inherits EntityObject
    
    #Region "Factory Method"
    
    '''<summary>
    '''Create a new OFT_LENTRA object.
    '''</summary>
    '''<param name="id">Initial value of the ID property.</param>
    Public Shared Function CreateOFT_LENTRA(id As Long) As OFT_LENTRA
        Dim nuevo As New OFT_LENTRA()
        nuevo.ID = id
        Return nuevo
    End Function

    #End Region

    #Region "Primitive Properties"
    
    <EdmScalarPropertyAttribute(EntityKeyProperty:=true, IsNullable:=false), _
     DataMember()> _
    Public Property ID() As Long
        Get
            Return Me._ID
        End Get
        Set
            Me.ReportPropertyChanging("ID")
            Me._ID = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("ID")
        End Set
    End Property
    Private _ID As Long
    
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>  _
    Public Property MANDT() As String
        Get
            Return Me._MANDT
        End Get
        Set
            Me.ReportPropertyChanging("MANDT")
            Me._MANDT = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("MANDT")
        End Set
    End Property
    Private _MANDT As String
    
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>  _
    Public Property ORGANIZACION() As String
        Get
            Return Me._ORGANIZACION
        End Get
        Set
            Me.ReportPropertyChanging("ORGANIZACION")
            Me._ORGANIZACION = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("ORGANIZACION")
        End Set
    End Property
    Private _ORGANIZACION As String
    
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>  _
    Public Property CANAL() As String
        Get
            Return Me._CANAL
        End Get
        Set
            Me.ReportPropertyChanging("CANAL")
            Me._CANAL = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("CANAL")
        End Set
    End Property
    Private _CANAL As String
    
    <DataMemberAttribute(),  _
     EdmScalarPropertyAttribute()>  _
    Public Property JER_EDI_NET() As String
        Get
            Return Me._JER_EDI_NET
        End Get
        Set
            Me.ReportPropertyChanging("JER_EDI_NET")
            Me._JER_EDI_NET = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("JER_EDI_NET")
        End Set
    End Property
    Private _JER_EDI_NET As String
    
    <EdmScalarPropertyAttribute(),  _
     DataMember()>  _
    Public Property SERVICIO() As String
        Get
            Return Me._SERVICIO
        End Get
        Set
            Me.ReportPropertyChanging("SERVICIO")
            Me._SERVICIO = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("SERVICIO")
        End Set
    End Property
    Private _SERVICIO As String
    
    <EdmScalarPropertyAttribute(),  _
     DataMember()>  _
    Public Property TRATAM1() As String
        Get
            Return Me._TRATAM1
        End Get
        Set
            Me.ReportPropertyChanging("TRATAM1")
            Me._TRATAM1 = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("TRATAM1")
        End Set
    End Property
    Private _TRATAM1 As String
    
    <DataMemberAttribute(),  _
     EdmScalarPropertyAttribute()>  _
    Public Property TRATAM2() As String
        Get
            Return Me._TRATAM2
        End Get
        Set
            Me.ReportPropertyChanging("TRATAM2")
            Me._TRATAM2 = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("TRATAM2")
        End Set
    End Property
    Private _TRATAM2 As String
    
    <EdmScalarPropertyAttribute(),  _
     DataMember()>  _
    Public Property COLORACION() As String
        Get
            Return Me._COLORACION
        End Get
        Set
            Me.ReportPropertyChanging("COLORACION")
            Me._COLORACION = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("COLORACION")
        End Set
    End Property
    Private _COLORACION As String
    
    <EdmScalarPropertyAttribute(),  _
     DataMember()>  _
    Public Property COLOR() As String
        Get
            Return Me._COLOR
        End Get
        Set
            Me.ReportPropertyChanging("COLOR")
            Me._COLOR = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("COLOR")
        End Set
    End Property
    Private _COLOR As String
    
    <DataMemberAttribute(),  _
     EdmScalarPropertyAttribute()>  _
    Public Property TONO() As String
        Get
            Return Me._TONO
        End Get
        Set
            Me.ReportPropertyChanging("TONO")
            Me._TONO = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("TONO")
        End Set
    End Property
    Private _TONO As String
    
    <DataMemberAttribute(),  _
     EdmScalarPropertyAttribute()>  _
    Public Property FOTOCROMICO() As String
        Get
            Return Me._FOTOCROMICO
        End Get
        Set
            Me.ReportPropertyChanging("FOTOCROMICO")
            Me._FOTOCROMICO = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("FOTOCROMICO")
        End Set
    End Property
    Private _FOTOCROMICO As String
    
    <DataMemberAttribute(),  _
     EdmScalarPropertyAttribute()>  _
    Public Property FOCO_MATERIAL() As String
        Get
            Return Me._FOCO_MATERIAL
        End Get
        Set
            Me.ReportPropertyChanging("FOCO_MATERIAL")
            Me._FOCO_MATERIAL = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("FOCO_MATERIAL")
        End Set
    End Property
    Private _FOCO_MATERIAL As String
    
    <DataMemberAttribute(),  _
     EdmScalarPropertyAttribute()>  _
    Public Property IND_REFR() As String
        Get
            Return Me._IND_REFR
        End Get
        Set
            Me.ReportPropertyChanging("IND_REFR")
            Me._IND_REFR = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("IND_REFR")
        End Set
    End Property
    Private _IND_REFR As String
    
    <DataMemberAttribute(),  _
     EdmScalarPropertyAttribute()>  _
    Public Property DESC_EDI_NET() As String
        Get
            Return Me._DESC_EDI_NET
        End Get
        Set
            Me.ReportPropertyChanging("DESC_EDI_NET")
            Me._DESC_EDI_NET = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("DESC_EDI_NET")
        End Set
    End Property
    Private _DESC_EDI_NET As String
    
    <DataMemberAttribute(),  _
     EdmScalarPropertyAttribute()>  _
    Public Property TRATAM_APLBLE() As String
        Get
            Return Me._TRATAM_APLBLE
        End Get
        Set
            Me.ReportPropertyChanging("TRATAM_APLBLE")
            Me._TRATAM_APLBLE = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("TRATAM_APLBLE")
        End Set
    End Property
    Private _TRATAM_APLBLE As String
    
    <DataMemberAttribute(),  _
     EdmScalarPropertyAttribute()>  _
    Public Property COLOR_APLBLE() As String
        Get
            Return Me._COLOR_APLBLE
        End Get
        Set
            Me.ReportPropertyChanging("COLOR_APLBLE")
            Me._COLOR_APLBLE = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("COLOR_APLBLE")
        End Set
    End Property
    Private _COLOR_APLBLE As String
    
    <DataMemberAttribute(),  _
     EdmScalarPropertyAttribute()>  _
    Public Property ORDEN_LEN() As Nullable(Of Long)
        Get
            Return Me._ORDEN_LEN
        End Get
        Set
            Me.ReportPropertyChanging("ORDEN_LEN")
            Me._ORDEN_LEN = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("ORDEN_LEN")
        End Set
    End Property
    Private _ORDEN_LEN As Nullable(Of Long) = CType(0,Nullable(Of Long))

    #End Region

End Class

<Serializable(), _
 System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName:="Model", Name:="OFT_SPLCAB"),  _
 DataContract(IsReference:=true)>  _
Public Class OFT_SPLCAB
    Inherits EntityObject
    
    #Region "Factory Method"
    
    '''<summary>
    '''Create a new OFT_SPLCAB object.
    '''</summary>
    '''<param name="id">Initial value of the ID property.</param>
    Public Shared Function CreateOFT_SPLCAB(id As Long) As OFT_SPLCAB
        Dim nuevo As New OFT_SPLCAB()
        nuevo.ID = id
        Return nuevo
    End Function

    #End Region

    #Region "Primitive Properties"
    
    <EdmScalarPropertyAttribute(EntityKeyProperty:=true, IsNullable:=false),  _
     DataMember()> _
    Public Property ID() As Long
        Get
            Return Me._ID
        End Get
        Set
            Me.ReportPropertyChanging("ID")
            Me._ID = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("ID")
        End Set
    End Property
    Private _ID As Long
    
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>  _
    Public Property MANDT() As String
        Get
            Return Me._MANDT
        End Get
        Set
            Me.ReportPropertyChanging("MANDT")
            Me._MANDT = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("MANDT")
        End Set
    End Property
    Private _MANDT As String
    
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>  _
    Public Property VKORG() As String
        Get
            Return Me._VKORG
        End Get
        Set
            Me.ReportPropertyChanging("VKORG")
            Me._VKORG = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("VKORG")
        End Set
    End Property
    Private _VKORG As String
    
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>  _
    Public Property VTWEG() As String
        Get
            Return Me._VTWEG
        End Get
        Set
            Me.ReportPropertyChanging("VTWEG")
            Me._VTWEG = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("VTWEG")
        End Set
    End Property
    Private _VTWEG As String
    
    <DataMemberAttribute(),  _
     EdmScalarPropertyAttribute()>  _
    Public Property SUPLEM() As String
        Get
            Return Me._SUPLEM
        End Get
        Set
            Me.ReportPropertyChanging("SUPLEM")
            Me._SUPLEM = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("SUPLEM")
        End Set
    End Property
    Private _SUPLEM As String
    
    <DataMemberAttribute(),  _
     EdmScalarPropertyAttribute()>  _
    Public Property DESC_SUPLEM() As String
        Get
            Return Me._DESC_SUPLEM
        End Get
        Set
            Me.ReportPropertyChanging("DESC_SUPLEM")
            Me._DESC_SUPLEM = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("DESC_SUPLEM")
        End Set
    End Property
    Private _DESC_SUPLEM As String
    
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>  _
    Public Property CLASE_SUPL() As String
        Get
            Return Me._CLASE_SUPL
        End Get
        Set
            Me.ReportPropertyChanging("CLASE_SUPL")
            Me._CLASE_SUPL = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("CLASE_SUPL")
        End Set
    End Property
    Private _CLASE_SUPL As String
    
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>  _
    Public Property TIPO_PARAM() As Nullable(Of Long)
        Get
            Return Me._TIPO_PARAM
        End Get
        Set
            Me.ReportPropertyChanging("TIPO_PARAM")
            Me._TIPO_PARAM = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("TIPO_PARAM")
        End Set
    End Property
    Private _TIPO_PARAM As Nullable(Of Long)
    
    <DataMemberAttribute(),  _
     EdmScalarPropertyAttribute()>  _
    Public Property ZEJE_OBLIG() As String
        Get
            Return Me._ZEJE_OBLIG
        End Get
        Set
            Me.ReportPropertyChanging("ZEJE_OBLIG")
            Me._ZEJE_OBLIG = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("ZEJE_OBLIG")
        End Set
    End Property
    Private _ZEJE_OBLIG As String
    
    <DataMemberAttribute(),  _
     EdmScalarPropertyAttribute()>  _
    Public Property SG_EXC_ESF() As String
        Get
            Return Me._SG_EXC_ESF
        End Get
        Set
            Me.ReportPropertyChanging("SG_EXC_ESF")
            Me._SG_EXC_ESF = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("SG_EXC_ESF")
        End Set
    End Property
    Private _SG_EXC_ESF As String
    
    <DataMemberAttribute(),  _
     EdmScalarPropertyAttribute()>  _
    Public Property ZFLAG_MB() As String
        Get
            Return Me._ZFLAG_MB
        End Get
        Set
            Me.ReportPropertyChanging("ZFLAG_MB")
            Me._ZFLAG_MB = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("ZFLAG_MB")
        End Set
    End Property
    Private _ZFLAG_MB As String
    
    <DataMemberAttribute(),  _
     EdmScalarPropertyAttribute()>  _
    Public Property IND_MTJ() As String
        Get
            Return Me._IND_MTJ
        End Get
        Set
            Me.ReportPropertyChanging("IND_MTJ")
            Me._IND_MTJ = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("IND_MTJ")
        End Set
    End Property
    Private _IND_MTJ As String

    #End Region

End Class

<Serializable(), _
 System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName:="Model", Name:="OFT_SPLDAT"),  _
 DataContract(IsReference:=true)>  _
Public Class OFT_SPLDAT
    Inherits EntityObject
    
    #Region "Factory Method"
    
    '''<summary>
    '''Create a new OFT_SPLDAT object.
    '''</summary>
    '''<param name="id">Initial value of the ID property.</param>
    Public Shared Function CreateOFT_SPLDAT(id As Long) As OFT_SPLDAT
        Dim nuevo As New OFT_SPLDAT()
        nuevo.ID = id
        Return nuevo
    End Function

    #End Region

    #Region "Primitive Properties"
    
    <EdmScalarPropertyAttribute(EntityKeyProperty:=true, IsNullable:=false), _
     DataMemberAttribute()> _
    Public Property ID() As Long
        Get
            Return Me._ID
        End Get
        Set
            Me.ReportPropertyChanging("ID")
            Me._ID = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("ID")
        End Set
    End Property
    Private _ID As Long
    
    <DataMemberAttribute(),  _
     EdmScalarPropertyAttribute()>  _
    Public Property MANDT() As String
        Get
            Return Me._MANDT
        End Get
        Set
            Me.ReportPropertyChanging("MANDT")
            Me._MANDT = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("MANDT")
        End Set
    End Property
    Private _MANDT As String
    
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>  _
    Public Property VKORG() As String
        Get
            Return Me._VKORG
        End Get
        Set
            Me.ReportPropertyChanging("VKORG")
            Me._VKORG = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("VKORG")
        End Set
    End Property
    Private _VKORG As String
    
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>  _
    Public Property VTWEG() As String
        Get
            Return Me._VTWEG
        End Get
        Set
            Me.ReportPropertyChanging("VTWEG")
            Me._VTWEG = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("VTWEG")
        End Set
    End Property
    Private _VTWEG As String
    
    <DataMemberAttribute(),  _
     EdmScalarPropertyAttribute()>  _
    Public Property SUPLEM() As String
        Get
            Return Me._SUPLEM
        End Get
        Set
            Me.ReportPropertyChanging("SUPLEM")
            Me._SUPLEM = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("SUPLEM")
        End Set
    End Property
    Private _SUPLEM As String
    
    <DataMemberAttribute(),  _
     EdmScalarPropertyAttribute()>  _
    Public Property PARAM() As String
        Get
            Return Me._PARAM
        End Get
        Set
            Me.ReportPropertyChanging("PARAM")
            Me._PARAM = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("PARAM")
        End Set
    End Property
    Private _PARAM As String
    
    <DataMemberAttribute(),  _
     EdmScalarPropertyAttribute()>  _
    Public Property TIPO_PARAM() As Nullable(Of Long)
        Get
            Return Me._TIPO_PARAM
        End Get
        Set
            Me.ReportPropertyChanging("TIPO_PARAM")
            Me._TIPO_PARAM = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("TIPO_PARAM")
        End Set
    End Property
    Private _TIPO_PARAM As Nullable(Of Long)
    
    <DataMemberAttribute(),  _
     EdmScalarPropertyAttribute()>  _
    Public Property NIVEL_PARAM() As String
        Get
            Return Me._NIVEL_PARAM
        End Get
        Set
            Me.ReportPropertyChanging("NIVEL_PARAM")
            Me._NIVEL_PARAM = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("NIVEL_PARAM")
        End Set
    End Property
    Private _NIVEL_PARAM As String
    
    <DataMemberAttribute(),  _
     EdmScalarPropertyAttribute()>  _
    Public Property ORDEN_PARAM() As String
        Get
            Return Me._ORDEN_PARAM
        End Get
        Set
            Me.ReportPropertyChanging("ORDEN_PARAM")
            Me._ORDEN_PARAM = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("ORDEN_PARAM")
        End Set
    End Property
    Private _ORDEN_PARAM As String
    
    <DataMemberAttribute(),  _
     EdmScalarPropertyAttribute()>  _
    Public Property NOM_PARAM() As String
        Get
            Return Me._NOM_PARAM
        End Get
        Set
            Me.ReportPropertyChanging("NOM_PARAM")
            Me._NOM_PARAM = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("NOM_PARAM")
        End Set
    End Property
    Private _NOM_PARAM As String
    
    <DataMemberAttribute(),  _
     EdmScalarPropertyAttribute()>  _
    Public Property TIPO_CAMPO() As String
        Get
            Return Me._TIPO_CAMPO
        End Get
        Set
            Me.ReportPropertyChanging("TIPO_CAMPO")
            Me._TIPO_CAMPO = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("TIPO_CAMPO")
        End Set
    End Property
    Private _TIPO_CAMPO As String
    
    <DataMemberAttribute(),  _
     EdmScalarPropertyAttribute()>  _
    Public Property LONG_CAMPO() As Nullable(Of Long)
        Get
            Return Me._LONG_CAMPO
        End Get
        Set
            Me.ReportPropertyChanging("LONG_CAMPO")
            Me._LONG_CAMPO = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("LONG_CAMPO")
        End Set
    End Property
    Private _LONG_CAMPO As Nullable(Of Long)
    
    <DataMemberAttribute(),  _
     EdmScalarPropertyAttribute()>  _
    Public Property OBLIGATORIO() As String
        Get
            Return Me._OBLIGATORIO
        End Get
        Set
            Me.ReportPropertyChanging("OBLIGATORIO")
            Me._OBLIGATORIO = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("OBLIGATORIO")
        End Set
    End Property
    Private _OBLIGATORIO As String
    
    <DataMemberAttribute(),  _
     EdmScalarPropertyAttribute()>  _
    Public Property VALOR_DEFECTO() As String
        Get
            Return Me._VALOR_DEFECTO
        End Get
        Set
            Me.ReportPropertyChanging("VALOR_DEFECTO")
            Me._VALOR_DEFECTO = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("VALOR_DEFECTO")
        End Set
    End Property
    Private _VALOR_DEFECTO As String
    
    <DataMemberAttribute(),  _
     EdmScalarPropertyAttribute()>  _
    Public Property VALOR_DESDE() As String
        Get
            Return Me._VALOR_DESDE
        End Get
        Set
            Me.ReportPropertyChanging("VALOR_DESDE")
            Me._VALOR_DESDE = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("VALOR_DESDE")
        End Set
    End Property
    Private _VALOR_DESDE As String
    
    <DataMemberAttribute(),  _
     EdmScalarPropertyAttribute()>  _
    Public Property VALOR_HASTA() As String
        Get
            Return Me._VALOR_HASTA
        End Get
        Set
            Me.ReportPropertyChanging("VALOR_HASTA")
            Me._VALOR_HASTA = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("VALOR_HASTA")
        End Set
    End Property
    Private _VALOR_HASTA As String
    
    <DataMemberAttribute(),  _
     EdmScalarPropertyAttribute()>  _
    Public Property [STEP]() As String
        Get
            Return Me._STEP
        End Get
        Set
            Me.ReportPropertyChanging("STEP")
            Me._STEP = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("STEP")
        End Set
    End Property
    Private _STEP As String
    
    <DataMemberAttribute(),  _
     EdmScalarPropertyAttribute()>  _
    Public Property VALORES_FIJOS() As String
        Get
            Return Me._VALORES_FIJOS
        End Get
        Set
            Me.ReportPropertyChanging("VALORES_FIJOS")
            Me._VALORES_FIJOS = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("VALORES_FIJOS")
        End Set
    End Property
    Private _VALORES_FIJOS As String
    
    <DataMemberAttribute(),  _
     EdmScalarPropertyAttribute()>  _
    Public Property UNIDAD_MEDIDA() As String
        Get
            Return Me._UNIDAD_MEDIDA
        End Get
        Set
            Me.ReportPropertyChanging("UNIDAD_MEDIDA")
            Me._UNIDAD_MEDIDA = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("UNIDAD_MEDIDA")
        End Set
    End Property
    Private _UNIDAD_MEDIDA As String
    
    <DataMemberAttribute(),  _
     EdmScalarPropertyAttribute()>  _
    Public Property BAPI_PARAM() As String
        Get
            Return Me._BAPI_PARAM
        End Get
        Set
            Me.ReportPropertyChanging("BAPI_PARAM")
            Me._BAPI_PARAM = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("BAPI_PARAM")
        End Set
    End Property
    Private _BAPI_PARAM As String
    
    <DataMemberAttribute(),  _
     EdmScalarPropertyAttribute()>  _
    Public Property BAPI_STRUCT() As String
        Get
            Return Me._BAPI_STRUCT
        End Get
        Set
            Me.ReportPropertyChanging("BAPI_STRUCT")
            Me._BAPI_STRUCT = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("BAPI_STRUCT")
        End Set
    End Property
    Private _BAPI_STRUCT As String
    
    <DataMemberAttribute(),  _
     EdmScalarPropertyAttribute()>  _
    Public Property BAPI_CAMPO() As String
        Get
            Return Me._BAPI_CAMPO
        End Get
        Set
            Me.ReportPropertyChanging("BAPI_CAMPO")
            Me._BAPI_CAMPO = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("BAPI_CAMPO")
        End Set
    End Property
    Private _BAPI_CAMPO As String

#End Region

End Class
