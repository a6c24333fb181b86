' Main-window view model that turns mediator messages into changes on the window it holds in
' `view` and on the shared `Model` order. `RegisterMediator` must run, and `view` must be set,
' before any message arrives, because every sink dereferences `view` without a check.
' `ChangeWorkFlow` moves the tab control. `RecargaPantallaPedido` swaps the order screen's data
' context for a new `ViewModelPedido` and republishes its order as `Model.pedido`. It then seeds
' that order from the saved original prescription according to `Model.PasoSegundaReceta`.
' `MuestraFrmDesdeProceso` passes its list straight to the view.
Imports Cylarel.Midetec.Aplicacion.ViewModel
Imports System.Windows.Controls
Imports Cylarel.Midetec.Aplicacion.ControlLib.BaseControlLib
Imports System.Windows
Imports Cylarel.Midetec.ClassLibraryAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza

Namespace ViewModel
Public Class ViewModelMainView
    Inherits Cylarel.Midetec.Aplicacion.ViewModel.ViewModelBase

    ''' <summary>
    ''' Window this view model drives. It is read by every message sink below, so it must be
    ''' assigned before messages are sent.
    ''' </summary>
    Public view As MainView

    Private _workFlow As Integer
    ''' <summary>
    ''' Raises PropertyChanged on every set, even when the value is unchanged, so bound controls
    ''' always refresh.
    ''' </summary>
    Public Property workFlow() As Integer
        Get
            Return _workFlow
        End Get
        Set(ByVal value As Integer)
            _workFlow = value
            OnPropertyChanged("workFlow")
        End Set
    End Property

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Registers this instance so its MediatorMessageSink methods receive messages. Until this
    ''' call, none of the sinks fire.
    ''' </summary>
    Public Sub RegisterMediator()
        Mediator.Register(Me)
    End Sub

    ''' <summary>
    ''' The mediator routes by the attribute's message name and parameter type, so senders must
    ''' publish "ChangeWorkFlow" with an Integer.
    ''' </summary>
    <Cylarel.Midetec.Aplicacion.MediatorLib.MediatorMessageSink("ChangeWorkFlow", ParameterType:=GetType(Integer))> _
    Public Sub ChangeWorkFlow(ByVal pWorkFlow As Integer)
        workFlow = pWorkFlow
        ' The workflow number is used directly as the tab index, so workflow values must follow
        ' tab order. For example, 2 selects the third tab.
        view.MainTab.SelectedIndex = pWorkFlow
    End Sub

    <Cylarel.Midetec.Aplicacion.MediatorLib.MediatorMessageSink("RecargaPantallaPedido", ParameterType:=GetType(Integer))> _
    Public Sub recargaPantallaPedido(ByVal opcion As Integer)
        Dim ListaAux As List(Of clsClip)

        ' `DataContext` is typed as Object, so these table members are resolved late-bound at run
        ' time. The old view model's tables are emptied before it is replaced below.
        If Model.bEsAlrozaFFS = True Then
            If view.viewPedido.DataContext.dtST_FFS_OD IsNot Nothing Then
                view.viewPedido.DataContext.dtST_FFS_OD.Clear()
            End If
            If view.viewPedido.DataContext.dtST_FFS_OI IsNot Nothing Then
                view.viewPedido.DataContext.dtST_FFS_OI.Clear()
            End If
        End If

        Model.pedido.CABFRM.ORIGEN_DATOS = ""

        Dim oViewModelPedido = New ViewModelPedido

        view.viewPedido.DataContext = oViewModelPedido
        ' The fresh view model registers itself so it receives order-screen messages.
        view.viewPedido.DataContext.RegisterMediator()

        ListaAux = New List(Of clsClip)()

        'y reseteamos la lista de clips
        oViewModelPedido.pedido.ListaClipsPedido = Nothing
        ' Gives the new order an empty clip list rather than leaving it Nothing.
        oViewModelPedido.pedido.ListaClipsPedido = ListaAux

        ' From here on, `Model.pedido` and the order screen share the same fresh order object.
        Model.pedido = oViewModelPedido.pedido

        ' Any code other than "1" continues a chain of orders from the saved originals. "1" ends
        ' it and wipes the originals in the Else branch.
        If Model.PasoSegundaReceta <> "1" Then
            ' Builds a sequential reference. For example, Ref_Original "R12" with counter 3 gives
            ' "R12.3".
            oViewModelPedido.pedido.CABIN.REF_CLIENT = Model.Ref_Original & "." & Model.iNumeroPedidoSecuencial.ToString()
            Select Case Model.PasoSegundaReceta
                ' "M" copies sphere, cylinder, axis and addition unchanged for both eyes.
                Case "M"
                    oViewModelPedido.pedido.ojoInDerecho.ESFERA_CON_SIGNO = Model.Esf_Original_OD
                    oViewModelPedido.pedido.ojoInDerecho.CILINDRO_CON_SIGNO = Model.Cil_Original_OD
                    oViewModelPedido.pedido.ojoInDerecho.EJE = Model.Eje_Original_OD
                    oViewModelPedido.pedido.ojoInDerecho.ADICION = Model.Adicion_Original_OD

                    oViewModelPedido.pedido.ojoInIzquierdo.ESFERA_CON_SIGNO = Model.Esf_Original_OI
                    oViewModelPedido.pedido.ojoInIzquierdo.CILINDRO_CON_SIGNO = Model.Cil_Original_OI
                    oViewModelPedido.pedido.ojoInIzquierdo.EJE = Model.Eje_Original_OI
                    oViewModelPedido.pedido.ojoInIzquierdo.ADICION = Model.Adicion_Original_OI
                ' "L" copies the same values but leaves the addition blank.
                Case "L"
                    oViewModelPedido.pedido.ojoInDerecho.ESFERA_CON_SIGNO = Model.Esf_Original_OD
                    oViewModelPedido.pedido.ojoInDerecho.CILINDRO_CON_SIGNO = Model.Cil_Original_OD
                    oViewModelPedido.pedido.ojoInDerecho.EJE = Model.Eje_Original_OD
                    oViewModelPedido.pedido.ojoInDerecho.ADICION = ""

                    oViewModelPedido.pedido.ojoInIzquierdo.ESFERA_CON_SIGNO = Model.Esf_Original_OI
                    oViewModelPedido.pedido.ojoInIzquierdo.CILINDRO_CON_SIGNO = Model.Cil_Original_OI
                    oViewModelPedido.pedido.ojoInIzquierdo.EJE = Model.Eje_Original_OI
                    oViewModelPedido.pedido.ojoInIzquierdo.ADICION = ""
                ' "C" replaces each eye's sphere with sphere plus addition and blanks the
                ' addition. For example, sphere "-1,50" and addition "2.00" give 0.50.
                Case "C"
                    Dim decAux1, decAux2 As Decimal
                    Dim strAux1, strAux2 As String

                    decAux1 = 0
                    decAux2 = 0
                    strAux1 = ""
                    strAux2 = ""

                    If Not String.IsNullOrEmpty(Model.Esf_Original_OD) Then
                        strAux1 = Model.Esf_Original_OD
                        ' Both '.' and ',' are mapped to the current culture's separator so that
                        ' CDec, which parses with the current culture, reads the value either way.
                        ' An empty original counts as 0.
                        strAux1 = strAux1.Replace(".", System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)
                        strAux1 = strAux1.Replace(",", System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)
                        decAux1 = CDec(strAux1)
                    End If
                    If Not String.IsNullOrEmpty(Model.Adicion_Original_OD) Then
                        strAux2 = Model.Adicion_Original_OD
                        strAux2 = strAux2.Replace(".", System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)
                        strAux2 = strAux2.Replace(",", System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)
                        decAux2 = CDec(strAux2)
                    End If
                    decAux1 += decAux2
                    oViewModelPedido.pedido.ojoInDerecho.ESFERA_CON_SIGNO = decAux1

                    ' Reset before the left eye. Otherwise an empty left sphere would keep the
                    ' right eye's sum.
                    decAux1 = 0
                    decAux2 = 0
                    strAux1 = ""
                    strAux2 = ""
                    If Not String.IsNullOrEmpty(Model.Esf_Original_OI) Then
                        strAux1 = Model.Esf_Original_OI
                        strAux1 = strAux1.Replace(".", System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)
                        strAux1 = strAux1.Replace(",", System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)
                        decAux1 = CDec(strAux1)
                    End If
                    If Not String.IsNullOrEmpty(Model.Adicion_Original_OI) Then
                        strAux2 = Model.Adicion_Original_OI
                        strAux2 = strAux2.Replace(".", System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)
                        strAux2 = strAux2.Replace(",", System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)
                        decAux2 = CDec(strAux2)
                    End If
                    decAux1 += decAux2
                    oViewModelPedido.pedido.ojoInIzquierdo.ESFERA_CON_SIGNO = decAux1

                    oViewModelPedido.pedido.ojoInDerecho.CILINDRO_CON_SIGNO = Model.Cil_Original_OD
                    oViewModelPedido.pedido.ojoInDerecho.EJE = Model.Eje_Original_OD
                    oViewModelPedido.pedido.ojoInDerecho.ADICION = ""

                    oViewModelPedido.pedido.ojoInIzquierdo.CILINDRO_CON_SIGNO = Model.Cil_Original_OI
                    oViewModelPedido.pedido.ojoInIzquierdo.EJE = Model.Eje_Original_OI
                    oViewModelPedido.pedido.ojoInIzquierdo.ADICION = ""
                Case "D"
                    oViewModelPedido.pedido.ojoInDerecho.ESFERA_CON_SIGNO = ""
                    oViewModelPedido.pedido.ojoInDerecho.CILINDRO_CON_SIGNO = ""
                    oViewModelPedido.pedido.ojoInDerecho.EJE = ""
                    oViewModelPedido.pedido.ojoInDerecho.ADICION = ""

                    oViewModelPedido.pedido.ojoInIzquierdo.ESFERA_CON_SIGNO = ""
                    oViewModelPedido.pedido.ojoInIzquierdo.CILINDRO_CON_SIGNO = ""
                    oViewModelPedido.pedido.ojoInIzquierdo.EJE = ""
                    oViewModelPedido.pedido.ojoInIzquierdo.ADICION = ""
                ' "0" keeps the new reference but leaves the prescription fields untouched.
                Case "0"

                Case Else
                    MsgBox("Valor de pasoSegundaGafa no válido")
            End Select
        Else
            ' Clearing the originals and the counter means a later chain starts from a fresh
            ' reference and empty values.
            Model.Esf_Original_OD = ""
            Model.Cil_Original_OD = ""
            Model.Eje_Original_OD = ""
            Model.Adicion_Original_OD = ""

            Model.Esf_Original_OI = ""
            Model.Cil_Original_OI = ""
            Model.Eje_Original_OI = ""
            Model.Adicion_Original_OI = ""

            Model.iNumeroPedidoSecuencial = 0
            Model.Ref_Original = ""
        End If


    End Sub

    ''' <summary>
    ''' Messages named "MuestraFrmDesdeProceso" land here despite the different method name, because
    ''' the attribute string decides the route.
    ''' </summary>
    <Cylarel.Midetec.Aplicacion.MediatorLib.MediatorMessageSink("MuestraFrmDesdeProceso", ParameterType:=GetType(List(Of Object)))> _
   Public Sub MuestraFrmFinalCestaPaso2(ByVal oListaParam As List(Of Object))

        ' The parameter list is handed to the view unchanged, so the view decides how to read its
        ' items.
        view.MuestraFrmFinalCestaPaso2(oListaParam)
    End Sub

End Class
End Namespace
