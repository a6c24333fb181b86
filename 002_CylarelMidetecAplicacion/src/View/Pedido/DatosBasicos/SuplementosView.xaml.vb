' Decides whether the supplement base combo boxes may open their drop-down, based on the
' application mode. Outside "ALROZAFFS" mode it asks the DataContext to load bases, then reads the
' result lines left in the shared order held by ModelLocator. In "ALROZAFFS" mode the combo's name
' picks the side code passed to ObtenerBasesFFS, whose Boolean result decides directly. The
' constructor hides the automatic-base checkbox outside that mode.
Imports System.Windows.Controls
Imports System.Windows
Imports Cylarel.Midetec.Aplicacion.Componentes
Imports Cylarel.Midetec.ClassLibraryAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza

Namespace View.Pedido.DatosBasicos
    Partial Public Class SuplementosView
        Inherits UserControl

        ''' <summary>
        ''' bHayTexto starts False, so any path that never sets it keeps the list closed, such as a
        ''' null listTRETURN or a sender with another name.
        ''' </summary>
        Private Sub CustomComboBox_DropDownOpened(sender As Object, e As EventArgs)
            Dim bHayTexto As Boolean = False
            If (ModelLocator.GetInstance.Mode <> "ALROZAFFS") Then
                DataContext.ObtenerBases()
                If Not ModelLocator.GetInstance.pedido.listTRETURN Is Nothing Then
                    If ModelLocator.GetInstance.pedido.listTRETURN.Count > 0 Then
                        ' Opens as soon as one line has a TYPE other than "E"; if every line is
                        ' "E" it stays closed. For example, TYPE values E, E, X open it, while E,
                        ' E close it.
                        For Each oLINE As Object In ModelLocator.GetInstance.pedido.listTRETURN
                            If oLINE.TYPE = "E" Then
                                bHayTexto = False
                            Else
                                bHayTexto = True
                                Exit For
                            End If
                        Next
                    Else
                        ' A list that exists but is empty still lets the drop-down open.
                        bHayTexto = True
                    End If
                End If

            Else
                ' Each opening creates its own query object, passed as the third argument with the
                ' second left at its default.
                Dim consulta As New clsConsultaTablasFFS
                ' sender is late-bound, so Name here and IsDropDownOpen below are resolved at run
                ' time. "cmbBEspOD" passes "D" and "cmbBEspOI" passes "I".
                If sender.name = "cmbBEspOD" Then
                    bHayTexto = DataContext.ObtenerBasesFFS("D", , consulta)
                ElseIf sender.name = "cmbBEspOI" Then
                    bHayTexto = DataContext.ObtenerBasesFFS("I", , consulta)
                End If
            End If
            If (bHayTexto = True) Then
                sender.IsDropDownOpen = True
            Else
                sender.IsDropDownOpen = False
            End If

        End Sub

        ''' <summary>
        ''' Returns True when at least one of ESFERA, CILINDRO, EJE or ADICION is non-empty after
        ''' trimming. Because And does not short-circuit, Trim runs on all four fields, so each one
        ''' must be non-null.
        ''' </summary>
        Private Function bHayOjoDerecho() As Boolean
            If String.IsNullOrEmpty(ModelLocator.GetInstance.pedido.ojoInDerecho.ESFERA.Trim()) And String.IsNullOrEmpty(ModelLocator.GetInstance.pedido.ojoInDerecho.CILINDRO.Trim()) And _
                            String.IsNullOrEmpty(ModelLocator.GetInstance.pedido.ojoInDerecho.EJE.Trim()) And String.IsNullOrEmpty(ModelLocator.GetInstance.pedido.ojoInDerecho.ADICION.Trim()) Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Applies the same four-field test to ojoInIzquierdo.
        ''' </summary>
        Private Function bHayOjoIzquierdo() As Boolean
            If String.IsNullOrEmpty(ModelLocator.GetInstance.pedido.ojoInIzquierdo.ESFERA.Trim()) And String.IsNullOrEmpty(ModelLocator.GetInstance.pedido.ojoInIzquierdo.CILINDRO.Trim()) And _
                            String.IsNullOrEmpty(ModelLocator.GetInstance.pedido.ojoInIzquierdo.EJE.Trim()) And String.IsNullOrEmpty(ModelLocator.GetInstance.pedido.ojoInIzquierdo.ADICION.Trim()) Then
                Return False
            Else
                Return True
            End If
        End Function

        Private Sub cmbBEspOD_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles cmbBEspOD.MouseDown
            sender.PopUp.close()
        End Sub

        Public Sub New()

            InitializeComponent()

            ' The automatic-base option applies only to "ALROZAFFS" mode, the same mode that
            ' loads bases through ObtenerBasesFFS.
            If ModelLocator.GetInstance.Mode <> "ALROZAFFS" Then
                Me.chkBaseAutomatica.Visibility = Visibility.Collapsed
            End If

        End Sub

    End Class
End Namespace
