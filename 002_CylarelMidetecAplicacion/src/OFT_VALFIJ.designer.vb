#If Not SILVERLIGHT Then
Option Strict On
#End If

Option Explicit On

Imports System.Data.Objects.DataClasses
Imports System.Runtime.Serialization

''' <summary>
''' No Metadata Documentation available.
''' </summary>
<EdmEntityTypeAttribute(NamespaceName:="Model", Name:="OFT_VALFIJ")> _
<Serializable()> _
<DataContractAttribute(IsReference:=True)> _
Partial Public Class OFT_VALFIJ
    Inherits EntityObject
    
    #Region "Factory Method"
    
    ''' <summary>
    ''' Create a new OFT_VALFIJ object.
    ''' </summary>
    ''' <param name="id">Initial value of ID.</param>
    Public Shared Function CreateOFT_VALFIJ(id As Long) As OFT_VALFIJ
        Dim entidad As New OFT_VALFIJ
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
    Public Property PARAM As String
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
    
    ''' <summary>
    ''' No Metadata Documentation available.
    ''' </summary>
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>   _
    Public Property ORDEN_PARAM As String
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
    
    ''' <summary>
    ''' No Metadata Documentation available.
    ''' </summary>
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>   _
    Public Property VALOR_PARAM As String
        Get
            Return Me._VALOR_PARAM
        End Get
        Set
            Me.ReportPropertyChanging("VALOR_PARAM")
            Me._VALOR_PARAM = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("VALOR_PARAM")
        End Set
    End Property
    Private _VALOR_PARAM As String
    
    ''' <summary>
    ''' No Metadata Documentation available.
    ''' </summary>
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>   _
    Public Property NOM_PARAM As String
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

    #End Region
    
End Class
