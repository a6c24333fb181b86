' Declares the entity classes OFT_LENDIA, OFT_LENGRA, OFT_LENSUP and OFT_LENTES. The Entity
' Framework's ObjectContext-based API materializes these from query results and tracks them for
' saving, and the EdmEntityType attribute on each class ties it to a conceptual model type. A
' caller builds a new instance with the class's shared Create function, which passes the required
' values through the same property setters used for later edits, then sets optional string
' properties as needed. Every setter reports the change before and after storing a checked value,
' so an attached context sees each edit in order. Instances hold only their own backing fields,
' and nothing is shared between objects or classes.
Option Strict On
Option Explicit On


''' <summary>
''' The framework finds this class's model type through the Name and NamespaceName given here, not
''' through the VB class name. IsReference:=True makes the data contract serializer write each
''' instance once and refer back to it by id, so an object reached twice, or through a cycle, comes
''' back as one shared instance after a round trip. Serializable also allows binary serialization of
''' the backing fields.
''' </summary>
<Global.System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName:="Model", Name:="OFT_LENDIA")> _
<Global.System.Runtime.Serialization.DataContractAttribute(IsReference:=True)> _
<Global.System.Serializable()> _
Public Class OFT_LENDIA
    Inherits Global.System.Data.Objects.DataClasses.EntityObject

#Region "Factory Method"

    ''' <summary>
    ''' Create a new OFT_LENDIA object.
    ''' </summary>
    ''' <param name="id">Initial value of the ID property.</param>
    Public Shared Function CreateOFT_LENDIA(id As Long) As OFT_LENDIA
        ' Creates the object detached from any context. The ID assignment goes through the
        ' property setter, so the change reports fire, but with no context attached nothing is
        ' tracked yet. For example, CreateOFT_LENDIA(5) returns an instance whose ID is 5 and
        ' whose string properties are all Nothing until assigned.
        Dim oFT_LENDIA As New OFT_LENDIA()
        oFT_LENDIA.ID = id
        Return oFT_LENDIA
    End Function

#End Region

#Region "Primitive Properties"

    ''' <summary>
    ''' ID is the entity key and is declared non-nullable. Because it is a Long, an instance made
    ''' with New and never assigned holds 0. Once the entity is attached in a state other than
    ''' Added, the framework refuses a change to a key property, so set ID before attaching, or
    ''' while the entity is still being added.
    ''' </summary>
    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty:=True, IsNullable:=False)> _
    Public Property ID() As Long
        Get
            ' The getter returns the field with no reporting, so reading a property never affects
            ' change tracking.
            Return Me._ID
        End Get
        Set(ByVal value As Long)
            ' ReportPropertyChanging has to run before the field is overwritten. It lets an
            ' attached context capture the current value as the original, and it is where a
            ' refused key change throws. Because it throws before the assignment, the field keeps
            ' its old value in that case.
            Me.ReportPropertyChanging("ID")
            ' For a value type such as Long, SetValidValue performs no check and returns its
            ' argument, so any Long, including 0 or a negative number, is stored as given.
            Me._ID = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value)
            ' ReportPropertyChanged after the assignment marks ID as modified for an attached
            ' context and raises PropertyChanged, so listeners see the new value only once it is
            ' in place. The Changing and Changed calls form a pair around the store, and reversing
            ' them would report a value that has not yet been written.
            Me.ReportPropertyChanged("ID")
        End Set
    End Property
    ''' <summary>
    ''' Code inside the class that writes _ID directly skips both report calls, so an attached
    ''' context would neither record nor save the change. Assign through the ID property instead.
    ''' </summary>
    Private _ID As Long

    ''' <summary>
    ''' MANDT and the other string properties use the default EdmScalarProperty settings, which
    ''' leave them nullable. Nothing is therefore a valid stored value, and it is what a new
    ''' instance holds until the property is set.
    ''' </summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property MANDT() As String
        Get
            Return Me._MANDT
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("MANDT")
            ' Passing True as the second argument tells SetValidValue that null is allowed, so
            ' Nothing is stored as is. Any other string passes through unchanged, with no length
            ' or content check at this point.
            Me._MANDT = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("MANDT")
        End Set
    End Property
    Private _MANDT As String

    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    Public Property VKORG() As String
        Get
            Return Me._VKORG
        End Get
        Set(ByVal value As String)
            ' The string given to each report call must equal the property's model name, because
            ' the tracker looks the member up by that string. If VKORG is renamed in one place but
            ' not in the other, an attached entity's setter fails at run time instead of being
            ' caught at compile time.
            Me.ReportPropertyChanging("VKORG")
            Me._VKORG = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("VKORG")
        End Set
    End Property
    Private _VKORG As String

    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property VTWEG() As String
        Get
            Return Me._VTWEG
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("VTWEG")
            Me._VTWEG = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("VTWEG")
        End Set
    End Property
    Private _VTWEG As String

    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property JER_EDI_NET() As String
        Get
            ' JER_EDI_NET, SERVICIO and MANDT appear with the same name and nullable string type
            ' in all four classes. The classes share no base type beyond EntityObject, though, so
            ' code that handles them together needs either per-type branches or reflection.
            Return Me._JER_EDI_NET
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("JER_EDI_NET")
            Me._JER_EDI_NET = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("JER_EDI_NET")
        End Set
    End Property
    Private _JER_EDI_NET As String

    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property SERVICIO() As String
        Get
            Return Me._SERVICIO
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("SERVICIO")
            Me._SERVICIO = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("SERVICIO")
        End Set
    End Property
    Private _SERVICIO As String

    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property DIAMETRO() As String
        Get
            Return Me._DIAMETRO
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("DIAMETRO")
            ' DIAMETRO is held as text, so "70" and "70.0" are different stored values. Any
            ' conversion or normalization is left to the code that reads or writes this property.
            Me._DIAMETRO = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("DIAMETRO")
        End Set
    End Property
    Private _DIAMETRO As String

