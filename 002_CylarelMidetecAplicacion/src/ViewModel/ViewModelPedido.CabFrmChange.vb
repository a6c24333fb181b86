' Keeps an order's frame header consistent while the user edits it. A property-change handler
' dispatches on the changed field name: it resets dependent fields, reloads the cascading
' catalogue lists (brands, models, sizes, frames, colours, bevels) from MonturasDAO, copies values
' onto the two per-eye records, and raises the hayQueObtenerBases flags so bases are requested
' again. A shared size-to-boxing-height ratio, captured once both values are known, lets a later
' size change on origin "F" rescale the boxing height. On origin "G", picking a model can open a
' modal mounting-and-bevel dialog bound to this view model. Starting a new order resets workflow
' state and applies configuration defaults.
Imports Cylarel.Midetec.ClassLibraryAlroza
Imports Cylarel.Midetec.Aplicacion.ViewModel
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.DAO
Imports Cylarel.Midetec.Aplicacion.Resources

Imports Cylarel.Midetec.Aplicacion.View.Pedido.SegundaGafa
Imports System.ComponentModel
Imports System.Windows

Namespace ViewModel
Partial Public Class ViewModelPedido
    Inherits ViewModelBase
    ''' <summary>
    ''' CALIBRE divided by ALT_BOX. It is captured only while it is still zero and ALT_BOX is
    ''' positive, so the first pair seen wins. It returns to zero when CALIBRE drops below 1.
    ''' Example: CALIBRE 52 and ALT_BOX 40 give 1.3.
    ''' </summary>
    Private _ratioCalibreAlturaBoxing As Double

    ''' <summary>
    ''' Tested as False in the MODELO case before the mounting dialog opens, and set back to False
    ''' after it closes. Repeat opening is held back by Model.bMonTyBiselAbierto inside
    ''' PantallaMontaje.
    ''' </summary>
    Private bAbiertoFormularioMontajeYBiselado As Boolean

#Region "Property"

    ''' <summary>
    ''' Copied onto the mounted-frame-and-lenses radio button each time PantallaMontaje builds the
    ''' dialog.
    ''' </summary>
    Public Property puedeVerMontaje As Windows.Visibility

