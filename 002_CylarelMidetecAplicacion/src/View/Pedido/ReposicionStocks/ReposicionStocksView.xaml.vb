' WPF control for entering stock lens replenishment lines, bound to a ViewModelPedido that it
' creates itself. While it is shown, the button stack of the visible MainView's order view is
' hidden, and it is shown again on unload. The sphere and cylinder boxes are normalised to signed
' decimals when they lose focus, and the view model's diameter list is then refiltered.
' anyadirLente builds a clsLenteStock from the current inputs, appends it to the list shared
' through ModelLocator, and shows that list in the grid.
Imports System.Globalization
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Markup
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Modelos
Imports Cylarel.Midetec.ClassLibraryAlroza.Utilidades
Imports Cylarel.Midetec.Aplicacion.ViewModel
Imports Cylarel.Midetec.Aplicacion.Model

Namespace View.Pedido.ReposicionStocks
Public Class ReposicionStocksView
    Inherits UserControl
    ''' <summary>
    ''' Host window, captured at the end of Loaded.
    ''' </summary>
    Dim ventana As Window

    Sub New()
        Me.Language = XmlLanguage.GetLanguage(CultureInfo.CurrentCulture.Name)
        ' Esta llamada es exigida por el diseñador.
        InitializeComponent()
        ' The right eye is flagged SOLO_STOCK = "X", and an empty lenteStock gives the quantity
        ' binding a target before the view model becomes the DataContext.
        Dim VMP As New ViewModelPedido
        VMP.pedido.ojoInDerecho.SOLO_STOCK = "X"
        VMP.lenteStock = New clsLenteStock
        Me.DataContext = VMP
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub

    Private Sub DatosBasicosView_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        If Me.IsVisible = True Then
            Try
                ' Windows are handled late-bound; any window that is not a MainView fails the cast
                ' at the next line, and the inner Catch lets the loop go on.
                For Each face As Object In Application.Current.Windows
                    If face.isvisible Then
                        Try
                            Dim GU As MainView = face
                            GU.viewPedido.stkBotons.Visibility = Visibility.Hidden
                        Catch ex As Exception

                        End Try

                    End If
                Next
            Catch ex As Exception

            End Try
        End If
        Me.txtReferencia.Focus()

        Me.ventana = Window.GetWindow(Me)
    End Sub

    Private Sub txtEsfera_LostFocus(sender As Object, e As RoutedEventArgs) Handles txtEsfera.LostFocus
        Dim valorFinal As String = ""

        ' Keeps only characters with codes 43 to 57, which is '+' through '9', so signs, comma,
        ' point and digits survive. For example "-1,25x" becomes "-1,25".
        For i = 0 To sender.text.length - 1
            'voy revisando el numero que hay en cada posicion, empieza por el 0
            Dim ascii As Integer = Asc(sender.text.substring(i, 1))

            '<----aqui permitimos los numeros
            If ascii >= 43 And ascii <= 57 Then
                valorFinal &= Chr(ascii)
            End If


        Next

        ' If nothing survives, the box keeps its text and the diameters are not refiltered.
        If valorFinal = "" Then
            Exit Sub
        End If

        sender.Text = valorFinal


        Dim Texto As String = ""

        ' The comma is turned into a point because Val reads only '.' as a decimal separator:
        ' "-1,25" gives -1.25, while "2,5" left as it is would give 2. Val stops at the first
        ' invalid character.
        txtEsfera.Text = txtEsfera.Text.Replace(",", ".")
        txtEsfera.Text = Val(txtEsfera.Text).ToString("0.##", CultureInfo.InvariantCulture)
        txtEsfera.Text = txtEsfera.Text.Replace(",", ".")

        Texto = txtEsfera.Text

        ' Positive values get an explicit sign, so 2.5 is shown as "+2.5" and -1.25 stays "-1.25".
        If Texto.ElementAt(0) = "-" Then
        Else
            txtEsfera.Text = "+" + txtEsfera.Text
        End If



        Me.DataContext.FiltraDiametros("D")

    End Sub

    Private Sub txtCilindro_LostFocus(sender As Object, e As RoutedEventArgs) Handles txtCilindro.LostFocus
        Dim valorFinal As String = ""

        For i = 0 To sender.text.length - 1
            'voy revisando el numero que hay en cada posicion, empieza por el 0
            Dim ascii As Integer = Asc(sender.text.substring(i, 1))

            '<----aqui permitimos los numeros
            If ascii >= 43 And ascii <= 57 Then
                valorFinal &= Chr(ascii)
            End If


        Next

        If valorFinal = "" Then
            Exit Sub
        End If

        sender.Text = valorFinal


        Dim Texto As String = ""
        ' Same normalisation as the sphere, e.g. "0,50" gives "+0.5".
        txtCilindro.Text = txtCilindro.Text.Replace(",", ".")
        txtCilindro.Text = Val(txtCilindro.Text).ToString("0.##", CultureInfo.InvariantCulture)


        Texto = txtCilindro.Text

        If Texto.ElementAt(0) = "-" Then
        Else
            txtCilindro.Text = "+" + txtCilindro.Text
        End If

        Me.DataContext.FiltraDiametros("D")

    End Sub



    Private Sub txtEsfera_PreviewKeyDown(sender As Object, e As KeyEventArgs) Handles txtEsfera.PreviewKeyDown

    End Sub

    Private Sub ReposicionStocksView_Unloaded(sender As Object, e As RoutedEventArgs) Handles Me.Unloaded
        If Me.IsVisible = False Then
            Try
                For Each face As Object In Application.Current.Windows
                    If face.isvisible Then
                        Try
                            Dim GU As MainView = face
                            GU.viewPedido.stkBotons.Visibility = Visibility.Visible
                        Catch ex As Exception

                        End Try

                    End If
                Next
            Catch ex As Exception

            End Try
        End If

    End Sub

    Private Sub anyadirLente()
        Dim nuevoLenteStock As New clsLenteStock
        nuevoLenteStock.esfera = "" & txtEsfera.Text
        nuevoLenteStock.cilindro = "" & txtCilindro.Text
        ' Concatenating with "" turns a Nothing selection into an empty string.
        nuevoLenteStock.diametro = "" & DatosPedidoStock.cmbDiametros.SelectedValue
        nuevoLenteStock.descripcion = "" & DatosPedidoStock.cmbLente.SelectedItem.name
        nuevoLenteStock.jerga_edi = "" & DatosPedidoStock.cmbLente.SelectedValue
        nuevoLenteStock.cantidad = Me.DataContext.lenteStock.cantidad
        nuevoLenteStock.opc = "" & txtOPC.Text
        ModelLocator.GetInstance().listaLentesStock.Add(nuevoLenteStock)
        ' Clearing ItemsSource before reassigning the same list makes the grid read it again and
        ' show the new line.
        Me.dtgLentesStock.ItemsSource = Nothing
        Me.dtgLentesStock.ItemsSource = ModelLocator.GetInstance().listaLentesStock
        ' Quantity goes back to "0" after each added line.
        Me.DataContext.lenteStock.cantidad = "0"
    End Sub

    Private Sub BorrarLinea()

    End Sub


    Private Sub limpiar()
        ' Replaces the whole order object in the view model, and the OPC box and quantity are
        ' reset along with it.
        Me.DataContext.pedido = New clsPedido

        txtOPC.Text = ""
        Me.DataContext.lenteStock.cantidad = "0"
    End Sub
End Class
End Namespace
