' Part of the order view model that fills per-eye selection lists, gates order commands, drives
' the second-order ("encargo") dialogs and decides whether an order is maxima. Eyes are keyed "D"
' and "I" throughout: base and supplement lists are built per eye, and supplement codes decide
' which per-eye fields stay enabled, with disabled ones blanked. Commands are built lazily on
' first read and cached in backing fields. anadirEncargo shares Model.iNumeroPedidoSecuencial,
' Model.Ref_Original and Model.PasoSegundaReceta with the steps it calls, suffixing the client
' reference with the sequence number and restoring it afterwards. The jerga checks use OfertaDAO
' lookups to set maxima flags, precalibrado and the update button, and the Refresca methods reload
' frame lists from MonturasDAO using pedido.CABFRM.
Option Strict Off
Imports Cylarel.Midetec.Aplicacion.DAO
Imports Cylarel.Midetec.Aplicacion.Commands
Imports System.Windows.Input
Imports Cylarel.Midetec.Aplicacion.UserControls
Imports Cylarel.Midetec.Aplicacion.View.MiPerfil
Imports Cylarel.Midetec.Aplicacion.View
Imports Cylarel.Midetec.Aplicacion.View.Pedido
Imports Cylarel.Midetec.Aplicacion.View.Pedido.Barcode
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports Cylarel.Midetec.Aplicacion.UserControls.Data.Filtering
Imports System.ComponentModel
Imports System.Globalization.CultureInfo
Imports Cylarel.Midetec.Aplicacion.MensajeriaEvento
Imports Cylarel.Midetec.Aplicacion.Servicios
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports System.Windows
Imports Cylarel.Midetec.Aplicacion.View.Pedido.SegundaGafa
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports Cylarel.Midetec.Aplicacion.Clases