#End Region

End Class

'''<summary>
''' No Metadata Documentation available.
'''</summary>
<Global.System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName:="Model", Name:="OFT_LENGRA")> _
<Global.System.Runtime.Serialization.DataContractAttribute(IsReference:=True)> _
<Global.System.Serializable()> _
Public Class OFT_LENGRA
    Inherits Global.System.Data.Objects.DataClasses.EntityObject

#Region "Factory Method"

    ''' <summary>
    ''' Create a new OFT_LENGRA object.
    ''' </summary>
    ''' <param name="id">Initial value of the ID property.</param>
    Public Shared Function CreateOFT_LENGRA(id As Long) As OFT_LENGRA
        ' Follows the same construction path as CreateOFT_LENDIA: only ID is required. ESF1
        ' through ADICION_MAX, and the other string properties, start as Nothing until assigned.
        Dim oFT_LENGRA As New OFT_LENGRA()
        oFT_LENGRA.ID = id
        Return oFT_LENGRA
    End Function

#End Region

#Region "Primitive Properties"

    ''' <summary>
    ''' The attribute order here differs from OFT_LENDIA's ID, but the order of VB attributes has no
    ''' effect. The key and non-null settings are the same.
    ''' </summary>
    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty:=True, IsNullable:=False)> _
    Public Property ID() As Long
        Get
            Return Me._ID
        End Get
        Set(ByVal value As Long)
            Me.ReportPropertyChanging("ID")
            Me._ID = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("ID")
        End Set
    End Property
    Private _ID As Long

    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property MANDT() As String
        Get
            Return Me._MANDT
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("MANDT")
            Me._MANDT = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("MANDT")
        End Set
    End Property
    Private _MANDT As String

    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    Public Property VKORG() As String
        Get
            Return Me._VKORG
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("VKORG")
            Me._VKORG = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("VKORG")
        End Set
    End Property
    Private _VKORG As String

    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property VTWEG() As String
        Get
            Return Me._VTWEG
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("VTWEG")
            Me._VTWEG = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("VTWEG")
        End Set
    End Property
    Private _VTWEG As String

    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    Public Property JER_EDI_NET() As String
        Get
            Return Me._JER_EDI_NET
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("JER_EDI_NET")
            Me._JER_EDI_NET = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("JER_EDI_NET")
        End Set
    End Property
    Private _JER_EDI_NET As String

    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    Public Property SERVICIO() As String
        Get
            Return Me._SERVICIO
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("SERVICIO")
            Me._SERVICIO = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("SERVICIO")
        End Set
    End Property
    Private _SERVICIO As String

    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    Public Property DIAMETRO() As String
        Get
            Return Me._DIAMETRO
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("DIAMETRO")
            Me._DIAMETRO = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("DIAMETRO")
        End Set
    End Property
    Private _DIAMETRO As String

    ''' <summary>
    ''' ESF1, CIL1, ESF2, ESF3, CIL3 and ESF4 are plain nullable strings with no parsing. If callers
    ''' store numbers in them, comparison and sorting follow text rules, so "10" sorts before "9"
    ''' under an ordinal comparison.
    ''' </summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ESF1() As String
        Get
            Return Me._ESF1
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("ESF1")
            Me._ESF1 = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("ESF1")
        End Set
    End Property
    Private _ESF1 As String

    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property CIL1() As String
        Get
            Return Me._CIL1
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("CIL1")
            Me._CIL1 = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("CIL1")
        End Set
    End Property
    Private _CIL1 As String

    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    Public Property ESF2() As String
        Get
            Return Me._ESF2
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("ESF2")
            Me._ESF2 = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("ESF2")
        End Set
    End Property
    Private _ESF2 As String

    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ESF3() As String
        Get
            Return Me._ESF3
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("ESF3")
            Me._ESF3 = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("ESF3")
        End Set
    End Property
    Private _ESF3 As String

    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    Public Property CIL3() As String
        Get
            Return Me._CIL3
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("CIL3")
            Me._CIL3 = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("CIL3")
        End Set
    End Property
    Private _CIL3 As String

    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ESF4() As String
        Get
            Return Me._ESF4
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("ESF4")
            Me._ESF4 = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("ESF4")
        End Set
    End Property
    Private _ESF4 As String

    ''' <summary>
    ''' This class does not relate ADICION_MIN to ADICION_MAX. A minimum that compares greater than
    ''' the maximum is stored without complaint, so any range check belongs to the caller. Because
    ''' both are text, even that comparison depends on how the caller converts them.
    ''' </summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ADICION_MIN() As String
        Get
            Return Me._ADICION_MIN
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("ADICION_MIN")
            Me._ADICION_MIN = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("ADICION_MIN")
        End Set
    End Property
    Private _ADICION_MIN As String

    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ADICION_MAX() As String
        Get
            Return Me._ADICION_MAX
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("ADICION_MAX")
            Me._ADICION_MAX = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("ADICION_MAX")
        End Set
    End Property
    Private _ADICION_MAX As String

#End Region

End Class

'''<summary>
''' No Metadata Documentation available.
'''</summary>
<Global.System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName:="Model", Name:="OFT_LENSUP")> _
<Global.System.Runtime.Serialization.DataContractAttribute(IsReference:=True)> _
<Global.System.Serializable()> _
Public Class OFT_LENSUP
    Inherits Global.System.Data.Objects.DataClasses.EntityObject

