' Defines a persistable Entity Framework entity with two optional numeric values, a required
' Double that serves as the entity key, and an optional modification timestamp. The factory fills
' in only the key. Every setter calls ReportPropertyChanging before the assignment and
' ReportPropertyChanged after it, so an object context tracking the instance can record both the
' old and new values. DataContract with IsReference lets a shared instance be serialized once and
' referenced elsewhere.
Imports System.Data.Objects.DataClasses
Imports System.Runtime.Serialization


'''<summary>
''' No Metadoc Comments available on IndiceNormalizado.
''' </summary>
<EdmEntityTypeAttribute(NamespaceName:="Model", Name:="IndiceNormalizado")> _
<Serializable()> _
<DataContractAttribute(IsReference:=True)> _
Partial Public Class IndiceNormalizado
    Inherits EntityObject
#Region "Factory Method"

    '''<summary>
    ''' Create a new IndiceNormalizado object.
    ''' </summary>
    ''' <param name="lIND_Resultado">Initial value of LIND_Resultado.</param>
    Public Shared Function CreateIndiceNormalizado(lIND_Resultado As Double) As IndiceNormalizado
        ' Only the key is assigned here; LIND_Desde, LIND_Hasta and FechaModificacion stay Nothing
        ' because they are Nullable and have no default.
        Dim nuevoIndice As New IndiceNormalizado
        nuevoIndice.LIND_Resultado = lIND_Resultado
        Return nuevoIndice
    End Function

#End Region
#Region "Primitive Properties"

    '''<summary>
    ''' No Metadoc Comments available on LIND_Desde.
    ''' </summary>
    <EdmScalarPropertyAttribute()> _
    <DataMemberAttribute()> _
    Public Property LIND_Desde() As Nullable(Of Double)
        Get
            Return Me._LIND_Desde
        End Get
        Set(value As Nullable(Of Double))
            ' The string passed to both notifications is the property's own name, so renaming the
            ' property means changing these literals too.
            Me.ReportPropertyChanging("LIND_Desde")
            Me._LIND_Desde = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("LIND_Desde")
        End Set
    End Property
    ''' <summary>
    ''' Nothing here means no value has been assigned, which the nullable EDM property persists as
    ''' null.
    ''' </summary>
    Private _LIND_Desde As Nullable(Of Double)

    '''<summary>
    ''' No Metadoc Comments available on LIND_Hasta.
    ''' </summary>
    <EdmScalarPropertyAttribute()> _
    <DataMemberAttribute()> _
    Public Property LIND_Hasta() As Nullable(Of Double)
        Get
            Return Me._LIND_Hasta
        End Get
        Set(value As Nullable(Of Double))
            Me.ReportPropertyChanging("LIND_Hasta")
            Me._LIND_Hasta = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("LIND_Hasta")
        End Set
    End Property
    Private _LIND_Hasta As Nullable(Of Double)

    '''<summary>
    ''' No Metadoc Comments available on LIND_Resultado.
    ''' </summary>
    <EdmScalarPropertyAttribute(EntityKeyProperty:=True, IsNullable:=False)> _
    <DataMemberAttribute()> _
    Public Property LIND_Resultado() As Double
        Get
            Return Me._LIND_Resultado
        End Get
        Set(value As Double)
            ' LIND_Resultado is the entity key (EntityKeyProperty, IsNullable False), so its value
            ' identifies the stored row; the factory is where it is normally set first.
            Me.ReportPropertyChanging("LIND_Resultado")
            Me._LIND_Resultado = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("LIND_Resultado")
        End Set
    End Property
    Private _LIND_Resultado As Double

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
            ' SetValidValue passes a nullable date through unchanged, so Nothing clears the
            ' timestamp.
            Me._FechaModificacion = StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("FechaModificacion")
        End Set
    End Property
    Private _FechaModificacion As Nullable(Of Date)

#End Region

End Class
