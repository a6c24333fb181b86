#If Not SILVERLIGHT Then
Option Strict On
#End If

Option Explicit On

Imports System.Data.Objects.DataClasses
Imports System.Runtime.Serialization

''' <summary>
''' No Metadata Documentation available.
''' </summary>
<EdmEntityTypeAttribute(NamespaceName:="Model", Name:="OFT_TRACAB")> _
<Serializable()> _
<DataContractAttribute(IsReference:=True)> _
Partial Public Class OFT_TRACAB
    Inherits EntityObject
    
    #Region "Factory Method"
    
    ''' <summary>
    ''' Create a new OFT_TRACAB object.
    ''' </summary>
    ''' <param name="id">Initial value of ID.</param>
    Public Shared Function CreateOFT_TRACAB(id As Long) As OFT_TRACAB
        Dim entidad As New OFT_TRACAB
        entidad.ID = id
        Return entidad
    End Function

    #End Region
    #Region "Primitive Properties"
    
    ''' <summary>
    ''' No Metadata Documentation available.
    ''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=true, IsNullable:=false)>  _
    <DataMemberAttribute()>  _
    Public Property ID As Long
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
    
    ''' <summary>
    ''' No Metadata Documentation available.
    ''' </summary>
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>   _
    Public Property MANDT As String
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
    
    ''' <summary>
    ''' No Metadata Documentation available.
    ''' </summary>
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>   _
    Public Property VKORG As String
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
    
    ''' <summary>
    ''' No Metadata Documentation available.
    ''' </summary>
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>   _
    Public Property VTWEG As String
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
    
    ''' <summary>
    ''' No Metadata Documentation available.
    ''' </summary>
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>   _
    Public Property TRATAM1 As String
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
    
    ''' <summary>
    ''' No Metadata Documentation available.
    ''' </summary>
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>   _
    Public Property TRATAM2 As String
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
    
    ''' <summary>
    ''' No Metadata Documentation available.
    ''' </summary>
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>   _
    Public Property COLORACION As String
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
    
    ''' <summary>
    ''' No Metadata Documentation available.
    ''' </summary>
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>   _
    Public Property COLOR As String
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
    
    ''' <summary>
    ''' No Metadata Documentation available.
    ''' </summary>
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>   _
    Public Property TONO As String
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
    
    ''' <summary>
    ''' No Metadata Documentation available.
    ''' </summary>
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>   _
    Public Property JER_EDI_NET As String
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
    
    ''' <summary>
    ''' No Metadata Documentation available.
    ''' </summary>
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>   _
    Public Property ZEJE_OBLIG As String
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
    
    ''' <summary>
    ''' No Metadata Documentation available.
    ''' </summary>
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>   _
    Public Property ZFLAG_MB As String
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

    #End Region
    
End Class
