' Fills an order from a JalmeNia reading and exposes the lists and the command that the
' frame-and-shape screens bind to. recuperarLecturasJalmeNia runs when the mediator sends
' "RecuperarLecturasJalmeNia". It copies the first reading's centring, box and curve data into
' pedido and imports its OMA trace into pedido.listFORMAS. It then uses the DatosAdicionales rows
' to decide which optional fields to copy, so those rows must already be loaded.
' guardarFormaCommand opens GuardarBiseladoView on the same pedido and LecturasTrazador, while
' cambiaFormatoAError and CambiaEstadoNumericStepperAError switch controls between error and
' normal styles through late-bound member access.
Imports System.Windows.Threading
Imports System.Windows.Controls
Imports System.Windows.Media
Imports Cylarel.Midetec.Aplicacion.MediatorLib
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Modulos.Utilidades
Imports Cylarel.Midetec.Aplicacion.View
Imports Cylarel.Midetec.Aplicacion.View.Pedido
Imports Cylarel.Midetec.Aplicacion.View.Pedido.FormasEspesores
Imports Cylarel.Midetec.Aplicacion.View.Pedido.FormasEspesores.Formas
Imports Cylarel.Midetec.ClassLibraryAlroza
Imports Cylarel.Midetec.AgenteTrazador.Utilidades
Imports System.Windows.Input

Namespace ViewModel
Partial Public Class ViewModelPedido
    Inherits ViewModelBase

