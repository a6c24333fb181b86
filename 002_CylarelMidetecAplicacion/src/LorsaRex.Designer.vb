Imports System.ComponentModel
Imports System.Data.Objects
Imports System.Data.Objects.DataClasses
Imports System.Runtime.Serialization
Imports System.Xml.Serialization


''' <summary>
''' No Metadoc Available
''' </summary>
Public Class ZenveNiaEntities
    Inherits Global.System.Data.Objects.ObjectContext
    
    Private _INFO_ALROZA As Global.System.Data.Objects.ObjectQuery(Of INFO_ALROZA)
    
    Private _OFT_CLAVES As Global.System.Data.Objects.ObjectQuery(Of OFT_CLAVES)
    
    Private _OFT_LENDAT As Global.System.Data.Objects.ObjectQuery(Of OFT_LENDAT)
    
    Private _OFT_LENDIA As Global.System.Data.Objects.ObjectQuery(Of OFT_LENDIA)
    
    Private _OFT_LENGRA As Global.System.Data.Objects.ObjectQuery(Of OFT_LENGRA)
    
    Private _OFT_LENSUP As Global.System.Data.Objects.ObjectQuery(Of OFT_LENSUP)
    
    Private _OFT_LENTES As Global.System.Data.Objects.ObjectQuery(Of OFT_LENTES)
    
    Private _OFT_LENTRA As Global.System.Data.Objects.ObjectQuery(Of OFT_LENTRA)
    
    Private _OFT_SPLCAB As Global.System.Data.Objects.ObjectQuery(Of OFT_SPLCAB)
    
    Private _OFT_SPLDAT As Global.System.Data.Objects.ObjectQuery(Of OFT_SPLDAT)
    
    Private _OFT_TRACAB As Global.System.Data.Objects.ObjectQuery(Of OFT_TRACAB)
    
    Private _OFT_VALFIJ As Global.System.Data.Objects.ObjectQuery(Of OFT_VALFIJ)
    
    Private _INFO_AGENTESTRAZADOR As Global.System.Data.Objects.ObjectQuery(Of INFO_AGENTESTRAZADOR)
    
    Private _SEMITERMINADOS As Global.System.Data.Objects.ObjectQuery(Of SEMITERMINADOS)
    
    Private _ST_FABRICANTE As Global.System.Data.Objects.ObjectQuery(Of ST_FABRICANTE)
    
    Private _ST_FAMILIAS As Global.System.Data.Objects.ObjectQuery(Of ST_FAMILIAS)
    
    Private _IndiceNormalizado As Global.System.Data.Objects.ObjectQuery(Of IndiceNormalizado)
    
    Private _RAW_MATERIAL As Global.System.Data.Objects.ObjectQuery(Of RAW_MATERIAL)
    
    '''<summary>
    '''Initializes a new ZenveNiaEntities object using the connection string found in the 'ZenveNiaEntities' section of the application configuration file.
    '''</summary>
    Public Sub New()
        MyBase.New("name=ZenveNiaEntities", "ZenveNiaEntities")
    End Sub
    
    '''<summary>
    '''Initialize a new ZenveNiaEntities object.
    '''</summary>
    Public Sub New(ByVal connectionString As String)
        MyBase.New(connectionString, "ZenveNiaEntities")
    End Sub
    
    '''<summary>
    '''Initialize a new ZenveNiaEntities object.
    '''</summary>
    Public Sub New(ByVal connection As Global.System.Data.EntityClient.EntityConnection)
        MyBase.New(connection, "ZenveNiaEntities")
    End Sub
    
    '''<summary>
    '''No Metadoc Available
    '''</summary>
    Public ReadOnly Property INFO_ALROZA() As Global.System.Data.Objects.ObjectQuery(Of INFO_ALROZA)
        Get
            If (Me._INFO_ALROZA Is Nothing) Then
                Me._INFO_ALROZA = MyBase.CreateQuery(Of INFO_ALROZA)("[INFO_ALROZA]")
            End If
            Return Me._INFO_ALROZA
        End Get
    End Property
    
    '''<summary>
    '''No Metadoc Available
    '''</summary>
    Public ReadOnly Property OFT_CLAVES() As Global.System.Data.Objects.ObjectQuery(Of OFT_CLAVES)
        Get
            If (Me._OFT_CLAVES Is Nothing) Then
                Me._OFT_CLAVES = MyBase.CreateQuery(Of OFT_CLAVES)("[OFT_CLAVES]")
            End If
            Return Me._OFT_CLAVES
        End Get
    End Property
    
    '''<summary>
    '''No Metadoc Available
    '''</summary>
    Public ReadOnly Property OFT_LENDAT() As Global.System.Data.Objects.ObjectQuery(Of OFT_LENDAT)
        Get
            If (Me._OFT_LENDAT Is Nothing) Then
                Me._OFT_LENDAT = MyBase.CreateQuery(Of OFT_LENDAT)("[OFT_LENDAT]")
            End If
            Return Me._OFT_LENDAT
        End Get
    End Property
    
    '''<summary>
    '''No Metadoc Available
    '''</summary>
    Public ReadOnly Property OFT_LENDIA() As Global.System.Data.Objects.ObjectQuery(Of OFT_LENDIA)
        Get
            If (Me._OFT_LENDIA Is Nothing) Then
                Me._OFT_LENDIA = MyBase.CreateQuery(Of OFT_LENDIA)("[OFT_LENDIA]")
            End If
            Return Me._OFT_LENDIA
        End Get
    End Property
    
    '''<summary>
    '''No Metadoc Available
    '''</summary>
    Public ReadOnly Property OFT_LENGRA() As Global.System.Data.Objects.ObjectQuery(Of OFT_LENGRA)
        Get
            If (Me._OFT_LENGRA Is Nothing) Then
                Me._OFT_LENGRA = MyBase.CreateQuery(Of OFT_LENGRA)("[OFT_LENGRA]")
            End If
            Return Me._OFT_LENGRA
        End Get
    End Property
    
    '''<summary>
    '''No Metadoc Available
    '''</summary>
    Public ReadOnly Property OFT_LENSUP() As Global.System.Data.Objects.ObjectQuery(Of OFT_LENSUP)
        Get
            If (Me._OFT_LENSUP Is Nothing) Then
                Me._OFT_LENSUP = MyBase.CreateQuery(Of OFT_LENSUP)("[OFT_LENSUP]")
            End If
            Return Me._OFT_LENSUP
        End Get
    End Property
    
    '''<summary>
    '''No Metadoc Available
    '''</summary>
    Public ReadOnly Property OFT_LENTES() As Global.System.Data.Objects.ObjectQuery(Of OFT_LENTES)
        Get
            If (Me._OFT_LENTES Is Nothing) Then
                Me._OFT_LENTES = MyBase.CreateQuery(Of OFT_LENTES)("[OFT_LENTES]")
            End If
            Return Me._OFT_LENTES
        End Get
    End Property
    
    '''<summary>
    '''No Metadoc Available
    '''</summary>
    Public ReadOnly Property OFT_LENTRA() As Global.System.Data.Objects.ObjectQuery(Of OFT_LENTRA)
        Get
            If (Me._OFT_LENTRA Is Nothing) Then
                Me._OFT_LENTRA = MyBase.CreateQuery(Of OFT_LENTRA)("[OFT_LENTRA]")
            End If
            Return Me._OFT_LENTRA
        End Get
    End Property
    
    '''<summary>
    '''No Metadoc Available
    '''</summary>
    Public ReadOnly Property OFT_SPLCAB() As Global.System.Data.Objects.ObjectQuery(Of OFT_SPLCAB)
        Get
            If (Me._OFT_SPLCAB Is Nothing) Then
                Me._OFT_SPLCAB = MyBase.CreateQuery(Of OFT_SPLCAB)("[OFT_SPLCAB]")
            End If
            Return Me._OFT_SPLCAB
        End Get
    End Property
    
    '''<summary>
    '''No Metadoc Available
    '''</summary>
    Public ReadOnly Property OFT_SPLDAT() As Global.System.Data.Objects.ObjectQuery(Of OFT_SPLDAT)
        Get
            If (Me._OFT_SPLDAT Is Nothing) Then
                Me._OFT_SPLDAT = MyBase.CreateQuery(Of OFT_SPLDAT)("[OFT_SPLDAT]")
            End If
            Return Me._OFT_SPLDAT
        End Get
    End Property
    
    '''<summary>
    '''No Metadoc Available
    '''</summary>
    Public ReadOnly Property OFT_TRACAB() As Global.System.Data.Objects.ObjectQuery(Of OFT_TRACAB)
        Get
            If (Me._OFT_TRACAB Is Nothing) Then
                Me._OFT_TRACAB = MyBase.CreateQuery(Of OFT_TRACAB)("[OFT_TRACAB]")
            End If
            Return Me._OFT_TRACAB
        End Get
    End Property
    
    '''<summary>
    '''No Metadoc Available
    '''</summary>
    Public ReadOnly Property OFT_VALFIJ() As Global.System.Data.Objects.ObjectQuery(Of OFT_VALFIJ)
        Get
            If (Me._OFT_VALFIJ Is Nothing) Then
                Me._OFT_VALFIJ = MyBase.CreateQuery(Of OFT_VALFIJ)("[OFT_VALFIJ]")
            End If
            Return Me._OFT_VALFIJ
        End Get
    End Property
    
    '''<summary>
    '''No Metadoc Available
    '''</summary>
    Public ReadOnly Property INFO_AGENTESTRAZADOR() As Global.System.Data.Objects.ObjectQuery(Of INFO_AGENTESTRAZADOR)
        Get
            If (Me._INFO_AGENTESTRAZADOR Is Nothing) Then
                Me._INFO_AGENTESTRAZADOR = MyBase.CreateQuery(Of INFO_AGENTESTRAZADOR)("[INFO_AGENTESTRAZADOR]")
            End If
            Return Me._INFO_AGENTESTRAZADOR
        End Get
    End Property
    
    '''<summary>
    '''No Metadoc Available
    '''</summary>
    Public ReadOnly Property SEMITERMINADOS() As Global.System.Data.Objects.ObjectQuery(Of SEMITERMINADOS)
        Get
            If (Me._SEMITERMINADOS Is Nothing) Then
                Me._SEMITERMINADOS = MyBase.CreateQuery(Of SEMITERMINADOS)("[SEMITERMINADOS]")
            End If
            Return Me._SEMITERMINADOS
        End Get
    End Property
    
    '''<summary>
    '''No Metadoc Available
    '''</summary>
    Public ReadOnly Property ST_FABRICANTE() As Global.System.Data.Objects.ObjectQuery(Of ST_FABRICANTE)
        Get
            If (Me._ST_FABRICANTE Is Nothing) Then
                Me._ST_FABRICANTE = MyBase.CreateQuery(Of ST_FABRICANTE)("[ST_FABRICANTE]")
            End If
            Return Me._ST_FABRICANTE
        End Get
    End Property
    
    '''<summary>
    '''No Metadoc Available
    '''</summary>
    Public ReadOnly Property ST_FAMILIAS() As Global.System.Data.Objects.ObjectQuery(Of ST_FAMILIAS)
        Get
            If (Me._ST_FAMILIAS Is Nothing) Then
                Me._ST_FAMILIAS = MyBase.CreateQuery(Of ST_FAMILIAS)("[ST_FAMILIAS]")
            End If
            Return Me._ST_FAMILIAS
        End Get
    End Property
    
    '''<summary>
    '''No Metadoc Available
    '''</summary>
    Public ReadOnly Property IndiceNormalizado() As Global.System.Data.Objects.ObjectQuery(Of IndiceNormalizado)
        Get
            If (Me._IndiceNormalizado Is Nothing) Then
                Me._IndiceNormalizado = MyBase.CreateQuery(Of IndiceNormalizado)("[IndiceNormalizado]")
            End If
            Return Me._IndiceNormalizado
        End Get
    End Property
    
    '''<summary>
    '''No Metadoc Available
    '''</summary>
    Public ReadOnly Property RAW_MATERIAL() As Global.System.Data.Objects.ObjectQuery(Of RAW_MATERIAL)
        Get
            If (Me._RAW_MATERIAL Is Nothing) Then
                Me._RAW_MATERIAL = MyBase.CreateQuery(Of RAW_MATERIAL)("[RAW_MATERIAL]")
            End If
            Return Me._RAW_MATERIAL
        End Get
    End Property
    
    '''<summary>
    '''No Metadoc Available
    '''</summary>
    Public Sub AddToINFO_ALROZA(ByVal entidad As INFO_ALROZA)
        MyBase.AddObject("INFO_ALROZA", entidad)
    End Sub
    
    '''<summary>
    '''No Metadoc Available
    '''</summary>
    Public Sub AddToOFT_CLAVES(ByVal entidad As OFT_CLAVES)
        MyBase.AddObject("OFT_CLAVES", entidad)
    End Sub
    
    '''<summary>
    '''No Metadoc Available
    '''</summary>
    Public Sub AddToOFT_LENDAT(ByVal entidad As OFT_LENDAT)
        MyBase.AddObject("OFT_LENDAT", entidad)
    End Sub
    
    '''<summary>
    '''No Metadoc Available
    '''</summary>
    Public Sub AddToOFT_LENDIA(ByVal entidad As OFT_LENDIA)
        MyBase.AddObject("OFT_LENDIA", entidad)
    End Sub
    
    '''<summary>
    '''No Metadoc Available
    '''</summary>
    Public Sub AddToOFT_LENGRA(ByVal entidad As OFT_LENGRA)
        MyBase.AddObject("OFT_LENGRA", entidad)
    End Sub
    
    '''<summary>
    '''No Metadoc Available
    '''</summary>
    Public Sub AddToOFT_LENSUP(ByVal entidad As OFT_LENSUP)
        MyBase.AddObject("OFT_LENSUP", entidad)
    End Sub
    
    '''<summary>
    '''No Metadoc Available
    '''</summary>
    Public Sub AddToOFT_LENTES(ByVal entidad As OFT_LENTES)
        MyBase.AddObject("OFT_LENTES", entidad)
    End Sub
    
    '''<summary>
    '''No Metadoc Available
    '''</summary>
    Public Sub AddToOFT_LENTRA(ByVal entidad As OFT_LENTRA)
        MyBase.AddObject("OFT_LENTRA", entidad)
    End Sub
    
    '''<summary>
    '''No Metadoc Available
    '''</summary>
    Public Sub AddToOFT_SPLCAB(ByVal entidad As OFT_SPLCAB)
        MyBase.AddObject("OFT_SPLCAB", entidad)
    End Sub
    
    '''<summary>
    '''No Metadoc Available
    '''</summary>
    Public Sub AddToOFT_SPLDAT(ByVal entidad As OFT_SPLDAT)
        MyBase.AddObject("OFT_SPLDAT", entidad)
    End Sub
    
    '''<summary>
    '''No Metadoc Available
    '''</summary>
    Public Sub AddToOFT_TRACAB(ByVal entidad As OFT_TRACAB)
        MyBase.AddObject("OFT_TRACAB", entidad)
    End Sub
    
    '''<summary>
    '''No Metadoc Available
    '''</summary>
    Public Sub AddToOFT_VALFIJ(ByVal entidad As OFT_VALFIJ)
        MyBase.AddObject("OFT_VALFIJ", entidad)
    End Sub
    
    '''<summary>
    '''No Metadoc Available
    '''</summary>
    Public Sub AddToINFO_AGENTESTRAZADOR(ByVal entidad As INFO_AGENTESTRAZADOR)
        MyBase.AddObject("INFO_AGENTESTRAZADOR", entidad)
    End Sub
    
    '''<summary>
    '''No Metadoc Available
    '''</summary>
    Public Sub AddToSEMITERMINADOS(ByVal entidad As SEMITERMINADOS)
        MyBase.AddObject("SEMITERMINADOS", entidad)
    End Sub
    
    '''<summary>
    '''No Metadoc Available
    '''</summary>
    Public Sub AddToST_FABRICANTE(ByVal entidad As ST_FABRICANTE)
        MyBase.AddObject("ST_FABRICANTE", entidad)
    End Sub
    
    '''<summary>
    '''No Metadoc Available
    '''</summary>
    Public Sub AddToST_FAMILIAS(ByVal entidad As ST_FAMILIAS)
        MyBase.AddObject("ST_FAMILIAS", entidad)
    End Sub
    
    '''<summary>
    '''No Metadoc Available
    '''</summary>
    Public Sub AddToIndiceNormalizado(ByVal entidad As IndiceNormalizado)
        MyBase.AddObject("IndiceNormalizado", entidad)
    End Sub
    
    '''<summary>
    '''No Metadoc Available
    '''</summary>
    Public Sub AddToRAW_MATERIAL(ByVal entidad As RAW_MATERIAL)
        MyBase.AddObject("RAW_MATERIAL", entidad)
    End Sub
    
