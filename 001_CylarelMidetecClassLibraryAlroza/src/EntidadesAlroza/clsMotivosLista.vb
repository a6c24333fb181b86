' Carries the lists of reasons, classifications and guarantee entries, a second
' reasons/classification pair with the _COMPROBACIONES suffix, and the VKORG and VTWEG keys, for
' binding through Bindable. The list properties raise OnPropertyChanged when a list is replaced;
' the two key properties do not.
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras

Namespace EntidadesAlroza
Public Class clsMotivosLista
    Inherits Bindable

    ''' <summary>
    ''' VKORG and VTWEG are plain stores with no notification, so a bound view does not refresh when
    ''' only these change.
    ''' </summary>
    Private _VKORG As String
    Public Property VKORG() As String
        Get
            Return _VKORG
        End Get
        Set(ByVal value As String)
            _VKORG = value
        End Set
    End Property
    Private _VTWEG As String
    Public Property VTWEG() As String
        Get
            Return _VTWEG
        End Get
        Set(ByVal value As String)
            _VTWEG = value
        End Set
    End Property

    ''' <summary>
    ''' Each list starts empty. Notification fires only when the whole list is swapped through the
    ''' setter. Add, Remove or Clear on the existing List(Of T) raise nothing, so callers that edit
    ''' a list in place and need the view to refresh must reassign it.
    ''' </summary>
    Private _listLISTAMOTIVOS As New List(Of clsZES_IT_MOT_DEVOL)
    Public Property listLISTAMOTIVOS() As List(Of clsZES_IT_MOT_DEVOL)
        Get
            Return _listLISTAMOTIVOS
        End Get
        Set(ByVal value As List(Of clsZES_IT_MOT_DEVOL))
            _listLISTAMOTIVOS = value
            OnPropertyChanged("listLISTAMOTIVOS")
        End Set
    End Property
    Private _listLISTACLASIFICACION As New List(Of clsZUNL_INET_CLSDEV)
    Public Property listLISTACLASIFICACION() As List(Of clsZUNL_INET_CLSDEV)
        Get
            Return _listLISTACLASIFICACION
        End Get
        Set(ByVal value As List(Of clsZUNL_INET_CLSDEV))
            _listLISTACLASIFICACION = value
            OnPropertyChanged("listLISTACLASIFICACION")
        End Set
    End Property
    Private _listLISTAGARANTIA As New List(Of clsZUNL_INET_GARANT)
    Public Property listLISTAGARANTIA() As List(Of clsZUNL_INET_GARANT)
        Get
            Return _listLISTAGARANTIA
        End Get
        Set(ByVal value As List(Of clsZUNL_INET_GARANT))
            _listLISTAGARANTIA = value
            OnPropertyChanged("listLISTAGARANTIA")
        End Set
    End Property

    ''' <summary>
    ''' This list has the same element type as listLISTAMOTIVOS but is a separate list, so filling
    ''' one leaves the other untouched.
    ''' </summary>
    Private _listLISTAMOTIVOS_COMPROBACIONES As New List(Of clsZES_IT_MOT_DEVOL)
    Public Property listLISTAMOTIVOS_COMPROBACIONES() As List(Of clsZES_IT_MOT_DEVOL)
        Get
            Return _listLISTAMOTIVOS_COMPROBACIONES
        End Get
        Set(ByVal value As List(Of clsZES_IT_MOT_DEVOL))
            _listLISTAMOTIVOS_COMPROBACIONES = value
            OnPropertyChanged("listLISTAMOTIVOS_COMPROBACIONES")
        End Set
    End Property
    Private _listLISTACLASIFICACION_COMPROBACIONES As New List(Of clsZUNL_INET_CLSDEV)
    Public Property listLISTACLASIFICACION_COMPROBACIONES() As List(Of clsZUNL_INET_CLSDEV)
        Get
            Return _listLISTACLASIFICACION_COMPROBACIONES
        End Get
        Set(ByVal value As List(Of clsZUNL_INET_CLSDEV))
            _listLISTACLASIFICACION_COMPROBACIONES = value
            OnPropertyChanged("listLISTACLASIFICACION_COMPROBACIONES")
        End Set
    End Property
End Class
End Namespace