#Region "Factory Method"

    ''' <summary>
    ''' Create a new OFT_LENSUP object.
    ''' </summary>
    ''' <param name="id">Initial value of the ID property.</param>
    Public Shared Function CreateOFT_LENSUP(id As Long) As OFT_LENSUP
        ' Builds an OFT_LENSUP with only ID set. This class has ORGANIZACION and CANAL and no
        ' VKORG or VTWEG, so code copying values to or from OFT_LENDIA or OFT_LENGRA cannot rely
        ' on matching property names.
        Dim oFT_LENSUP As New OFT_LENSUP()
        oFT_LENSUP.ID = id
        Return oFT_LENSUP
    End Function

#End Region

#Region "Primitive Properties"

    ''' <summary>
    ''' Here the two attributes share one bracket, separated by a comma. This is the same as the
    ''' separate brackets used elsewhere, so ID keeps the key and non-null settings.
    ''' </summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty:=True, IsNullable:=False), _
     Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ID() As Long
        Get
            Return Me._ID
        End Get
        Set(ByVal value As Long)
            ' As in every setter, the changing report comes before the store. If the tracker
            ' refuses the change it throws here, and the field keeps its old value because the
            ' assignment line is never reached.
            Me.ReportPropertyChanging("ID")
            Me._ID = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("ID")
        End Set
    End Property
    Private _ID As Long

    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(), _
     Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property MANDT() As String
        Get
            Return Me._MANDT
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("MANDT")
            Me._MANDT = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("MANDT")
        End Set
    End Property
    Private _MANDT As String

    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(), _
     Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ORGANIZACION() As String
        Get
            Return Me._ORGANIZACION
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("ORGANIZACION")
            Me._ORGANIZACION = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("ORGANIZACION")
        End Set
    End Property
    Private _ORGANIZACION As String

    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(), _
     Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property CANAL() As String
        Get
            Return Me._CANAL
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("CANAL")
            Me._CANAL = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("CANAL")
        End Set
    End Property
    Private _CANAL As String

    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    Public Property JER_EDI_NET() As String
        Get
            Return Me._JER_EDI_NET
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("JER_EDI_NET")
            Me._JER_EDI_NET = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("JER_EDI_NET")
        End Set
    End Property
    Private _JER_EDI_NET As String

    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    Public Property SERVICIO() As String
        Get
            Return Me._SERVICIO
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("SERVICIO")
            Me._SERVICIO = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("SERVICIO")
        End Set
    End Property
    Private _SERVICIO As String

    ''' <summary>
    ''' Like the other OFT_LENSUP columns, SUPLEMENTO accepts Nothing. A row whose column is null
    ''' therefore comes back with SUPLEMENTO as Nothing, not as an empty string.
    ''' </summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property SUPLEMENTO() As String
        Get
            Return Me._SUPLEMENTO
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("SUPLEMENTO")
            Me._SUPLEMENTO = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("SUPLEMENTO")
        End Set
    End Property
    Private _SUPLEMENTO As String