End Class

''' <summary>
''' No Metadoc Available
''' </summary>
<Global.System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName:="Model", Name:="INFO_ALROZA"),  _
 Global.System.Serializable(),  _
 Global.System.Runtime.Serialization.DataContractAttribute(IsReference:=true)>  _
Public Class INFO_ALROZA
    Inherits Global.System.Data.Objects.DataClasses.EntityObject
    
    '''<summary>
    '''Create a New INFO_ALROZA object.
    '''</summary>
    '''<param name="valorId">Initial value of the ID property.</param>
    Public Shared Function CreateINFO_ALROZA(ByVal valorId As Long) As INFO_ALROZA
        Dim entidad As INFO_ALROZA = New INFO_ALROZA()
        entidad.ID = valorId
        Return entidad
    End Function
    
    '''<summary>
    '''No Metadoc Available
    '''</summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty:=true, IsNullable:=false),  _
     Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property ID() As Long
        Get
            Return Me._ID
        End Get
        Set
            Me.ReportPropertyChanging("ID")
            Me._ID = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("ID")
        End Set
    End Property
    Private _ID As Long
    
    '''<summary>
    '''There are no comments for Property FECHA_OFT in the schema.
    '''</summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(),  _
     Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property FECHA_OFT() As Global.System.Nullable(Of Date)
        Get
            Return Me._FECHA_OFT
        End Get
        Set
            Me.ReportPropertyChanging("FECHA_OFT")
            Me._FECHA_OFT = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("FECHA_OFT")
        End Set
    End Property
    Private _FECHA_OFT As Global.System.Nullable(Of Date)
    
    '''<summary>
    '''There are no comments for Property LOGOTIPO in the schema.
    '''</summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(),  _
     Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property LOGOTIPO() As String
        Get
            Return Me._LOGOTIPO
        End Get
        Set
            Me.ReportPropertyChanging("LOGOTIPO")
            Me._LOGOTIPO = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("LOGOTIPO")
        End Set
    End Property
    Private _LOGOTIPO As String
    
    '''<summary>
    '''There are no comments for Property ESCALA in the schema.
    '''</summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(),  _
     Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property ESCALA() As String
        Get
            Return Me._ESCALA
        End Get
        Set
            Me.ReportPropertyChanging("ESCALA")
            Me._ESCALA = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("ESCALA")
        End Set
    End Property
    Private _ESCALA As String
    
    '''<summary>
    '''There are no comments for Property VALOR_PANTALLA in the schema.
    '''</summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(),  _
     Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property VALOR_PANTALLA() As String
        Get
            Return Me._VALOR_PANTALLA
        End Get
        Set
            Me.ReportPropertyChanging("VALOR_PANTALLA")
            Me._VALOR_PANTALLA = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("VALOR_PANTALLA")
        End Set
    End Property
    Private _VALOR_PANTALLA As String
    
    '''<summary>
    '''There are no comments for Property USUARIOPROXY in the schema.
    '''</summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(),  _
     Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property USUARIOPROXY() As String
        Get
            Return Me._USUARIOPROXY
        End Get
        Set
            Me.ReportPropertyChanging("USUARIOPROXY")
            Me._USUARIOPROXY = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("USUARIOPROXY")
        End Set
    End Property
    Private _USUARIOPROXY As String
    
    '''<summary>
    '''There are no comments for Property PWDPROXY in the schema.
    '''</summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(),  _
     Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property PWDPROXY() As String
        Get
            Return Me._PWDPROXY
        End Get
        Set
            Me.ReportPropertyChanging("PWDPROXY")
            Me._PWDPROXY = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("PWDPROXY")
        End Set
    End Property
    Private _PWDPROXY As String
    
    '''<summary>
    '''There are no comments for Property SOLOFAVORITOS in the schema.
    '''</summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(),  _
     Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property SOLOFAVORITOS() As String
        Get
            Return Me._SOLOFAVORITOS
        End Get
        Set
            Me.ReportPropertyChanging("SOLOFAVORITOS")
            Me._SOLOFAVORITOS = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("SOLOFAVORITOS")
        End Set
    End Property
    Private _SOLOFAVORITOS As String
    
End Class

''' <summary>
''' No Metadoc Available
''' </summary>
<Global.System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName:="Model", Name:="OFT_CLAVES"),  _
 Global.System.Serializable(),  _
 Global.System.Runtime.Serialization.DataContractAttribute(IsReference:=true)>  _
