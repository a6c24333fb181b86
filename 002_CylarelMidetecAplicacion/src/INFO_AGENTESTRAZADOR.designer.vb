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
<EdmEntityTypeAttribute(NamespaceName:="Model", Name:="INFO_AGENTESTRAZADOR")> _
<Serializable()> _
<DataContractAttribute(IsReference:=True)> _
Partial Public Class INFO_AGENTESTRAZADOR
    Inherits EntityObject
    
    #Region "Factory Method"
    
    ''' <summary>
    ''' Create a new INFO_AGENTESTRAZADOR object.
    ''' </summary>
    ''' <param name="id">Initial value of ID.</param>
    Public Shared Function CreateINFO_AGENTESTRAZADOR(id As Long) As INFO_AGENTESTRAZADOR
        Dim entidad As New INFO_AGENTESTRAZADOR
        entidad.ID = id
        Return entidad
    End Function

    #End Region
    #Region "Primitive Properties"
    
    ''' <summary>
    ''' No Metadata Documentation available.
    ''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=true, IsNullable:=false), DataMemberAttribute()>  _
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
    Public Property NOMBRE_TRAZADOR As String
        Get
            Return Me._NOMBRE_TRAZADOR
        End Get
        Set
            Me.ReportPropertyChanging("NOMBRE_TRAZADOR")
            Me._NOMBRE_TRAZADOR = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("NOMBRE_TRAZADOR")
        End Set
    End Property
    Private _NOMBRE_TRAZADOR As String
    
    ''' <summary>
    ''' No Metadata Documentation available.
    ''' </summary>
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>   _
    Public Property DIRECCION As String
        Get
            Return Me._DIRECCION
        End Get
        Set
            Me.ReportPropertyChanging("DIRECCION")
            Me._DIRECCION = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("DIRECCION")
        End Set
    End Property
    Private _DIRECCION As String
    
    ''' <summary>
    ''' No Metadata Documentation available.
    ''' </summary>
    <EdmScalarPropertyAttribute(),  _
     DataMemberAttribute()>   _
    Public Property PUERTO As String
        Get
            Return Me._PUERTO
        End Get
        Set
            Me.ReportPropertyChanging("PUERTO")
            Me._PUERTO = StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("PUERTO")
        End Set
    End Property
    Private _PUERTO As String

    #End Region
    
End Class
