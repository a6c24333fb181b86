' Holds the state behind the main window: the current case, the image and result lists, a fixed
' list of recommendation choices and the active workflow step. A mediator message named
' "ChangeWorkFlow" carries an integer. That integer is stored in workFlow and also selects a tab
' of the main view, so the public view field must be assigned before any such message arrives. The
' web service client is created together with the view model, and the constructor sets its address
' once. Most of the setters raise change notifications so that bound controls refresh.
Imports Cylarel.Midetec.Aplicacion.Entities
Imports Cylarel.Midetec.Aplicacion.Helper
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.MSGBox
Imports Cylarel.Midetec.Aplicacion.ServiceImpl
Imports Cylarel.Midetec.Aplicacion.View
Imports Cylarel.Midetec.Aplicacion.ViewModel
Imports Cylarel.Midetec.Aplicacion.MediatorLib
Imports Messaging
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.Aplicacion.ModelData

Namespace ViewModel
Partial Public Class ViewModelLorsaRexMainView
    Inherits ViewModelBase
    Public view As MainViewCYLARELMediCare

    Private _workFlow As Integer
    Private oWS As New Cylarel.Midetec.Aplicacion.ValriRia.Service1
    Public sMensajeNuevo As String = ""

    Public Sub New()
        ' The service address comes from the AppSettings key "URLWebServiceBRIDAVIA". AppSettings
        ' returns Nothing when that key is missing.
        oWS.Url = Configuration.ConfigurationManager.AppSettings("URLWebServiceBRIDAVIA")
        ' The case and all lists start out non-null, so bindings have real objects to read when
        ' the window first loads.
        _miCaso = New clsCASOMedCare
        _ListaImagenes = New List(Of Object)
        _ListaResultadosPosibles = New List(Of String)
        _ListaObjetosResultadosPosibles = New List(Of Object)
        _ListaRecomendaciones = New List(Of ValuePair)
        ' The first entry pairs an empty key with the localized "select" prompt, so a bound
        ' selector starts on a placeholder. The real choices follow under keys "1" to "4".
        Dim a As New ValuePair("", Cylarel.Midetec.Aplicacion.Resources.Strings.selecciona)
        _ListaRecomendaciones.Add(a)
        a = New ValuePair("1", "Se recomienda un control anual con su oftalmólogo.")
        _ListaRecomendaciones.Add(a)
        a = New ValuePair("2", "Se recomienda visitar al oftalmólogo próximamente.")
        _ListaRecomendaciones.Add(a)
        a = New ValuePair("3", "Se recomienda control urgente por su oftalmólogo.")
        _ListaRecomendaciones.Add(a)
        a = New ValuePair("4", "No ha sido posible completar el diagnóstico.")
        _ListaRecomendaciones.Add(a)
    End Sub
#Region "PROPIEDADES PUBLICAS"

    Private _ListaImagenes As List(Of Object)
    Public Property ListaImagenes As List(Of Object)

        Get
            ' Because the list is created on demand, this getter never returns Nothing, even after
            ' the setter was given Nothing.
            If _ListaImagenes Is Nothing Then
                _ListaImagenes = New List(Of Object)
            End If
            Return _ListaImagenes
        End Get
        Set(ByVal value As List(Of Object))
            _ListaImagenes = value
            MyBase.OnPropertyChanged("ListaImagenes")
        End Set
    End Property

    Public Property LISTACERTIFICADOS As List(Of clsCertificado)

    Private _ListaResultadosPosibles As List(Of String)
    Public Property ListaResultadosPosibles As List(Of String)
        Get
            Return _ListaResultadosPosibles
        End Get
        Set(value As List(Of String))
            ' Unlike the other list setters, this one raises no change notification, so bindings
            ' are not told when the list is replaced.
            _ListaResultadosPosibles = value
        End Set
    End Property

    Private _ListaRecomendaciones As List(Of ValuePair)
    Public Property ListaRecomendaciones As List(Of ValuePair)
        Get
            Return _ListaRecomendaciones
        End Get
        Set(value As List(Of ValuePair))
            _ListaRecomendaciones = value
            MyBase.OnPropertyChanged("ListaRecomendaciones")
        End Set
    End Property

    Private _ListaObjetosResultadosPosibles As List(Of Object)
    Public Property ListaObjetosResultadosPosibles As List(Of Object)
        Get
            Return _ListaObjetosResultadosPosibles
        End Get
        Set(value As List(Of Object))
            _ListaObjetosResultadosPosibles = value
            MyBase.OnPropertyChanged("ListaObjetosResultadosPosibles")
        End Set
    End Property

#End Region
#Region "PROPIEDADES"

#End Region

#Region "Mediator"

    Public Property workFlow As Integer
        Get
            Return _workFlow
        End Get
        Set(value As Integer)
            _workFlow = value
            OnPropertyChanged("workFlow")
        End Set
    End Property

    <MediatorMessageSink("ChangeWorkFlow", ParameterType:=GetType(Integer))>
    Public Sub ChangeWorkFlow(ByVal pWorkFlow As Integer)
        ' Assigning through the property rather than the field raises the "workFlow" notification
        ' before the tab changes.
        workFlow = pWorkFlow
        ' The workflow number is used directly as the tab index, so workflow values must follow
        ' the tab order. For example, a message carrying 2 selects the third tab.
        Me.view.MainTab.SelectedIndex = pWorkFlow
    End Sub

#End Region

    Private _miCaso As clsCASOMedCare
    Public Property miCaso As clsCASOMedCare
        Get
            Return _miCaso
        End Get
        Set(value As clsCASOMedCare)
            _miCaso = value
            ' Replacing the case object raises "miCaso", so views bound to its members pick up the
            ' new instance.
            OnPropertyChanged("miCaso")
        End Set
    End Property

End Class
End Namespace
