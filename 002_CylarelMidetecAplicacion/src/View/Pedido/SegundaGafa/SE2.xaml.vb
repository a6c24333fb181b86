Imports Cylarel.Midetec.Aplicacion.Model

Namespace View.Pedido.SegundaGafa
Public Class SE2
    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

        'si no tiene adicion, esconder los radiobutton rdbGraduacionCerca y rdbGraduacionLejos
        Dim modelLoc As ModelLocator = ModelLocator.GetInstance()

        ' Near and distance options need an addition. When the right eye has one, it alone
        ' decides; the left eye counts only if the right is empty.
        If String.IsNullOrEmpty(modelLoc.Adicion_Original_OD) And String.IsNullOrEmpty(modelLoc.Adicion_Original_OI) Then
            rdbGraduacionCerca.Visibility = Windows.Visibility.Collapsed
            rdbGraduacionLejos.Visibility = Windows.Visibility.Collapsed
        ElseIf Not String.IsNullOrEmpty(modelLoc.Adicion_Original_OD) Then
            ' Val reads the leading number, so "+0.00" or text with no number counts as no
            ' addition.
            If Val(modelLoc.Adicion_Original_OD) = 0.0 Then
                rdbGraduacionCerca.Visibility = Windows.Visibility.Collapsed
                rdbGraduacionLejos.Visibility = Windows.Visibility.Collapsed
            End If
        ElseIf Not String.IsNullOrEmpty(modelLoc.Adicion_Original_OI) Then
            If Val(modelLoc.Adicion_Original_OI) = 0.0 Then
                rdbGraduacionCerca.Visibility = Windows.Visibility.Collapsed
                rdbGraduacionLejos.Visibility = Windows.Visibility.Collapsed
            End If
        End If
        
    End Sub

    ''' <summary>
    ''' The checked option is the prescription the next order starts from ("M" same, "L" distance,
    ''' "C" near, "D" a different one); ViewModelMainView reads it when the order screen reloads.
    ''' </summary>
    Private Sub rdbGraduacion_Checked(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles rdbMismaGraduacion.Checked, rdbGraduacionLejos.Checked, rdbGraduacionCerca.Checked, rdbGraduacionDiferente.Checked
        If sender Is rdbMismaGraduacion Then ModelLocator.GetInstance().PasoSegundaReceta = "M"
        If sender Is rdbGraduacionLejos Then ModelLocator.GetInstance().PasoSegundaReceta = "L"
        If sender Is rdbGraduacionCerca Then ModelLocator.GetInstance().PasoSegundaReceta = "C"
        If sender Is rdbGraduacionDiferente Then ModelLocator.GetInstance().PasoSegundaReceta = "D"
    End Sub
End Class
End Namespace
