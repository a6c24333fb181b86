' A comparison screen that owns its own ViewModelPedido and publishes that model's order as the
' shared ModelLocator's pedidoAComparar. On load it copies the prescription, prism, client and
' AUGRU values from the locator's main pedido into the local order. If those prescription values
' are empty, or no lens is chosen, it clears the lens code and bases. The combo boxes write their
' selection to both ojoInDerecho and ojoInIzquierdo. The compare button fills pedidoAComparar with
' the main pedido's lists and thickness settings, then adjusts the thickness fields from bEsMaxima
' and PRECALIBRADO.
Imports Cylarel.Midetec.Aplicacion.Model

Namespace View.Pedido.Comparador

Partial Public Class ComparadorView
    Inherits System.Windows.Controls.UserControl

    ''' <summary>
    ''' Created in the constructor and used by every handler; both child views bind to this same
    ''' instance.
    ''' </summary>
    Private dc As ViewModel.ViewModelPedido


    Public Sub New()


        ' Lenguaje traducido al de la aplicación
        Me.Language = System.Windows.Markup.XmlLanguage.GetLanguage(Globalization.CultureInfo.CurrentCulture.Name)

        ' Esta llamada es exigida por el diseñador.
        InitializeComponent()

        ' Añada cualquier inicialización después de la llamada a InitializeComponent().
        dc = New ViewModel.ViewModelPedido("Prueba")
        ' Runs before the locator assignment below, so the order published there is whatever
        ' Pedido holds once nuevoPedido has run.
        Me.dc.nuevoPedido()

        Me.dc.BloqueFFSODActivo = True
        Me.dc.BloqueFFSOIActivo = True

        Me.viewSuplementosComparador.expander.IsExpanded = False
        Me.viewDatosAdicionalesComparador.expander.IsExpanded = False

        ' btnComparar_Click later writes into this same pedidoAComparar reference, taking its
        ' values from the main pedido.
        Model.ModelLocator.GetInstance.pedidoAComparar = dc.Pedido

        Me.viewSuplementosComparador.DataContext = dc

        ' These flags are set after the supplements view has already received dc as its
        ' DataContext.
        dc.showPrisma1 = False
        dc.showPrisma2 = False

        dc.bSuplVieneDeComparar = True
        dc.bEstaComparando = True

        Me.viewDatosAdicionalesComparador.DataContext = dc

    End Sub