#End Region

    ''' <summary>
    ''' sender is not read; every case works on the order's current header, pedido.CABFRM. Fields
    ''' not named in a case fall through with no effect. Assignments made here to other header
    ''' fields, such as EAN11 or MARCA, can re-enter this method under those names if the header
    ''' raises change events for them.
    ''' </summary>
    Private Sub CabFrmChange(ByVal sender As ClassLibraryAlroza.Estructuras.clsZES_CAB_FORMA,
                            ByVal es As PropertyChangedEventArgs)
        Dim sAlturaBoxing As String
        Dim sPuente As String
        Dim lstDatosSegundaGafa As List(Of ClassLibraryAlroza.Estructuras.clsZGAFAS)
        Dim cabFrm As ClassLibraryAlroza.Estructuras.clsZES_CAB_FORMA = pedido.CABFRM

        Select Case es.PropertyName
            ' A new data origin invalidates the whole selection. Bases for both eyes are
            ' re-requested, their FFS status goes back to the selection prompt, and the tracer
            ' type and base fields are cleared before the origin-specific lists are loaded.
            Case "ORIGEN_DATOS"

                hayQueObtenerBasesOD = True
                hayQueObtenerBasesFFSOD = True
                pedido.ojoInDerecho.ST_FFS = Strings.selecciona
                hayQueObtenerBasesFFSOI = True
                pedido.ojoInIzquierdo.ST_FFS = Strings.selecciona

                Model.sTituloPuenteModificado = Model.sTituloPuenteOriginal

                pedido.CABFRM.TIPO_TRZDR = ""
                pedido.CABFRM.BASEGAFA_OD = ""
                pedido.CABFRM.BASEGAFA_OI = ""

                ' Each catalogue is loaded lazily, only while its list is still empty, so
                ' switching back to an origin later reuses the loaded data.
                If cabFrm.ORIGEN_DATOS = "M" Then
                    If Model.listaMarcaMonturas.Count = 0 Then
                        obtenerMonturas()
                    End If
                End If

                If cabFrm.ORIGEN_DATOS = "G" Then
                    If Model.listaMarcaMonturasSegundaGafa.Count = 0 Then
                        obtenerMonturasSegundaGafa()
                    End If
                End If
                ' For "C", loading the user's own bevel shapes also refreshes the brand list. With
                ' BISEL_DEF "S" in the configuration, CABIN.BISEL is preselected as "X"; the same
                ' default applies to "B" and to type changes on "M".
                If cabFrm.ORIGEN_DATOS = "C" Then
                    If Model.listaMisBiselados.listFORMAS_CTE.Count = 0 Then
                        obtenerMisBiselados()
                        RefrescaListaMarcas()
                    End If

                    If Model.DatosConfig.DETALLES.BISEL_DEF = "S" Then
                        pedido.CABIN.BISEL = "X"
                    End If
                End If

                'Si es la 2da gafa/2º encargo y tienen forma, y el usuario elige una montura de la BBDD de Cylarel
                'Entonces hay que coger los datos de esa montura y traspasarlos a los datos de la montura adicional
                If cabFrm.ORIGEN_DATOS = "B" And pedido.EDITABLE = True Then
                    If Model.DatosConfig.DETALLES.BISEL_DEF = "S" Then
                        pedido.CABIN.BISEL = "X"
                    End If
                    ' The copy happens only when additional frames are enabled in the
                    ' configuration and the header already holds a model. Otherwise
                    ' MonturaAdicional keeps its previous values.
                    If Model.DatosConfig.DETALLES.MONTURAS = "X" And pedido.CABFRM.MODELO <> "" Then
                        'Asignamos los datos a la montura adicional
                        pedido.MonturaAdicional.MARCA = cabFrm.MARCA
                        pedido.MonturaAdicional.MODELO = cabFrm.MODELO
                        pedido.MonturaAdicional.CALIBRE = cabFrm.CALIBRE
                        pedido.MonturaAdicional.COLOR_TXT = cabFrm.COLOR_TXT
                        pedido.MonturaAdicional.PUENTE = cabFrm.PUENTE
                        pedido.MonturaAdicional.EAN11 = cabFrm.EAN11
                    End If
                End If

                'marca de monturas
                If cabFrm.ORIGEN_DATOS = "F" AndAlso String.IsNullOrEmpty(pedido.CABIN.MONTAJE) Then
                    pedido.CABIN.BISEL = ""
                End If

                ' Only "M" and "G" replace ListaMarcas here; other origins keep whatever brand
                ' list is current. For "G", EAN11 is recalculated from brand, model and colour
                ' with an empty size.
                If cabFrm.ORIGEN_DATOS = "M" Then
                    ListaMarcas = MonturasDAO.filterListaMarcas(cabFrm.ORIGEN_DATOS)
                ElseIf cabFrm.ORIGEN_DATOS = "G" Then
                    ListaMarcas = MonturasDAO.filterListaMarcasSegundaGafa(cabFrm.ORIGEN_DATOS)
                    cabFrm.EAN11 = MonturasDAO.filterEAN11SegundaGafa(cabFrm.MARCA, cabFrm.MODELO, cabFrm.ORIGEN_DATOS, pedido.CABFRM.COLOR_TXT, "")
                End If

                ' The model, frame and bevel lists are reset to the new origin with no brand,
                ' model or size filter.
                ListaModelos = MonturasDAO.filterListaModelos("", cabFrm.ORIGEN_DATOS)

                ListaMonturas = MonturasDAO.filterListaMontura("", "", cabFrm.ORIGEN_DATOS, "")
                ListaBisel = MonturasDAO.filterListaBisel("", "", "", "", cabFrm.ORIGEN_DATOS)
                ' The selection is wiped except when additional frames are enabled, the origin is
                ' "B" and MonturaAdicional already has a model; that keeps the values just copied.
                ' CALIBRE survives for origin "S" in either case.
                If Not (Model.DatosConfig.DETALLES.MONTURAS = "X" And cabFrm.ORIGEN_DATOS = "B" And pedido.MonturaAdicional.MODELO <> "") Then
                    cabFrm.MARCA = ""
                    cabFrm.MODELO = ""
                    If cabFrm.ORIGEN_DATOS <> "S" Then
                        cabFrm.CALIBRE = ""
                    End If
                    cabFrm.TIPO_MONTURA = ""
                    cabFrm.BISEL = ""
                    cabFrm.ORIENTACION = ""
                End If

            ' A new brand refilters models, frames and colours. It also clears the per-eye shapes
            ' FormaROD and FormaROI.
            Case "MARCA"
                Model.sTituloPuenteModificado = Model.sTituloPuenteOriginal

                ListaModelos = MonturasDAO.filterListaModelos(cabFrm.MARCA, cabFrm.ORIGEN_DATOS)

                ListaMonturas = MonturasDAO.filterListaMontura(cabFrm.MARCA, cabFrm.MODELO, cabFrm.ORIGEN_DATOS, "")
                ListaColores = MonturasDAO.filterListaColoresSegundaGafa(cabFrm.MARCA, cabFrm.MODELO, cabFrm.ORIGEN_DATOS)
                cabFrm.EAN11 = MonturasDAO.filterEAN11SegundaGafa(cabFrm.MARCA, cabFrm.MODELO, cabFrm.ORIGEN_DATOS, pedido.CABFRM.COLOR_TXT, "")
                pedido.FormaROD = "" 'Se borra en caso que haya sida asignada
                pedido.FormaROI = "" 'Se borra en caso que haya sida asignada
            Case "MODELO"
                hayQueObtenerBasesOD = True
                Model.sTituloPuenteModificado = Model.sTituloPuenteOriginal
                Model.sPuenteOriginal = ""
                ' The size is cleared for every origin except "S". For "S" it is captured before
                ' ListaCalibres is replaced and written back afterwards, so the user's size stays
                ' whatever the list change does to CALIBRE. For other origins sCalibreActual is
                ' already empty.
                If pedido.CABFRM.ORIGEN_DATOS <> "S" Then
                    pedido.CABFRM.CALIBRE = ""
                End If
                Dim sCalibreActual As String = pedido.CABFRM.CALIBRE
                ListaCalibres = MonturasDAO.filterListaCalibre(cabFrm.MODELO, cabFrm.ORIGEN_DATOS, cabFrm.MARCA)
                If pedido.CABFRM.ORIGEN_DATOS = "S" Then
                    pedido.CABFRM.CALIBRE = sCalibreActual
                End If

                ListaMonturas = MonturasDAO.filterListaMontura(cabFrm.MARCA, cabFrm.MODELO, cabFrm.ORIGEN_DATOS, "")
                ListaColores = MonturasDAO.filterListaColoresSegundaGafa(cabFrm.MARCA, cabFrm.MODELO, cabFrm.ORIGEN_DATOS)

                ' The dialog only opens for origin "G" with additional frames enabled and a
                ' non-empty model; PantallaMontaje checks the origin again.
                If Model.DatosConfig.DETALLES.MONTURAS = "X" And cabFrm.MODELO <> "" And bAbiertoFormularioMontajeYBiselado = False And cabFrm.ORIGEN_DATOS = "G" Then
                    PantallaMontaje()
                    bAbiertoFormularioMontajeYBiselado = False
                End If
                If cabFrm.ORIGEN_DATOS = "C" Then
                End If
                ' Recomputed after the lists change, because the model selection determines
                ' whether shapes exist.
                bTieneForma = bMiraSiTieneFormas()
            ' A manual boxing height invalidates bases and FFS status. It also seeds the ratio if
            ' none exists. Val returns 0 for empty or non-numeric text, so such input never sets
            ' it.
            Case "ALT_BOX"
                hayQueObtenerBasesOD = True
                hayQueObtenerBasesFFSOD = True
                pedido.ojoInDerecho.ST_FFS = Strings.selecciona
                hayQueObtenerBasesFFSOI = True
                pedido.ojoInIzquierdo.ST_FFS = Strings.selecciona

                If Val(cabFrm.ALT_BOX) > 0 And _ratioCalibreAlturaBoxing = 0 Then
                    _ratioCalibreAlturaBoxing = Val(cabFrm.CALIBRE) / Val(cabFrm.ALT_BOX)
                End If

            Case "CALIBRE"
                hayQueObtenerBasesOD = True
                hayQueObtenerBasesFFSOD = True
                pedido.ojoInDerecho.ST_FFS = Strings.selecciona
                hayQueObtenerBasesFFSOI = True
                pedido.ojoInIzquierdo.ST_FFS = Strings.selecciona

                ' The original bridge is cleared first, so origins "S" and "F", which skip the
                ' lookup, end with no original bridge on the header or title.
                Model.sTituloPuenteModificado = Model.sTituloPuenteOriginal
                Model.sPuenteOriginal = ""
                cabFrm.PUENTEORIG = ""

                If Not cabFrm.ORIGEN_DATOS = "S" And Not cabFrm.ORIGEN_DATOS = "F" Then
                    sPuente = ""
                    sAlturaBoxing = ""
                    ' For catalogue origins, the bridge and boxing height come from the database
                    ' for this brand, size and model. EAN11 is refreshed with the size included.
                    sPuente = MonturasDAO.getPuente(cabFrm.MARCA, cabFrm.CALIBRE, cabFrm.MODELO, cabFrm.ORIGEN_DATOS)
                    sAlturaBoxing = MonturasDAO.getAlturaBoxing(cabFrm.MARCA, cabFrm.CALIBRE, cabFrm.MODELO, cabFrm.ORIGEN_DATOS)
                    'aquí viene con puntos
                    '916603 - Puentes erróneos en productos ZAE, Carrera y 2ª venta.
                    cabFrm.PUENTE = sPuente.Replace(".", System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)
                    cabFrm.ALT_BOX = sAlturaBoxing.Replace(".", System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)

                    cabFrm.EAN11 = MonturasDAO.filterEAN11SegundaGafa(cabFrm.MARCA, cabFrm.MODELO, cabFrm.ORIGEN_DATOS, pedido.CABFRM.COLOR_TXT, cabFrm.CALIBRE)

                    ' The looked-up bridge is remembered as the original in three places:
                    ' Model.sPuenteOriginal, the header and both eyes. The PUENTE case later shows
                    ' it in the title when the user changes the bridge.
                    Model.sPuenteOriginal = cabFrm.PUENTE
                    cabFrm.PUENTEORIG = cabFrm.PUENTE
                    pedido.ojoInDerecho.PUENTEORIG = cabFrm.PUENTEORIG
                    pedido.ojoInIzquierdo.PUENTEORIG = cabFrm.PUENTEORIG
                End If

                ' On origin "F" the boxing height follows the size through the stored ratio.
                ' Example: ratio 1.3 and CALIBRE 54 give Format(41.538…, "0.00") = "41.54". The
                ' Replace keeps a dot even where the culture formats with a comma.
                If cabFrm.ORIGEN_DATOS = "F" And _ratioCalibreAlturaBoxing > 0 Then
                    cabFrm.ALT_BOX = Replace(Format(Val(cabFrm.CALIBRE) / _ratioCalibreAlturaBoxing, "0.00"), ",", ".")
                End If

                ' Both eyes receive the size before bMiraSiFormasEnMaxima runs, so that check sees
                ' the new value.
                pedido.ojoInDerecho.CALIBRE = cabFrm.CALIBRE
                pedido.ojoInIzquierdo.CALIBRE = cabFrm.CALIBRE

                bMiraSiFormasEnMaxima()

                ' Runs after the lookup may have filled ALT_BOX, so a catalogue pair can seed the
                ' ratio. An empty or zero size (Val < 1) then forces it back to zero.
                If Val(cabFrm.ALT_BOX) > 0 And _ratioCalibreAlturaBoxing = 0 Then
                    _ratioCalibreAlturaBoxing = Val(cabFrm.CALIBRE) / Val(cabFrm.ALT_BOX)
                End If
                If Val(cabFrm.CALIBRE) < 1 Then ' si el calibre no es válido, _ratioCalibreAlturaBoxing debe estar a cero puesto que el ratio no sirve
                    _ratioCalibreAlturaBoxing = 0
                End If

                bTieneForma = bMiraSiTieneFormas()

            Case "TIPO_MONTURA"
                hayQueObtenerBasesOD = True
                hayQueObtenerBasesFFSOD = True
                pedido.ojoInDerecho.ST_FFS = Strings.selecciona
                hayQueObtenerBasesFFSOI = True
                pedido.ojoInIzquierdo.ST_FFS = Strings.selecciona
                If cabFrm.ORIGEN_DATOS = "M" And (cabFrm.TIPO_MONTURA = "N" Or cabFrm.TIPO_MONTURA = "I") Then
                    If Model.DatosConfig.DETALLES.BISEL_DEF = "S" Then
                        pedido.CABIN.BISEL = "X"
                    End If

                End If

                ' No frame type means an empty bevel list instead of a database query.
                If String.IsNullOrEmpty(cabFrm.TIPO_MONTURA) Then
                    ListaBisel = New List(Of EntidadesAlroza.ValuePair)
                Else
                    ListaBisel = MonturasDAO.filterListaBisel(cabFrm.MARCA, cabFrm.MODELO, cabFrm.CALIBRE, cabFrm.TIPO_MONTURA, cabFrm.ORIGEN_DATOS)
                End If

                ' Frame types "M" and "A" disable and clear all four resize offsets. "N" disables
                ' and clears only the total. Any other type enables all four.
                If cabFrm.TIPO_MONTURA = "M" Then
                    enableRedimComp = False
                    pedido.CABFRM.TOT_CON_SIGNO = ""
                    enableRedimSup = False
                    pedido.CABFRM.SUP_CON_SIGNO = ""
                    enableRedimInf = False
                    pedido.CABFRM.INF_CON_SIGNO = ""
                    enableRedimTemp = False
                    pedido.CABFRM.TEMP_CON_SIGNO = ""
                ElseIf cabFrm.TIPO_MONTURA = "A" Then
                    enableRedimComp = False
                    pedido.CABFRM.TOT_CON_SIGNO = ""
                    enableRedimSup = False
                    pedido.CABFRM.SUP_CON_SIGNO = ""
                    enableRedimInf = False
                    pedido.CABFRM.INF_CON_SIGNO = ""
                    enableRedimTemp = False
                    pedido.CABFRM.TEMP_CON_SIGNO = ""
                ElseIf cabFrm.TIPO_MONTURA = "N" Then
                    enableRedimComp = False
                    pedido.CABFRM.TOT_CON_SIGNO = ""
                    'Si la montura viene del trazador, permite editar la composición superior
                    enableRedimSup = If(cabFrm.ORIGEN_DATOS = "M" Or cabFrm.ORIGEN_DATOS = "G", False, True)
                    enableRedimInf = True
                    enableRedimTemp = True
                Else
                    enableRedimComp = True
                    enableRedimSup = True
                    enableRedimInf = True
                    enableRedimTemp = True
                    If Not String.IsNullOrEmpty(cabFrm.TIPO_MONTURA) Then 'Hay que hacer esto pq se dispara dos veces el change al empezar el programa.
                        'Mensaje de que si es de mucho grosor, y es Img, que avise antes que esa no se puede usar.
                        Dim IndiceRefraccion As String
                        ' Concatenating with "" turns Nothing into an empty string, so the
                        ' fallback lookup by the right eye's JER_EDI_INET also covers a missing
                        ' value.
                        IndiceRefraccion = "" & pedido.ojoInDerecho.IND_REF
                        If IndiceRefraccion = "" Then
                            IndiceRefraccion = OfertaDAO.getIndiceRefraccion(pedido.ojoInDerecho.JER_EDI_INET)
                        End If

                        ' The match is on exact text, so an index written as "1.50" gets no
                        ' warning.
                        If IndiceRefraccion = "1.5" Or IndiceRefraccion = "1.53" Or IndiceRefraccion = "1.523" Then
                            MsgBox(Strings.aviso_escoger_alto_indice, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "ALROZA")
                        End If
                    End If
                End If

                ' Thickness defaults are recalculated after every frame type change, including the
                ' empty one.
                setAutoEspesores()

            Case "BISEL"
                ' The orientation list depends on the bevel and origin. Thickness defaults and
                ' values are then refreshed in that order.
                listaOrientacionBisel = MonturasDAO.filterOrientacion(cabFrm.BISEL, cabFrm.ORIGEN_DATOS)


                setAutoEspesores()
                SetValoresESPESOR()
            Case "ORIENTACION"


            ' Each pupil distance or height change is mirrored onto its own eye's record. Bases
            ' and FFS status are invalidated for both eyes.
            Case "DIST_NP_OD"
                hayQueObtenerBasesOD = True
                hayQueObtenerBasesFFSOD = True
                pedido.ojoInDerecho.ST_FFS = Strings.selecciona
                hayQueObtenerBasesFFSOI = True
                pedido.ojoInIzquierdo.ST_FFS = Strings.selecciona
                pedido.ojoInDerecho.DIST_NP = pedido.CABFRM.DIST_NP_OD
            Case "DIST_NP_OI"
                hayQueObtenerBasesOD = True
                hayQueObtenerBasesFFSOD = True
                pedido.ojoInDerecho.ST_FFS = Strings.selecciona
                hayQueObtenerBasesFFSOI = True
                pedido.ojoInIzquierdo.ST_FFS = Strings.selecciona
                pedido.ojoInIzquierdo.DIST_NP = pedido.CABFRM.DIST_NP_OI
            Case "ALTURA_OD"
                hayQueObtenerBasesOD = True
                hayQueObtenerBasesFFSOD = True
                pedido.ojoInDerecho.ST_FFS = Strings.selecciona
                hayQueObtenerBasesFFSOI = True
                pedido.ojoInIzquierdo.ST_FFS = Strings.selecciona
                pedido.ojoInDerecho.ALT_ARO = pedido.CABFRM.ALTURA_OD
            Case "ALTURA_OI"
                hayQueObtenerBasesOD = True
                hayQueObtenerBasesFFSOD = True
                pedido.ojoInDerecho.ST_FFS = Strings.selecciona
                hayQueObtenerBasesFFSOI = True
                pedido.ojoInIzquierdo.ST_FFS = Strings.selecciona
                pedido.ojoInIzquierdo.ALT_ARO = pedido.CABFRM.ALTURA_OI
            Case "COLOR_TXT"
                ' Prefixing "" turns a Nothing colour into an empty string before the EAN11
                ' lookup.
                cabFrm.EAN11 = MonturasDAO.filterEAN11SegundaGafa(cabFrm.MARCA, cabFrm.MODELO, cabFrm.ORIGEN_DATOS, "" + pedido.CABFRM.COLOR_TXT, cabFrm.CALIBRE)
            Case "EAN11"
                ' An empty EAN11 ends the handler at once, so a cleared code leaves bridge, bevel
                ' and frame lists untouched.
                If String.IsNullOrEmpty(cabFrm.EAN11) Then
                    Return
                End If
                ' Only the first matching record supplies the bridge; with no match the current
                ' bridge stays.
                lstDatosSegundaGafa = MonturasDAO.BuscaDatosSegundaGafa(cabFrm.EAN11)
                If lstDatosSegundaGafa.Count > 0 Then
                    pedido.CABFRM.PUENTE = lstDatosSegundaGafa(0).PUENTE
                End If
                ListaBisel = MonturasDAO.filterListaBisel(cabFrm.MARCA, cabFrm.MODELO, cabFrm.CALIBRE, cabFrm.TIPO_MONTURA, cabFrm.ORIGEN_DATOS)
                ListaMonturas = MonturasDAO.filterListaMontura(cabFrm.MARCA, cabFrm.MODELO, cabFrm.ORIGEN_DATOS, cabFrm.EAN11)

                If Not String.IsNullOrEmpty(cabFrm.EAN11) Then
                End If
            ' The bridge and its original are copied to both eyes. Only the right eye's bases and
            ' FFS status are reset here.
            Case "PUENTE"
                hayQueObtenerBasesOD = True
                hayQueObtenerBasesFFSOD = True
                pedido.ojoInDerecho.ST_FFS = Strings.selecciona
                pedido.ojoInDerecho.PUENTE = cabFrm.PUENTE
                pedido.ojoInIzquierdo.PUENTE = cabFrm.PUENTE
                pedido.ojoInDerecho.PUENTEORIG = cabFrm.PUENTEORIG
                pedido.ojoInIzquierdo.PUENTEORIG = cabFrm.PUENTEORIG

                ' For frame type "I" with a known original bridge, the title shows it in
                ' parentheses. Example: title "Puente" and original "18" give "Puente (18)".
                ' Otherwise the plain title is restored.
                If cabFrm.TIPO_MONTURA = "I" And Not Model.sPuenteOriginal.Trim() = "" Then
                    Model.sTituloPuenteModificado = Model.sTituloPuenteOriginal & " (" + Model.sPuenteOriginal + ")"
                Else
                    Model.sTituloPuenteModificado = Model.sTituloPuenteOriginal
                End If

            Case "FORMA_BASICA"
                hayQueObtenerBasesOD = True
                hayQueObtenerBasesFFSOD = True
                pedido.ojoInDerecho.ST_FFS = Strings.selecciona

            ' A partial offset and the total offset are mutually exclusive. A non-zero temporal,
            ' upper or inferior value clears a non-zero total. Val("") is 0, so the cleared field
            ' does not clear anything further when its own change arrives.
            Case "TEMP_CON_SIGNO"
                If Not Val(pedido.CABFRM.TEMP_CON_SIGNO) = 0 And _
                    Not Val(pedido.CABFRM.TOT_CON_SIGNO) = 0 Then
                    pedido.CABFRM.TOT_CON_SIGNO = ""
                End If
            Case "SUP_CON_SIGNO"
                If Not Val(pedido.CABFRM.SUP_CON_SIGNO) = 0 And _
                    Not Val(pedido.CABFRM.TOT_CON_SIGNO) = 0 Then
                    pedido.CABFRM.TOT_CON_SIGNO = ""
                End If
            Case "INF_CON_SIGNO"
                If Not Val(pedido.CABFRM.INF_CON_SIGNO) = 0 And _
                    Not Val(pedido.CABFRM.TOT_CON_SIGNO) = 0 Then
                    pedido.CABFRM.TOT_CON_SIGNO = ""
                End If

            ' The reverse rule: a non-zero total clears whichever partial offsets are non-zero.
            ' Example: TOT "2" with SUP "-1" leaves SUP "".
            Case "TOT_CON_SIGNO"
                If Not Val(pedido.CABFRM.TOT_CON_SIGNO) = 0 Then
                    If Not Val(pedido.CABFRM.TEMP_CON_SIGNO) = 0 Then
                        pedido.CABFRM.TEMP_CON_SIGNO = ""
                    End If
                    If Not Val(pedido.CABFRM.SUP_CON_SIGNO) = 0 Then
                        pedido.CABFRM.SUP_CON_SIGNO = ""
                    End If
                    If Not Val(pedido.CABFRM.INF_CON_SIGNO) = 0 Then
                        pedido.CABFRM.INF_CON_SIGNO = ""
                    End If
                End If
        End Select

        cabFrm = Nothing

    End Sub

    ''' <summary>
    ''' Shows the second-order mounting-and-bevel dialog modally, but only for origin "G" on an
    ''' editable order. Model.pedido is synced before and after. Model.bMonTyBiselAbierto blocks
    ''' nested or repeated opening while the dialog is up.
    ''' </summary>
    Private Sub PantallaMontaje()
        If pedido.CABFRM.ORIGEN_DATOS <> "G" Then
            Exit Sub
        End If

        Model.pedido = pedido
        'True indica que es un 2 encargo, y si EDITABLE esta False quiere decir que es posterior a factura o en transito.
        If Not pedido.EDITABLE Then
            Exit Sub
        End If
        If Model.bMonTyBiselAbierto Then
            Exit Sub
        End If
        Model.bMonTyBiselAbierto = True ' para que no se muestre mas de una vez
        ' The dialog binds to this view model, so edits made in it land directly on pedido and its
        ' properties.
        Dim formularioMontajeYBiselado = New SegundoEncargoMonturasLentes

        'Context self referencing the ViewModel
        formularioMontajeYBiselado.DataContext = Me

        formularioMontajeYBiselado.SEMonturasYLentes.rdbMonturaYLentesMontadas.Visibility = Me.puedeVerMontaje
        ' The owner ends up as the last visible window in Application.Current.Windows order. Any
        ' exception during the search is swallowed and the dialog is shown regardless.
        Try
            For Each ventana In Application.Current.Windows
                If ventana.isvisible = True Then
                    formularioMontajeYBiselado.Owner = ventana
                End If
            Next
        Catch exc As Exception

        End Try
        ' ShowDialog blocks until the window closes; only then are the model synced and the open
        ' flag released.
        formularioMontajeYBiselado.ShowDialog()

        Model.pedido = pedido
        Model.bMonTyBiselAbierto = False
        formularioMontajeYBiselado = Nothing
    End Sub

    ''' <summary>
    ''' Resets duplication flags, tracer readings, comparison and workflow counters, then builds a
    ''' fresh order with configuration defaults. InicializaListas runs on a new thread alongside the
    ''' rest of this method, which does not wait for it.
    ''' </summary>
    Public Sub nuevoPedido()
        Me.vieneDeDuplicar = False
        Me.Model.VieneDeDuplicar = False
        _lecturasTrazador = New List(Of EntidadesAlroza.clsLecturasTrazador)
        cancelarComparacion(Nothing)
        espesoresWorkflow = 0
        MainWorkFlow = 0
        workFlowComparador = False
        Dim thListas As System.Threading.Thread = Nothing
        If thListas Is Nothing Then
            Try
                thListas = New System.Threading.Thread(AddressOf InicializaListas)
            Catch ex As Exception
                LogAlroza.EscribirEventLog(ex.ToString, "Error al crear thread para ViewModelPedido.nuevoPedido")
            End Try
        End If
        thListas.Start()
        ' The setter attaches the change handlers to the new order object, so later edits reach them.
        bHandlersPedido = True
        pedido = New EntidadesAlroza.clsPedido
        ' Position-of-use type and height type are taken from the loaded configuration, so
        ' DatosConfig must already be populated.
        pedido.CABIN.TIPO_POS_USO = Me.Model.DatosConfig.CONFIGURACION.TIPO_POS_USO
        pedido.CABFRM.TIPO_ALTURA = Me.Model.DatosConfig.DETALLES.TIPO_ALT

        showSmallPromo = False
        showLargePromo = True
        showSuplementos = False
        hasAditionalData = False

        ' Client type "J" makes the order non-editable. That also stops PantallaMontaje and the
        ' "B" copy to MonturaAdicional.
        If Model.AreaVenta.TIPO_CLIENTE = "J" Then
            pedido.EDITABLE = False
        End If


        Model.bMuestraGraduacionResultante = False

        ' The comparison target is the same new order object, not a separate copy.
        Me.Model.pedidoAComparar = pedido

        ' Only mode "ALROZAFFS" marks the order as FFS.
        If Me.Model.Mode = "ALROZAFFS" Then
            pedido.bEsFFS = True
        Else
            pedido.bEsFFS = False
        End If
    End Sub

End Class
End Namespace
