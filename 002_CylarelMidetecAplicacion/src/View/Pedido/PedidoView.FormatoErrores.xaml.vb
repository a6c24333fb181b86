' Marks order-entry fields as erroneous or restores their normal look, reaching the child controls
' of the basic-data and shapes panels through late binding. DevuelveCampoDelOMA turns a short
' field code into an upper-cased control name and a control kind. CambiaFormatoCamposConError and
' DevuelveFormatoCamposConError call it first, then scan fixed grids for that name and swap in the
' error or the normal style. The two stepper routines colour a stepper's border and text the same
' way, and BuscaBloque resolves a dotted text path to a children collection or a single control.
Imports System.Windows
Imports Cylarel.Midetec.Aplicacion.Model
Imports System.Data.Entity
Imports System.Windows.Controls
Imports System.Windows.Media
Imports Cylarel.Midetec.Aplicacion.View.Pedido.Productos


Namespace View.Pedido
Partial Public Class PedidoView
    Inherits System.Windows.Controls.UserControl

    ''' <summary>
    ''' Expects oControl.Content to be a panel. Each child named BorderNumericStepper gets a red
    ''' border when conError is True and a gray one otherwise, and if its Child is named valueText,
    ''' that Child's style is swapped too. Members are resolved at run time, so a Content without
    ''' Children raises an error instead of being skipped.
    ''' </summary>
    Private Sub CambiaEstadoNumericStepperAError(ByVal oControl As Object, ByVal conError As Boolean)
        Dim oText As Object
        For Each oText In oControl.Content.children
            If oText.Name = "BorderNumericStepper" Then
                oText.BorderBrush = If(conError, Brushes.Red, Brushes.Gray)
                If oText.child.name = "valueText" Then
                    ' The text style follows conError like the border.
                    If conError Then
                        oText.child.style = ModelLocator.GetInstance.oStyle_txtCylarel_Error
                    Else
                        oText.child.style = ModelLocator.GetInstance.oStyle_txtCylarel
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Acts only on children of oBloque named DIST_NP and scans each one's Content like a single
    ''' stepper. The BorderNumericStepper found there is turned red, and its valueText child takes
    ''' the error style.
    ''' </summary>
    Private Sub CambiaEstadoNumericStepperAdicionalAError(ByVal oBloque As Object, ByVal conError As Boolean)
        Dim oText As Object
        Dim oControl As Object
        Dim oBorderAntesMod As Windows.Thickness

        For Each oText In oBloque.Children
            Select Case oText.name
                Case "DIST_NP" 'Caso no padecida
                    oBorderAntesMod = oText.Margin
                    For Each oControl In oText.content.children
                        If oControl.name = "BorderNumericStepper" Then
                            oControl.BorderBrush = Brushes.Red
                            If oControl.child.name = "valueText" Then
                                oControl.child.style = ModelLocator.GetInstance.oStyle_txtCylarel_Error
                            End If
                        End If
                    Next
            End Select
        Next

    End Sub

    ''' <summary>
    ''' Matching is exact and case-sensitive. SPH gives TXTESFERAOD and CYL gives TXTCILINDROOD,
    ''' both as TEXTBOX, while COLR gives CMBCOLORACION as COMBOBOX. Any other code leaves both
    ''' ByRef arguments untouched, so callers keep whatever they passed in.
    ''' </summary>
    Private Sub DevuelveCampoDelOMA(ByVal sOMA As String, ByRef sControlName As String, ByRef sTipoControl As String)
        Select Case sOMA
            Case "SPH"
                ' The name is upper-cased because callers compare it with the control's Name after
                ' ToUpper, which makes the lookup ignore the control's casing.
                sControlName = "txtEsferaOD".ToUpper
                sTipoControl = "TEXTBOX"
            Case "CYL"
                sControlName = "txtCilindroOD".ToUpper
                sTipoControl = "TEXTBOX"
            Case "COLR"
                sControlName = "cmbColoracion".ToUpper
                sTipoControl = "COMBOBOX"
            Case ""
            Case ""
            Case ""
            Case ""
            Case ""
            Case ""
            Case ""
            Case ""
            Case ""
            Case ""
        End Select
    End Sub

    ''' <summary>
    ''' Puts the normal styles back on the field behind an OMA code, mirroring
    ''' CambiaFormatoCamposConError, which applies the error styles.
    ''' </summary>
    Private Sub DevuelveFormatoCamposConError(ByVal setiquetaOMA As String, ByVal sTipoControl As String)

        Dim sControlName As String = ""
        Dim oMargen As Windows.Thickness
        ' sTipoControl is ByVal here, but passing it on ByRef lets the mapping overwrite this
        ' local copy, so a known code decides the control kind. For an unknown code, the passed
        ' kind is kept and sControlName keeps its initial value.
        DevuelveCampoDelOMA(setiquetaOMA, sControlName, sTipoControl)
        If sTipoControl = "TEXTBOX" Then
            ' Both GridC and GridD are searched. Exit For leaves only the current grid's loop, so
            ' the first match in each grid is restyled, and a name present in both grids is reset
            ' in both.
            For Each oTexto In frmDatosBasicos.GridC.Children
                If oTexto.name.ToString.ToUpper = sControlName Then
                    ' Margin is read before and written back after the style swap, so the field
                    ' keeps the Margin it had.
                    oMargen = oTexto.Margin
                    oTexto.Style = ModelLocator.GetInstance.oStyle_txtCylarel
                    oTexto.Margin = oMargen
                    Exit For
                End If
            Next
            For Each oTexto In frmDatosBasicos.GridD.Children
                If oTexto.name.ToString.ToUpper = sControlName Then
                    oMargen = oTexto.Margin
                    oTexto.Style = ModelLocator.GetInstance.oStyle_txtCylarel
                    oTexto.Margin = oMargen
                    Exit For
                End If
            Next
        End If
        If sTipoControl = "COMBOBOX" Then
            ' Combo boxes are looked for only in GridB.
            For Each oCombo In frmDatosBasicos.GridB.Children
                If oCombo.name.ToString.ToUpper = sControlName Then
                    oMargen = oCombo.Margin
                    oCombo.Style = ModelLocator.GetInstance.oStyle_ComboBox
                    oCombo.Margin = oMargen
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Traced case: CYL maps to TXTCILINDROOD and TEXTBOX, so a child of GridC or GridD named
    ''' txtCilindroOD, in any casing, gets oStyle_txtCylarel_Error with its Margin preserved.
    ''' </summary>
    Private Sub CambiaFormatoCamposConError(ByVal sEtiquetaOMA As String, ByVal sTipoControl As String)

        Dim sControlName As String = ""
        Dim oMargen As Windows.Thickness
        DevuelveCampoDelOMA(sEtiquetaOMA, sControlName, sTipoControl)
        If sTipoControl = "TEXTBOX" Then
            For Each oTexto In frmDatosBasicos.GridC.Children
                If oTexto.name.ToString.ToUpper = sControlName Then
                    oMargen = oTexto.Margin
                    oTexto.Style = ModelLocator.GetInstance.oStyle_txtCylarel_Error
                    oTexto.Margin = oMargen
                    Exit For
                End If
            Next
            For Each oTexto In frmDatosBasicos.GridD.Children
                If oTexto.name.ToString.ToUpper = sControlName Then
                    oMargen = oTexto.Margin
                    oTexto.Style = ModelLocator.GetInstance.oStyle_txtCylarel_Error
                    oTexto.Margin = oMargen
                    Exit For
                End If
            Next

        End If
        ' COLR leads here, and cmbColoracion in GridB gets oStyle_ComboBox_Error.
        If sTipoControl = "COMBOBOX" Then
            For Each oCombo In frmDatosBasicos.GridB.Children
                If oCombo.name.ToString.ToUpper = sControlName Then
                    oMargen = oCombo.Margin
                    oCombo.Style = ModelLocator.GetInstance.oStyle_ComboBox_Error
                    oCombo.Margin = oMargen
                    Exit For
                End If
            Next
        End If

    End Sub


    ''' <summary>
    ''' Trims and upper-cases OMA and compares it with upper-cased path literals, so case and
    ''' surrounding spaces are ignored; for example, " frmdatosbasicos.gridc " returns
    ''' GridC.Children. A Nothing OMA raises NullReferenceException at Trim.
    ''' </summary>
    Private Function BuscaBloque(ByVal OMA As String) As Object
        Dim OffObjCD As Object = Nothing

        Select Case OMA.Trim.ToString.ToUpper
            Case "frmDatosBasicos.GridC".Trim.ToString.ToUpper
                ' Grid and stack paths return a Children collection. The Calibre, Puente,
                ' Suplementos stepper and GridDA paths below return the element itself, so callers
                ' must know which shape each path yields.
                Return (frmDatosBasicos.GridC.Children)
            Case "frmDatosBasicos.GridD".Trim.ToString.ToUpper
                Return (frmDatosBasicos.GridD.Children)
            Case "frmDatosBasicos.GridB".Trim.ToString.ToUpper
                Return (frmDatosBasicos.GridB.Children)
            Case "frmDatosBasicos.DatosPedidoOD.stackIndice".Trim.ToString.ToUpper
                Return (frmDatosBasicos.DatosPedidoOD.stackIndice.Children)
            Case "frmDatosBasicos.DatosPedidoOI.stackIndice".Trim.ToString.ToUpper
                Return (frmDatosBasicos.DatosPedidoOI.stackIndice.Children)
            Case "frmDatosBasicos.DatosPedidoOD.GridDIAM".Trim.ToString.ToUpper
                Return (frmDatosBasicos.DatosPedidoOD.GridDIAM.Children)
            Case "frmDatosBasicos.DatosPedidoOI.GridDIAM".Trim.ToString.ToUpper
                Return (frmDatosBasicos.DatosPedidoOI.GridDIAM.Children)
            Case "frmDatosBasicos.DatosPedidoOD.GridLentes".Trim.ToString.ToUpper
                Return (frmDatosBasicos.DatosPedidoOD.GridLentes.Children)
            Case "frmDatosBasicos.DatosPedidoOI.GridLentes".Trim.ToString.ToUpper
                Return (frmDatosBasicos.DatosPedidoOI.GridLentes.Children)
            Case "frmDatosBasicos.DatosPedidoOD.stackTratamiento".Trim.ToString.ToUpper
                Return (frmDatosBasicos.DatosPedidoOD.stackTratamiento.Children)
            Case "frmDatosBasicos.DatosPedidoOI.stackTratamiento".Trim.ToString.ToUpper
                Return (frmDatosBasicos.DatosPedidoOI.stackTratamiento.Children)
            Case "frmFormasyEspesores.viewBasica.Calibre".Trim.ToString.ToUpper
                Return (frmFormasyEspesores.viewBasica.Calibre)
            Case "frmFormasyEspesores.viewBasica.Puente".Trim.ToString.ToUpper
                Return (frmFormasyEspesores.viewBasica.Puente)
            Case "frmDatosBasicos.Suplementos.nsDescentramientoOD".Trim.ToString.ToUpper
                Return (frmDatosBasicos.Suplementos.nsDescentramientoOD)
            Case "frmDatosBasicos.Suplementos.nsDescentramientoOI".Trim.ToString.ToUpper
                Return (frmDatosBasicos.Suplementos.nsDescentramientoOI)
            Case "frmDatosBasicos.Suplementos.nsPrisma1DioptriasOD".Trim.ToString.ToUpper
                Return (frmDatosBasicos.Suplementos.nsPrisma1DioptriasOD)
            Case "frmDatosBasicos.Suplementos.nsPrisma1DioptriasOI".Trim.ToString.ToUpper
                Return (frmDatosBasicos.Suplementos.nsPrisma1DioptriasOI)
            Case "frmDatosBasicos.Suplementos.nsPrisma1GradosOD".Trim.ToString.ToUpper
                Return (frmDatosBasicos.Suplementos.nsPrisma1GradosOD)
            Case "frmDatosBasicos.Suplementos.nsPrisma1GradosOI".Trim.ToString.ToUpper
                Return (frmDatosBasicos.Suplementos.nsPrisma1GradosOI)
            Case "frmDatosBasicos.DatosAdicionales.GridDA".Trim.ToString.ToUpper
                Return (frmDatosBasicos.DatosAdicionales.GridDA)
            ' Unrecognised paths return Nothing through OffObjCD, so callers must check for it
            ' before iterating.
            Case Else
                Return (OffObjCD)
        End Select

    End Function


End Class
End Namespace
