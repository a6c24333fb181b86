' Lets the user pick how lens edge thickness is handled for the order exposed as
' DataContext.pedido. Checking a radio button shows at most one of three sub-views and stores a
' precalibration code in PRECALIBRADO: "B" for special thickness, "F" for digital, "C" for
' dimensions, or empty for none. For the digital option, SetValoresESPESOR derives one edge
' thickness from the frame type and configuration data and writes it to both eyes. When the
' control becomes visible on an order flagged bEsMaxima, digital precalibration is forced,
' replacing the none and dimensions choices.
Imports System.Windows
Imports System.Windows.Controls
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports System.Windows.Media.Animation
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.DAO
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports System.Threading

Namespace View.Pedido.FormasEspesores.Espesores
Partial Public Class EspesoresView
    Inherits UserControl

    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
    End Sub

#Region "Eventos Control"
    ''' <summary>
    ''' Re-opens the sub-view of whichever option is checked, so a view closed with its back button
    ''' can be shown again. Digital also recomputes the thickness. None shows nothing.
    ''' </summary>
    Private Sub btnSiguiente_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim pedido = DataContext.pedido
        If rdbEspesorEsp.IsChecked Then
            Me.viewEspeciales.Visibility = Windows.Visibility.Visible
        ElseIf rdbPrecalDigital.IsChecked Then
            Me.viewPrecalDigital.Visibility = Windows.Visibility.Visible
            SetValoresESPESOR()
        ElseIf rdbPrecalCotas.IsChecked Then
            Me.viewPrecalCotas.Visibility = Windows.Visibility.Visible
        End If
        pedido = Nothing
    End Sub

    ''' <summary>
    ''' Hides all sub-views first, so at most one is ever visible after a button is chosen.
    ''' </summary>
    Private Sub ShowView(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Me.viewEspeciales.Visibility = Windows.Visibility.Collapsed
        Me.viewPrecalDigital.Visibility = Windows.Visibility.Collapsed
        Me.viewPrecalCotas.Visibility = Windows.Visibility.Collapsed
        Dim rbtChk As RadioButton = CType(sender, RadioButton)

        Dim pedido = DataContext.pedido

        ' Compares trimmed, upper-cased names, so the sender is matched against each radio
        ' button's own name.
        Select Case rbtChk.Name.Trim().ToUpper()
            ' Choosing none also clears the thickness mode and both edge thicknesses, not just the
            ' code.
            Case rdbNinguno.Name.Trim().ToUpper()
                pedido.PRECALIBRADO = ""
                pedido.CABIN.MOD_ESPESORES = ""
                pedido.ojoInDerecho.ESP_BORDE = ""
                pedido.ojoInIzquierdo.ESP_BORDE = ""

            Case rdbEspesorEsp.Name.Trim().ToUpper()
                Me.viewEspeciales.Visibility = Windows.Visibility.Visible
                pedido.PRECALIBRADO = "B"

            Case rdbPrecalDigital.Name.Trim().ToUpper()
                pedido.PRECALIBRADO = "F"
                Me.viewPrecalDigital.Visibility = Windows.Visibility.Visible
                SetValoresESPESOR()

            Case rdbPrecalCotas.Name.Trim().ToUpper()
                pedido.PRECALIBRADO = "C"
                Me.viewPrecalCotas.Visibility = Windows.Visibility.Visible

        End Select

        pedido = Nothing

    End Sub

    ''' <summary>
    ''' Any exception, including a missing configuration row, is logged, and both edges are left
    ''' blank.
    ''' </summary>
    Private Sub SetValoresESPESOR()
        Dim espesor As String = ""
        Dim pedido = DataContext.pedido
        Try
            Select Case pedido.CABFRM.TIPO_MONTURA
                Case "I"
                    Dim clave As String = OfertaDAO.getClaveTaladro(pedido.ojoInDerecho.JER_EDI_INET)

                    ' The left eye's key is tried only when the right eye yields a null or empty
                    ' key.
                    If String.IsNullOrEmpty(clave) Then clave = OfertaDAO.getClaveTaladro(pedido.ojoInIzquierdo.JER_EDI_INET)

                    ' Single throws when zero or several configuration rows match the key, which
                    ' sends control to the catch block.
                    espesor = (From espesores As clsZES_INET_ESPCLI In ModelLocator.GetInstance().DatosConfig.ESPESORES
                               Where espesores.CLAVE_TLDRO = clave
                               Select espesores.ESP_TALADRO).Single

                    If String.IsNullOrEmpty(espesor) Then
                        ' Same row queried again; the CYLAREL value is used only when the customer
                        ' drill thickness is empty.
                        espesor = (From espesores As clsZES_INET_ESPCLI In ModelLocator.GetInstance().DatosConfig.ESPESORES
                                   Where espesores.CLAVE_TLDRO = clave
                                   Select espesores.CYLAREL_ESP_TALADRO).Single
                    End If

                Case "N"
                    ' Only bevels "05" and "06" yield a thickness. Each takes the _CTE value first
                    ' and falls back to the _CYLAREL value when that is empty.
                    If pedido.CABFRM.BISEL = "05" Then
                        espesor = ModelLocator.GetInstance().DatosConfig.DETALLES.ESP_R_METAL_CTE
                        If String.IsNullOrEmpty(espesor) Then espesor = ModelLocator.GetInstance().DatosConfig.DETALLES.ESP_R_METAL_CYLAREL
                    ElseIf pedido.CABFRM.BISEL = "06" Then
                        espesor = ModelLocator.GetInstance().DatosConfig.DETALLES.ESP_R_NYLON_CTE
                        If String.IsNullOrEmpty(espesor) Then espesor = ModelLocator.GetInstance().DatosConfig.DETALLES.ESP_R_NYLON_CYLAREL
                    Else
                        espesor = ""
                    End If

                Case "M", "A"
                    If Not ModelLocator.GetInstance().Mode = "ALROZAFFS" Then espesor = -1
                    espesor = ""
                Case Else
                    espesor = ""
            End Select
            ' Converts a stored value such as "2.5" to "2,5" under a culture whose currency
            ' decimal separator is a comma.
            espesor = espesor.Replace(".", Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyDecimalSeparator)

            pedido.ojoInDerecho.ESP_BORDE = espesor
            pedido.ojoInIzquierdo.ESP_BORDE = espesor

            ' Without a precalibration choice, the values just written are blanked again, so both
            ' eyes stay empty.
            If pedido.PRECALIBRADO = "" Then
                pedido.ojoInDerecho.ESP_BORDE = ""
                pedido.ojoInIzquierdo.ESP_BORDE = ""
            End If
        Catch ex As Exception
            Call LogAlroza.EscribirEventLog(ex.ToString, "ESPESOR DIGITAL -> SetValoresESPESOR")
            pedido.ojoInDerecho.ESP_BORDE = ""
            pedido.ojoInIzquierdo.ESP_BORDE = ""
        End Try


        pedido = Nothing
    End Sub

    Private Sub rdbNinguno_Checked(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Me.viewEspeciales.Visibility = Windows.Visibility.Collapsed
        Me.viewPrecalDigital.Visibility = Windows.Visibility.Collapsed
        Me.viewPrecalCotas.Visibility = Windows.Visibility.Collapsed
    End Sub

    ''' <summary>
    ''' Also enables the next button and the digital view's back button whenever digital is checked.
    ''' </summary>
    Private Sub EspesoresView_IsVisibleChanged(ByVal sender As System.Object, ByVal e As System.Windows.DependencyPropertyChangedEventArgs) Handles Me.IsVisibleChanged
        Dim ml As ModelLocator = ModelLocator.GetInstance
        If ml.pedido.bEsMaxima Then
            ' Setting IsChecked raises Checked but not Click, so ShowView does not run;
            ' PRECALIBRADO is set here before the Checked handler reads it.
            If rdbNinguno.IsChecked OrElse rdbPrecalCotas.IsChecked Then
                DataContext.pedido.PRECALIBRADO = "F"
                rdbPrecalDigital.IsChecked = True
            End If
        End If

        If rdbPrecalDigital.IsChecked Then
            btnSiguiente.IsEnabled = True
            viewPrecalDigital.btnAtras.IsEnabled = True
        End If
    End Sub

    ''' <summary>
    ''' Recomputes only for bEsMaxima orders. Those are checked in code, which raises Checked
    ''' without the Click path.
    ''' </summary>
    Private Sub rdbPrecalDigital_Checked(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles rdbPrecalDigital.Checked
        If ModelLocator.GetInstance.pedido.bEsMaxima Then SetValoresESPESOR()
    End Sub


#End Region

End Class
End Namespace
