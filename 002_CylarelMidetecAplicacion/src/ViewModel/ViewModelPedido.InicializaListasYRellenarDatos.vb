' Prepares and keeps in step the order data behind this view model. It resets the selection lists,
' copies right-eye choices to the left eye while both eyes are kept equal, and enables form blocks
' according to which eyes carry a prescription. It also fills customer, mounting-height,
' frame-shape and edge-thickness fields on pedido. Tracer readings arrive through the mediator in
' recuperarLecturas, are kept in _lecturasTrazador and are turned into clsZFORMAS shape records by
' popularListaLecturas, which rellenar_datos_Secundarios also calls for orders whose data origin
' is "B". setAutoEspesores asks autoSelect whether thicknesses are chosen automatically and then
' calls SetValoresESPESOR, which needs PRECALIBRADO to be set first.
Imports Cylarel.Midetec.Aplicacion.MediatorLib
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports Cylarel.Midetec.Aplicacion.DAO
Imports Cylarel.Midetec.Aplicacion.ValriRia
Imports System.Threading
Imports System.Windows

Namespace ViewModel

    Partial Public Class ViewModelPedido
        Inherits ViewModelBase

        ''' <summary>
        ''' Replaces each per-eye selection list (colours, tints, indices, treatments, diameters)
        ''' with a new empty list and turns off the single-eye option. It then runs the filter
        ''' routines, the right eye ("D") before the left ("I") for each per-eye filter, and finally
        ''' loads the favourite and non-favourite product descriptions.
        ''' </summary>
        Public Sub InicializaListas()
            Me.EnableSoloOjoInformado = False
            Me.Colores = New List(Of ClassLibraryAlroza.EntidadesAlroza.ValuePair)
            Me.Tonos = New List(Of ClassLibraryAlroza.EntidadesAlroza.ValuePair)
            Me.IndicesOD = New List(Of ClassLibraryAlroza.EntidadesAlroza.ValuePair)
            Me.IndicesOI = New List(Of ClassLibraryAlroza.EntidadesAlroza.ValuePair)
            Me.TratamientosOD = New List(Of ClassLibraryAlroza.EntidadesAlroza.ValuePair)
            Me.TratamientosOI = New List(Of ClassLibraryAlroza.EntidadesAlroza.ValuePair)
            Me.DiametrosOD = New List(Of ClassLibraryAlroza.EntidadesAlroza.ValuePair)
            Me.DiametrosOI = New List(Of ClassLibraryAlroza.EntidadesAlroza.ValuePair)
            Me.DiametrosEspOD = New List(Of ClassLibraryAlroza.EntidadesAlroza.ValuePair)
            Me.DiametrosEspOI = New List(Of ClassLibraryAlroza.EntidadesAlroza.ValuePair)

            MonturasDAO.filterListaMarcas("")

            Me.filterFotrocromaticos()
            Me.filterColoraciones()
            Me.filterFocoMaterial("D")
            Me.filterFocoMaterial("I")
            Me.filterLentes("D")
            Me.filterLentes("I")
            Me.filterBases()


            Utilidades.CargaDescripcionFavoritos()
            Utilidades.CargaProductosNoFavoritos()
        End Sub

        ''' <summary>
        ''' Refreshes only the frame-related lists; unlike InicializaListas it does not reset the
        ''' lens lists or load favourites.
        ''' </summary>
        Public Sub InicializaListasMonturas()
            Call Me.RefrescaListaMarcasSegundaGafa()
            Call Me.RefrescaListaMarcas()
            Call Me.RefrescaListaMonturaModelos()
            Call Me.RefrescaListaCalibres()
            Call Me.RefrescaListaOrientacionBisel()
        End Sub

        ''' <summary>
        ''' Mirrors one right-eye field into the left eye, but only if the left eye can accept it.
        ''' For example, with propiedad "IND_REF" and valueOD "1.6", the value is copied when
        ''' IndicesOI holds an item with id "1.6"; otherwise IgualOjos is switched off. valueOI is
        ''' ByRef, so the caller's left-eye field is overwritten in place.
        ''' </summary>
        Private Sub copiarValoresOjo(ByRef valueOI As Object, valueOD As Object, propiedad As Object)
            ' Nothing happens unless IgualOjos is on and the left eye has at least one of sphere,
            ' cylinder or addition filled, the same test recetaValida applies for "OI".
            If IgualOjos AndAlso (Not String.IsNullOrEmpty(pedido.ojoInIzquierdo.ESFERA) Or Not String.IsNullOrEmpty(pedido.ojoInIzquierdo.CILINDRO) Or Not String.IsNullOrEmpty(pedido.ojoInIzquierdo.ADICION)) Then
                Dim validezCopiaICEnInet As Boolean = False
                ' An empty or Nothing right-eye value is always accepted, so copying it clears the
                ' left value.
                If String.IsNullOrEmpty(CStr(valueOD)) Then
                    validezCopiaICEnInet = True
                Else
                    ' Each case accepts the value only if the matching left-eye option list has an
                    ' item with that id. A property name with no Case leaves the flag False, so a
                    ' non-empty value for it switches IgualOjos off.
                    Select Case propiedad
                        Case "FOCO_MATERIAL"
                            For Each item As ClassLibraryAlroza.EntidadesAlroza.ValuePair In Me.FocoMaterialesOI
                                If item.id = valueOD Then
                                    validezCopiaICEnInet = True
                                    Exit For
                                End If
                            Next
                        Case "IND_REF"
                            For Each item As ClassLibraryAlroza.EntidadesAlroza.ValuePair In Me.IndicesOI
                                If item.id = valueOD Then
                                    validezCopiaICEnInet = True
                                    Exit For
                                End If
                            Next
                        Case "TRATAM1"
                            For Each item As ClassLibraryAlroza.EntidadesAlroza.ValuePair In Me.TratamientosOI
                                If item.id = valueOD Then
                                    validezCopiaICEnInet = True
                                    Exit For
                                End If
                            Next
                        Case "TRATAM2"
                            For Each item As ClassLibraryAlroza.EntidadesAlroza.ValuePair In Me.TratamientosAdicionalesOI
                                If item.id = valueOD Then
                                    validezCopiaICEnInet = True
                                    Exit For
                                End If
                            Next
                        Case "JER_EDI_INET"
                            For Each item As ClassLibraryAlroza.EntidadesAlroza.ValuePair In Me.LentesOI
                                If item.id = valueOD Then
                                    validezCopiaICEnInet = True
                                    Exit For
                                End If
                            Next
                        ' With no left-eye lenses the diameter is copied unchecked. For bEsMaxima
                        ' orders the value becomes "OK" before the check, so the left eye receives
                        ' "OK" if it is accepted. An empty diameter list, or a "Selec." item met
                        ' before any match, also accepts it; for example, the list {"Selec.","65"}
                        ' accepts "70".
                        Case "DIAMETRO"
                            'TASK 654: BUG NO SE PUEDE CAMBIAR EL DIÁMETRO DE LA OD
                            If Me.LentesOI.Count = 0 Then
                                validezCopiaICEnInet = True
                            Else
                                If pedido.bEsMaxima Then valueOD = "OK"

                                If Me.DiametrosOI.Count = 0 Then validezCopiaICEnInet = True
                                For Each item As ClassLibraryAlroza.EntidadesAlroza.ValuePair In Me.DiametrosOI
                                    If item.id = "Selec." Then
                                        validezCopiaICEnInet = True
                                        Exit For
                                    Else
                                        If item.id = valueOD Then
                                            validezCopiaICEnInet = True
                                            Exit For
                                        End If
                                    End If
                                Next
                            End If
                        ' The stock-only flag is copied without any list check.
                        Case "SOLO_STOCK"
                            validezCopiaICEnInet = True
                        Case "RAWMATERIAL"
                            For Each item In Me.RawMaterialesOI
                                If item.id = valueOD Then
                                    validezCopiaICEnInet = True
                                    Exit For
                                End If
                            Next
                    End Select
                End If

                ' A rejected value is not copied and instead breaks the link between the eyes, so
                ' later calls stop copying and the left eye keeps its own values.
                If validezCopiaICEnInet Then
                    valueOI = valueOD
                Else
                    IgualOjos = False
                End If
            End If
        End Sub

        ''' <summary>
        ''' Unlike copiarValoresOjo, supplement values are copied with no list check and no need for
        ''' a left-eye prescription.
        ''' </summary>
        Private Sub copiarValoresSuplementos(ByRef valueOI As Object, valueOD As Object)
            If IgualSuplementos Then
                valueOI = valueOD
            End If
        End Sub

        ''' <summary>
        ''' Sets block states from recetaValida. If both eyes are valid, the right blocks are on,
        ''' the left lens block is on only when IgualOjos is off, the left FFS block only when
        ''' IgualSuplementos is off, and the equal-eyes toggle is enabled. If only one eye is valid,
        ''' its blocks are on, the other eye's are off and the toggle is disabled. If neither is
        ''' valid, every eye block and the common treatments block are off.
        ''' </summary>
        Private Sub enableBloques()
            Dim algunoOjoValido As Boolean = False
            Dim ojosValidos As Boolean = True
            If recetaValida("OD") Then
                algunoOjoValido = True

                BloqueODActivo = True
                BloqueFFSODActivo = True
            Else
                ojosValidos = False
                BloqueODActivo = False
                BloqueFFSODActivo = False
            End If

            If recetaValida("OI") Then
                ' BloqueODActivo was just set from the right eye's prescription, so this branch
                ' means only the left eye is valid.
                If BloqueODActivo = False Then
                    'Si el OD está desactivado pero el OI es válido --> se activa
                    algunoOjoValido = True

                    BloqueOIActivo = True
                    BloqueFFSOIActivo = True
                Else
                    '-- ACTIVAR O INACTIVAR EL BLOQUE DE LENTES OD / OI

                    'Si el ojo es válido, se activa el bloque IZQ
                    If ojosValidos And (Not IgualOjos) Then
                        BloqueOIActivo = True
                    Else
                        BloqueOIActivo = False
                    End If

                    '-- ACTIVAR O INACTIVAR EL BLOQUE DE FFS OD / OI

                    'Si el input de Suplementos cumple el formato o el resto de variables necesarias para activar sexto bloque están activas, se activa el 6. bloque
                    If ojosValidos And (Not IgualSuplementos) Then
                        BloqueFFSOIActivo = True
                    Else
                        BloqueFFSOIActivo = False
                    End If

                    algunoOjoValido = True
                End If

            Else
                ojosValidos = False
                BloqueOIActivo = False
                BloqueFFSOIActivo = False
            End If
            ' ojosValidos stays True only when neither eye check failed, so the equal-eyes toggle
            ' is enabled only with both eyes prescribed.
            IgualOjosActivo = ojosValidos


            '-- ACTIVAR O INACTIVAR EL BLOQUE DE DATOS COMUNES PARA AMBOS OJOS

            BloqueTratComunesActivo = algunoOjoValido

            ' Repeats both checks and so equals ojosValidos; the single-eye option is offered only
            ' when both eyes are filled.
            EnableSoloOjoInformado = recetaValida("OD") And recetaValida("OI")
        End Sub

        ''' <summary>
        ''' An eye counts as prescribed when any one of sphere, cylinder or addition is non-empty;
        ''' an eye code other than "OD" or "OI" gives False.
        ''' </summary>
        Private Function recetaValida(ojo As String) As Boolean
            If ojo = "OI" AndAlso (Not String.IsNullOrEmpty(pedido.ojoInIzquierdo.ESFERA) Or Not String.IsNullOrEmpty(pedido.ojoInIzquierdo.CILINDRO) Or Not String.IsNullOrEmpty(pedido.ojoInIzquierdo.ADICION)) Then
                Return True
            ElseIf ojo = "OD" AndAlso (Not String.IsNullOrEmpty(pedido.ojoInDerecho.ESFERA) Or Not String.IsNullOrEmpty(pedido.ojoInDerecho.CILINDRO) Or Not String.IsNullOrEmpty(pedido.ojoInDerecho.ADICION)) Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Sets the order's customer and order reason, then lets a receta origin and an explicit
        ''' receta customer override the customer in that order of precedence.
        ''' </summary>
        Private Sub rellenar_datos_cliente(Optional ByVal sClienteReceta As String = "")
            Dim sClienteAux As String
            pedido.CLIENTE = Model.Cliente.CLIENTE
            pedido.CABIN.AUGRU = "INET"
            ' KUNNR is saved before the CLIENTESAP fallback, so a receta order restores the value
            ' it arrived with, even if that value was empty.
            sClienteAux = pedido.CABIN.KUNNR
            If String.IsNullOrEmpty(pedido.CABIN.KUNNR) Then
                pedido.CABIN.KUNNR = pedido.CLIENTESAP
            End If

            If pedido.bVieneDeReceta Then
                pedido.CLIENTE = sClienteAux
                pedido.CABIN.KUNNR = sClienteAux
            End If

            ' An explicit receta customer is applied last and overrides both earlier assignments.
            If sClienteReceta <> "" Then
                pedido.CLIENTE = sClienteReceta
                pedido.CABIN.KUNNR = sClienteReceta
            End If

        End Sub

        ''' <summary>
        ''' Returns True to let the caller go on. It returns False only when the user agrees to
        ''' switch the order's mounting-height type to the configured one, in which case sProceso
        ''' must be repeated. Codes "B" and "A" are shown as Boxing and Aro and any other code as
        ''' Desconocido; for example, config "B" against order "A" asks the question, and Yes sets
        ''' TIPO_ALTURA to "B".
        ''' </summary>
        Private Function rellenar_datos_Tipo_altura(ByVal sProceso As String) As Boolean
            rellenar_datos_Tipo_altura = True

            If pedido.bVieneDeJalmeNia Then Exit Function 'En el caso de pedidos de JalmeNia, el tipo de montage debe ser respetado

            ' Val gives 0 for empty or non-numeric text, so an order with no height on either eye
            ' is never questioned.
            If Val(pedido.CABFRM.ALTURA_OD) = 0 And Val(pedido.CABFRM.ALTURA_OI) = 0 Then Exit Function

            If Model.DatosConfig.DETALLES.TIPO_ALT <> pedido.CABFRM.TIPO_ALTURA Then
                Dim Msamg As String
                Dim sRpta As MessageBoxResult = Nothing

                Dim sAlturaConfigurada, sAlturaPedido As String
                If Model.DatosConfig.DETALLES.TIPO_ALT = "B" Then
                    sAlturaConfigurada = "Boxing"
                ElseIf Model.DatosConfig.DETALLES.TIPO_ALT = "A" Then
                    sAlturaConfigurada = "Aro"
                Else
                    sAlturaConfigurada = "Desconocido"
                End If

                If pedido.CABFRM.TIPO_ALTURA = "B" Then
                    sAlturaPedido = "Boxing"
                ElseIf pedido.CABFRM.TIPO_ALTURA = "A" Then
                    sAlturaPedido = "Aro"
                Else
                    sAlturaPedido = "Desconocido"
                End If


                Msamg = "El tipo de Altura de Montaje del pedido no coincide con el de la configuración de Datos Optica:" & vbCr & vbCr & _
                        Space(20) & "Configuración Datos Optica: " & sAlturaConfigurada & vbCr & _
                        Space(20) & "                    Pedido: " & sAlturaPedido & " (" & pedido.CABFRM.TIPO_ALTURA & ")." & vbCr & vbCr & _
                        " ¿Desea anular " & sProceso & "?" & vbCr & vbCr & _
                        "Si presiona NO el pedido se tratará con la altura de montaje referida a " & sAlturaPedido & _
                        ". " & vbCr & _
                        "Si presiona SI se cambiará la Altura de Montaje del pedido a " & sAlturaConfigurada & " y deberá volver a " & sProceso & "."

                sRpta = MsgBox(Msamg, MsgBoxStyle.YesNo, Resources.Strings.avisos)

                ' Answering No keeps the order's own height type and still returns True.
                If sRpta = MessageBoxResult.Yes Then
                    pedido.CABFRM.TIPO_ALTURA = Model.DatosConfig.DETALLES.TIPO_ALT
                    rellenar_datos_Tipo_altura = False
                End If
            End If

        End Function

        Private Sub rellenar_datos_Secundarios()

            Dim formasOI As clsZFORMAS
            pedido.CABFRM.CLAVEMONTURA = MonturasDAO.getClaveMontura(pedido.CABFRM.MARCA, pedido.CABFRM.MODELO, pedido.CABFRM.CALIBRE, pedido.CABFRM.ORIGEN_DATOS, pedido.CABFRM.PUENTEORIG)
            ' Only for origin "B": the shapes are rebuilt from the stored tracer readings. Each
            ' shape is then restamped with the current header origin, height type and frame type,
            ' plus the height and pupil distance of its eye, where "D" means right and any other
            ' code means left.
            If pedido.CABFRM.ORIGEN_DATOS = "B" Then
                Me.popularListaLecturas(Me._lecturasTrazador)
                For Each formasOI In pedido.listFORMAS
                    formasOI.ORIGEN = pedido.CABFRM.ORIGEN_DATOS
                    formasOI.TIPO_ALTUR = pedido.CABFRM.TIPO_ALTURA
                    formasOI.TIPO_MONTU = pedido.CABFRM.TIPO_MONTURA
                    If formasOI.LENTE.Trim.ToUpper = "D" Then
                        formasOI.ALTURA = pedido.CABFRM.ALTURA_OD
                        formasOI.DIST_NP = pedido.CABFRM.DIST_NP_OD
                    Else
                        formasOI.ALTURA = pedido.CABFRM.ALTURA_OI
                        formasOI.DIST_NP = pedido.CABFRM.DIST_NP_OI
                    End If
                Next
            End If
        End Sub

        Public Sub setAutoEspesores()
            ' Does nothing while cargandoPedido is set, leaving PRECALIBRADO and the edge
            ' thicknesses as they were loaded.
            If cargandoPedido Then Exit Sub
            Dim sEP As String
            Dim sCP As String
            Dim sJerg As String
            Dim sServicio As String
            With pedido
                ' Each value is taken from the right eye and falls back to the left eye when the
                ' right one is empty, so a left-only order is still evaluated.
                sJerg = IIf(String.IsNullOrEmpty(.ojoInDerecho.JER_EDI_INET), .ojoInIzquierdo.JER_EDI_INET, .ojoInDerecho.JER_EDI_INET)
                sServicio = IIf(String.IsNullOrEmpty(.ojoOutDerecho.SERVICIO), .ojoOutIzquierdo.SERVICIO, .ojoOutDerecho.SERVICIO)
                sEP = IIf(String.IsNullOrEmpty(.ojoInDerecho.ESFERA_CON_SIGNO), .ojoInIzquierdo.ESFERA_CON_SIGNO, .ojoInDerecho.ESFERA_CON_SIGNO)
                sCP = IIf(String.IsNullOrEmpty(.ojoInDerecho.CILINDRO_CON_SIGNO), .ojoInIzquierdo.CILINDRO_CON_SIGNO, .ojoInDerecho.CILINDRO_CON_SIGNO)
                ' PRECALIBRADO must be "F" before SetValoresESPESOR runs, because that method
                ' clears both edge thicknesses when PRECALIBRADO is empty.
                If autoSelect(sServicio, sJerg, sEP, sCP) Then
                    .PRECALIBRADO = "F"
                    Call SetValoresESPESOR()
                    .CABIN.MOD_ESPESORES = "X"
                End If
            End With
        End Sub

        Private Function autoSelect(servicio As String, jerga As String, ep As String, cp As String) As Boolean
            ' The default sign comes from the sphere text alone; an empty sphere counts as
            ' positive.
            Dim signoResultante As String = IIf(ep.IndexOf("-") >= 0, "-", "+")
            ' Automatic selection applies only to a non-empty lens code that is not a stock lens,
            ' with service "02".
            If Not OfertaDAO.esDeStock(jerga) And servicio = "02" AndAlso (Not String.IsNullOrEmpty(jerga) AndAlso Not OfertaDAO.esDeStock(jerga) And servicio = "02") Then
                Dim epNumeric As Double
                Dim cpNumeric As Double

                ' Dots are replaced by the current culture's decimal separator, so "1.50" parses
                ' as 1.5 in comma cultures; an empty value counts as 0.
                If String.IsNullOrEmpty(ep) Then epNumeric = 0 Else epNumeric = Double.Parse(ep.Replace(".", Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator))
                If String.IsNullOrEmpty(cp) Then cpNumeric = 0 Else cpNumeric = Double.Parse(cp.Replace(".", Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator))

                ' A negative cylinder is transposed by adding it to the sphere and recomputing the
                ' sign. For example, sphere +2.00 and cylinder -0.50 give +1.50 and True, while
                ' +1.00 and -1.50 give -0.50 and False; a result of exactly 0 counts as "+".
                If cpNumeric < 0 Then
                    epNumeric = epNumeric + cpNumeric
                    cpNumeric = cpNumeric * -1

                    If epNumeric < 0 Then
                        signoResultante = "-"
                    Else
                        signoResultante = "+"
                    End If
                End If

                If signoResultante = "+" Then Return True

            End If
            Return False
        End Function

        ''' <summary>
        ''' Picks one edge thickness from the frame type and the configuration and writes it to both
        ''' eyes. It is cleared when there is no precalibration or when anything fails.
        ''' </summary>
        Private Sub SetValoresESPESOR()
            Dim sEspesor As String = ""

            Dim datosPedido = pedido

            Try
                'Se toma el claculo de espesor directamente de la clase

                Select Case datosPedido.CABFRM.TIPO_MONTURA
                    ' Rimless frame: the drill key comes from the right lens, or from the left
                    ' when the right has none, and selects a metal thickness row in the configured
                    ' table; an empty result falls back to the "*" row. Single throws when zero or
                    ' several rows match, which ends in the Catch with both thicknesses cleared.
                    Case "I"
                        ''Montura al aire
                        Dim lentes = OfertaDAO.getClaveTaladro(datosPedido.ojoInDerecho.JER_EDI_INET)

                        If String.IsNullOrEmpty(lentes) Then lentes = OfertaDAO.getClaveTaladro(datosPedido.ojoInIzquierdo.JER_EDI_INET)
                        sEspesor = (From esp In Model.DatosConfig.ESPESORES Where esp.LENTES = lentes Select esp.ESP_METAL).Single
                        If String.IsNullOrEmpty(sEspesor) Then

                            sEspesor = (From esp In Model.DatosConfig.ESPESORES Where esp.LENTES.Equals("*") Select esp.ESP_METAL).Single

                        End If
                    ' Nylon frame: bevel "05" uses the metal groove value and "06" the nylon
                    ' groove value, each preferring the customer setting and falling back to the
                    ' default one. Other bevels give no thickness.
                    Case "N"
                        'Montura de nylon
                        If datosPedido.CABFRM.BISEL = "05" Then
                            sEspesor = Model.DatosConfig.DETALLES.ESP_R_METAL_CTE
                            If String.IsNullOrEmpty(sEspesor) Then
                                sEspesor = Model.DatosConfig.DETALLES.ESP_R_METAL_CYLAREL
                            End If
                        ElseIf datosPedido.CABFRM.BISEL = "06" Then
                            sEspesor = Model.DatosConfig.DETALLES.ESP_R_NYLON_CTE
                            If String.IsNullOrEmpty(sEspesor) Then
                                sEspesor = Model.DatosConfig.DETALLES.ESP_R_NYLON_CYLAREL
                            End If
                        Else
                            sEspesor = ""
                        End If

                    ' Both paths leave sEspesor empty, so these frame types get no edge thickness.
                    Case "M", "A"
                        ''Montura de pasta
                        If Model.Mode <> "ALROZAFFS" Then
                            sEspesor = -1
                        End If
                        sEspesor = ""
                    Case Else
                        sEspesor = ""
                End Select

                ' Uses the currency decimal separator, not the number separator used elsewhere in
                ' this file; both eyes receive the same value.
                sEspesor = sEspesor.Replace(".", Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyDecimalSeparator)
                datosPedido.ojoInDerecho.ESP_BORDE = sEspesor
                datosPedido.ojoInIzquierdo.ESP_BORDE = sEspesor

                ' Without precalibration no edge thickness is kept, whatever was computed above.
                If datosPedido.PRECALIBRADO = "" Then

                    'Caso Standar, sin CTE por defecto
                    datosPedido.ojoInDerecho.ESP_BORDE = ""
                    datosPedido.ojoInIzquierdo.ESP_BORDE = ""

                End If
            Catch exc As Exception
                ' Any failure is logged and leaves both edge thicknesses empty instead of
                ' propagating to the caller.
                LogAlroza.EscribirEventLog(exc.ToString, "ESPESOR DIGITAL -> SetValoresESPESOR")
                datosPedido.ojoInDerecho.ESP_BORDE = ""
                datosPedido.ojoInIzquierdo.ESP_BORDE = ""
            End Try

        End Sub

        Private _workFlowComparador As Boolean
        ''' <summary>
        ''' The setter always raises a change notification, even when the value is unchanged;
        ''' MainWorkFlow and espesoresWorkflow behave the same way.
        ''' </summary>
        Public Property workFlowComparador As Boolean
            Get
                Return _workFlowComparador
            End Get
            Set(ByVal Value As Boolean)
                _workFlowComparador = Value
                OnPropertyChanged("workFlowComparador")
            End Set
        End Property

        Private _mainWorkFlow As Integer
        Public Property MainWorkFlow As Integer
            Get
                Return _mainWorkFlow
            End Get
            Set(ByVal Value As Integer)
                _mainWorkFlow = Value
                OnPropertyChanged("MainWorkFlow")
            End Set
        End Property

        Private _espesoresWorkflow As Integer
        Public Property espesoresWorkflow As Integer
            Get
                Return _espesoresWorkflow
            End Get
            Set(ByVal Value As Integer)
                _espesoresWorkflow = Value
                OnPropertyChanged("espesoresWorkflow")
            End Set
        End Property

        ''' <summary>
        ''' Shares _lecturasTrazador with recuperarLecturas and rellenar_datos_Secundarios. Setting
        ''' it raises no change notification and does not rebuild the shapes.
        ''' </summary>
        Public Property LecturasTrazador As List(Of clsLecturasTrazador)
            Get
                Return _lecturasTrazador
            End Get
            Set(ByVal Value As List(Of clsLecturasTrazador))
                _lecturasTrazador = Value
            End Set
        End Property

        ''' <summary>
        ''' Rebuilds pedido.listFORMAS from tracer readings and then runs preparaFormas on the new
        ''' list.
        ''' </summary>
        Private Sub popularListaLecturas(lecturas As List(Of clsLecturasTrazador))
            Dim lista As New List(Of clsZFORMAS)
            Dim trazador As String = ""
            ' For duplicated, receta or basket orders with no readings, the existing listaFormas
            ' is reused. In every other case the list is built from the readings, so an empty
            ' reading list yields an empty shape list.
            If (vieneDeDuplicar Or pedido.bVieneDeReceta Or pedido.bVieneDeCesta) And lecturas.Count = 0 Then
                lista = listaFormas
            Else
                Dim lente As clsZFORMAS
                For Each lctr As clsLecturasTrazador In lecturas
                    lente = New clsZFORMAS()
                    With lente
                        ' A "?" base curve is treated as empty, and the change is made on the
                        ' reading itself.
                        If lctr.BASEGAFA = "?" Then lctr.BASEGAFA = ""
                        .ALTURABOX = lctr.ALTURA_BOX
                        .ANCHURABOX = lctr.ANCHURA_BOX
                        ' Tracer side "R" maps to lens "D" with the right-eye height and pupil
                        ' distance; every other side code maps to "I" with the left-eye values.
                        If lctr.LENTE.Trim.ToUpper = "R" Then
                            .ALTURA = pedido.CABFRM.ALTURA_OD
                            .DIST_NP = pedido.CABFRM.DIST_NP_OD
                            .LENTE = "D"
                            .BASEGAFA = pedido.CABFRM.BASEGAFA_OD
                            pedido.CABFRM.BASEGAFA_OD = .BASEGAFA
                        Else

                            .ALTURA = pedido.CABFRM.ALTURA_OI
                            .DIST_NP = pedido.CABFRM.DIST_NP_OI
                            .LENTE = "I"
                            .BASEGAFA = pedido.CABFRM.BASEGAFA_OI
                            pedido.CABFRM.BASEGAFA_OI = .BASEGAFA
                        End If
                        ' Fixed margin and 600 points per shape; ORIGEN ends up as the header's
                        ' data origin.
                        .MARGEN = "100"
                        .ORIGEN = "B"
                        .LONGITUD = 600
                        .NUMPUNTOS = 600
                        .ORIGEN = pedido.CABFRM.ORIGEN_DATOS
                        .PUENTE = lctr.PUENTE
                        .PUNTOS = lctr.PUNTOS_HEX
                        .TIPO_ALTUR = pedido.CABFRM.TIPO_ALTURA
                        .TIPO_MONTU = pedido.CABFRM.TIPO_MONTURA
                        .TIPOPUNTOS = lctr.TIPO_PUNTOS
                        ' The final base curve of the shape comes from the reading.
                        .BASEGAFA = lctr.BASEGAFA
                        'Para  las cestas, es el caso en que los datos los obtenemos de una gp.
                        'El BASEGAFA_OD no es válido, se bloquea. Ahora deben ir marcados en todos lados excepto en la cesta

                    End With
                    lista.Add(lente)
                    ' After the loop, TIPO_TRZDR holds the tracer of the last reading.
                    trazador = lctr.TRAZADOR
                    pedido.CABFRM.TIPO_TRZDR = trazador
                    lente = Nothing
                Next
            End If

            pedido.listFORMAS = lista
            pedido.preparaFormas()
        End Sub

        ''' <summary>
        ''' Runs when the mediator delivers a "RecuperarLecturas" message. It stores the readings,
        ''' rebuilds the shapes, then copies box sizes and bridge from the first reading into the
        ''' header with dots turned into the culture's decimal separator, so the list must hold at
        ''' least one reading.
        ''' </summary>
        <MediatorMessageSink("RecuperarLecturas", ParameterType:=GetType(List(Of clsLecturasTrazador)))>
        Public Sub recuperarLecturas(lecturas As List(Of clsLecturasTrazador))
            _lecturasTrazador = lecturas
            popularListaLecturas(_lecturasTrazador)
            pedido.CABFRM.CALIBRE = _lecturasTrazador(0).ALTURA_BOX.Replace(".", Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)
            pedido.CABFRM.PUENTE = _lecturasTrazador(0).PUENTE.Replace(".", Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)
            pedido.CABFRM.ALT_BOX = _lecturasTrazador(0).ANCHURA_BOX.Replace(".", Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)
            ' Base curves are written to the header after the shapes are built. Side "R" is right
            ' and any other side is left, so a later reading for the same side overwrites an
            ' earlier one.
            For Each linea In _lecturasTrazador
                If linea.LENTE = "R" Then
                    pedido.CABFRM.BASEGAFA_OD = linea.BASEGAFA
                Else
                    pedido.CABFRM.BASEGAFA_OI = linea.BASEGAFA
                End If
            Next
            ' In this mode the box sizes just received are also kept as the original values.
            If Model.Mode = "ALROZAFFS" Then
                pedido.HBOXOriginal = pedido.CABFRM.CALIBRE
                pedido.VBOXOriginal = pedido.CABFRM.ALT_BOX
            End If
        End Sub
        Private _lecturasICenter As List(Of ValriRia.clsLecturaJalmeNia)
        ''' <summary>
        ''' Plain storage for the other reading type; setting it raises no change notification.
        ''' </summary>
        Public Property LecturasICenter As List(Of ValriRia.clsLecturaJalmeNia)
            Get
                Return _lecturasICenter
            End Get
            Set(ByVal Value As List(Of ValriRia.clsLecturaJalmeNia))
                _lecturasICenter = Value
            End Set
        End Property

    End Class

End Namespace