Public Class OFT_CLAVES
    Inherits Global.System.Data.Objects.DataClasses.EntityObject
    
    '''<summary>
    '''Create a New OFT_CLAVES object.
    '''</summary>
    '''<param name="valorId">Initial value of the ID property.</param>
    Public Shared Function CreateOFT_CLAVES(ByVal valorId As Long) As OFT_CLAVES
        Dim entidad As OFT_CLAVES = New OFT_CLAVES()
        entidad.ID = valorId
        Return entidad
    End Function
    
    '''<summary>
    '''No Metadoc Available
    '''</summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty:=true, IsNullable:=false),  _
     Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property ID() As Long
        Get
            Return Me._ID
        End Get
        Set
            Me.ReportPropertyChanging("ID")
            Me._ID = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("ID")
        End Set
    End Property
    Private _ID As Long
    
    '''<summary>
    '''There are no comments for Property MANDT in the schema.
    '''</summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(),  _
     Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property MANDT() As String
        Get
            Return Me._MANDT
        End Get
        Set
            Me.ReportPropertyChanging("MANDT")
            Me._MANDT = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("MANDT")
        End Set
    End Property
    Private _MANDT As String
    
    '''<summary>
    '''There are no comments for Property VKORG in the schema.
    '''</summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(),  _
     Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property VKORG() As String
        Get
            Return Me._VKORG
        End Get
        Set
            Me.ReportPropertyChanging("VKORG")
            Me._VKORG = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("VKORG")
        End Set
    End Property
    Private _VKORG As String
    
    '''<summary>
    '''There are no comments for Property VTWEG in the schema.
    '''</summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(),  _
     Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property VTWEG() As String
        Get
            Return Me._VTWEG
        End Get
        Set
            Me.ReportPropertyChanging("VTWEG")
            Me._VTWEG = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("VTWEG")
        End Set
    End Property
    Private _VTWEG As String
    
    '''<summary>
    '''There are no comments for Property CLASE_CARACT in the schema.
    '''</summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(),  _
     Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property CLASE_CARACT() As String
        Get
            Return Me._CLASE_CARACT
        End Get
        Set
            Me.ReportPropertyChanging("CLASE_CARACT")
            Me._CLASE_CARACT = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("CLASE_CARACT")
        End Set
    End Property
    Private _CLASE_CARACT As String
    
    '''<summary>
    '''There are no comments for Property CARACTERISTICA in the schema.
    '''</summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(),  _
     Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property CARACTERISTICA() As String
        Get
            Return Me._CARACTERISTICA
        End Get
        Set
            Me.ReportPropertyChanging("CARACTERISTICA")
            Me._CARACTERISTICA = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("CARACTERISTICA")
        End Set
    End Property
    Private _CARACTERISTICA As String
    
    '''<summary>
    '''There are no comments for Property DESC_CARACT in the schema.
    '''</summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(),  _
     Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property DESC_CARACT() As String
        Get
            Return Me._DESC_CARACT
        End Get
        Set
            Me.ReportPropertyChanging("DESC_CARACT")
            Me._DESC_CARACT = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("DESC_CARACT")
        End Set
    End Property
    Private _DESC_CARACT As String
    
    '''<summary>
    '''There are no comments for Property ORDEN in the schema.
    '''</summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(),  _
     Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property ORDEN() As Global.System.Nullable(Of Long)
        Get
            Return Me._ORDEN
        End Get
        Set
            Me.ReportPropertyChanging("ORDEN")
            Me._ORDEN = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("ORDEN")
        End Set
    End Property
    Private _ORDEN As Global.System.Nullable(Of Long)
    
