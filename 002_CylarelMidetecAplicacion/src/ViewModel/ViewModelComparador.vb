' A view model for choosing a lens to compare: the material, index, lens and diameter selections
' cascade, and each setter reloads the option lists that depend on it from OfertaDAO, filtered by
' the order held in Model.pedido. A material change reloads indices, lenses and diameters; an
' index change reloads lenses and diameters; a lens change reloads only diameters. The comparar
' command copies the selections into aComparar and broadcasts it through Mediator, cancelar
' broadcasts aComparar unchanged, and elegirLente broadcasts a chosen lens string. The three
' commands are created the first time they are read.
Imports Cylarel.Midetec.Aplicacion.DAO
Imports Cylarel.Midetec.ClassLibraryAlroza
Imports Cylarel.Midetec.Aplicacion.Commands
Imports Cylarel.Midetec.Aplicacion.Resources
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports LensWidget
Imports System.Windows.Input


Namespace ViewModel
Public Class ViewModelComparador
    Inherits ViewModelBase

    ''' <summary>
    ''' Option lists for the four selection steps; each setter below raises its own change
    ''' notification so bound lists refresh.
    ''' </summary>
    Dim _listMateriales As List(Of EntidadesAlroza.ValuePair)
    Dim _listIndices As List(Of EntidadesAlroza.ValuePair)
    Dim _listLentes As List(Of EntidadesAlroza.ValuePair)
    Dim _listDiametros As List(Of EntidadesAlroza.ValuePair)
    Dim _material As String
    Dim _indice As String
    Dim _lente As String
    Dim _diametro As String
    ''' <summary>
    ''' Created up front so comparar can write its fields even if aComparar was never assigned from
    ''' outside.
    ''' </summary>
    Dim _aComparar As New Estructuras.clsZES_OJO_INPUT

    Public Property aComparar As Estructuras.clsZES_OJO_INPUT
        Get
            Return _aComparar
        End Get
        Set(ByVal value As Estructuras.clsZES_OJO_INPUT)
            _aComparar = value
            OnPropertyChanged("aComparar")
        End Set
    End Property

    Public Property material As String
        Get
            Return _material
        End Get
        Set(ByVal value As String)
            _material = value
            ' Only the cascade runs here; no change notification is raised for material itself,
            ' only for the lists the cascade replaces.
            onAtributeChange("material")
        End Set
    End Property

    Public Property indice As String
        Get
            Return _indice
        End Get
        Set(ByVal value As String)
            _indice = value
            onAtributeChange("indice")
        End Set
    End Property

    Public Property lente As String
        Get
            Return _lente
        End Get
        Set(ByVal value As String)
            _lente = value
            onAtributeChange("lente")
        End Set
    End Property

    Public Property diametro As String
        Get
            Return _diametro
        End Get
        Set(ByVal value As String)
            _diametro = value
            onAtributeChange("diametro")
        End Set
    End Property

    Dim _lenteSelected As String
    Public Property lenteSelected As String
        Get
            Return _lenteSelected
        End Get
        Set(ByVal value As String)
            _lenteSelected = value
            OnPropertyChanged("lenteSelected")
        End Set
    End Property


    ''' <summary>
    ''' Loads indices for the current material, filtered by the order's photochromic and tint
    ''' values; a non-empty list is passed to Utilidades.SetValorPrompt with the selecciona text,
    ''' and an empty list is assigned as is.
    ''' </summary>
    Private Sub filterIndices()
        Dim oListIndices As List(Of Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.ValuePair)
        oListIndices = OfertaDAO.getIndicesList(material, Me.Model.pedido.FOTOCROMICO, Me.Model.pedido.COLORACION, "")
        If (oListIndices.Count > 0) Then Utilidades.SetValorPrompt(oListIndices, Cylarel.Midetec.Aplicacion.Resources.Strings.selecciona)
        listIndices = oListIndices
    End Sub

    Private Sub filterLentes()
        Dim oListLentes As List(Of Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.ValuePair)
        ' The index filter reads the indice property, so when material changes, this runs after
        ' filterIndices but still uses the index chosen before.
        oListLentes = OfertaDAO.getLentesList(material, Me.Model.pedido.FOTOCROMICO, Me.Model.pedido.COLORACION, Me.Model.pedido.COLOR, Me.Model.pedido.TONO, indice, "", "", "", "", "")
        If oListLentes.Count > 0 Then Utilidades.SetValorPrompt(oListLentes, Cylarel.Midetec.Aplicacion.Resources.Strings.selecciona)
        listLentes = oListLentes
    End Sub


    ''' <summary>
    ''' Builds the diameter list for the selected lens from one eye's prescription, then may replace
    ''' it with a single "OK" entry for some lens types.
    ''' </summary>
    Private Sub filterDiametros()

        Dim oListDiametros As List(Of Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.ValuePair) = New List(Of EntidadesAlroza.ValuePair)
        Dim esfera, cilindro, personal, tipoLente As String


        ' With no lens selected the list stays the new empty list, but the PX/MX check below still
        ' runs with the empty lens.
        If Not String.IsNullOrEmpty(lente) Then

            ' IIf evaluates both branches and returns Object, coerced to String; the right eye
            ' wins unless its value is empty, e.g. right "" and left "-0.75" gives "-0.75".
            cilindro = IIf(String.IsNullOrEmpty(Me.Model.pedido.ojoInDerecho.CILINDRO_CON_SIGNO),
                           (Me.Model.pedido.ojoInIzquierdo.CILINDRO_CON_SIGNO), (Me.Model.pedido.ojoInDerecho.CILINDRO_CON_SIGNO))
            tipoLente = OfertaDAO.getTipoLente(lente)
            esfera = IIf(String.IsNullOrEmpty(Me.Model.pedido.ojoInDerecho.ESFERA_CON_SIGNO),
                         (Me.Model.pedido.ojoInIzquierdo.ESFERA_CON_SIGNO), (Me.Model.pedido.ojoInDerecho.ESFERA_CON_SIGNO))
            personal = IIf(String.IsNullOrEmpty(Me.Model.pedido.ojoInDerecho.SOLO_STOCK), (Me.Model.pedido.ojoInIzquierdo.SOLO_STOCK), (Me.Model.pedido.ojoInDerecho.SOLO_STOCK))

            oListDiametros = Cylarel.Midetec.Aplicacion.DAO.OfertaDAO.getDiametrosList(lente, tipoLente, cilindro, esfera, personal)
            If (oListDiametros.Count > 0) Then Utilidades.SetValorPrompt(oListDiametros, Cylarel.Midetec.Aplicacion.Resources.Strings.selecciona)

        End If

        ' For lenses whose material code is PX or MX, and whose personal code is not AE, the list
        ' becomes just "OK" and the diameter is preselected.
        If OfertaDAO.getFocoMaterialFromJerga(lente) = "PX" Or OfertaDAO.getFocoMaterialFromJerga(lente) = "MX" Then


            If OfertaDAO.getPersonalFromJerga(lente) <> "AE" Then
                Dim listOK As New List(Of EntidadesAlroza.ValuePair)


                Dim val As EntidadesAlroza.ValuePair = New EntidadesAlroza.ValuePair("OK", "OK")
                listOK.Add(val)
                oListDiametros = listOK
                ' Setting diametro reaches the empty "diametro" case in onAtributeChange, so this
                ' does not recurse into filtering.
                diametro = "OK"
            End If
        End If
        listDiametros = oListDiametros


    End Sub

    ''' <summary>
    ''' Dispatches the cascade by property name; each step only reloads lists downstream of the
    ''' changed value, in material, index, lens, diameter order.
    ''' </summary>
    Private Sub onAtributeChange(ByVal name As String)

        Select Case name

            Case "material"

                filterIndices()
                filterLentes()
                filterDiametros()

            Case "indice"
                filterLentes()
                filterDiametros()

            Case "lente"
                filterDiametros()
            ' Diameter is the last step, so nothing further is reloaded.
            Case "diametro"
        End Select

    End Sub

    Public Property listMateriales As List(Of EntidadesAlroza.ValuePair)
        Get
            Return _listMateriales
        End Get

        Set(ByVal value As List(Of EntidadesAlroza.ValuePair))
            _listMateriales = value

            OnPropertyChanged("listMateriales")

            ' Assigning the material list also reloads listLentes for the current material and
            ' index, without the prompt entry the filter methods add.
            listLentes = OfertaDAO.getLentesList(material, Model.pedido.FOTOCROMICO, Model.pedido.COLORACION, Model.pedido.COLOR, Model.pedido.TONO, indice, "", "", "", "", "")
        End Set
    End Property

    Public Property listIndices As List(Of EntidadesAlroza.ValuePair)
        Get
            Return _listIndices
        End Get
        Set(ByVal value As List(Of EntidadesAlroza.ValuePair))
            _listIndices = value
            OnPropertyChanged("listIndices")
        End Set
    End Property

    Public Property listLentes As List(Of EntidadesAlroza.ValuePair)
        Get
            Return _listLentes
        End Get
        Set(ByVal value As List(Of EntidadesAlroza.ValuePair))
            _listLentes = value
            OnPropertyChanged("listLentes")
        End Set
    End Property

    Public Property listDiametros As List(Of EntidadesAlroza.ValuePair)
        Get
            Return _listDiametros
        End Get
        Set(ByVal value As List(Of EntidadesAlroza.ValuePair))
            _listDiametros = value
            OnPropertyChanged("listDiametros")
        End Set
    End Property

    Dim _cancelarCommand As RelayCommand
    Public ReadOnly Property cancelarCommand As ICommand
        Get
            ' Built once and cached, so bindings always receive the same command instance.
            If (_cancelarCommand Is Nothing) Then

                _cancelarCommand = New RelayCommand(Sub() Me.cancelarComparacion(),
                                      Function(params) True)
            End If

            Return _cancelarCommand
        End Get
    End Property

    Private Sub cancelarComparacion()
        ' Sends aComparar as it currently stands; the selections on this view model are not copied
        ' into it.
        Mediator.NotifyColleagues(Of Estructuras.clsZES_OJO_INPUT)("CancelarComparacion", aComparar)
    End Sub

    Dim _compararCommand As RelayCommand
    Public ReadOnly Property compararCommand As ICommand
        Get
            If (_compararCommand Is Nothing) Then

                _compararCommand = New RelayCommand(Sub() Me.comparar(),
                                                    Function(param) Me.canComparar())
            End If

            Return _compararCommand
        End Get
    End Property

    Private Sub comparar()
        ' The four selections are copied just before the broadcast, so listeners see the latest
        ' choices.
        aComparar.FOCO_MATERIAL = material
        aComparar.IND_REF = indice
        aComparar.JER_EDI_INET = lente
        aComparar.DIAMETRO = diametro

        ' The "OK" placeholder from filterDiametros becomes "80" in the outgoing data, while this
        ' view model's diametro stays "OK".
        If diametro = "OK" Then
            aComparar.DIAMETRO = "80"
        End If

        Mediator.NotifyColleagues(Of Estructuras.clsZES_OJO_INPUT)("CompararLentes", aComparar)
    End Sub

    ''' <summary>
    ''' Enabled only when a lens and a diameter are chosen and at least one eye has an ESFERA value;
    ''' e.g. right ESFERA "", left "+1.00", lens set and diameter "OK" gives True.
    ''' </summary>
    Private Function canComparar() As Boolean
        Dim result As Boolean = False
        Dim tieneSpec As Boolean = False
        If Not String.IsNullOrEmpty(Model.pedido.ojoInDerecho.ESFERA) Then
            tieneSpec = True
        End If
        If Not String.IsNullOrEmpty(Model.pedido.ojoInIzquierdo.ESFERA) Then
            tieneSpec = True
        End If

        ' And does not short-circuit, but every operand here is a plain Boolean, so evaluating all
        ' of them is harmless.
        If (Not String.IsNullOrEmpty(lente)) And (Not String.IsNullOrEmpty(diametro)) And tieneSpec Then

            result = True
        End If
        Return result
    End Function

    Dim _elegirLenteCommand As RelayCommand
    Public ReadOnly Property elegirLenteCommand As ICommand
        Get
            If (_elegirLenteCommand Is Nothing) Then

                _elegirLenteCommand = New RelayCommand(Sub(params) Me.elegirLente(params),
                                                       Function(param) True)
            End If

            Return _elegirLenteCommand
        End Get
    End Property

    ''' <summary>
    ''' The lens is set, broadcast and then cleared to "", so picking the same lens again still
    ''' raises a change for lenteSelected.
    ''' </summary>
    Private Sub elegirLente(ByVal param As String)
        lenteSelected = param
        Mediator.NotifyColleagues(Of String)("EligeLente", param)
        lenteSelected = ""
    End Sub
End Class
End Namespace