#End Region

End Class

'''<summary>
''' No Metadata Documentation available.
'''</summary>
<Global.System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName:="Model", Name:="OFT_LENTES")> _
<Global.System.Runtime.Serialization.DataContractAttribute(IsReference:=True)> _
<Global.System.Serializable()> _
Public Class OFT_LENTES
    Inherits Global.System.Data.Objects.DataClasses.EntityObject

#Region "Factory Method"

    ''' <summary>
    ''' Create a new OFT_LENTES object.
    ''' </summary>
    ''' <param name="id">Initial value of the ID property.</param>
    ''' <param name="zCOD_LEN">Initial value of the ZCOD_LEN property.</param>
    Public Shared Function CreateOFT_LENTES(id As Long, zCOD_LEN As String) As OFT_LENTES
        ' Builds an OFT_LENTES with both members the model treats as required: the key ID and the
        ' non-nullable ZCOD_LEN. Passing Nothing for zCOD_LEN makes the ZCOD_LEN setter throw a
        ' ConstraintException, so the function returns no object in that case.
        Dim oFT_LENTES As New OFT_LENTES()
        oFT_LENTES.ID = id
        ' ZCOD_LEN must be assigned through its setter rather than its field, so the non-null
        ' check runs at creation time instead of surfacing later when the entity is saved.
        oFT_LENTES.ZCOD_LEN = zCOD_LEN
        Return oFT_LENTES
    End Function

#End Region

