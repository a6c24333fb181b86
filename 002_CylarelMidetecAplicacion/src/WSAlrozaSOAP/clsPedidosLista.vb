' Gathers string criteria into one serializable object: KUNNR, VKORG, VTWEG, SPART, order and
' reference values, three LOW/HI date-string pairs, a sort field and its direction. The same
' object also holds a clsBAPIRET1 message and arrays of clsZLISTPEDIDOS and clsZRUTAPEDIDOS rows.
' Each property only reads or writes its private field, so no member validates, derives or links
' any value. XmlSerializer writes each property as an element of exactly the same name, casing
' included, and skips Nothing strings and arrays.
Imports System.Xml.Serialization

Namespace WSAlrozaSOAP
''' <summary>
''' Schema to the list of information orders
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")> _
Partial Public Class clsPedidosLista
    Inherits Bindable
    ''' <summary>
    ''' KUNNR, VKORG and VTWEG also exist on clsZZDETITCLI_NET9, and KUNNR exists on each
    ''' clsZLISTPEDIDOS row. These are separate copies, so setting one here changes none of the
    ''' others.
    ''' </summary>
    Private kUNNRField As String

    Private vKORGField As String

    Private vTWEGField As String

    Private sPARTField As String

    Private vBELNField As String

    Private rEFCLIField As String

    Private pRODField As String

    ''' <summary>
    ''' The three LOW/HI pairs are plain strings. Nothing parses them or checks LOW against HI, so a
    ''' wrong format or a LOW later than its HI passes through untouched. An unset bound stays
    ''' Nothing and is left out of the XML.
    ''' </summary>
    Private fECHA_REC_LOWField As String

    Private fECHA_REC_HIField As String

    Private fECHA_REC1_LOWField As String

    Private fECHA_REC1_HIField As String

    Private fECHA_REC2_LOWField As String

    Private fECHA_REC2_HIField As String

    Private gRABADOField As String

    ''' <summary>
    ''' LASTN is an Integer, so it defaults to 0 and is always written. An element absent on reading
    ''' and an explicit 0 both leave it 0, which makes the two cases indistinguishable. Text that is
    ''' not a whole number makes deserialization throw.
    ''' </summary>
    Private lASTNField As Integer

    ''' <summary>
    ''' CAMPO_ORDEN and ORDENACION are free text. Nothing here checks that CAMPO_ORDEN names a real
    ''' column or that ORDENACION holds an accepted value.
    ''' </summary>
    Private cAMPO_ORDENField As String

    Private oRDENACIONField As String

    Private oRETURNField As clsBAPIRET1

    ''' <summary>
    ''' Both row arrays are stored and returned by reference. Sorting the returned array in place,
    ''' or replacing one of its entries, changes this object's data directly.
    ''' </summary>
    Private listLISTAPEDIDOSField() As clsZLISTPEDIDOS

    Private listLISTARUTAPEDIDOSField() As clsZRUTAPEDIDOS

    ''' <summary>
    ''' esfera, cilindro and adicion are lower-case property names, so their XML elements are
    ''' lower-case too. The peer must match that casing exactly, or the values are skipped.
    ''' </summary>
    Private esferaField As String

    Private cilindroField As String

    Private adicionField As String

    ''' <summary>
    ''' ENTREGA here and ENTREGA on each clsZLISTPEDIDOS row are unrelated fields. Copying between
    ''' them is left to the caller.
    ''' </summary>
    Private eNTREGAField As String

    Private todosLosSolicitantesField As Boolean

    Public Property KUNNR() As String
        Get
            Return Me.kUNNRField
        End Get
        Set(ByVal value As String)
            Me.kUNNRField = value
        End Set
    End Property

    Public Property VKORG() As String
        Get
            Return Me.vKORGField
        End Get
        Set(ByVal value As String)
            Me.vKORGField = value
        End Set
    End Property

    Public Property VTWEG() As String
        Get
            Return Me.vTWEGField
        End Get
        Set(ByVal value As String)
            Me.vTWEGField = value
        End Set
    End Property

    Public Property SPART() As String
        Get
            Return Me.sPARTField
        End Get
        Set(ByVal value As String)
            Me.sPARTField = value
        End Set
    End Property

    Public Property VBELN() As String
        Get
            Return Me.vBELNField
        End Get
        Set(ByVal value As String)
            Me.vBELNField = value
        End Set
    End Property

    Public Property REFCLI() As String
        Get
            Return Me.rEFCLIField
        End Get
        Set(ByVal value As String)
            Me.rEFCLIField = value
        End Set
    End Property

    Public Property PROD() As String
        Get
            Return Me.pRODField
        End Get
        Set(ByVal value As String)
            Me.pRODField = value
        End Set
    End Property

    Public Property FECHA_REC_LOW() As String
        Get
            Return Me.fECHA_REC_LOWField
        End Get
        Set(ByVal value As String)
            Me.fECHA_REC_LOWField = value
        End Set
    End Property

    Public Property FECHA_REC_HI() As String
        Get
            Return Me.fECHA_REC_HIField
        End Get
        Set(ByVal value As String)
            Me.fECHA_REC_HIField = value
        End Set
    End Property

    Public Property FECHA_REC1_LOW() As String
        Get
            Return Me.fECHA_REC1_LOWField
        End Get
        Set(ByVal value As String)
            Me.fECHA_REC1_LOWField = value
        End Set
    End Property

    Public Property FECHA_REC1_HI() As String
        Get
            Return Me.fECHA_REC1_HIField
        End Get
        Set(ByVal value As String)
            Me.fECHA_REC1_HIField = value
        End Set
    End Property

    Public Property FECHA_REC2_LOW() As String
        Get
            Return Me.fECHA_REC2_LOWField
        End Get
        Set(ByVal value As String)
            Me.fECHA_REC2_LOWField = value
        End Set
    End Property

    Public Property FECHA_REC2_HI() As String
        Get
            Return Me.fECHA_REC2_HIField
        End Get
        Set(ByVal value As String)
            Me.fECHA_REC2_HIField = value
        End Set
    End Property

    Public Property GRABADO() As String
        Get
            Return Me.gRABADOField
        End Get
        Set(ByVal value As String)
            Me.gRABADOField = value
        End Set
    End Property

    Public Property LASTN() As Integer
        Get
            Return Me.lASTNField
        End Get
        Set(ByVal value As Integer)
            Me.lASTNField = value
        End Set
    End Property

    Public Property CAMPO_ORDEN() As String
        Get
            Return Me.cAMPO_ORDENField
        End Get
        Set(ByVal value As String)
            Me.cAMPO_ORDENField = value
        End Set
    End Property

    Public Property ORDENACION() As String
        Get
            Return Me.oRDENACIONField
        End Get
        Set(ByVal value As String)
            Me.oRDENACIONField = value
        End Set
    End Property

    Public Property oRETURN() As clsBAPIRET1
        Get
            Return Me.oRETURNField
        End Get
        Set(ByVal value As clsBAPIRET1)
            Me.oRETURNField = value
        End Set
    End Property

    Public Property listLISTAPEDIDOS() As clsZLISTPEDIDOS()
        Get
            Return Me.listLISTAPEDIDOSField
        End Get
        Set(ByVal value As clsZLISTPEDIDOS())
            Me.listLISTAPEDIDOSField = value
        End Set
    End Property

    Public Property listLISTARUTAPEDIDOS() As clsZRUTAPEDIDOS()
        Get
            Return Me.listLISTARUTAPEDIDOSField
        End Get
        Set(ByVal value As clsZRUTAPEDIDOS())
            Me.listLISTARUTAPEDIDOSField = value
        End Set
    End Property

    Public Property esfera() As String
        Get
            Return Me.esferaField
        End Get
        Set(ByVal value As String)
            Me.esferaField = value
        End Set
    End Property

    Public Property cilindro() As String
        Get
            Return Me.cilindroField
        End Get
        Set(ByVal value As String)
            Me.cilindroField = value
        End Set
    End Property

    Public Property adicion() As String
        Get
            Return Me.adicionField
        End Get
        Set(ByVal value As String)
            Me.adicionField = value
        End Set
    End Property

  Public Property ENTREGA() As String
    Get
      Return Me.eNTREGAField
    End Get
    Set(ByVal value As String)
      Me.eNTREGAField = value
    End Set
  End Property


  Public Property TodosLosSolicitantes() As Boolean
    Get
      Return Me.todosLosSolicitantesField
    End Get
    Set(ByVal value As Boolean)
      Me.todosLosSolicitantesField = value
    End Set
  End Property
End Class
End Namespace
