' Lets the user pick how a second pair of glasses is supplied through five radio buttons, and
' stores each choice as three flags, BISEL, SERVIR_GAFA and MONTAJE, on pedido.CABIN of the
' DataContext, where "X" means set and an empty string means not set. The constructor reads the
' shared ModelLocator instance and makes the buttons visible when CABFRM.TIPO_MONTURA has a value.
' Each Checked handler writes one fixed flag combination. On unload the flags are written again
' from whichever button is checked, so the order keeps the final selection.
Imports Cylarel.Midetec.Aplicacion.Model

Namespace View.Pedido.SegundaGafa
''' <summary>
''' Lógica de interacción para SEMonturasLentes.xaml
''' </summary>
Public Class SEMonturasLentes

    ''' <summary>
    ''' Read only once, in the constructor, to set the visibility of rdbMonturaYLentesMontadas, so
    ''' changing it after construction does not affect that button.
    ''' </summary>
    Public puedeVerPedirMontaje As Visibility = Visibility.Visible

    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Inicializamos el modelo
        Dim modeloProv As ModelLocator = ModelLocator.GetInstance()

        ' When TIPO_MONTURA is Nothing or empty, no visibility is set here, and the buttons keep
        ' what the XAML gives them.
        If (Not String.IsNullOrEmpty(modeloProv.pedido.CABFRM.TIPO_MONTURA)) Then

            If (modeloProv.pedido.CABFRM.TIPO_MONTURA = "I" Or modeloProv.pedido.CABFRM.TIPO_MONTURA = "N") Then

            End If
            Me.rdbMonturaYLentesMontadas.Visibility = puedeVerPedirMontaje
            Me.rdbMonturaYLentesBiseladas.Visibility = Visibility.Visible
            Me.rdbMonturaYLentesSinBiselar.Visibility = Visibility.Visible
            Me.rdbSoloLentesBiseladas.Visibility = Visibility.Visible
            Me.rdbSoloLentesSinBiselar.Visibility = Visibility.Visible


        End If
    End Sub


#Region "RadioButtons RadioButtons-RadioButtons RadioButtons-RadioButtons"


    ''' <summary>
    ''' DataContext is typed Object, so pedido.CABIN is resolved by late binding at run time, and
    ''' the call fails if the DataContext lacks that path. Each handler writes all three flags, so
    ''' an earlier choice never leaves a stale "X".
    ''' </summary>
    Private Sub rdbMonturaYLentesMontadas_Checked(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles rdbMonturaYLentesMontadas.Checked


        Me.DataContext.pedido.CABIN.BISEL = "X"
        Me.DataContext.pedido.CABIN.SERVIR_GAFA = "X"
        Me.DataContext.pedido.CABIN.MONTAJE = "X"

    End Sub

    ''' <summary>
    ''' Same as the mounted option except that MONTAJE is cleared.
    ''' </summary>
    Private Sub rdbMonturaYLentesBiseladas_Checked(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles rdbMonturaYLentesBiseladas.Checked

        Me.DataContext.pedido.CABIN.BISEL = "X"
        Me.DataContext.pedido.CABIN.SERVIR_GAFA = "X"
        Me.DataContext.pedido.CABIN.MONTAJE = ""


    End Sub

    ''' <summary>
    ''' Only SERVIR_GAFA is set.
    ''' </summary>
    Private Sub rdbMonturaYLentesSinBiselar_Checked(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles rdbMonturaYLentesSinBiselar.Checked

        Me.DataContext.pedido.CABIN.BISEL = ""
        Me.DataContext.pedido.CABIN.SERVIR_GAFA = "X"
        Me.DataContext.pedido.CABIN.MONTAJE = ""
    End Sub

    ''' <summary>
    ''' Only BISEL is set.
    ''' </summary>
    Private Sub rdbSoloLentesBiseladas_Checked(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles rdbSoloLentesBiseladas.Checked

        Me.DataContext.pedido.CABIN.BISEL = "X"
        Me.DataContext.pedido.CABIN.SERVIR_GAFA = ""
        Me.DataContext.pedido.CABIN.MONTAJE = ""
    End Sub

    ''' <summary>
    ''' Clears all three flags, the same result as the fallback on unload.
    ''' </summary>
    Private Sub rdbSoloLentesSinBiselar_Checked(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles rdbSoloLentesSinBiselar.Checked

        Me.DataContext.pedido.CABIN.BISEL = ""
        Me.DataContext.pedido.CABIN.SERVIR_GAFA = ""
        Me.DataContext.pedido.CABIN.MONTAJE = ""
    End Sub

#End Region
#Region "Loaded SEMonturasLentes_Loaded"

        Private Sub SEMonturasLentes_Loaded(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles MyBase.Loaded


        End Sub

#End Region

#Region "Unloaded SEMonturasLentes_Unloaded"

        ''' <summary>
        ''' Rebuilds the flags from the button state as the view leaves. For example, with
        ''' rdbMonturaYLentesSinBiselar checked, the result is BISEL "", SERVIR_GAFA "X" and MONTAJE
        ''' "".
        ''' </summary>
        Private Sub SEMonturasLentes_Unloaded(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles MyBase.Unloaded


            If rdbMonturaYLentesMontadas.IsChecked = True Then
                Me.DataContext.pedido.CABIN.BISEL = "X"
                Me.DataContext.pedido.CABIN.SERVIR_GAFA = "X"
                Me.DataContext.pedido.CABIN.MONTAJE = "X"
            ElseIf rdbMonturaYLentesBiseladas.IsChecked = True Then
                Me.DataContext.pedido.CABIN.BISEL = "X"
                Me.DataContext.pedido.CABIN.SERVIR_GAFA = "X"
                Me.DataContext.pedido.CABIN.MONTAJE = ""
            ElseIf rdbMonturaYLentesSinBiselar.IsChecked = True Then
                Me.DataContext.pedido.CABIN.BISEL = ""
                Me.DataContext.pedido.CABIN.SERVIR_GAFA = "X"
                Me.DataContext.pedido.CABIN.MONTAJE = ""
            ElseIf rdbSoloLentesBiseladas.IsChecked = True Then
                Me.DataContext.pedido.CABIN.BISEL = "X"
                Me.DataContext.pedido.CABIN.SERVIR_GAFA = ""
                Me.DataContext.pedido.CABIN.MONTAJE = ""
            ElseIf (rdbSoloLentesSinBiselar.IsChecked = True) Then
                Me.DataContext.pedido.CABIN.BISEL = ""
                Me.DataContext.pedido.CABIN.SERVIR_GAFA = ""
                Me.DataContext.pedido.CABIN.MONTAJE = ""
            Else
                Me.DataContext.pedido.CABIN.BISEL = ""
                Me.DataContext.pedido.CABIN.SERVIR_GAFA = ""
                Me.DataContext.pedido.CABIN.MONTAJE = ""
            End If

        End Sub

#End Region


End Class
End Namespace
