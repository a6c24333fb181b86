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
<EdmEntityTypeAttribute(NamespaceName:="Model", Name:="ST_FAMILIAS")> _
Partial Public Class ST_FAMILIAS
    Inherits EntityObject
    
    #Region "Factory Method"
    
    ''' <summary>
    ''' Create a new ST_FAMILIAS object.
    ''' </summary>
    ''' <param name="id_cliente">Initial value of id_cliente.</param>
    ''' <param name="id_familia">Initial value of id_familia.</param>
    ''' <param name="id_fabricante">Initial value of id_fabricante.</param>
    Public Shared Function CreateST_FAMILIAS(id_cliente As Integer, id_familia As Integer, id_fabricante As Integer) As ST_FAMILIAS
        Dim entidad As New ST_FAMILIAS
        entidad.id_cliente = id_cliente
        entidad.id_familia = id_familia
        entidad.id_fabricante = id_fabricante
        Return entidad
    End Function

    #End Region
    #Region "Primitive Properties"
    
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
    <EdmScalarPropertyAttribute(EntityKeyProperty:=true, IsNullable:=false), DataMemberAttribute()>  _
    Public Property id_familia As Integer
        Get
            Return Me._id_familia
        End Get
        Set
            Me.ReportPropertyChanging("id_familia")
            Me._id_familia = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("id_familia")
        End Set
    End Property
    Private _id_familia As Integer
    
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
    <EdmScalarPropertyAttribute(), DataMemberAttribute()>  _
    Public Property Descripcion As String
        Get
            Return Me._Descripcion
        End Get
        Set
            Me.ReportPropertyChanging("Descripcion")
            Me._Descripcion = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("Descripcion")
        End Set
    End Property
    Private _Descripcion As String
    
    ''' <summary>
    ''' No Metadata Documentation available.
    ''' </summary>
    <EdmScalarPropertyAttribute(), DataMemberAttribute()>  _
    Public Property Lind As Nullable(Of Decimal)
        Get
            Return Me._Lind
        End Get
        Set
            Me.ReportPropertyChanging("Lind")
            Me._Lind = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("Lind")
        End Set
    End Property
    Private _Lind As Nullable(Of Decimal)
    
    ''' <summary>
    ''' No Metadata Documentation available.
    ''' </summary>
    <EdmScalarPropertyAttribute(), DataMemberAttribute()>  _
    Public Property Densidad As Nullable(Of Decimal)
        Get
            Return Me._Densidad
        End Get
        Set
            Me.ReportPropertyChanging("Densidad")
            Me._Densidad = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("Densidad")
        End Set
    End Property
    Private _Densidad As Nullable(Of Decimal)
    
    ''' <summary>
    ''' No Metadata Documentation available.
    ''' </summary>
    <EdmScalarPropertyAttribute(), DataMemberAttribute()>  _
    Public Property Foco As String
        Get
            Return Me._Foco
        End Get
        Set
            Me.ReportPropertyChanging("Foco")
            Me._Foco = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("Foco")
        End Set
    End Property
    Private _Foco As String
    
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