#Region "Variables"


    ''' <summary>
    ''' Created on the first read of guardarFormaCommand and reused after that.
    ''' </summary>
    Private _guardarFormaCommand As Commands.RelayCommand
    ''' <summary>
    ''' Backing fields for the lists below; each setter raises PropertyChanged, so bound views
    ''' refresh when a list is replaced but not when items are added to it.
    ''' </summary>
    Private _listaMarcas, _listaModelos, _ListaColores, _ListaEAN11, _listaCalibres As List(Of String)
    Private _listaMonturas, _listaBisel As List(Of EntidadesAlroza.ValuePair)

#End Region

#Region "Properties"


    ''' <summary>
    ''' The additional-data rows of the chosen lenses; both grids of DatosAdicionalesView take it as
    ''' DataContext and rebuild their rows when it is replaced.
    ''' </summary>
    Private _datosAdicionales As List(Of OFT_LENDAT)
    Public Property DatosAdicionales As List(Of OFT_LENDAT)
        Get
            Return _datosAdicionales
        End Get
        Set(ByVal value As List(Of OFT_LENDAT))
            _datosAdicionales = value
            OnPropertyChanged("DatosAdicionales")
        End Set
    End Property



#End Region

#Region "Métodos"

    ''' <summary>
    ''' The mediator passes a list of readings; the whole list is kept in _lecturasICenter, but only
    ''' the first element feeds the order, and First throws on an empty list.
    ''' </summary>
    <MediatorMessageSink("RecuperarLecturasJalmeNia", ParameterType:=GetType(List(Of ValriRia.clsLecturaJalmeNia)))>
    Public Sub recuperarLecturasJalmeNia(lecturas As List(Of ValriRia.clsLecturaJalmeNia))

        _lecturasICenter = lecturas

        Dim lec = lecturas.First

        ' Records where the order came from: not a duplicate, not a prescription, but a JalmeNia
        ' reading.
        vieneDeDuplicar = False
        pedido.bVieneDeReceta = False
        pedido.bVieneDeJalmeNia = True

        pedido.ojoInDerecho.DIST_NP = lec.DNP_OD
        pedido.ojoInIzquierdo.DIST_NP = lec.DNP_OI
        pedido.ojoInDerecho.ALT_ARO = lec.Altura_Montaje_OD
        pedido.ojoInIzquierdo.ALT_ARO = lec.Altura_Montaje_OI
        pedido.CABFRM.TIPO_ALTURA = "B" 'Altura de box
        pedido.CABFRM.CALIBRE = lec.Calibre
        pedido.CABFRM.ALT_BOX = lec.AlturaBoxing
        pedido.CABFRM.PUENTE = lec.Puente

        'En Facialisis la base es la misma para las dos gafas. No hay curva de base del ojo izquierdo
        pedido.CABFRM.BASEGAFA_OD = lec.Curva_Base
        pedido.CABFRM.BASEGAFA_OI = lec.Curva_Base

        '' Códigos para inserta en los campos del desplegable si está o no está en la variante
        Select Case pedido.CABFRM.ORIGEN_DATOS

            Case "S" 'ATRIX

                pedido.CABFRM.PUENTE = lec.Puente
                pedido.CABFRM.CALIBRE = lec.Calibre
                pedido.CABFRM.ALT_BOX = lec.AlturaBoxing

            Case "F" 'Facialisis

                pedido.CABFRM.PUENTE = lec.Puente

        End Select

        Dim filasAux As ArrayList
        filasAux = New ArrayList
        ' Shapes are imported only when the reading carries an OMA trace; otherwise
        ' pedido.listFORMAS keeps its current contents.
        If Not String.IsNullOrEmpty(lec.OMA) Then

            ' If the import fails, or anything fails inside the loop, the shapes on the order are
            ' cleared and the user is shown the error.
            Try
                Try
                    ' ImportaFichero fills filasAux with trace rows parsed from the OMA text;
                    ' listFORMAS is replaced only after it returns, and on failure the outer
                    ' handler sets an empty list instead.
                    UtilidadesTrazador.ImportaFichero("JALMENIA", "", Nothing, lec.OMA, False, filasAux)

                    pedido.listFORMAS = New List(Of Estructuras.clsZFORMAS)

                    Dim frm As New Estructuras.clsZFORMAS
                Catch ex As Exception
                    Throw
                End Try

                ' Each item is cast to clsLecturasTrazador as the loop runs, so any other item
                ' type in filasAux raises InvalidCastException and lands in the outer handler.
                For Each row As EntidadesAlroza.clsLecturasTrazador In filasAux

                    ' Every row gets its hex points, but only rows whose TIPO_PUNTOS is "R" become
                    ' shapes.
                    row.PUNTOS_HEX = UtilidadesTrazador.ConvercionPuntosToHEX(row.PUNTOS_CALCULADOS)

                    If row.TIPO_PUNTOS = "R" Then

                        Dim frm As New Estructuras.clsZFORMAS
                        With frm
                            ' Trace side "R" maps to the right eye, stored as LENTE "D" with the
                            ' OD height and DNP; any other side value is treated as the left eye
                            ' ("I").
                            If row.LENTE = "R" Then
                                pedido.FormaROD = row.PUNTOS_HEX
                                .ALTURA = lec.Altura_Montaje_OD
                                .DIST_NP = lec.DNP_OD
                                .LENTE = "D"
                            Else
                                pedido.FormaROI = row.PUNTOS_HEX
                                .ALTURA = lec.Altura_Montaje_OI
                                .DIST_NP = lec.DNP_OI
                                .LENTE = "I"
                            End If

                            .ALTURABOX = row.ALTURA_BOX
                            .ANCHURABOX = row.ANCHURA_BOX
                            .BASEGAFA = row.BASEGAFA
                            ' Length and point count are fixed at "600" whatever the row holds.
                            .LONGITUD = "600"
                            .NUMPUNTOS = "600"
                            .ORIGEN = pedido.CABFRM.ORIGEN_DATOS
                            .PUENTE = lec.Puente
                            .PUNTOS = row.PUNTOS_HEX
                            .TIPO_ALTUR = pedido.CABFRM.TIPO_ALTURA
                            .TIPO_MONTU = pedido.CABFRM.TIPO_MONTURA
                            .TIPOPUNTOS = "R"
                        End With
                        pedido.listFORMAS.Add(frm)

                    End If
                Next
            Catch ex2 As Exception
                ' A failure in the import or the loop discards every shape added so far, while
                ' FormaROD and FormaROI already set from earlier rows keep their values.
                pedido.listFORMAS = New List(Of Estructuras.clsZFORMAS)
                System.Windows.MessageBox.Show("No se han podido importar las formas de la lectura." & vbCrLf & ex2.Message)
            End Try
        End If

        ' DatosAdicionales must be set before this point, which lies outside the try, because a
        ' Nothing list throws NullReferenceException here; only rows with OBLIGATORIO "X" copy a
        ' value, so fields the lens does not require keep what they had.
        For Each datoAdicional As OFT_LENDAT In DatosAdicionales
            Select Case datoAdicional.BAPI_CAMPO
                Case "ALT_ARO"
                    If datoAdicional.OBLIGATORIO = "X" Then
                        pedido.CABFRM.ALTURA_OD = lec.Altura_Montaje_OD
                        pedido.CABFRM.ALTURA_OI = lec.Altura_Montaje_OI
                    End If

                Case "DIST_VERT"
                    If datoAdicional.OBLIGATORIO = "X" Then
                        pedido.ojoInDerecho.DIST_VERT = lec.Distancia_Vertice_OD
                        pedido.ojoInIzquierdo.DIST_VERT = lec.Distancia_Vertice_OI
                    End If

                Case "DIST_TRAB"
                    If datoAdicional.OBLIGATORIO = "X" Then
                    End If

                Case "GRAD_PANTOS"
                    If datoAdicional.OBLIGATORIO = "X" Then
                        ' The reading holds a single pantoscopic angle, so both eyes get the same
                        ' value; the wrap angle below is handled the same way.
                        pedido.ojoInDerecho.GRAD_PANTOS = lec.AnguloPantoscopico
                        pedido.ojoInIzquierdo.GRAD_PANTOS = lec.AnguloPantoscopico
                    End If

                Case "GRAD_ENVOLV"
                    If datoAdicional.OBLIGATORIO = "X" Then
                        pedido.ojoInDerecho.GRAD_ENVOLV = lec.Angulo_envolvencia
                        pedido.ojoInIzquierdo.GRAD_ENVOLV = lec.Angulo_envolvencia
                    End If

                Case "ALT_PAS"
                    If datoAdicional.OBLIGATORIO = "X" Then
                        pedido.ojoInDerecho.ALT_PAS = lec.Altura_pasillo_OD
                        pedido.ojoInIzquierdo.ALT_PAS = lec.Altura_pasillo_OD
                    End If
            End Select
        Next
    End Sub
    ''' <summary>
    ''' GuardarForma takes no argument, but VB's relaxed delegate conversion lets it stand as
    ''' Action(Of Object), so the command parameter is ignored.
    ''' </summary>
    Public ReadOnly Property guardarFormaCommand() As ICommand
        Get
            If _guardarFormaCommand Is Nothing Then
                _guardarFormaCommand = New Commands.RelayCommand(New Action(Of Object)(AddressOf GuardarForma),
                                                                   AddressOf guardarFormaPuedeEjecutar)
            End If

            Return _guardarFormaCommand
        End Get
    End Property

    Private Sub GuardarForma()
        Dim vNew As New GuardarBiseladoView
        With vNew
            ' The dialog's view model shares this order and the tracer readings, and selfView
            ' gives it a reference to its own window; DataContext is typed Object, so these
            ' property sets are late-bound.
            .DataContext = New ViewModelGuardarBiselado
            .DataContext.pedido = pedido
            .DataContext.lecturasTrazador = LecturasTrazador
            .DataContext.selfView = vNew
            .Owner = ParentWindow
            .ShowDialog()
        End With

        ' Runs once the modal dialog closes, however it was closed, and logs the use with Now as
        ' both start and end time.
        Utilidades.GuardaRegistroUsos(Model.AreaVenta.CLIENTESAP, TokenRegistro(dHoraRegistroEntradaPantallaRealizarPedido), "REALIZAR PEDIDO", Now, Now, "FORMASYESPESORES.BISELADORREMOTO.GUARDAR", "FormaRemotas.xaml.vb", "", "", "", "", "", "", "", "", "")
    End Sub

    ''' <summary>
    ''' Each list setter raises PropertyChanged with the property's exact name, which the bindings
    ''' rely on, so renaming a property means renaming the string as well.
    ''' </summary>
    Public Property ListaMarcas As List(Of String)
        Set(ByVal value As List(Of String))
            _listaMarcas = value
            OnPropertyChanged("ListaMarcas")
        End Set
        Get
            Return _listaMarcas
        End Get
    End Property
    Public Property ListaModelos As List(Of String)
        Set(ByVal value As List(Of String))
            _listaModelos = value
            OnPropertyChanged("ListaModelos")
        End Set
        Get
            Return _listaModelos
        End Get
    End Property

    Public Property ListaColores As List(Of String)
        Set(ByVal value As List(Of String))
            _ListaColores = value
            OnPropertyChanged("ListaColores")
        End Set
        Get
            Return _ListaColores
        End Get
    End Property
    Public Property ListaEAN11 As List(Of String)
        Set(ByVal value As List(Of String))
            _ListaEAN11 = value
            OnPropertyChanged("ListaEAN11")
        End Set
        Get
            Return _ListaEAN11
        End Get
    End Property
    Public Property ListaCalibres As List(Of String)
        Set(ByVal value As List(Of String))
            _listaCalibres = value
            OnPropertyChanged("ListaCalibres")
        End Set
        Get
            Return _listaCalibres
        End Get
    End Property

    Public Property ListaMonturas As List(Of EntidadesAlroza.ValuePair)
        Set(ByVal value As List(Of EntidadesAlroza.ValuePair))
            _listaMonturas = value
            OnPropertyChanged("ListaMonturas")
        End Set
        Get
            Return _listaMonturas
        End Get
    End Property

    Public Property ListaBisel As List(Of EntidadesAlroza.ValuePair)
        Set(ByVal value As List(Of EntidadesAlroza.ValuePair))
            _listaBisel = value
            OnPropertyChanged("ListaBisel")
        End Set
        Get
            Return _listaBisel
        End Get
    End Property

    ''' <summary>
    ''' Declared next to its property, unlike the other list fields, but it behaves the same way.
    ''' </summary>
    Private _listaOrientacionBisel As List(Of EntidadesAlroza.ValuePair)
    Public Property listaOrientacionBisel As List(Of EntidadesAlroza.ValuePair)
        Set(ByVal value As List(Of EntidadesAlroza.ValuePair))
            _listaOrientacionBisel = value
            OnPropertyChanged("listaOrientacionBisel")
        End Set
        Get
            Return _listaOrientacionBisel
        End Get
    End Property

    ''' <summary>
    ''' The DataRow names a block (BLOQUE), a control kind (TIPO_CONTROL) and a control name
    ''' (NOMBRE_CONTROL); the kind decides how the block is searched and which error or normal style
    ''' is applied, names and kinds compare case-insensitively, and an unknown kind changes nothing.
    ''' </summary>
    Private Sub cambiaFormatoAError(fila As DataRow, conError As Boolean)

        ' control is typed Object, so name, Margin, Style and Children are resolved at run time,
        ' and an element that lacks one of them throws MissingMemberException.
        Dim control = Nothing
        control = BuscaBloque(fila.Item("BLOQUE"))
        If control Is Nothing Then Exit Sub
        Dim marginControl As System.Windows.Thickness
        If fila.Item("TIPO_CONTROL").ToString.ToUpper = "TEXTBOX" Then
            ' For TEXTBOX and COMBOBOX the block itself is enumerated, and only the first control
            ' with the matching name is restyled.
            For Each ctl In control
                If ctl.name.ToString.ToUpper = fila.Item("NOMBRE_CONTROL").ToString.ToUpper() Then
                    ' The margin is saved before the style swap and written back after it, so a
                    ' Margin set by the new style cannot move the control.
                    marginControl = ctl.Margin
                    If conError = True Then
                        ctl.Style = Model.oStyle_txtCylarel_Error
                    Else
                        ctl.Style = Model.oStyle_txtCylarel
                    End If
                    ctl.Margin = marginControl
                    Exit For
                End If
            Next
        End If

        If fila.Item("TIPO_CONTROL").ToString.ToUpper = "COMBOBOX" Then
            For Each ctl In control
                If ctl.name.ToString.ToUpper = fila.Item("NOMBRE_CONTROL").ToString.ToUpper() Then
                    marginControl = ctl.Margin
                    If conError = True Then
                        ctl.Style = Model.oStyle_ComboBox_Error
                    Else
                        ctl.Style = Model.oStyle_ComboBox
                    End If
                    ctl.Margin = marginControl
                    Exit For
                End If
            Next
        End If

        If fila.Item("TIPO_CONTROL").ToString.ToUpper = "NSTEPADIC" Then

            ' For NSTEPADIC the block's Children are scanned and unnamed children are skipped;
            ' with no Exit For, every child with the matching name is restyled.
            For Each ctl In control.Children
                If String.IsNullOrEmpty(ctl.name) Then Continue For
                If ctl.name.ToString.ToUpper = fila.Item("NOMBRE_CONTROL").ToString.ToUpper() Then
                    marginControl = ctl.Margin
                    If TypeOf ctl Is TextBox Then

                        If conError = True Then
                            ctl.Style = Model.oStyle_txtCylarel_Error
                        Else
                            ctl.Style = Model.oStyle_txtCylarel
                        End If
                    Else
                        ' A matching child that is not a TextBox is treated as a numeric stepper
                        ' and gets the same border and text handling as
                        ' CambiaEstadoNumericStepperAError.
                        For Each childElement In ctl.content.children
                            If childElement.name = "BorderNumericStepper" Then
                                childElement.BorderBrush = If(conError, Brushes.Red, Brushes.Gray)
                                If childElement.child.name = "valueText" Then
                                    If conError = True Then
                                        childElement.child.style = Model.oStyle_txtCylarel_Error
                                    Else
                                        childElement.child.style = Model.oStyle_txtCylarel
                                    End If
                                End If

                            End If
                        Next
                    End If

                End If
            Next

        End If

        ' For NSTEP the block returned by BuscaBloque is itself the stepper.
        If fila.Item("TIPO_CONTROL").ToString.ToUpper = "NSTEP" Then
            CambiaEstadoNumericStepperAError(control, conError)
        End If


    End Sub

    ''' <summary>
    ''' This expects Content.children to hold an element named "BorderNumericStepper" whose child is
    ''' named "valueText". That border and the inner text get the error or normal look.
    ''' </summary>
    Private Sub CambiaEstadoNumericStepperAError(oControl As Object, conError As Boolean)
        Dim childElement As Object
        ' The loop does not stop at the first match, so every child named "BorderNumericStepper"
        ' is restyled; red marks an error and gray the normal look.
        For Each childElement In oControl.Content.children
            If childElement.Name = "BorderNumericStepper" Then
                childElement.BorderBrush = If(conError, Brushes.Red, Brushes.Gray)
                If childElement.child.name = "valueText" Then
                    If conError = True Then
                        childElement.child.style = Model.oStyle_txtCylarel_Error
                    Else
                        childElement.child.style = Model.oStyle_txtCylarel
                    End If
                End If
            End If
        Next
    End Sub

#End Region

End Class
End Namespace
