' Holds one customer's data as read/write properties, each backed by a private field. Besides
' plain strings, it carries nested objects: a clsBAPICONTACT_ADDRESSDATA contact address, the
' clsZZDETITCLI_NET9 record under CONFIGURACION, a clsZES_INET_DETCLI, a clsBAPIRET1 message, and
' three clsLISTAMAIL slots. It also carries arrays of clsZES_INET_ESPCLI and clsFavoritos.
' XmlSerializer maps each public property to an element named exactly like the property, in the
' namespace set by XmlTypeAttribute, so property names and their casing form the XML contract; the
' private field names matter only to field-based serializers that honour SerializableAttribute.
' Every setter stores its value as given, with no check, trimming or change notification.
Imports System.Xml.Serialization

Namespace WSAlrozaSOAP
''' <summary>
''' Get customer information
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")> _
Partial Public Class clsClienteDatos
Inherits Bindable

    ''' <summary>
    ''' Every String and object field starts as Nothing. XmlSerializer leaves out a Nothing member
    ''' when writing, and an element missing on reading leaves the field Nothing, so callers must
    ''' test for Nothing before using any of them.
    ''' </summary>
    Private oRGANIZACIONField As String

    Private cANALField As String

    Private oPCIONField As String

    Private cUSTOMERNOField As String

    Private aBTNRField As String

    Private pAFKTField As String

    ''' <summary>
    ''' Nested objects are held by reference. Changing a member of the object returned by
    ''' DIRECCIONCONTACTO changes what this instance holds. Assigning one object to two customers
    ''' makes them share it.
    ''' </summary>
    Private dIRECCIONCONTACTOField As clsBAPICONTACT_ADDRESSDATA

    Private nEW_MAILField As String

    Private mAILINGField As String

    Private nIFField As String

    Private cONFIGURACIONField As clsZZDETITCLI_NET9

    Private dETALLESField As clsZES_INET_DETCLI

    ''' <summary>
    ''' Arrays have a fixed length, and the getter returns the stored array itself, not a copy. To
    ''' add an entry, build a new array and assign it through the property; edits made in place to
    ''' the returned array change this instance.
    ''' </summary>
    Private eSPESORESField() As clsZES_INET_ESPCLI

    Private oRETURNField As clsBAPIRET1

    Private mAIL_CURSOField As String

    Private mAIL_REPARTOField As String

    ''' <summary>
    ''' email_1, email_2 and email_3 are three independent slots rather than an array, so code that
    ''' walks them must name each one. Their element names keep the lower-case email_ prefix
    ''' exactly.
    ''' </summary>
    Private email_1Field As clsLISTAMAIL

    Private email_2Field As clsLISTAMAIL

    Private email_3Field As clsLISTAMAIL

    ''' <summary>
    ''' listaFavoritos and listaNoFavoritos share the clsFavoritos type, and nothing here stops the
    ''' same object from appearing in both arrays.
    ''' </summary>
    Private listaFavoritosField() As clsFavoritos

    Private listaNoFavoritosField() As clsFavoritos

  Private oMA_ClienteField As String

  Private fLAG_NODEVField As String

  Public Property ORGANIZACION() As String
        Get
            Return Me.oRGANIZACIONField
        End Get
        Set(ByVal value As String)
            Me.oRGANIZACIONField = value
        End Set
    End Property

    Public Property CANAL() As String
        Get
            Return Me.cANALField
        End Get
        Set(ByVal value As String)
            Me.cANALField = value
        End Set
    End Property

    Public Property OPCION() As String
        Get
            Return Me.oPCIONField
        End Get
        Set(ByVal value As String)
            Me.oPCIONField = value
        End Set
    End Property

    Public Property CUSTOMERNO() As String
        Get
            Return Me.cUSTOMERNOField
        End Get
        Set(ByVal value As String)
            Me.cUSTOMERNOField = value
        End Set
    End Property

    Public Property ABTNR() As String
        Get
            Return Me.aBTNRField
        End Get
        Set(ByVal value As String)
            Me.aBTNRField = value
        End Set
    End Property

    Public Property PAFKT() As String
        Get
            Return Me.pAFKTField
        End Get
        Set(ByVal value As String)
            Me.pAFKTField = value
        End Set
    End Property

    Public Property DIRECCIONCONTACTO() As clsBAPICONTACT_ADDRESSDATA
        Get
            Return Me.dIRECCIONCONTACTOField
        End Get
        Set(ByVal value As clsBAPICONTACT_ADDRESSDATA)
            Me.dIRECCIONCONTACTOField = value
        End Set
    End Property

    Public Property NEW_MAIL() As String
        Get
            Return Me.nEW_MAILField
        End Get
        Set(ByVal value As String)
            Me.nEW_MAILField = value
        End Set
    End Property

    Public Property MAILING() As String
        Get
            Return Me.mAILINGField
        End Get
        Set(ByVal value As String)
            Me.mAILINGField = value
        End Set
    End Property

    Public Property NIF() As String
        Get
            Return Me.nIFField
        End Get
        Set(ByVal value As String)
            Me.nIFField = value
        End Set
    End Property

    Public Property CONFIGURACION() As clsZZDETITCLI_NET9
        Get
            Return Me.cONFIGURACIONField
        End Get
        Set(ByVal value As clsZZDETITCLI_NET9)
            Me.cONFIGURACIONField = value
        End Set
    End Property

    Public Property DETALLES() As clsZES_INET_DETCLI
        Get
            Return Me.dETALLESField
        End Get
        Set(ByVal value As clsZES_INET_DETCLI)
            Me.dETALLESField = value
        End Set
    End Property

    Public Property ESPESORES() As clsZES_INET_ESPCLI()
        Get
            Return Me.eSPESORESField
        End Get
        Set(ByVal value As clsZES_INET_ESPCLI())
            Me.eSPESORESField = value
        End Set
    End Property

    ''' <summary>
    ''' The property name starts with a lower-case o, so its XML element is oRETURN with that exact
    ''' casing. XML names are case-sensitive, and XmlSerializer skips unknown elements instead of
    ''' failing, so a differently cased element would leave this Nothing without any error.
    ''' </summary>
    Public Property oRETURN() As clsBAPIRET1
        Get
            Return Me.oRETURNField
        End Get
        Set(ByVal value As clsBAPIRET1)
            Me.oRETURNField = value
        End Set
    End Property

    Public Property MAIL_CURSO() As String
        Get
            Return Me.mAIL_CURSOField
        End Get
        Set(ByVal value As String)
            Me.mAIL_CURSOField = value
        End Set
    End Property

    Public Property MAIL_REPARTO() As String
        Get
            Return Me.mAIL_REPARTOField
        End Get
        Set(ByVal value As String)
            Me.mAIL_REPARTOField = value
        End Set
    End Property

    Public Property email_1() As clsLISTAMAIL
        Get
            Return Me.email_1Field
        End Get
        Set(ByVal value As clsLISTAMAIL)
            Me.email_1Field = value
        End Set
    End Property

    Public Property email_2() As clsLISTAMAIL
        Get
            Return Me.email_2Field
        End Get
        Set(ByVal value As clsLISTAMAIL)
            Me.email_2Field = value
        End Set
    End Property

    Public Property email_3() As clsLISTAMAIL
        Get
            Return Me.email_3Field
        End Get
        Set(ByVal value As clsLISTAMAIL)
            Me.email_3Field = value
        End Set
    End Property

    Public Property listaFavoritos() As clsFavoritos()
        Get
            Return Me.listaFavoritosField
        End Get
        Set(ByVal value As clsFavoritos())
            Me.listaFavoritosField = value
        End Set
    End Property

    Public Property listaNoFavoritos() As clsFavoritos()
        Get
            Return Me.listaNoFavoritosField
        End Get
        Set(ByVal value As clsFavoritos())
            Me.listaNoFavoritosField = value
        End Set
    End Property

  ''' <summary>
  ''' OMA_Cliente and FLAG_NODEV map to elements with these exact mixed-case spellings. Renaming
  ''' either property changes the XML element name.
  ''' </summary>
  Public Property OMA_Cliente() As String
    Get
      Return Me.oMA_ClienteField
    End Get
    Set(ByVal value As String)
      Me.oMA_ClienteField = value
    End Set
  End Property

  Public Property FLAG_NODEV() As String
    Get
      Return Me.fLAG_NODEVField
    End Get
    Set(ByVal value As String)
      Me.fLAG_NODEVField = value
    End Set
  End Property

End Class
End Namespace
