#If Not SILVERLIGHT Then
Option Strict On
#End If

Option Explicit On

Imports System
Imports System.Data.Objects
Imports System.Data.Objects.DataClasses
Imports System.Data.EntityClient
Imports System.Xml.Serialization
Imports System.Runtime.Serialization

''' <summary>
''' No Metadata Documentation available.
''' </summary>
<Serializable()> _
<DataContractAttribute(IsReference:=True)> _
<EdmEntityTypeAttribute(NamespaceName:="Model", Name:="ST_FABRICANTE")> _
Partial Public Class ST_FABRICANTE
    Inherits EntityObject
    
    #Region "Factory Method"
    
    ''' <summary>
    ''' Create a new ST_FABRICANTE object.
    ''' </summary>
    ''' <param name="id_fabricante">Initial value of id_fabricante.</param>
    ''' <param name="id_cliente">Initial value of id_cliente.</param>
    Public Shared Function CreateST_FABRICANTE(id_fabricante As Integer, id_cliente As Integer) As ST_FABRICANTE
        Dim entidad As New ST_FABRICANTE
        entidad.id_fabricante = id_fabricante
        entidad.id_cliente = id_cliente
        Return entidad
    End Function

    #End Region
    #Region "Primitive Properties"
    
    ''' <summary>
    ''' No Metadata Documentation available.
    ''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=true, IsNullable:=false), DataMemberAttribute()>  _
    Public Property id_fabricante As Integer
        Get
            Return Me._id_fabricante
        End Get
        Set
            Me.ReportPropertyChanging("id_fabricante")
            Me._id_fabricante = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("id_fabricante")
        End Set
    End Property
    Private _id_fabricante As Integer
    
    ''' <summary>
    ''' No Metadata Documentation available.
    ''' </summary>
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>   _
    Public Property Desc_Fabricante As String
        Get
            Return Me._Desc_Fabricante
        End Get
        Set
            Me.ReportPropertyChanging("Desc_Fabricante")
            Me._Desc_Fabricante = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("Desc_Fabricante")
        End Set
    End Property
    Private _Desc_Fabricante As String
    
    ''' <summary>
    ''' No Metadata Documentation available.
    ''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=true, IsNullable:=false), DataMemberAttribute()>  _
    Public Property id_cliente As Integer
        Get
            Return Me._id_cliente
        End Get
        Set
            Me.ReportPropertyChanging("id_cliente")
            Me._id_cliente = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("id_cliente")
        End Set
    End Property
    Private _id_cliente As Integer
    
    ''' <summary>
    ''' No Metadata Documentation available.
    ''' </summary>
    <EdmScalarPropertyAttribute(), DataMemberAttribute()>  _
    Public Property id_registro As Nullable(Of Integer)
        Get
            Return Me._id_registro
        End Get
        Set
            Me.ReportPropertyChanging("id_registro")
            Me._id_registro = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("id_registro")
        End Set
    End Property
    Private _id_registro As Nullable(Of Integer)
    
    ''' <summary>
    ''' No Metadata Documentation available.
    ''' </summary>
    <EdmScalarPropertyAttribute(), DataMemberAttribute()>  _
    Public Property FechaModificacion As Nullable(Of Date)
        Get
            Return Me._FechaModificacion
        End Get
        Set
            Me.ReportPropertyChanging("FechaModificacion")
            Me._FechaModificacion = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("FechaModificacion")
        End Set
    End Property
    Private _FechaModificacion As Nullable(Of Date)

    #End Region
    
End Class