Namespace ViewModel
    Partial Public Class ViewModelPedido
        Inherits ViewModelBase
        Public Property BasesPrisma As List(Of OFT_VALFIJ)
        Public Property BasesEspecialesOD As List(Of ValuePair)
        Public Property BasesEspecialesOI As List(Of ValuePair)
        ''' <summary>
        ''' Builds one eye's base list from the distinct accepted ("S") bases for that eye in
        ''' cpedido.listBASES, sorted by BASE. If there are none, it falls back to that eye's own
        ''' BASE as a single entry. The list goes to BasesEspecialesOD for "D" or BasesEspecialesOI
        ''' for "I"; for any other ojo the list is built and then discarded.
        ''' </summary>
        Private Sub filterBasesEspeciales(ByVal ojo As String, cpedido As clsPedido)
            Dim ojoInDerecho As String = ojo
            Dim basesEspeciales As List(Of String) = (From x In cpedido.listBASES
                Where x.ACEPTADA = "S" And x.OJO = ojoInDerecho
                Order By x.BASE
                Select x.BASE
                Distinct).ToList
            Dim lista_especial As New List(Of ValuePair)
            For Each base As String In basesEspeciales
                lista_especial.Add(New ValuePair(base, base))
            Next

            ' The selecciona prompt is added only when at least one base was found, so an empty
            ' result stays empty with no prompt entry.
            If lista_especial.Count > 0 Then SetValorPrompt(lista_especial, Resources.Strings.selecciona)

            'Si no hay base especial entonces anadimos la propia
            If lista_especial.Count = 0 AndAlso (Not String.IsNullOrEmpty(cpedido.ojoInDerecho.BASE) Or Not String.IsNullOrEmpty(cpedido.ojoInIzquierdo.BASE)) Then
                ' The outer test passes when either eye has a BASE, but only the branch matching
                ' ojo fills the list. Example: ojo "I", right BASE "4", left BASE empty: the outer
                ' test passes, neither inner branch runs, and BasesEspecialesOI ends up empty.
                If Not String.IsNullOrEmpty(cpedido.ojoInDerecho.BASE) And ojoInDerecho = "D" Then
                    lista_especial = New List(Of ValuePair)
                    lista_especial.Add(New ValuePair(cpedido.ojoInDerecho.BASE, cpedido.ojoInDerecho.BASE))
                    If lista_especial.Count > 0 Then SetValorPrompt(lista_especial, Resources.Strings.selecciona)
                End If

                If Not String.IsNullOrEmpty(cpedido.ojoInIzquierdo.BASE) And ojoInDerecho = "I" Then
                    lista_especial = New List(Of ValuePair)
                    lista_especial.Add(New ValuePair(cpedido.ojoInIzquierdo.BASE, cpedido.ojoInIzquierdo.BASE))
                    If lista_especial.Count > 0 Then SetValorPrompt(lista_especial, Resources.Strings.selecciona)
                End If
            End If

            If ojoInDerecho = "D" Then
                BasesEspecialesOD = lista_especial
            ElseIf ojoInDerecho = "I" Then
                BasesEspecialesOI = lista_especial
            End If

        End Sub
        ''' <summary>
        ''' Loads BasesPrisma from OfertaDAO.getBases and adds the prompt only when the list is
        ''' non-empty.
        ''' </summary>
        Private Sub filterBases()
            BasesPrisma = OfertaDAO.getBases()

            If BasesPrisma.Count > 0 Then SetValorPrompt(BasesPrisma, Resources.Strings.selecciona)
        End Sub

        ''' <summary>
        ''' For the given eye, fetches the supplement codes allowed for its JER_EDI_INET and enables
        ''' the DHN, BNE, PR1 and PR2 inputs only when their code is in the list. A disabled group
        ''' has its fields blanked so values from an earlier selection are not kept. When the eye's
        ''' JER_EDI_INET is empty, nothing runs and the enable flags keep their previous values.
        ''' </summary>
        Private Sub filterSuplementos(ByVal ojo As String)

            If ojo = "D" And Not String.IsNullOrEmpty(pedido.ojoInDerecho.JER_EDI_INET) Then
                Dim lista As List(Of String) = OfertaDAO.getSuplementos(pedido.ojoInDerecho.JER_EDI_INET)
                If lista.Count > 0 Then SetValorPrompt(lista, Resources.Strings.selecciona)

                enableDHNOD = lista.Contains("DHN")
                ' Example: codes {"BNE","PR1"} clear COTA_DESN (no DHN) and the three PR2 fields,
                ' and leave BASE and the PR1 fields untouched.
                If enableDHNOD = False Then pedido.ojoInDerecho.COTA_DESN = ""
                enableBNEOD = lista.Contains("BNE")
                ' Clearing BASE here also removes the value that filterBasesEspeciales uses as its
                ' fallback for this eye.
                If enableBNEOD = False Then pedido.ojoInDerecho.BASE = ""
                enablePR1OD = lista.Contains("PR1")
                If enablePR1OD = False Then
                    pedido.ojoInDerecho.DIOP_PR1 = ""
                    pedido.ojoInDerecho.GRAD_PR1 = ""
                    pedido.ojoInDerecho.BASE_PR1 = ""
                End If
                enablePR2OD = lista.Contains("PR2")
                If enablePR2OD = False Then
                    pedido.ojoInDerecho.DIOP_PR2 = ""
                    pedido.ojoInDerecho.GRAD_PR2 = ""
                    pedido.ojoInDerecho.BASE_PR2 = ""
                End If
            ElseIf ojo = "I" And Not String.IsNullOrEmpty(pedido.ojoInIzquierdo.JER_EDI_INET) Then
                ' Mirror of the right-eye branch, applied to ojoInIzquierdo and the OI enable
                ' flags.
                Dim lista As List(Of String) = OfertaDAO.getSuplementos(pedido.ojoInIzquierdo.JER_EDI_INET)
                If lista.Count > 0 Then SetValorPrompt(lista, Resources.Strings.selecciona)

                enableDHNOI = lista.Contains("DHN")
                If enableDHNOI = False Then pedido.ojoInIzquierdo.COTA_DESN = ""
                enableBNEOI = lista.Contains("BNE")
                If enableBNEOI = False Then pedido.ojoInIzquierdo.BASE = ""
                enablePR1OI = lista.Contains("PR1")
                If enablePR1OI = False Then
                    pedido.ojoInIzquierdo.DIOP_PR1 = ""
                    pedido.ojoInIzquierdo.GRAD_PR1 = ""
                    pedido.ojoInIzquierdo.BASE_PR1 = ""
                End If
                enablePR2OI = lista.Contains("PR2")
                If enablePR2OI = False Then
                    pedido.ojoInIzquierdo.DIOP_PR2 = ""
                    pedido.ojoInIzquierdo.GRAD_PR2 = ""
                    pedido.ojoInIzquierdo.BASE_PR2 = ""
                End If

            End If

        End Sub

        ''' <summary>
        ''' Built on first read and then cached, so every binding uses the same command; enablement
        ''' comes from canEnviarPedido.
        ''' </summary>
        Private _enviarPedidoCommand As RelayCommand
        Public ReadOnly Property enviarPedidoCommand As ICommand
            Get
                If _enviarPedidoCommand Is Nothing Then
                    Dim execute As Action(Of Object) = AddressOf enviarPedido
                    Dim canExecute As Predicate(Of Object) = AddressOf canEnviarPedido
                    _enviarPedidoCommand = New RelayCommand(execute, canExecute)
                End If
                Return _enviarPedidoCommand
            End Get
        End Property

        ''' <summary>
        ''' A second encargo can be added only when the client's TIPO is "0".
        ''' </summary>
        Private Function canAnadirEncargo() As Boolean
            Return Model.Cliente.TIPO = "0"
        End Function

        ''' <summary>
        ''' Lazily built like the other commands; runs anadirEncargo when canAnadirEncargo allows
        ''' it.
        ''' </summary>
        Private _anadirEncargoCommand As RelayCommand
        Public ReadOnly Property anadirEncargoCommand As ICommand
            Get
                If _anadirEncargoCommand Is Nothing Then
                    Dim execute As Action(Of Object) = AddressOf anadirEncargo
                    Dim canExecute As Predicate(Of Object) = AddressOf canAnadirEncargo
                    _anadirEncargoCommand = New RelayCommand(execute, canExecute)
                End If
                Return _anadirEncargoCommand
            End Get
        End Property

        ''' <summary>
        ''' Runs one second-order round. It captures the original prescription and reference, shows
        ''' the SegundoEncargo dialog, and on confirmation runs the step the dialog chose ("G" save
        ''' receta, "E" send, "R" send for review). If that step did not set bBorrarPedido, the
        ''' sequence and reference are stepped back. Otherwise SegundoEncargo2 is shown and the
        ''' order screen is told to reload. On cancel, the step is reset to "1" and the reference is
        ''' restored.
        ''' </summary>
        Private Sub anadirEncargo()
            'Guardamos los valores originales esta primera vez que relizamos un segundo encargo
            If Model.PasoSegundaReceta = "1" Then
                Model.Esf_Original_OD = pedido.ojoInDerecho.ESFERA_CON_SIGNO
                Model.Cil_Original_OD = pedido.ojoInDerecho.CILINDRO_CON_SIGNO
                Model.Eje_Original_OD = pedido.ojoInDerecho.EJE
                Model.Adicion_Original_OD = pedido.ojoInDerecho.ADICION
                Model.Esf_Original_OI = pedido.ojoInIzquierdo.ESFERA_CON_SIGNO
                Model.Cil_Original_OI = pedido.ojoInIzquierdo.CILINDRO_CON_SIGNO
                Model.Eje_Original_OI = pedido.ojoInIzquierdo.EJE
                Model.Adicion_Original_OI = pedido.ojoInIzquierdo.ADICION
            End If

            ' Sequence 0 means no encargo has been made yet. The original values are captured
            ' here, along with the client reference that later suffixes are built from.
            If Model.iNumeroPedidoSecuencial = 0 Then
                Model.Esf_Original_OD = pedido.ojoInDerecho.ESFERA_CON_SIGNO
                Model.Cil_Original_OD = pedido.ojoInDerecho.CILINDRO_CON_SIGNO
                Model.Eje_Original_OD = pedido.ojoInDerecho.EJE
                Model.Adicion_Original_OD = pedido.ojoInDerecho.ADICION
                Model.Esf_Original_OI = pedido.ojoInIzquierdo.ESFERA_CON_SIGNO
                Model.Cil_Original_OI = pedido.ojoInIzquierdo.CILINDRO_CON_SIGNO
                Model.Eje_Original_OI = pedido.ojoInIzquierdo.EJE
                Model.Adicion_Original_OI = pedido.ojoInIzquierdo.ADICION
                Model.Ref_Original = pedido.CABIN.REF_CLIENT
            End If

            ' Example: Ref_Original "ABC" with sequence 0 gives sequence 1 and REF_CLIENT "ABC.1".
            If Model.iNumeroPedidoSecuencial = 0 Then
                Model.iNumeroPedidoSecuencial = 1

                pedido.CABIN.REF_CLIENT = Model.Ref_Original & "." & Model.iNumeroPedidoSecuencial.ToString
            End If

            ' Step "E" until the dialog's options (SE1) set the step they show; confirming runs it.
            Model.PasoSegundaReceta = "E"
            ' Reset before the dialog so that only a step run in this round can mark the order for
            ' deletion.
            Model.bBorrarPedido = False

            Dim segundaGafa As New SegundoEncargo()
            ' The dialog gets its own view model instance, built with "NADA" and given this view
            ' model's pedido, so it works on the same order data.
            Dim viewModelSegundaGafa As New ViewModelPedido("NADA")
            viewModelSegundaGafa.pedido = pedido
            segundaGafa.DataContext = viewModelSegundaGafa

            ' When the order has clips, the dialog's send-for-review and save-receta options are
            ' disabled, leaving the other options available.
            If pedido.ListaClipsPedido.Count > 0 Then
                segundaGafa.botoneraOpciones.rdbEnviarRevision.IsEnabled = False
                segundaGafa.botoneraOpciones.rdbGuardarReceta.IsEnabled = False
            End If

            segundaGafa.Owner = Me.ParentWindow
            Dim result As Object = segundaGafa.ShowDialog

            ' If the sequence is still 0 after the dialog, the current reference becomes the
            ' original.
            If Model.iNumeroPedidoSecuencial = 0 Then
                Model.Ref_Original = pedido.CABIN.REF_CLIENT
            End If

            Model.pedido = pedido
            ' Under Option Strict Off the dialog's Object result is compared with True directly.
            ' Example: sequence 1 is confirmed and becomes 2, and step "E" sends the order; with
            ' bBorrarPedido still False it drops back to 1, which is <=1, so the sequence becomes
            ' 0 and REF_CLIENT goes back to "ABC". Starting from 3, it becomes 4, then 3, and
            ' REF_CLIENT is "ABC.3".
            If result = True Then
                Model.iNumeroPedidoSecuencial = Model.iNumeroPedidoSecuencial + 1
                If Model.PasoSegundaReceta = "G" Then
                    guardarReceta(True)
                ElseIf Model.PasoSegundaReceta = "E" Then
                    'Nos preguntará si esta renta, en caso de no añadirlo a la cesta, borramos el paso actual
                    enviarPedido("")

                ElseIf Model.PasoSegundaReceta = "R" Then
                    enviarARevisarPedido()
                End If
                If Model.bBorrarPedido = False Then
                    Model.iNumeroPedidoSecuencial = Model.iNumeroPedidoSecuencial - 1
                    If Model.iNumeroPedidoSecuencial <= 1 Then
                        Model.iNumeroPedidoSecuencial = 0
                        pedido.CABIN.REF_CLIENT = Model.Ref_Original
                    Else
                        pedido.CABIN.REF_CLIENT = Model.Ref_Original & "." & Model.iNumeroPedidoSecuencial.ToString
                    End If


                Else
                    ' Reached when the step set bBorrarPedido. The follow-up dialog reuses the
                    ' same dialog view model; closing it with False resets the step to "1". In
                    ' both outcomes RecargaPantallaPedido is broadcast with 0.
                    Dim segundaGafa2 As New SegundoEncargo2()
                    segundaGafa2.DataContext = viewModelSegundaGafa
                    segundaGafa2.Owner = Me.ParentWindow
                    result = segundaGafa2.ShowDialog
                    If result = False Then
                        Model.PasoSegundaReceta = "1"
                    End If

                    Mediator.NotifyColleagues("RecargaPantallaPedido", 0)
                End If


            Else
                'Acabo de cancelar el encargo.
                Model.PasoSegundaReceta = "1"
                ' On cancel, sequence 1 returns to 0 with the original reference. Higher sequences
                ' keep their number, so for example sequence 2 gives "ABC.2".
                If Model.iNumeroPedidoSecuencial = 1 Then
                    Model.iNumeroPedidoSecuencial = 0
                    pedido.CABIN.REF_CLIENT = Model.Ref_Original
                Else
                    pedido.CABIN.REF_CLIENT = Model.Ref_Original & "." & Model.iNumeroPedidoSecuencial.ToString
                End If

            End If
        End Sub

        ''' <summary>
        ''' Adds the order to the basket through MulitpedidoListo, gated by canMultipedidoListo;
        ''' built once and cached.
        ''' </summary>
        Private _anadirPedidoCestaCommand As RelayCommand
        Public ReadOnly Property anadirPedidoCestaCommand As ICommand
            Get
                If _anadirPedidoCestaCommand Is Nothing Then
                    Dim execute As Action(Of Object) = AddressOf MulitpedidoListo
                    Dim canExecute As Predicate(Of Object) = AddressOf canMultipedidoListo
                    _anadirPedidoCestaCommand = New RelayCommand(execute, canExecute)
                End If
                Return _anadirPedidoCestaCommand
            End Get
        End Property

        ''' <summary>
        ''' Always enabled; the predicate ignores its parameter.
        ''' </summary>
        Private _verCatalogoCommand As RelayCommand
        Public ReadOnly Property verCatalogoCommand As ICommand
            Get
                If _verCatalogoCommand Is Nothing Then
                    Dim execute As Action(Of Object) = AddressOf VerCatalogo
                    Dim canExecute As Predicate(Of Object) = Function(param) True
                    _verCatalogoCommand = New RelayCommand(execute, canExecute)
                End If
                Return _verCatalogoCommand
            End Get
        End Property
        ''' <summary>
        ''' Records a usage entry for this screen, then opens the catalogue chosen by sales
        ''' organisation. "0803" reads its address from a resource string, "3303" and every other
        ''' organisation use fixed addresses, and Process.Start hands each address to the shell's
        ''' default handler.
        ''' </summary>
        Private Sub VerCatalogo()
            Utilidades.GuardaRegistroUsos(Model.Cliente.CLIENTE, Utilidades.TokenRegistro(dHoraRegistroEntradaPantallaRealizarPedido), "PEDIDO", Now, Now, "Ver Catalogo", "ViewModelPedido.vb", "", "", "", "", "", "", "", "", "")
            Select Case Model.AreaVenta.ORG_VENTA
                Case "0803"
                    Dim URL_CATALOGO = Resources.Strings.configuracion_URL_catalogo_0803
                    Process.Start(URL_CATALOGO)
                Case "3303"
                    Dim URL_CATALOGO = "https://www.catalogo.example/descargas/Enlaces/Catalogo_Francia_3303.pdf"
                    Process.Start(URL_CATALOGO)
                Case Else
                    Dim URL_CATALOGO = "http://www.lentes.example/lentes/catalogo_eng/"
                    Process.Start(URL_CATALOGO)
            End Select
        End Sub
        ''' <summary>
        ''' For a maxima order, shapes count as present when both model and calibre are filled, or
        ''' when FormaROD is. A non-maxima order always returns False but still shows the update
        ''' button. In ALROZAFFS mode this method never shows the button.
        ''' </summary>
        Private Function bMiraSiFormasEnMaxima() As Boolean
            Dim bFormasOK As Boolean = False
            If pedido.bEsMaxima = True Then
                ' Shapes are missing only when model or calibre is empty and FormaROD is also
                ' empty. Hiding the button on this path does not depend on Mode, unlike showing
                ' it. Example: MODELO set, CALIBRE empty, FormaROD empty gives False and a hidden
                ' button.
                If (String.IsNullOrEmpty(pedido.CABFRM.MODELO) Or String.IsNullOrEmpty(pedido.CABFRM.CALIBRE)) And (String.IsNullOrEmpty(pedido.FormaROD)) Then
                    bFormasOK = False
                    pedido.bVerBotonActualizar = False
                Else
                    bFormasOK = True
                    If Model.Mode <> "ALROZAFFS" Then
                        pedido.bVerBotonActualizar = True
                    End If
                End If
            Else
                If Model.Mode <> "ALROZAFFS" Then
                    pedido.bVerBotonActualizar = True
                End If
            End If

            Return bFormasOK
        End Function
        ''' <summary>
        ''' True when model or calibre is filled. In ALROZAFFS mode it also forces precalibrado "F"
        ''' as a side effect.
        ''' </summary>
        Private Function bMiraSiTieneFormas() As Boolean
            ' The result is False only when both model and calibre are empty; any filled value
            ' gives True.
            If String.IsNullOrEmpty(pedido.CABFRM.MODELO) And String.IsNullOrEmpty(pedido.CABFRM.CALIBRE) Then
                bMiraSiTieneFormas = False
            Else
                bMiraSiTieneFormas = True
                If bMiraSiTieneFormas = True And Model.Mode = "ALROZAFFS" Then

                    pedido.PRECALIBRADO = "F"
                End If

            End If
        End Function
        ''' <summary>
        ''' An eye counts as maxima when either the jerga lookup or the eye's own FOCO_MATERIAL is
        ''' "PX" or "MX", unless the jerga's personal code is "AE". When no Return is reached (no
        ''' match, or sOjo not "D"/"I"), the function returns the Boolean default, False.
        ''' </summary>
        Public Function bMiraSiMaximaAPartirJerga(ByVal sOjo As String) As Boolean
            Dim foco_material_jerga As String = ""
            Dim personal_jerga As String = ""
            If sOjo = "D" Then
                foco_material_jerga = OfertaDAO.getFocoMaterialFromJerga(pedido.ojoInDerecho.JER_EDI_INET)
                personal_jerga = OfertaDAO.getPersonalFromJerga(pedido.ojoInDerecho.JER_EDI_INET)
                If foco_material_jerga = "PX" Or pedido.ojoInDerecho.FOCO_MATERIAL = "PX" _
                   Or foco_material_jerga = "MX" Or pedido.ojoInDerecho.FOCO_MATERIAL = "MX" _
                   Then
                    If personal_jerga = "AE" Then Return False

                    Return True
                End If
            ElseIf sOjo = "I" Then
                foco_material_jerga = OfertaDAO.getFocoMaterialFromJerga(pedido.ojoInIzquierdo.JER_EDI_INET)
                personal_jerga = OfertaDAO.getPersonalFromJerga(pedido.ojoInIzquierdo.JER_EDI_INET)
                If foco_material_jerga = "PX" Or pedido.ojoInIzquierdo.FOCO_MATERIAL = "PX" _
                   Or foco_material_jerga = "MX" Or pedido.ojoInIzquierdo.FOCO_MATERIAL = "MX" _
                   Then

                    If personal_jerga = "AE" Then
                        Return False
                    Else
                        Return True
                    End If

                End If
            End If
        End Function
        ''' <summary>
        ''' Same test as bMiraSiMaximaAPartirJerga, but it uses only the codes looked up from the
        ''' given jerga and ignores any eye's FOCO_MATERIAL. With no PX/MX match it returns the
        ''' default, False.
        ''' </summary>
        Public Function bMiraSiMaximaAPartirJergaSinOjo(ByVal sJerga As String) As Boolean
            Dim foco_material_jerga As String = ""
            Dim personal_jerga As String = ""
            foco_material_jerga = OfertaDAO.getFocoMaterialFromJerga(sJerga)
            personal_jerga = OfertaDAO.getPersonalFromJerga(sJerga)
            If ((foco_material_jerga = "PX") Or (foco_material_jerga = "MX")) Then
                If personal_jerga = "AE" Then
                    Return False
                Else
                    Return True
                End If

            End If
        End Function
        ''' <summary>
        ''' Starts from a non-maxima state (flags reset, digital precalibrado text, thickness option
        ''' shown) and then checks the right eye before the left. The first eye with PX/MX and a
        ''' personal code other than "AE" marks the order maxima and exits, so the left eye is not
        ''' checked when the right one qualifies.
        ''' </summary>
        Public Function bMiraSiPedidoEsMaximaAPartirJerga() As Boolean
            showPromoMAXIMA = False
            TextoOptimMaxima = Resources.Strings.precalibrado_digital
            showModEspesorMAXIMA = True
            Dim foco_material_jerga As String = ""
            Dim personal_jerga As String = ""
            bMiraSiPedidoEsMaximaAPartirJerga = False
            pedido.bEsMaxima = False
            pedido.bNOEsMaxima = True
            foco_material_jerga = OfertaDAO.getFocoMaterialFromJerga(pedido.ojoInDerecho.JER_EDI_INET)
            personal_jerga = OfertaDAO.getPersonalFromJerga(pedido.ojoInDerecho.JER_EDI_INET)
            If foco_material_jerga = "PX" Or pedido.ojoInDerecho.FOCO_MATERIAL = "PX" _
               Or foco_material_jerga = "MX" Or pedido.ojoInDerecho.FOCO_MATERIAL = "MX" _
               Then
                hasAditionalData = True
                TextoOptimMaxima = Resources.Strings.optimizacion_freemax
                ' For the right eye the promo flag is set before the "AE" check, so a PX/MX right
                ' eye shows the promo even when it is "AE". The left-eye branch sets it only after
                ' the order is confirmed maxima.
                If showSuplementos = False Then
                    showPromoMAXIMA = True
                End If
                ' Precalibrado "", "C" or "F" is forced to "F", and the thickness fields are
                ' cleared and hidden, but only for non-"AE" personal codes. Any other precalibrado
                ' value keeps the thickness option shown.
                If pedido.PRECALIBRADO = "" Or pedido.PRECALIBRADO = "C" Or pedido.PRECALIBRADO = "F" Then
                    If personal_jerga <> "AE" Then
                        pedido.PRECALIBRADO = "F"
                        pedido.CABIN.MOD_ESPESORES = ""
                        pedido.ojoInDerecho.ESP_BORDE = ""
                        pedido.ojoInIzquierdo.ESP_BORDE = ""
                        showModEspesorMAXIMA = False
                    End If
                Else
                    showModEspesorMAXIMA = True

                End If
                If personal_jerga <> "AE" Then
                    pedido.bEsMaxima = True
                    pedido.bNOEsMaxima = False
                    bMiraSiPedidoEsMaximaAPartirJerga = True
                    ' Called after bEsMaxima is set so that it takes its maxima branch; with no
                    ' shapes the update button stays hidden.
                    If bMiraSiFormasEnMaxima() = False Then
                        pedido.bVerBotonActualizar = False
                    End If
                    Exit Function
                End If
            End If
            ' Reached when the right eye did not qualify, or qualified only as "AE". In that case
            ' hasAditionalData and the freemax text may already be set, while the order is still
            ' non-maxima.
            foco_material_jerga = OfertaDAO.getFocoMaterialFromJerga(pedido.ojoInIzquierdo.JER_EDI_INET)
            personal_jerga = OfertaDAO.getPersonalFromJerga(pedido.ojoInIzquierdo.JER_EDI_INET)
            If foco_material_jerga = "PX" Or pedido.ojoInIzquierdo.FOCO_MATERIAL = "PX" _
               Or foco_material_jerga = "MX" Or pedido.ojoInIzquierdo.FOCO_MATERIAL = "MX" _
               Then
                hasAditionalData = True
                TextoOptimMaxima = Resources.Strings.optimizacion_freemax
                If pedido.PRECALIBRADO = "" Or pedido.PRECALIBRADO = "C" Or pedido.PRECALIBRADO = "F" Then
                    If personal_jerga <> "AE" Then
                        pedido.PRECALIBRADO = "F"
                        pedido.CABIN.MOD_ESPESORES = ""
                        pedido.ojoInDerecho.ESP_BORDE = ""
                        pedido.ojoInIzquierdo.ESP_BORDE = ""
                        showModEspesorMAXIMA = False
                    End If
                Else
                    showModEspesorMAXIMA = True

                End If
                ' Same outcome as the right-eye branch, except that the promo flag is decided
                ' here, after maxima is confirmed.
                If personal_jerga <> "AE" Then
                    pedido.bEsMaxima = True
                    pedido.bNOEsMaxima = False
                    bMiraSiPedidoEsMaximaAPartirJerga = True
                    If bMiraSiFormasEnMaxima() = False Then
                        pedido.bVerBotonActualizar = False
                    End If
                    If showSuplementos = False Then
                        showPromoMAXIMA = True
                    End If

                    Exit Function
                End If
            End If

            ' Reached only when neither eye made the order maxima; the update button is shown
            ' unless Mode is "ALROZAFFS".
            If Model.Mode <> "ALROZAFFS" Then pedido.bVerBotonActualizar = True
        End Function

        ''' <summary>
        ''' True only when the jerga's personal code is "M" or "N"; any other code, including an
        ''' empty one, gives False.
        ''' </summary>
        Public Function bMiraSiPersonalesMoNAPartirJerga(ByVal sJerga As String) As Boolean
            bMiraSiPersonalesMoNAPartirJerga = False
            Dim personal_jerga As String = ""
            personal_jerga = OfertaDAO.getPersonalFromJerga(sJerga)
            If personal_jerga = "M" Or personal_jerga = "N" Then bMiraSiPersonalesMoNAPartirJerga = True
        End Function
        ''' <summary>
        ''' Reloads models for the current brand and data origin. For origin "1" the clips model
        ''' list is given the same list.
        ''' </summary>
        Public Sub RefrescaListaMonturaModelos()
            ListaModelos = Cylarel.Midetec.Aplicacion.DAO.MonturasDAO.filterListaModelos(pedido.CABFRM.MARCA, pedido.CABFRM.ORIGEN_DATOS)
            If pedido.CABFRM.ORIGEN_DATOS = "1" Then
                ListaModelosClips = ListaModelos
            End If
        End Sub
        Public Sub RefrescaListaMarcas()
            ListaMarcas = Cylarel.Midetec.Aplicacion.DAO.MonturasDAO.filterListaMarcas(pedido.CABFRM.ORIGEN_DATOS)
        End Sub
        Public Sub CargaMonturas()
            Utilidades.obtenerMonturas()
        End Sub
        ''' <summary>
        ''' Counterpart of CargaMonturas for the second pair of glasses; both only delegate to
        ''' Utilidades.
        ''' </summary>
        Public Sub CargaMonturasSegundaGafa()
            Utilidades.obtenerMonturasSegundaGafa()
        End Sub
        ''' <summary>
        ''' Brands for the second pair of glasses, filtered by the current data origin; origin "1"
        ''' also feeds the clips brand list.
        ''' </summary>
        Public Sub RefrescaListaMarcasSegundaGafa()
            ListaMarcas = Cylarel.Midetec.Aplicacion.DAO.MonturasDAO.filterListaMarcasSegundaGafa(pedido.CABFRM.ORIGEN_DATOS)
            If pedido.CABFRM.ORIGEN_DATOS = "1" Then
                ListaMarcasClips = ListaMarcas
            End If
        End Sub
        ''' <summary>
        ''' Uses the fixed origin "G" instead of pedido.CABFRM.ORIGEN_DATOS.
        ''' </summary>
        Public Sub RefrescaListaMarcasSegundaGafaFormasRemota()
            ListaMarcas = Cylarel.Midetec.Aplicacion.DAO.MonturasDAO.filterListaMarcasSegundaGafa("G")
        End Sub

        ''' <summary>
        ''' Calibres depend on model, origin and brand, so they reflect whatever CABFRM holds at
        ''' call time; origin "1" also feeds the clips calibre list.
        ''' </summary>
        Public Sub RefrescaListaCalibres()

            Dim cabFroma As clsZES_CAB_FORMA = pedido.CABFRM

            ListaCalibres = Cylarel.Midetec.Aplicacion.DAO.MonturasDAO.filterListaCalibre(cabFroma.MODELO, cabFroma.ORIGEN_DATOS, cabFroma.MARCA)
            If cabFroma.ORIGEN_DATOS = "1" Then
                ListaCalibresClips = ListaCalibres
            End If
        End Sub
        ''' <summary>
        ''' Bevels are filtered by brand, model, calibre, frame type and origin; unlike the other
        ''' lists, no clips copy is made.
        ''' </summary>
        Public Sub RefrescaListaBisel()

            Dim cabFroma As clsZES_CAB_FORMA = pedido.CABFRM

            ListaBisel = Cylarel.Midetec.Aplicacion.DAO.MonturasDAO.filterListaBisel(cabFroma.MARCA, cabFroma.MODELO, cabFroma.CALIBRE, cabFroma.TIPO_MONTURA, cabFroma.ORIGEN_DATOS)

        End Sub
        ''' <summary>
        ''' Colours for the second pair of glasses, by brand, model and origin; origin "1" also
        ''' feeds the clips colour list.
        ''' </summary>
        Public Sub RefrescaListaColoresSegundaGafa()

            Dim cabFroma As clsZES_CAB_FORMA = pedido.CABFRM

            ListaColores = Cylarel.Midetec.Aplicacion.DAO.MonturasDAO.filterListaColoresSegundaGafa(cabFroma.MARCA, cabFroma.MODELO, cabFroma.ORIGEN_DATOS)
            If cabFroma.ORIGEN_DATOS = "1" Then
                ListaColoresClips = ListaColores
            End If
        End Sub
        ''' <summary>
        ''' The orientation list is filtered by the current BISEL, so it reflects the bevel held in
        ''' CABFRM when it is called.
        ''' </summary>
        Public Sub RefrescaListaOrientacionBisel()

            Dim cabFroma As clsZES_CAB_FORMA = pedido.CABFRM

            listaOrientacionBisel = Cylarel.Midetec.Aplicacion.DAO.MonturasDAO.filterOrientacion(cabFroma.BISEL, cabFroma.ORIGEN_DATOS)

        End Sub




    End Class
End Namespace
