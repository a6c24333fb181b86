' Defines a persistable Entity Framework entity identified by a required string key, with an
' optional description and an optional modification timestamp. The factory sets only the key. Each
' setter raises change-tracking notifications around its assignment. The two string setters pass a
' nullability flag to SetValidValue: the key rejects Nothing and the description accepts it.
Imports System.Data.Objects.DataClasses
Imports System.Runtime.Serialization

'''<summary>
''' No Metadoc Comments available on RAW_MATERIAL.
''' </summary>
<EdmEntityTypeAttribute(NamespaceName:="Model", Name:="RAW_MATERIAL")> _
<Serializable()> _
<DataContractAttribute(IsReference:=True)> _
Partial Public Class RAW_MATERIAL
    Inherits EntityObject
#Region "Factory Method"

    '''<summary>
    ''' Create a new RAW_MATERIAL object.
    ''' </summary>
    ''' <param name="rAWMATERIAL_ID">Initial value of RAWMATERIAL_ID.</param>
    Public Shared Function CreateRAW_MATERIAL(rAWMATERIAL_ID As String) As RAW_MATERIAL
        ' Using the factory guarantees the non-nullable key is populated; a bare New leaves
        ' RAWMATERIAL_ID as Nothing until assigned.
        Dim nuevoMaterial As New RAW_MATERIAL
        nuevoMaterial.RAWMATERIAL_ID = rAWMATERIAL_ID
        Return nuevoMaterial
    End Function

#End Region
#Region "Primitive Properties"

    '''<summary>
    ''' No Metadoc Comments available on RAWMATERIAL_ID.
    ''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=True, IsNullable:=False)> _
    <DataMemberAttribute()> _
    Public Property RAWMATERIAL_ID() As String
        Get
            Return Me._RAWMATERIAL_ID
        End Get
        Set(value As String)
            ' Changing must be reported before the field is overwritten and Changed after, so the
            ' tracking context sees the original value first.
            Me.ReportPropertyChanging("RAWMATERIAL_ID")
            ' False marks the key as non-nullable: assigning Nothing makes SetValidValue throw,
            ' and the field keeps its previous value because the exception occurs before the
            ' assignment.
            Me._RAWMATERIAL_ID = StructuralObject.SetValidValue(value, False)
            Me.ReportPropertyChanged("RAWMATERIAL_ID")
        End Set
    End Property
    Private _RAWMATERIAL_ID As String

    '''<summary>
    ''' No Metadoc Comments available on DESCRIPCION.
    ''' </summary>
    <EdmScalarPropertyAttribute()> _
    <DataMemberAttribute()> _
    Public Property DESCRIPCION() As String
        Get
            Return Me._DESCRIPCION
        End Get
        Set(value As String)
            Me.ReportPropertyChanging("DESCRIPCION")
            ' True allows DESCRIPCION to be cleared to Nothing without an exception.
            Me._DESCRIPCION = StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("DESCRIPCION")
        End Set
    End Property
    Private _DESCRIPCION As String

    '''<summary>
    ''' No Metadoc Comments available on FechaModificacion.
    ''' </summary>
    <EdmScalarPropertyAttribute()> _
    <DataMemberAttribute()> _
    Public Property FechaModificacion() As Nullable(Of Date)
        Get
            Return Me._FechaModificacion
        End Get
        Set(value As Nullable(Of Date))
            Me.ReportPropertyChanging("FechaModificacion")
            ' For a nullable date, SetValidValue returns the value as given.
            Me._FechaModificacion = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("FechaModificacion")
        End Set
    End Property
    Private _FechaModificacion As Nullable(Of Date)

#End Region

End Class
