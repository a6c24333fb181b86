' Handles the special-bevel settings of an order. The two commands are built on first access and
' start the open and position-selection actions. Opening the dialog fills `pedido.BISEL_ESPECIAL`
' with defaults in a fixed order: edge type and groove width from the bevel code, then
' `selectBiselEspecial`, then the bevel position from the orientation. Choosing a position, or a
' `BEVP` change event, fills `BEVM` from the public default-distance strings these members share.
Imports Cylarel.Midetec.ClassLibraryAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports System.ComponentModel
Imports Cylarel.Midetec.Aplicacion.Commands
Imports Cylarel.Midetec.Aplicacion.Model

Imports System.Reflection.Emit
Imports System.Resources
Imports System.Windows.Input
Imports Cylarel.Midetec.Aplicacion.View.Pedido.FormasEspesores.Biseles


Namespace ViewModel

Partial Public Class ViewModelPedido
    Inherits ViewModelBase

    Public DEFAULT_GWIDTH_DOUBLE As String
    Public DEFAULT_DISTANCIA_CURVA_SUPERIOR As String
    Public DEFAULT_DISTANCIA_CURVA_INFERIOR As String
    Private _selectPositionBevelCommand As RelayCommand
    Private _AbrirFrmBiselEspecialCommand As RelayCommand

    ''' <summary>
    ''' Finds the open window named "PrincipalBiselEspecial" and unchecks `cbxBS` or `cbxBI` when
    ''' the matching safety-bevel value is null or empty; it never sets either box to checked.
    ''' </summary>
    Private Sub NetejaCbx()
        Try
            For Each ventana As Object In System.Windows.Application.Current.Windows
                If ventana.Name = "PrincipalBiselEspecial" Then
                    Dim pantalla As BiselEspecial = CType(ventana, BiselEspecial)
                    If String.IsNullOrEmpty(pedido.BISEL_ESPECIAL.SAFETY_BEVEL_ANT) Then
                        pantalla.cbxBS.IsChecked = False
                    End If
                    If String.IsNullOrEmpty(pedido.BISEL_ESPECIAL.SAFETY_BEVEL_POST) Then
                        pantalla.cbxBI.IsChecked = False
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    Public ReadOnly Property selectPositionBevelCommand() As ICommand
        Get
            ' Built on the first read and cached, so each later read returns the same command
            ' instance.
            If _selectPositionBevelCommand Is Nothing Then
                Dim accion As Action(Of Object) = New Action(Of Object)(AddressOf EjecutarSelectPositionBevel)
                _selectPositionBevelCommand = New RelayCommand(accion, New Predicate(Of Object)(AddressOf PuedeEjecutarSelectPositionBevel))
            End If
            Return _selectPositionBevelCommand
        End Get
    End Property

    ''' <summary>
    ''' Stores the position as text in `BEVP`, resets `BEVC` to "0" and picks a default `BEVM` for
    ''' that position. For example, `opcion` 4 gives `BEVP` "4" and `BEVM` "50". Positions 1 and 3
    ''' use the upper-curve default, 5 uses the lower-curve default, 2 and 6 use "33", and 0 or any
    ''' other value gives "0".
    ''' </summary>
    Private Sub selectPositionBevel(ByVal opcion As Integer)
        pedido.BISEL_ESPECIAL.BEVP = CStr(opcion)
        pedido.BISEL_ESPECIAL.BEVC = CStr(0)

        Select Case opcion
            Case 0
                pedido.BISEL_ESPECIAL.BEVM = CStr(0)
            Case 1
                pedido.BISEL_ESPECIAL.BEVM = DEFAULT_DISTANCIA_CURVA_SUPERIOR
            Case 2
                pedido.BISEL_ESPECIAL.BEVM = CStr(33)
            Case 3
                pedido.BISEL_ESPECIAL.BEVM = DEFAULT_DISTANCIA_CURVA_SUPERIOR
            Case 4
                pedido.BISEL_ESPECIAL.BEVM = CStr(50)
            Case 5
                pedido.BISEL_ESPECIAL.BEVM = DEFAULT_DISTANCIA_CURVA_INFERIOR
            Case 6
                pedido.BISEL_ESPECIAL.BEVM = CStr(33)
            Case Else
                pedido.BISEL_ESPECIAL.BEVM = CStr(0)
        End Select
    End Sub

    Public ReadOnly Property AbrirFrmBiselEspecialCommand() As ICommand
        Get
            ' Created once, like the position command above.
            If _AbrirFrmBiselEspecialCommand Is Nothing Then
                Dim accion As Action(Of Object) = New Action(Of Object)(AddressOf EjecutarAbrirFrmBiselEspecial)
                _AbrirFrmBiselEspecialCommand = New RelayCommand(accion, New Predicate(Of Object)(AddressOf PuedeEjecutarAbrirFrmBiselEspecial))
            End If
            Return _AbrirFrmBiselEspecialCommand
        End Get
    End Property

    Public Sub AbrirFrmBiselEspecial()


        ' Bevel "03" shows a message and returns before any window is created or any order value
        ' is changed.
        If pedido.CABFRM.BISEL = "03" Then
            MsgBox(Cylarel.Midetec.Aplicacion.Resources.Strings.montura_taladrada_no_admite_personalizacion)
            Exit Sub
        End If

        Dim MyNewForm As New BiselEspecial
        ' The dialog binds to this view model, so its edits write straight into
        ' `pedido.BISEL_ESPECIAL`.
        MyNewForm.DataContext = Me
        MyNewForm.Owner = Me.ParentWindow

        Select Case pedido.CABFRM.BISEL

            Case "03"

            Case "05"
                pedido.BISEL_ESPECIAL.ETYP = "3"
                ' Bevel "05" gets `DEFAULT_GWIDTH`, while "06" below gets `DEFAULT_GWIDTH_DOUBLE`.
                ' Both set edge type "3".
                pedido.BISEL_ESPECIAL.GWIDTH = DEFAULT_GWIDTH
            Case "06"
                pedido.BISEL_ESPECIAL.ETYP = "3"
                pedido.BISEL_ESPECIAL.GWIDTH = DEFAULT_GWIDTH_DOUBLE
            Case "10"
                pedido.BISEL_ESPECIAL.ETYP = "1"
            Case "11"
                pedido.BISEL_ESPECIAL.ETYP = "4"
        End Select

        ' Only bevels "05", "06", "10" and "11" set ETYP just above.
        selectBiselEspecial(pedido.BISEL_ESPECIAL.ETYP)

        ' Orientation "01" sets the position and its distance. "02" and "03" change only `BEVP`
        ' and keep the current `BEVM`. Any other orientation leaves both unchanged.
        Select Case pedido.CABFRM.ORIENTACION

            Case "01"
                pedido.BISEL_ESPECIAL.BEVP = "1"
                pedido.BISEL_ESPECIAL.BEVM = DEFAULT_DISTANCIA_CURVA_SUPERIOR

            Case "02"
                pedido.BISEL_ESPECIAL.BEVP = "6"

            Case "03"
                pedido.BISEL_ESPECIAL.BEVP = "4"
        End Select

        ' Modal: returns only after the user closes the dialog.
        MyNewForm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Property-change handler. When `BEVP` becomes "1" while `BEVM` is "0" or empty, it fills in
    ''' the upper-curve default. Other positions and other properties are ignored.
    ''' </summary>
    Private Sub TrataCambiosBisel(ByVal sender As Object, ByVal es As PropertyChangedEventArgs)
        Select Case es.PropertyName
            Case "BEVP"
                Select Case pedido.BISEL_ESPECIAL.BEVP
                    Case "1"
                        If pedido.BISEL_ESPECIAL.BEVM = "0" Or String.IsNullOrEmpty(pedido.BISEL_ESPECIAL.BEVM) Then
                            pedido.BISEL_ESPECIAL.BEVM = DEFAULT_DISTANCIA_CURVA_SUPERIOR
                        End If
                End Select
        End Select
    End Sub

End Class

End Namespace