#Region " Controles de Usuario "

    ''' <summary>
    ''' Both eyes always receive the same lens value from this one combo.
    ''' </summary>
    Private Sub cmbLente_SelectionChanged(sender As System.Object, e As System.Windows.Controls.SelectionChangedEventArgs) Handles cmbLente.SelectionChanged
        dc.pedido.ojoInDerecho.JER_EDI_INET = CStr(Me.cmbLente.SelectedValue)
        dc.pedido.ojoInIzquierdo.JER_EDI_INET = CStr(Me.cmbLente.SelectedValue)

        dc.enableBNEOD = True

        ' btnComparar_Click sets this same locator flag.
        Model.ModelLocator.GetInstance.bVieneDeComparar = True

    End Sub
#End Region


    Private Sub ComparadorView_GotFocus(sender As Object, e As System.Windows.RoutedEventArgs) Handles Me.GotFocus


    End Sub

    ''' <summary>
    ''' The whole copy runs on every Loaded event, so re-showing the control reloads the main
    ''' pedido's values into the local order.
    ''' </summary>
    Private Sub ComparadorView_Loaded(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded

        If Not dc.pedido Is Nothing Then

            dc.pedido.ojoInDerecho.ESFERA_CON_SIGNO = ModelLocator.GetInstance.pedido.ojoInDerecho.ESFERA_CON_SIGNO
            dc.pedido.ojoInDerecho.CILINDRO_CON_SIGNO = ModelLocator.GetInstance.pedido.ojoInDerecho.CILINDRO_CON_SIGNO
            dc.pedido.ojoInDerecho.ADICION = ModelLocator.GetInstance.pedido.ojoInDerecho.ADICION
            dc.pedido.ojoInDerecho.EJE = ModelLocator.GetInstance.pedido.ojoInDerecho.EJE
            dc.pedido.ojoInIzquierdo.ESFERA_CON_SIGNO = ModelLocator.GetInstance.pedido.ojoInIzquierdo.ESFERA_CON_SIGNO
            dc.pedido.ojoInIzquierdo.CILINDRO_CON_SIGNO = ModelLocator.GetInstance.pedido.ojoInIzquierdo.CILINDRO_CON_SIGNO
            dc.pedido.ojoInIzquierdo.ADICION = ModelLocator.GetInstance.pedido.ojoInIzquierdo.ADICION
            dc.pedido.ojoInIzquierdo.EJE = ModelLocator.GetInstance.pedido.ojoInIzquierdo.EJE

            dc.pedido.CLIENTE = ModelLocator.GetInstance.pedido.CLIENTE
            dc.pedido.CABIN.AUGRU = ModelLocator.GetInstance.pedido.CABIN.AUGRU

            ' VB's And evaluates all eight checks. The branch runs only when every copied sphere,
            ' cylinder, axis and addition is empty. For example, a right-eye sphere of "+1.00"
            ' alone makes it false and sends control to the ElseIf.
            If String.IsNullOrEmpty(dc.pedido.ojoInDerecho.ESFERA_CON_SIGNO) And String.IsNullOrEmpty(dc.pedido.ojoInDerecho.CILINDRO_CON_SIGNO) And String.IsNullOrEmpty(dc.pedido.ojoInDerecho.EJE) And String.IsNullOrEmpty(dc.pedido.ojoInDerecho.ADICION) And String.IsNullOrEmpty(dc.pedido.ojoInIzquierdo.ESFERA_CON_SIGNO) And String.IsNullOrEmpty(dc.pedido.ojoInIzquierdo.CILINDRO_CON_SIGNO) And String.IsNullOrEmpty(dc.pedido.ojoInIzquierdo.EJE) And String.IsNullOrEmpty(dc.pedido.ojoInIzquierdo.ADICION) Then

                dc.pedido.ojoInDerecho.JER_EDI_INET = ""
                dc.pedido.ojoInIzquierdo.JER_EDI_INET = ""

                dc.pedido.ojoInDerecho.BASE = ""
                dc.pedido.ojoInIzquierdo.BASE = ""

                ' A single empty list is shared by both eyes. It replaces a bases list only when
                ' that list is already non-null, so Nothing stays Nothing.
                Dim bases As New List(Of ClassLibraryAlroza.EntidadesAlroza.ValuePair)()

                If Not dc.BasesEspecialesOD Is Nothing Then
                    dc.BasesEspecialesOD = bases
                End If

                If Not dc.BasesEspecialesOI Is Nothing Then
                    dc.BasesEspecialesOI = bases
                End If
            ElseIf cmbLente.SelectedIndex < 0 Then

                ' Reached when some prescription value is present but the lens combo has no
                ' selection (SelectedIndex -1). It applies the same clearing as the branch above.
                dc.pedido.ojoInDerecho.JER_EDI_INET = ""
                dc.pedido.ojoInIzquierdo.JER_EDI_INET = ""

                dc.pedido.ojoInDerecho.BASE = ""
                dc.pedido.ojoInIzquierdo.BASE = ""

                Dim bases As New List(Of ClassLibraryAlroza.EntidadesAlroza.ValuePair)()

                If Not dc.BasesEspecialesOD Is Nothing Then
                    dc.BasesEspecialesOD = bases
                End If

                If Not dc.BasesEspecialesOI Is Nothing Then
                    dc.BasesEspecialesOI = bases
                End If
            End If


            ' The prism and COTA_DESN values are copied whichever branch above ran, or if neither
            ' did.
            dc.pedido.ojoInDerecho.COTA_DESN = ModelLocator.GetInstance.pedido.ojoInDerecho.COTA_DESN
            dc.pedido.ojoInDerecho.DIOP_PR1 = ModelLocator.GetInstance.pedido.ojoInDerecho.DIOP_PR1
            dc.pedido.ojoInDerecho.GRAD_PR1 = ModelLocator.GetInstance.pedido.ojoInDerecho.GRAD_PR1
            dc.pedido.ojoInDerecho.BASE_PR1 = ModelLocator.GetInstance.pedido.ojoInDerecho.BASE_PR1
            dc.pedido.ojoInDerecho.DIOP_PR2 = ModelLocator.GetInstance.pedido.ojoInDerecho.DIOP_PR2
            dc.pedido.ojoInDerecho.GRAD_PR2 = ModelLocator.GetInstance.pedido.ojoInDerecho.GRAD_PR2
            dc.pedido.ojoInDerecho.BASE_PR2 = ModelLocator.GetInstance.pedido.ojoInDerecho.BASE_PR2

            dc.pedido.ojoInIzquierdo.COTA_DESN = ModelLocator.GetInstance.pedido.ojoInIzquierdo.COTA_DESN
            dc.pedido.ojoInIzquierdo.DIOP_PR1 = ModelLocator.GetInstance.pedido.ojoInIzquierdo.DIOP_PR1
            dc.pedido.ojoInIzquierdo.GRAD_PR1 = ModelLocator.GetInstance.pedido.ojoInIzquierdo.GRAD_PR1
            dc.pedido.ojoInIzquierdo.BASE_PR1 = ModelLocator.GetInstance.pedido.ojoInIzquierdo.BASE_PR1
            dc.pedido.ojoInIzquierdo.DIOP_PR2 = ModelLocator.GetInstance.pedido.ojoInIzquierdo.DIOP_PR2
            dc.pedido.ojoInIzquierdo.GRAD_PR2 = ModelLocator.GetInstance.pedido.ojoInIzquierdo.GRAD_PR2
            dc.pedido.ojoInIzquierdo.BASE_PR2 = ModelLocator.GetInstance.pedido.ojoInIzquierdo.BASE_PR2

        End If

        ' Both blocks are switched on even when dc.pedido is Nothing.
        dc.BloqueODActivo = True
        dc.BloqueOIActivo = True

    End Sub

    ''' <summary>
    ''' Like the lens combo, this writes one value to both eyes and sets enableBNEOD.
    ''' </summary>
    Private Sub cmbDiametros_SelectionChanged(sender As System.Object, e As System.Windows.Controls.SelectionChangedEventArgs) Handles cmbDiametros.SelectionChanged
        dc.pedido.ojoInDerecho.DIAMETRO = CStr(Me.cmbDiametros.SelectedValue)
        dc.pedido.ojoInIzquierdo.DIAMETRO = CStr(Me.cmbDiametros.SelectedValue)
        dc.enableBNEOD = True
    End Sub

    Private Sub btnComparar_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles btnComparar.Click

        Model.ModelLocator.GetInstance.bVieneDeComparar = True

        ' listOJOIN is assigned directly from the local order. The other lists go through
        ' copiarListaObjetos, with the main pedido's list as the first argument and
        ' pedidoAComparar's list as the second.
        Model.ModelLocator.GetInstance.pedidoAComparar.listOJOIN = Me.dc.pedido.listOJOIN
        Modulos.Utilidades.copiarListaObjetos(Model.ModelLocator.GetInstance.pedido.listFORMAS, Model.ModelLocator.GetInstance.pedidoAComparar.listFORMAS)
        Modulos.Utilidades.copiarListaObjetos(Model.ModelLocator.GetInstance.pedido.listCABIN, Model.ModelLocator.GetInstance.pedidoAComparar.listCABIN)
        Modulos.Utilidades.copiarListaObjetos(Model.ModelLocator.GetInstance.pedido.listTALADROS, Model.ModelLocator.GetInstance.pedidoAComparar.listTALADROS)

        Modulos.Utilidades.copiarListaObjetos(Model.ModelLocator.GetInstance.pedido.listCABFRM, Model.ModelLocator.GetInstance.pedidoAComparar.listCABFRM)

        With Model.ModelLocator.GetInstance
            .pedidoAComparar.PRECALIBRADO = .pedido.PRECALIBRADO
            .pedidoAComparar.MARCASEGUNDAGAFA = .pedido.MARCASEGUNDAGAFA

            .pedidoAComparar.ojoInDerecho.ESP_BORDE = .pedido.ojoInDerecho.ESP_BORDE
            .pedidoAComparar.ojoInIzquierdo.ESP_BORDE = .pedido.ojoInIzquierdo.ESP_BORDE
            .pedidoAComparar.ojoInDerecho.ESP_CENTRO = .pedido.ojoInDerecho.ESP_CENTRO
            .pedidoAComparar.ojoInIzquierdo.ESP_CENTRO = .pedido.ojoInIzquierdo.ESP_CENTRO

            ' The client comes from the locator's Cliente, not from pedido.CLIENTE as in the
            ' Loaded handler.
            .pedidoAComparar.CLIENTE = Model.ModelLocator.GetInstance.Cliente.CLIENTE
            .pedidoAComparar.NUM_REC = "001"
            .pedidoAComparar.CABIN.AUGRU = .pedido.CABIN.AUGRU
            ' This overwrites the value copied on the line above, so AUGRU always ends as "INET".
            .pedidoAComparar.CABIN.AUGRU = "INET"
        End With

        With Model.ModelLocator.GetInstance.pedidoAComparar

            ' bEsMaxima comes from the local order, while PRECALIBRADO was copied from the main
            ' pedido above. Both are tested next.
            .bEsMaxima = dc.pedido.bEsMaxima

            ' This case and the block below cannot both run: this one needs the local bEsMaxima
            ' True, and the one below needs it False.
            If .bEsMaxima And .PRECALIBRADO = "F" Then
                .CABIN.MOD_ESPESORES = ""
                .ojoInDerecho.ESP_BORDE = ""
                .ojoInIzquierdo.ESP_BORDE = ""
            End If

        End With

        ' Applies when the main pedido is máxima but the local order is not. For example, main
        ' PRECALIBRADO "F" gives MOD_ESPESORES "X" and both ESP_BORDE "-1". Main "B" gives "X" and
        ' copies the main ESP_BORDE values. Any other value changes nothing here.
        If ModelLocator.GetInstance.pedido.bEsMaxima AndAlso Not dc.pedido.bEsMaxima Then
            If ModelLocator.GetInstance.pedido.PRECALIBRADO = "F" Then

                ' The local order's PRECALIBRADO is also forced to "F", not only
                ' pedidoAComparar's.
                dc.pedido.PRECALIBRADO = "F"

                With ModelLocator.GetInstance.pedidoAComparar
                    .PRECALIBRADO = "F"
                    .CABIN.MOD_ESPESORES = "X"
                    .ojoInDerecho.ESP_BORDE = "-1"
                    .ojoInIzquierdo.ESP_BORDE = "-1"
                End With

            ElseIf ModelLocator.GetInstance.pedido.PRECALIBRADO = "B" Then
                With ModelLocator.GetInstance.pedidoAComparar
                    .PRECALIBRADO = "B"
                    .CABIN.MOD_ESPESORES = "X"
                    .ojoInDerecho.ESP_BORDE = ModelLocator.GetInstance.pedido.ojoInDerecho.ESP_BORDE
                    .ojoInIzquierdo.ESP_BORDE = ModelLocator.GetInstance.pedido.ojoInIzquierdo.ESP_BORDE
                End With
            End If

        End If

    End Sub


    ''' <summary>
    ''' Unlike the lens and diameter combos, this one does not set enableBNEOD.
    ''' </summary>
    Private Sub cmbIndice_SelectionChanged(sender As System.Object, e As System.Windows.Controls.SelectionChangedEventArgs) Handles cmbIndice.SelectionChanged
        dc.pedido.ojoInDerecho.IND_REF = CStr(Me.cmbIndice.SelectedValue)
        dc.pedido.ojoInIzquierdo.IND_REF = CStr(Me.cmbIndice.SelectedValue)
    End Sub
End Class
End Namespace