#Region "Primitive Properties"

    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty:=True, IsNullable:=False), _
     Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ID() As Long
        Get
            Return Me._ID
        End Get
        Set(ByVal value As Long)
            Me.ReportPropertyChanging("ID")
            Me._ID = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("ID")
        End Set
    End Property
    Private _ID As Long

    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(), _
     Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property MANDT() As String
        Get
            Return Me._MANDT
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("MANDT")
            Me._MANDT = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("MANDT")
        End Set
    End Property
    Private _MANDT As String

    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(), _
     Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ORGANIZACION() As String
        Get
            Return Me._ORGANIZACION
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("ORGANIZACION")
            Me._ORGANIZACION = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("ORGANIZACION")
        End Set
    End Property
    Private _ORGANIZACION As String

    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    Public Property CANAL() As String
        Get
            Return Me._CANAL
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("CANAL")
            Me._CANAL = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("CANAL")
        End Set
    End Property
    Private _CANAL As String

    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property JER_EDI_NET() As String
        Get
            Return Me._JER_EDI_NET
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("JER_EDI_NET")
            Me._JER_EDI_NET = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("JER_EDI_NET")
        End Set
    End Property
    Private _JER_EDI_NET As String

    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    Public Property SERVICIO() As String
        Get
            Return Me._SERVICIO
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("SERVICIO")
            Me._SERVICIO = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("SERVICIO")
        End Set
    End Property
    Private _SERVICIO As String

    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property DESC_EDI_NET() As String
        Get
            Return Me._DESC_EDI_NET
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("DESC_EDI_NET")
            Me._DESC_EDI_NET = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("DESC_EDI_NET")
        End Set
    End Property
    Private _DESC_EDI_NET As String

    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    Public Property FOTOCROMICO() As String
        Get
            Return Me._FOTOCROMICO
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("FOTOCROMICO")
            Me._FOTOCROMICO = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("FOTOCROMICO")
        End Set
    End Property
    Private _FOTOCROMICO As String

    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property COLORACION() As String
        Get
            Return Me._COLORACION
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("COLORACION")
            Me._COLORACION = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("COLORACION")
        End Set
    End Property
    Private _COLORACION As String

    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property COLOR() As String
        Get
            Return Me._COLOR
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("COLOR")
            Me._COLOR = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("COLOR")
        End Set
    End Property
    Private _COLOR As String

    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property TONO() As String
        Get
            Return Me._TONO
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("TONO")
            Me._TONO = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("TONO")
        End Set
    End Property
    Private _TONO As String

    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property FOCO_MATERIAL() As String
        Get
            Return Me._FOCO_MATERIAL
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("FOCO_MATERIAL")
            Me._FOCO_MATERIAL = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("FOCO_MATERIAL")
        End Set
    End Property
    Private _FOCO_MATERIAL As String

    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property IND_REFR() As String
        Get
            Return Me._IND_REFR
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("IND_REFR")
            Me._IND_REFR = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("IND_REFR")
        End Set
    End Property
    Private _IND_REFR As String

    ''' <summary>
    ''' TRATAM1 and TRATAM2 are two independent string columns, not a collection. Each accepts
    ''' Nothing on its own, so code that needs both must read and test both properties.
    ''' </summary>
    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    Public Property TRATAM1() As String
        Get
            Return Me._TRATAM1
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("TRATAM1")
            Me._TRATAM1 = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("TRATAM1")
        End Set
    End Property
    Private _TRATAM1 As String

    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    Public Property TRATAM2() As String
        Get
            Return Me._TRATAM2
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("TRATAM2")
            Me._TRATAM2 = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("TRATAM2")
        End Set
    End Property
    Private _TRATAM2 As String

    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    Public Property GEOMETRIA() As String
        Get
            Return Me._GEOMETRIA
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("GEOMETRIA")
            Me._GEOMETRIA = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("GEOMETRIA")
        End Set
    End Property
    Private _GEOMETRIA As String

    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property PERSONAL() As String
        Get
            Return Me._PERSONAL
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("PERSONAL")
            Me._PERSONAL = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("PERSONAL")
        End Set
    End Property
    Private _PERSONAL As String

    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ADICION_MIN() As String
        Get
            Return Me._ADICION_MIN
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("ADICION_MIN")
            Me._ADICION_MIN = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("ADICION_MIN")
        End Set
    End Property
    Private _ADICION_MIN As String

    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ADICION_MAX() As String
        Get
            Return Me._ADICION_MAX
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("ADICION_MAX")
            Me._ADICION_MAX = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("ADICION_MAX")
        End Set
    End Property
    Private _ADICION_MAX As String

    ''' <summary>
    ''' CRUZ_POSX and CRUZ_POSY are stored as text like the other columns. Converting them to
    ''' numbers is left to callers, and a value that will not parse, or Nothing, reaches those
    ''' callers unchanged.
    ''' </summary>
    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    Public Property CRUZ_POSX() As String
        Get
            Return Me._CRUZ_POSX
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("CRUZ_POSX")
            Me._CRUZ_POSX = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("CRUZ_POSX")
        End Set
    End Property
    Private _CRUZ_POSX As String

    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    Public Property CRUZ_POSY() As String
        Get
            Return Me._CRUZ_POSY
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("CRUZ_POSY")
            Me._CRUZ_POSY = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("CRUZ_POSY")
        End Set
    End Property
    Private _CRUZ_POSY As String

    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    Public Property TIPO_LENTLLA() As String
        Get
            Return Me._TIPO_LENTLLA
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("TIPO_LENTLLA")
            Me._TIPO_LENTLLA = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("TIPO_LENTLLA")
        End Set
    End Property
    Private _TIPO_LENTLLA As String

    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    Public Property ANCHO_LENTLLA() As String
        Get
            Return Me._ANCHO_LENTLLA
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("ANCHO_LENTLLA")
            Me._ANCHO_LENTLLA = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("ANCHO_LENTLLA")
        End Set
    End Property
    Private _ANCHO_LENTLLA As String

    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    Public Property ZFLAG_MB() As String
        Get
            Return Me._ZFLAG_MB
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("ZFLAG_MB")
            Me._ZFLAG_MB = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("ZFLAG_MB")
        End Set
    End Property
    Private _ZFLAG_MB As String

    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute()> _
    Public Property CLAVE_TLDRO() As String
        Get
            Return Me._CLAVE_TLDRO
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("CLAVE_TLDRO")
            Me._CLAVE_TLDRO = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("CLAVE_TLDRO")
        End Set
    End Property
    Private _CLAVE_TLDRO As String

    ''' <summary>
    ''' ORDEN_LEN is the only nullable numeric property in this file. It holds either a Long or
    ''' Nothing, and a row whose column is null materializes as Nothing, so sorting or arithmetic on
    ''' it needs a rule for the missing case.
    ''' </summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(), _
     Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ORDEN_LEN() As Global.System.Nullable(Of Long)
        Get
            Return Me._ORDEN_LEN
        End Get
        Set(ByVal value As Global.System.Nullable(Of Long))
            Me.ReportPropertyChanging("ORDEN_LEN")
            ' SetValidValue performs no check on a Nullable(Of Long). Nothing and any Long value,
            ' including 0, are stored as given.
            Me._ORDEN_LEN = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("ORDEN_LEN")
        End Set
    End Property
    ''' <summary>
    ''' The initializer gives a freshly constructed OFT_LENTES an ORDEN_LEN of 0 rather than
    ''' Nothing. For example, CreateOFT_LENTES(1, "X") yields ORDEN_LEN = 0. The default applies
    ''' only until the property is assigned, after which the assigned value, possibly Nothing,
    ''' replaces it.
    ''' </summary>
    Private _ORDEN_LEN As Global.System.Nullable(Of Long) = CType(0, Global.System.Nullable(Of Long))

    ''' <summary>
    ''' IsNullable:=False marks ZCOD_LEN as required in the model. The runtime check at assignment
    ''' comes from the False passed to SetValidValue in the setter. An instance made with New
    ''' instead of CreateOFT_LENTES keeps Nothing here, because only a null assignment is checked,
    ''' not a null field.
    ''' </summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(IsNullable:=False), _
     Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ZCOD_LEN() As String
        Get
            Return Me._ZCOD_LEN
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("ZCOD_LEN")
            ' With False, SetValidValue throws a ConstraintException when value is Nothing. That
            ' happens after ReportPropertyChanging has run but before the field is written or
            ' ReportPropertyChanged is reached, so the old value stays. Any non-null string is
            ' accepted.
            Me._ZCOD_LEN = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, False)
            Me.ReportPropertyChanged("ZCOD_LEN")
        End Set
    End Property
    Private _ZCOD_LEN As String

    ''' <summary>
    ''' Unlike ZCOD_LEN, RAWMATERIAL uses the default nullable setting. The factory therefore does
    ''' not ask for it, and assigning Nothing is accepted.
    ''' </summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(), _
     Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property RAWMATERIAL() As String
        Get
            Return Me._RAWMATERIAL
        End Get
        Set(ByVal value As String)
            Me.ReportPropertyChanging("RAWMATERIAL")
            Me._RAWMATERIAL = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, True)
            Me.ReportPropertyChanged("RAWMATERIAL")
        End Set
    End Property
    Private _RAWMATERIAL As String

#End Region

End Class