End Class

''' <summary>
''' No Metadoc Available
''' </summary>
<Global.System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName:="Model", Name:="OFT_LENDAT"),  _
 Global.System.Serializable(),  _
 Global.System.Runtime.Serialization.DataContractAttribute(IsReference:=true)>  _
Public Class OFT_LENDAT
    Inherits Global.System.Data.Objects.DataClasses.EntityObject
    
    '''<summary>
    '''Create a New OFT_LENDAT object.
    '''</summary>
    '''<param name="valorId">Initial value of the ID property.</param>
    Public Shared Function CreateOFT_LENDAT(ByVal valorId As Long) As OFT_LENDAT
        Dim entidad As OFT_LENDAT = New OFT_LENDAT()
        entidad.ID = valorId
        Return entidad
    End Function
    
    '''<summary>
    '''No Metadoc Available
    '''</summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty:=true, IsNullable:=false),  _
     Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property ID() As Long
        Get
            Return Me._ID
        End Get
        Set
            Me.ReportPropertyChanging("ID")
            Me._ID = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("ID")
        End Set
    End Property
    Private _ID As Long
    
    '''<summary>
    '''There are no comments for Property MANDT in the schema.
    '''</summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(),  _
     Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property MANDT() As String
        Get
            Return Me._MANDT
        End Get
        Set
            Me.ReportPropertyChanging("MANDT")
            Me._MANDT = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("MANDT")
        End Set
    End Property
    Private _MANDT As String
    
    '''<summary>
    '''There are no comments for Property VKORG in the schema.
    '''</summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(),  _
     Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property VKORG() As String
        Get
            Return Me._VKORG
        End Get
        Set
            Me.ReportPropertyChanging("VKORG")
            Me._VKORG = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("VKORG")
        End Set
    End Property
    Private _VKORG As String
    
    '''<summary>
    '''There are no comments for Property VTWEG in the schema.
    '''</summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(),  _
     Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property VTWEG() As String
        Get
            Return Me._VTWEG
        End Get
        Set
            Me.ReportPropertyChanging("VTWEG")
            Me._VTWEG = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("VTWEG")
        End Set
    End Property
    Private _VTWEG As String
    
    '''<summary>
    '''There are no comments for Property PERSONAL in the schema.
    '''</summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(),  _
     Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property PERSONAL() As String
        Get
            Return Me._PERSONAL
        End Get
        Set
            Me.ReportPropertyChanging("PERSONAL")
            Me._PERSONAL = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("PERSONAL")
        End Set
    End Property
    Private _PERSONAL As String
    
    '''<summary>
    '''There are no comments for Property PARAM in the schema.
    '''</summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(),  _
     Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property PARAM() As String
        Get
            Return Me._PARAM
        End Get
        Set
            Me.ReportPropertyChanging("PARAM")
            Me._PARAM = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("PARAM")
        End Set
    End Property
    Private _PARAM As String
    
    '''<summary>
    '''There are no comments for Property NIVEL_PARAM in the schema.
    '''</summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(),  _
     Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property NIVEL_PARAM() As String
        Get
            Return Me._NIVEL_PARAM
        End Get
        Set
            Me.ReportPropertyChanging("NIVEL_PARAM")
            Me._NIVEL_PARAM = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("NIVEL_PARAM")
        End Set
    End Property
    Private _NIVEL_PARAM As String
    
    '''<summary>
    '''There are no comments for Property ORDEN_PARAM in the schema.
    '''</summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(),  _
     Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property ORDEN_PARAM() As Global.System.Nullable(Of Long)
        Get
            Return Me._ORDEN_PARAM
        End Get
        Set
            Me.ReportPropertyChanging("ORDEN_PARAM")
            Me._ORDEN_PARAM = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("ORDEN_PARAM")
        End Set
    End Property
    Private _ORDEN_PARAM As Global.System.Nullable(Of Long)
    
    '''<summary>
    '''There are no comments for Property NOM_PARAM in the schema.
    '''</summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(),  _
     Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property NOM_PARAM() As String
        Get
            Return Me._NOM_PARAM
        End Get
        Set
            Me.ReportPropertyChanging("NOM_PARAM")
            Me._NOM_PARAM = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("NOM_PARAM")
        End Set
    End Property
    Private _NOM_PARAM As String
    
    '''<summary>
    '''There are no comments for Property TIPO_CAMPO in the schema.
    '''</summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(),  _
     Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property TIPO_CAMPO() As String
        Get
            Return Me._TIPO_CAMPO
        End Get
        Set
            Me.ReportPropertyChanging("TIPO_CAMPO")
            Me._TIPO_CAMPO = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("TIPO_CAMPO")
        End Set
    End Property
    Private _TIPO_CAMPO As String
    
    '''<summary>
    '''There are no comments for Property LONG_CAMPO in the schema.
    '''</summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(),  _
     Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property LONG_CAMPO() As Global.System.Nullable(Of Long)
        Get
            Return Me._LONG_CAMPO
        End Get
        Set
            Me.ReportPropertyChanging("LONG_CAMPO")
            Me._LONG_CAMPO = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value)
            Me.ReportPropertyChanged("LONG_CAMPO")
        End Set
    End Property
    Private _LONG_CAMPO As Global.System.Nullable(Of Long)
    
    '''<summary>
    '''There are no comments for Property OBLIGATORIO in the schema.
    '''</summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(),  _
     Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property OBLIGATORIO() As String
        Get
            Return Me._OBLIGATORIO
        End Get
        Set
            Me.ReportPropertyChanging("OBLIGATORIO")
            Me._OBLIGATORIO = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("OBLIGATORIO")
        End Set
    End Property
    Private _OBLIGATORIO As String
    
    '''<summary>
    '''There are no comments for Property VALOR_DEFECTO in the schema.
    '''</summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(),  _
     Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property VALOR_DEFECTO() As String
        Get
            Return Me._VALOR_DEFECTO
        End Get
        Set
            Me.ReportPropertyChanging("VALOR_DEFECTO")
            Me._VALOR_DEFECTO = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("VALOR_DEFECTO")
        End Set
    End Property
    Private _VALOR_DEFECTO As String
    
    '''<summary>
    '''There are no comments for Property VALOR_DESDE in the schema.
    '''</summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(),  _
     Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property VALOR_DESDE() As String
        Get
            Return Me._VALOR_DESDE
        End Get
        Set
            Me.ReportPropertyChanging("VALOR_DESDE")
            Me._VALOR_DESDE = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("VALOR_DESDE")
        End Set
    End Property
    Private _VALOR_DESDE As String
    
    '''<summary>
    '''There are no comments for Property VALOR_HASTA in the schema.
    '''</summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(),  _
     Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property VALOR_HASTA() As String
        Get
            Return Me._VALOR_HASTA
        End Get
        Set
            Me.ReportPropertyChanging("VALOR_HASTA")
            Me._VALOR_HASTA = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("VALOR_HASTA")
        End Set
    End Property
    Private _VALOR_HASTA As String
    
    '''<summary>
    '''There are no comments for Property STEP in the schema.
    '''</summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(),  _
     Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property [STEP]() As String
        Get
            Return Me._STEP
        End Get
        Set
            Me.ReportPropertyChanging("STEP")
            Me._STEP = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("STEP")
        End Set
    End Property
    Private _STEP As String
    
    '''<summary>
    '''There are no comments for Property VALORES_FIJOS in the schema.
    '''</summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(),  _
     Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property VALORES_FIJOS() As String
        Get
            Return Me._VALORES_FIJOS
        End Get
        Set
            Me.ReportPropertyChanging("VALORES_FIJOS")
            Me._VALORES_FIJOS = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("VALORES_FIJOS")
        End Set
    End Property
    Private _VALORES_FIJOS As String
    
    '''<summary>
    '''There are no comments for Property UNIDAD_MEDIDA in the schema.
    '''</summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(),  _
     Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property UNIDAD_MEDIDA() As String
        Get
            Return Me._UNIDAD_MEDIDA
        End Get
        Set
            Me.ReportPropertyChanging("UNIDAD_MEDIDA")
            Me._UNIDAD_MEDIDA = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("UNIDAD_MEDIDA")
        End Set
    End Property
    Private _UNIDAD_MEDIDA As String
    
    '''<summary>
    '''There are no comments for Property BAPI_PARAM in the schema.
    '''</summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(),  _
     Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property BAPI_PARAM() As String
        Get
            Return Me._BAPI_PARAM
        End Get
        Set
            Me.ReportPropertyChanging("BAPI_PARAM")
            Me._BAPI_PARAM = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("BAPI_PARAM")
        End Set
    End Property
    Private _BAPI_PARAM As String
    
    '''<summary>
    '''There are no comments for Property BAPI_STRUCT in the schema.
    '''</summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(),  _
     Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property BAPI_STRUCT() As String
        Get
            Return Me._BAPI_STRUCT
        End Get
        Set
            Me.ReportPropertyChanging("BAPI_STRUCT")
            Me._BAPI_STRUCT = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("BAPI_STRUCT")
        End Set
    End Property
    Private _BAPI_STRUCT As String
    
    '''<summary>
    '''There are no comments for Property BAPI_CAMPO in the schema.
    '''</summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(),  _
     Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property BAPI_CAMPO() As String
        Get
            Return Me._BAPI_CAMPO
        End Get
        Set
            Me.ReportPropertyChanging("BAPI_CAMPO")
            Me._BAPI_CAMPO = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("BAPI_CAMPO")
        End Set
    End Property
    Private _BAPI_CAMPO As String
    
    '''<summary>
    '''There are no comments for Property POSICION_USO in the schema.
    '''</summary>
    <Global.System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(),  _
     Global.System.Runtime.Serialization.DataMemberAttribute()>  _
    Public Property POSICION_USO() As String
        Get
            Return Me._POSICION_USO
        End Get
        Set
            Me.ReportPropertyChanging("POSICION_USO")
            Me._POSICION_USO = Global.System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true)
            Me.ReportPropertyChanged("POSICION_USO")
        End Set
    End Property
    Private _POSICION_USO As String
    
End Class
