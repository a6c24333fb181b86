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
<EdmEntityTypeAttribute(NamespaceName:="Model", Name:="SEMITERMINADOS")> _
<Serializable()> _
<DataContractAttribute(IsReference:=True)> _
Partial Public Class SEMITERMINADOS
    Inherits EntityObject
    
    #Region "Factory Method"
    
    ''' <summary>
    ''' Create a new SEMITERMINADOS object.
    ''' </summary>
    ''' <param name="oPC">Initial value of OPC.</param>
    ''' <param name="id_Cliente">Initial value of Id_Cliente.</param>
    Public Shared Function CreateSEMITERMINADOS(oPC As String, id_Cliente As Integer) As SEMITERMINADOS
        Dim entidad As New SEMITERMINADOS
        entidad.OPC = oPC
        entidad.Id_Cliente = id_Cliente
        Return entidad
    End Function

    #End Region
    #Region "Primitive Properties"
    
    ''' <summary>
    ''' No Metadata Documentation available.
    ''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=true, IsNullable:=false), DataMemberAttribute()>  _
    Public Property OPC As String
        Get
            Return Me._OPC
        End Get
        Set
            Me.ReportPropertyChanging("OPC")
            Me._OPC = StructuralObject.SetValidValue(value, false)
            Me.ReportPropertyChanged("OPC")
        End Set
    End Property
    Private _OPC As String
    
    ''' <summary>
    ''' No Metadata Documentation available.
    ''' </summary>
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>   _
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
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>   _
    Public Property Fabricante As String
        Get
            Return Me._Fabricante
        End Get
        Set
            Me.ReportPropertyChanging("Fabricante")
            Me._Fabricante = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("Fabricante")
        End Set
    End Property
    Private _Fabricante As String
    
    ''' <summary>
    ''' No Metadata Documentation available.
    ''' </summary>
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>   _
    Public Property Frnt As Nullable(Of Decimal)
        Get
            Return Me._Frnt
        End Get
        Set
            Me.ReportPropertyChanging("Frnt")
            Me._Frnt = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("Frnt")
        End Set
    End Property
    Private _Frnt As Nullable(Of Decimal)
    
    ''' <summary>
    ''' No Metadata Documentation available.
    ''' </summary>
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>   _
    Public Property Back As Nullable(Of Decimal)
        Get
            Return Me._Back
        End Get
        Set
            Me.ReportPropertyChanging("Back")
            Me._Back = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("Back")
        End Set
    End Property
    Private _Back As Nullable(Of Decimal)
    
    ''' <summary>
    ''' No Metadata Documentation available.
    ''' </summary>
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>   _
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
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>   _
    Public Property Dia As Nullable(Of Decimal)
        Get
            Return Me._Dia
        End Get
        Set
            Me.ReportPropertyChanging("Dia")
            Me._Dia = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("Dia")
        End Set
    End Property
    Private _Dia As Nullable(Of Decimal)
    
    ''' <summary>
    ''' No Metadata Documentation available.
    ''' </summary>
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>   _
    Public Property Bcthk As Nullable(Of Decimal)
        Get
            Return Me._Bcthk
        End Get
        Set
            Me.ReportPropertyChanging("Bcthk")
            Me._Bcthk = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("Bcthk")
        End Set
    End Property
    Private _Bcthk As Nullable(Of Decimal)
    
    ''' <summary>
    ''' No Metadata Documentation available.
    ''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=true, IsNullable:=false),  _
     DataMemberAttribute()>   _
    Public Property Id_Cliente As Integer
        Get
            Return Me._Id_Cliente
        End Get
        Set
            Me.ReportPropertyChanging("Id_Cliente")
            Me._Id_Cliente = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("Id_Cliente")
        End Set
    End Property
    Private _Id_Cliente As Integer
    
    ''' <summary>
    ''' No Metadata Documentation available.
    ''' </summary>
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>   _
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
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>   _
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
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>   _
    Public Property id_Familia As Nullable(Of Integer)
        Get
            Return Me._id_Familia
        End Get
        Set
            Me.ReportPropertyChanging("id_Familia")
            Me._id_Familia = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("id_Familia")
        End Set
    End Property
    Private _id_Familia As Nullable(Of Integer)
    
    ''' <summary>
    ''' No Metadata Documentation available.
    ''' </summary>
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>   _
    Public Property id_Fabricante As Nullable(Of Integer)
        Get
            Return Me._id_Fabricante
        End Get
        Set
            Me.ReportPropertyChanging("id_Fabricante")
            Me._id_Fabricante = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("id_Fabricante")
        End Set
    End Property
    Private _id_Fabricante As Nullable(Of Integer)
    
    ''' <summary>
    ''' No Metadata Documentation available.
    ''' </summary>
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>   _
    Public Property TIND As Nullable(Of Decimal)
        Get
            Return Me._TIND
        End Get
        Set
            Me.ReportPropertyChanging("TIND")
            Me._TIND = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("TIND")
        End Set
    End Property
    Private _TIND As Nullable(Of Decimal)
    
    ''' <summary>
    ''' No Metadata Documentation available.
    ''' </summary>
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>   _
    Public Property BaseNominal As Nullable(Of Decimal)
        Get
            Return Me._BaseNominal
        End Get
        Set
            Me.ReportPropertyChanging("BaseNominal")
            Me._BaseNominal = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("BaseNominal")
        End Set
    End Property
    Private _BaseNominal As Nullable(Of Decimal)
    
    ''' <summary>
    ''' No Metadata Documentation available.
    ''' </summary>
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>   _
    Public Property Cantidad As Nullable(Of Integer)
        Get
            Return Me._Cantidad
        End Get
        Set
            Me.ReportPropertyChanging("Cantidad")
            Me._Cantidad = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("Cantidad")
        End Set
    End Property
    Private _Cantidad As Nullable(Of Integer)
    
    ''' <summary>
    ''' No Metadata Documentation available.
    ''' </summary>
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>   _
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
    
    ''' <summary>
    ''' No Metadata Documentation available.
    ''' </summary>
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>   _
    Public Property RawMaterial_ID As String
        Get
            Return Me._RawMaterial_ID
        End Get
        Set
            Me.ReportPropertyChanging("RawMaterial_ID")
            Me._RawMaterial_ID = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("RawMaterial_ID")
        End Set
    End Property
    Private _RawMaterial_ID As String

    #End Region
    
End Class
