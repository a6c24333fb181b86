' Builds a WPF settings panel from a fixed catalogue of configuration tags and keeps its check
' boxes and text boxes in step with a tag=value text, one tag per line, where a ";" splits a
' per-eye value into a "D" part and an "I" part. At construction the catalogue is built in
' oMevaTaula and the configuration text is downloaded into txtOMA and ModelLocator's
' DatosConfig.OMA_Cliente. The controls are then created in GridSecundari, and CarregaOMAenDades
' splits the stored text into lines that have a control (txtOMA) and lines that do not
' (txtOMACalculado), filling the controls along the way. After that, control events run
' controlChange, which rewrites the matching line in txtOMA, so txtOMA is the state shared between
' the controls and the save. GuardaConfiguracionFFSCommand joins both text boxes, converts their
' line breaks to CRLF and sends the result through AbrirVentanaEspera, while two further methods
' read and store a printing path through ModelLocator.
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports System.Windows
Imports System.Windows.Controls
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.Modulos.Utilidades
Imports System.Windows.Media
Imports Cylarel.Midetec.Aplicacion.Componentes
Imports System.Windows.Data

Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza

Namespace View.ConfiguracionFFS
Partial Public Class configuracion_taller
    Inherits UserControl

    ''' <summary>
    ''' Public table that BuscaConfiguracionFFSCommand sets to Nothing and hands to the download
    ''' request as oDatos.oDataTable; nothing else here reads it.
    ''' </summary>
    Public oDataTable As New DataTable
    ''' <summary>
    ''' Catalogue of configuration tags built by CreaTaulaConf, one row per tag with its label,
    ''' tooltip, control type and per-eye flag; CreaControlsAPantalla reads it to build the
    ''' controls, so it must exist before that runs.
    ''' </summary>
    Dim oMevaTaula As DataTable

    ''' <summary>
    ''' Builds the panel and loads its data during construction; the Loaded handler is empty, so no
    ''' loading is left to it.
    ''' </summary>
    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        txtRutaOTPrinting.Text = ModelLocator.GetInstance.sRutaPrintingOT
        ' CreaTaulaConf comes first because BuscaConfiguracionFFSCommand ends in
        ' CreaControlsAPantalla, which reads oMevaTaula.Rows and would fail on a Nothing table.
        CreaTaulaConf()
        ' Downloads the configuration text, builds the controls and fills them; it already runs
        ' CarregaOMAenDades twice itself.
        BuscaConfiguracionFFSCommand()
        ' A further pass over the same DatosConfig.OMA_Cliente gives the same txtOMA and
        ' txtOMACalculado split, and check boxes already in their loaded state raise no Checked or
        ' Unchecked events.
        CarregaOMAenDades()

        ' fVisible is only called once ModelLocator holds a screen-configuration table; with
        ' Nothing there, the control keeps its default state.
        If ModelLocator.GetInstance().TablaConfiguracionPantallasFFS IsNot Nothing Then
            ModelLocator.GetInstance().fVisible(Me, Me)
        End If

    End Sub

    ''' <summary>
    ''' Método que guarda la configuración en la base de datos
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GuardaConfiguracionFFSCommand()
        ' Saves the lines that have controls followed by the unmatched lines, using the same
        ' waiting-window call that the download uses.
        Dim iResultado As Integer = 0
        Dim sError As String = ""
        Dim oDatos As New clsConsultaTablasFFS

        ' Lines with a control are saved first and the unmatched ones after, so line order can
        ' differ from what was loaded. A txtOMA whose last line was typed or left without a line
        ' break gets one, so that line does not run into the first unmatched one. As loaded,
        ' every line ends in LF.
        Dim sCadena As String = txtOMA.Text & If(txtOMA.Text = "" Or txtOMA.Text.EndsWith(vbLf), "", vbLf) & txtOMACalculado.Text
        ' With LF-only text, as the loader leaves it, the first Replace finds no CR and the second
        ' turns each LF into CRLF. Example: "_BLKPR=Y" LF "_GETVEN=N" LF becomes the same two
        ' lines, each ending in CRLF.
        sCadena = sCadena.Replace(Microsoft.VisualBasic.vbCr, Microsoft.VisualBasic.vbCrLf)
        sCadena = sCadena.Replace(Microsoft.VisualBasic.vbLf, Microsoft.VisualBasic.vbCrLf)

        ' The whole text, controlled lines and unmatched lines together, travels in
        ' oDatos.sCadena; every other request argument is left empty or Nothing.
        oDatos.sCadena = sCadena

        ' eGuardaDatosOMAPersonalizada selects the save operation, and the resource string is the
        ' text shown while waiting; oDatos is the only argument that carries data.
        AbrirVentanaEspera(eServicios.eGuardaDatosOMAPersonalizada, Aplicacion.Resources.Strings.ventana_espera_guardar_datos, iResultado, sError, Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, Nothing, "", "", "", Nothing, "", "", "", Nothing, Nothing, False, Nothing, "", "", "", "", "", oDatos, Nothing, Nothing, Nothing)

        ' The code treats any nonzero iResultado as a failed save and shows the error message;
        ' both text boxes keep their contents whatever the outcome.
        If iResultado <> 0 Then
            MsgBox(Aplicacion.Resources.Strings.error_al_salvar_los_datos)
        End If
    End Sub
    ''' <summary>
    ''' Carrega la cadena con la OMA de salida del Marshall dentro de los objetos grid
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CarregaOMAenDades()
        ' Works from the stored DatosConfig.OMA_Cliente, not from txtOMA. Each time this runs,
        ' edits made through the controls or typed into txtOMA since loading are therefore
        ' replaced by the stored text.
        Dim sOMA As String = ModelLocator.GetInstance().DatosConfig.OMA_Cliente
        Dim sNovaOMA As String = ""
        Try
            Dim oRegistros As Array
            Dim oRegistro As Array
            Dim bTrobat As Boolean = False
            Dim sTag As String
            Dim sNoTrovats As String = ""
            Dim sValor As String
            Dim sTPO As String
            Dim oItem As Object
            Dim oControl As TextBox
            Dim oCheckControl As CheckBox

            oRegistros = sOMA.Split(Microsoft.VisualBasic.vbCr)
            ' Only this line-feed split is used. After a successful download the stored text
            ' already has every CR turned into LF, so the lines carry no CR.
            oRegistros = sOMA.Split(Microsoft.VisualBasic.vbLf)

            bTrobat = False
            sNoTrovats = ""

            ' Empty entries, from blank lines or the trailing LF, are skipped and appear in
            ' neither text box.
            For Each sLinea As String In oRegistros
                If String.IsNullOrEmpty(sLinea) Then
                    Continue For
                End If
                bTrobat = False
                sValor = ""
                sTPO = ""
                sTag = ""
                ' oRegistro(0) is the tag and oRegistro(1) is the text between the first and
                ' second "=". A further "=" inside a value cuts off what the controls see,
                ' although the line itself is kept whole.
                oRegistro = sLinea.Split("=")

                ' Split always returns at least one element, so this test always passes. A line
                ' without "=" makes oRegistro(1) throw, the Catch ends the whole pass, and neither
                ' text box is updated.
                If oRegistro.Length > 0 Then
                    sTag = oRegistro(0)
                    ' The value splits on ";": the first part goes to "D" or untagged controls and
                    ' the second to "I" controls. Example: "_TOCHT=A;B" gives sValor "A" and sTPO
                    ' "B"; the controls ignore any third part.
                    oRegistro = oRegistro(1).ToString.Split(";")

                    '' carrego el valor i TPO
                    sValor = oRegistro(0)

                    ' Without a ";", sTPO stays empty, so an "I" text box is cleared and an "I"
                    ' check box is unchecked.
                    If oRegistro.Length > 1 Then
                        sTPO = oRegistro(1)
                    End If
                End If

                ' Matching is by control Name, which createTextBox and createCheckBox set from
                ' ETIQUETA. Both controls of a per-eye tag share that Name, so one line fills
                ' both. Labels and separators have an empty Name, so a line starting with "="
                ' matches them and counts as found without filling anything. When a tag appears on
                ' two lines, both lines are kept and the controls end with the values of the later
                ' one.
                For Each oItem In GridSecundari.Children
                    If oItem.Name = sTag Then
                        bTrobat = True '' per q desprès no passi a la taula oMevaTaula i
                        '' en el moment de guardar aquestses dades no es tornin a guardar


                        If TypeOf oItem Is TextBox Then
                            oControl = DirectCast(oItem, TextBox)
                            ' An untagged control takes the first part. Example:
                            ' "_EBMINPRECAL=0.4" shows 0.4 in its text box.
                            If oControl.Tag = "D" Or String.IsNullOrEmpty(oControl.Tag) Then
                                oControl.Text = sValor
                            ElseIf oControl.Tag = "I" Then
                                oControl.Text = sTPO
                            End If
                        ElseIf TypeOf oItem Is CheckBox Then
                            oCheckControl = DirectCast(oItem, CheckBox)
                            If oCheckControl.Tag = "D" Or String.IsNullOrEmpty(oCheckControl.Tag) Then
                                ' Only "Y" or "1" checks the box; any other value unchecks it. A
                                ' box that changes state here raises Checked or Unchecked and runs
                                ' controlChange against txtOMA, but that text is replaced once the
                                ' loop ends.
                                oCheckControl.IsChecked = IIf(sValor = "Y" Or sValor = "1", True, False)
                            ElseIf oCheckControl.Tag = "I" Then
                                oCheckControl.IsChecked = IIf(sTPO = "Y" Or sTPO = "1", True, False)
                            End If
                        End If
                    End If
                Next
                '' si és una Key (nom) no trovat en la llista de keys de la nostra taula, el guardem
                '' com a text per passar la hora de guardar la info.
                If Not bTrobat Then
                    ' Lines whose tag has no control are collected separately, so a save sends
                    ' them back unchanged after the controlled lines.
                    sNoTrovats &= sLinea & vbLf
                Else
                    sNovaOMA &= sLinea & vbLf
                End If
            Next

            ' Both boxes are set only after the loop, which overrides any change controlChange
            ' made to txtOMA while boxes were being checked. Example: "_BLKPR=1" checks its box
            ' and controlChange writes "Y", yet txtOMA still shows "_BLKPR=1".
            txtOMACalculado.Text = sNoTrovats
            txtOMA.Text = sNovaOMA
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Busca los datos de configuración de pantallas FFS en la table y command sin paràmetros
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub BuscaConfiguracionFFSCommand()

        ' Downloads the configuration text and stores it for CarregaOMAenDades, then builds and
        ' fills the controls; the controls are rebuilt even when the download fails.
        Dim iResultado As Integer = 0
        Dim sError As String = ""
        Dim oDatos As New clsConsultaTablasFFS
        Dim sCampoWHERE As String = ""
        Dim sClienteName = ModelLocator.GetInstance().Cliente.CLIENTE
        Dim sCodigos As String = ""

        ' The request goes out with no table and an empty text; the code reads the downloaded
        ' configuration back from oDatos.sCadena.
        oDataTable = Nothing
        oDatos.oDataTable = oDataTable
        oDatos.sCadena = ""
        ' eDescargaConfiguracion selects the download operation, and the outcome is read from
        ' iResultado below.
        AbrirVentanaEspera(eServicios.eDescargaConfiguracion, Aplicacion.Resources.Strings.ventana_espera_recuperar_datos, iResultado, sError, Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, Nothing, "", "", "", Nothing, "", "", "", Nothing, Nothing, False, Nothing, "", "", "", "", "", oDatos, Nothing, Nothing, Nothing)

        If iResultado = 0 Then
            Try

                ' Every CR becomes LF, so a CRLF pair becomes two LFs and leaves an empty line,
                ' which CarregaOMAenDades skips. Example: "A" CR LF "B" becomes "A" LF LF "B".
                oDatos.sCadena = oDatos.sCadena.Replace(vbCr, vbLf)
                oDatos.sCadena = oDatos.sCadena.Replace(vbCrLf, vbLf)

                ' txtOMA briefly shows the whole text; CarregaOMAenDades later narrows it to the
                ' lines that have a control.
                txtOMA.Text = oDatos.sCadena
                ' This stored copy is the input to every later CarregaOMAenDades pass. If sCadena
                ' comes back as Nothing, Replace throws, the Catch swallows the exception, and
                ' txtOMA and OMA_Cliente both keep their previous values.
                ModelLocator.GetInstance().DatosConfig.OMA_Cliente = oDatos.sCadena

            Catch ex As Exception

            End Try
        Else
            ' On failure only a message is shown; the controls are still built and filled from
            ' whatever OMA_Cliente already held.
            MsgBox("No hay datos para esta consulta")
        End If


        ' Rebuilds the controls from oMevaTaula; when the catalogue has rows, this also runs
        ' CarregaOMAenDades.
        CreaControlsAPantalla()

        ' Runs the split again over the same stored text, with the same result.
        CarregaOMAenDades()
    End Sub
    ''' <summary>
    ''' Discards every child and row definition of GridSecundari and rebuilds them from oMevaTaula,
    ''' then fills the new controls from the stored text. Controls start at grid row 1, and each
    ''' catalogue row adds two Auto row definitions. With 25 rows there are 50 definitions and
    ''' controls in rows 1 to 25; the empty Auto rows take no height.
    ''' </summary>
    Private Sub CreaControlsAPantalla()
        Dim oGrid As Grid
        Dim oChild As Object
        Dim oCheck As CheckBox
        Dim iRow = 1
        Dim sValor As String = ""
        Dim sToolTip As String = ""
        Dim sGrupo As String = ""
        Dim sTipo As String = ""
        Dim oConfiguracion As campoConfiguracion

        oGrid = GridSecundari
        For Each oChild In oGrid.Children
            If TypeOf oChild Is CheckBox Then
                oCheck = DirectCast(oChild, CheckBox)
            End If
        Next
        ' Borrar los Bindings
        clearBindings(oGrid.Children)
        ' Limpiar el grid
        oGrid.Children.Capacity = 500
        ' clearBindings has already reset each child. Unchecking a box that was checked raises
        ' Unchecked, so controlChange writes "N" for its tag into txtOMA until the final
        ' CarregaOMAenDades replaces that text.
        oGrid.Children.Clear()
        oGrid.RowDefinitions.Clear()
        ' With an empty catalogue nothing is built, and CarregaOMAenDades is not run from here.
        If oMevaTaula.Rows.Count > 0 Then
            sValor = ""
            sToolTip = ""
            sGrupo = ""
            sTipo = ""
            oGrid = GridSecundari
            iRow = 1

            Dim grid_row As New RowDefinition
            ' Each row adds one definition here and, for a known type, a second one in its branch
            ' below; only iRow decides where the controls go.
            For Each oRow As DataRow In oMevaTaula.Rows
                grid_row = New RowDefinition
                grid_row.Height = GridLength.Auto
                oGrid.RowDefinitions.Add(grid_row)
                ' Every column defaults to "" and CreaTaulaConf fills all of them for each row, so
                ' these String assignments never meet DBNull.
                sValor = oRow("VALOR")
                sToolTip = oRow("TOOLTIP")
                sGrupo = oRow("GRUPO")
                sTipo = oRow("TIPO_CAMPO")
                ' None of createTextBox, createCheckBox and createRadioButton reads VALOR, so a
                ' control starts empty or unchecked until CarregaOMAenDades fills it from the
                ' text.
                oConfiguracion = New campoConfiguracion
                oConfiguracion.ETIQUETA = oRow("ETIQUETA")
                oConfiguracion.NIVEL_PARAM = oRow("NIVEL_PARAM")
                oConfiguracion.DESCRIPCION = oRow("DESCRIPCION")
                oConfiguracion.VALOR = oRow("VALOR")
                oConfiguracion.TOOLTIP = oRow("TOOLTIP")
                oConfiguracion.GRUPO = oRow("GRUPO")
                oConfiguracion.TIPO = oRow("TIPO_CAMPO")

                ' The three branches are the types controlsfactory can build, which keeps a
                ' Nothing control from reaching addControlToContainer.
                If sTipo = "CBX" Then
                    grid_row = New RowDefinition
                    grid_row.Height = GridLength.Auto
                    oGrid.RowDefinitions.Add(grid_row)
                    addControlToContainer(oGrid, oConfiguracion, iRow, oRow)
                    iRow += 1
                ElseIf sTipo = "TXT" Then
                    grid_row = New RowDefinition
                    grid_row.Height = GridLength.Auto
                    oGrid.RowDefinitions.Add(grid_row)
                    addControlToContainer(oGrid, oConfiguracion, iRow, oRow)
                    iRow += 1
                ElseIf sTipo = "RDB" Then
                    grid_row = New RowDefinition
                    grid_row.Height = GridLength.Auto
                    oGrid.RowDefinitions.Add(grid_row)
                    addControlToContainer(oGrid, oConfiguracion, iRow, oRow)
                    iRow += 1
                Else
                    ' Any other type only shows its name in a message box; no control is made and
                    ' iRow does not advance.
                    MsgBox(sTipo)
                End If
            Next
            ' Fills the new controls; BuscaConfiguracionFFSCommand runs the same pass again
            ' straight afterwards.
            CarregaOMAenDades()
        End If
    End Sub
    ''' <summary>
    ''' Crea la DataTable interna con los campos a partir de los que se crean los controles
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CreaTaulaConf()
        ' Builds the fixed catalogue of tags this panel can edit, in on-screen order. TIPO_CAMPO
        ' picks the control: CBX a check box, TXT a text box. NIVEL_PARAM "O" asks for a "D"
        ' control and an "I" control side by side, and any other NIVEL_PARAM gives a single
        ' control.
        oMevaTaula = Nothing
        oMevaTaula = New DataTable("Configuracio")
        Dim mevaColumna As DataColumn

        mevaColumna = New DataColumn()
        mevaColumna.AllowDBNull = True
        mevaColumna.ColumnName = "ETIQUETA"
        ' Every column defaults to "", so a new row never holds DBNull in a column it leaves
        ' unset.
        mevaColumna.DefaultValue = ""
        oMevaTaula.Columns.Add(mevaColumna)
        mevaColumna = Nothing

        mevaColumna = New DataColumn()
        mevaColumna.AllowDBNull = True
        mevaColumna.ColumnName = "VALOR"
        mevaColumna.DefaultValue = ""
        oMevaTaula.Columns.Add(mevaColumna)
        mevaColumna = Nothing

        mevaColumna = New DataColumn()
        mevaColumna.AllowDBNull = True
        mevaColumna.ColumnName = "DESCRIPCION"
        mevaColumna.DefaultValue = ""
        oMevaTaula.Columns.Add(mevaColumna)
        mevaColumna = Nothing

        mevaColumna = New DataColumn()
        mevaColumna.AllowDBNull = True
        mevaColumna.ColumnName = "TOOLTIP"
        mevaColumna.DefaultValue = ""
        oMevaTaula.Columns.Add(mevaColumna)
        mevaColumna = Nothing

        mevaColumna = New DataColumn()
        mevaColumna.AllowDBNull = True
        mevaColumna.ColumnName = "GRUPO"
        mevaColumna.DefaultValue = ""
        oMevaTaula.Columns.Add(mevaColumna)
        mevaColumna = Nothing

        mevaColumna = New DataColumn()
        mevaColumna.AllowDBNull = True
        mevaColumna.ColumnName = "TIPO_CAMPO"
        mevaColumna.DefaultValue = ""
        oMevaTaula.Columns.Add(mevaColumna)
        mevaColumna = Nothing

        mevaColumna = New DataColumn()
        mevaColumna.AllowDBNull = True
        mevaColumna.ColumnName = "NIVEL_PARAM"
        mevaColumna.DefaultValue = ""
        oMevaTaula.Columns.Add(mevaColumna)
        mevaColumna = Nothing

        Dim filameva As DataRow

        ' Each row sets all seven columns. ETIQUETA must equal the tag text used in the
        ' configuration lines, because controls are matched to lines by exact name.
        filameva = oMevaTaula.NewRow()
        'ETIQUETA, VALOR, DESCRIPCION
        filameva("ETIQUETA") = "_CHECKOFERTA"
        filameva("VALOR") = "N"
        filameva("DESCRIPCION") = "Checkear Oferta"
        filameva("TOOLTIP") = "Si vale Y, SOLO en caso de que se produzca un error de cálculo, hace que se comprueben los valores introducidos de prescripción. Si los valores de dicha prescripción están fuera de la oferta indicada en la tabla OFERTA de la base de datos, entonces cambia el error por el error correspondiente de prescripción fuera de oferta."
        filameva("GRUPO") = "Filtros de Cálculo"
        filameva("TIPO_CAMPO") = "CBX"
        filameva("NIVEL_PARAM") = ""
        oMevaTaula.Rows.Add(filameva)

        filameva = oMevaTaula.NewRow()
        'ETIQUETA, VALOR, DESCRIPCION
        filameva("ETIQUETA") = "_BLKPR"
        filameva("VALOR") = "Y"
        filameva("DESCRIPCION") = "Dispone de Bloqueador Prismático"
        filameva("TOOLTIP") = "(_BLKPR)1/0 para indicar si tiene o no tiene Bloqueador Prismático"
        filameva("GRUPO") = "Filtros de Cálculo"
        filameva("TIPO_CAMPO") = "CBX"
        filameva("NIVEL_PARAM") = ""
        oMevaTaula.Rows.Add(filameva)

        filameva = oMevaTaula.NewRow()
        'ETIQUETA, VALOR, DESCRIPCION
        filameva("ETIQUETA") = "_CHANGEORIENTATIONFRONTO"
        filameva("VALOR") = "N"
        filameva("DESCRIPCION") = "Cambiar orientación Eje Prisma Fronto"
        filameva("TOOLTIP") = "Etiqueta para cambiar la orientación del prisma de control, ya que en EEUU miden con la adición de la lente orientada en sentido contrario. Por defecto el valor es N, y se activa con valor Y."
        filameva("GRUPO") = "Filtros de Cálculo"
        filameva("TIPO_CAMPO") = "CBX"
        filameva("NIVEL_PARAM") = ""
        oMevaTaula.Rows.Add(filameva)

        filameva = oMevaTaula.NewRow()
        filameva("ETIQUETA") = "_EBMINPRECALFF"
        filameva("VALOR") = "0.5"
        filameva("DESCRIPCION") = "Espesor Borde Mínimo Talla FF"
        filameva("TOOLTIP") = "Etiqueta para fijar el valor de espesor de borde mínimo requerido para precalibrados freeform. Por defecto vale 0.5 mm, y no debe ser inferior al mínimo posible de talla, que actualmente es 0.3mm."
        filameva("GRUPO") = "Filtros de Cálculo"
        filameva("TIPO_CAMPO") = "TXT"
        filameva("NIVEL_PARAM") = ""
        oMevaTaula.Rows.Add(filameva)

        filameva = oMevaTaula.NewRow()
        filameva("ETIQUETA") = "_EBMINPRECAL"
        filameva("VALOR") = "0.4"
        filameva("DESCRIPCION") = "Espesor Borde Mínimo Precal"
        filameva("TOOLTIP") = "Etiqueta para fijar el valor de espesor de borde mínimo requerido para precalibrados. Por defecto vale 0.4 mm, y no debe ser inferior al mínimo posible de talla, que actualmente es 0.3mm"
        filameva("GRUPO") = "Filtros de Cálculo"
        filameva("TIPO_CAMPO") = "TXT"
        filameva("NIVEL_PARAM") = ""
        oMevaTaula.Rows.Add(filameva)

        filameva = oMevaTaula.NewRow()
        filameva("ETIQUETA") = "_PRECALOVAL"
        filameva("VALOR") = "Y"
        filameva("DESCRIPCION") = "Admite Precal Oval"
        filameva("TOOLTIP") = "Etiqueta que si vale N desactiva el precalibrado ovalado. Por defecto el precalibrado ovalado está activo."
        filameva("GRUPO") = "Filtros de Cálculo"
        filameva("TIPO_CAMPO") = "CBX"
        filameva("NIVEL_PARAM") = ""
        oMevaTaula.Rows.Add(filameva)

        filameva = oMevaTaula.NewRow()
        filameva("ETIQUETA") = "_TOLBISEL"
        filameva("VALOR") = "0.85"
        filameva("DESCRIPCION") = "Tolerancia de Biselado (mm)"
        filameva("TOOLTIP") = "Etiqueta que indica la tolerancia de biselado en mm deseada por un cliente particular. Etiqueta para un solo ojo. Ejemplo _TOLBISEL=2 para Pelmerel"
        filameva("GRUPO") = "Filtros de Cálculo"
        filameva("TIPO_CAMPO") = "TXT"
        filameva("NIVEL_PARAM") = ""
        oMevaTaula.Rows.Add(filameva)

        filameva = oMevaTaula.NewRow()
        filameva("ETIQUETA") = "_CRIBAUX"
        filameva("VALOR") = "70"
        filameva("DESCRIPCION") = "Diámetro Entrada Por defecto"
        filameva("TOOLTIP") = "Etiqueta obligatoria desde el dmsWorker del 25 de Mayo de 2008. Asigna un valor por defecto al CRIB en caso de que no llegue ni CRIB ni DIA. Especialmente útil en el caso de petición de Blankrange, en la que el AfrxPert envía siempre 0 erróneamente."
        filameva("GRUPO") = "Filtros de Cálculo"
        filameva("TIPO_CAMPO") = "TXT"
        filameva("NIVEL_PARAM") = ""
        oMevaTaula.Rows.Add(filameva)

        filameva = oMevaTaula.NewRow()
        filameva("ETIQUETA") = "_KEEPDIA"
        filameva("VALOR") = "Y"
        filameva("DESCRIPCION") = "Aumentar DIA 1 mm en resultado"
        filameva("TOOLTIP") = "(_KEEPDIA) Si vale N (valor por defecto Y), no se suma 1 al DIA a la salida del Marshall. Evita que el DIA de salida sea el DIA de entrada +1 (ojo si se va reutilizando la Oma de salida como entrada, porque el DIA va incrementando)"
        filameva("GRUPO") = "Filtros de Cálculo"
        filameva("TIPO_CAMPO") = "CBX"
        filameva("NIVEL_PARAM") = ""
        oMevaTaula.Rows.Add(filameva)


        filameva = oMevaTaula.NewRow()
        filameva("ETIQUETA") = "_CHECKLIND"
        filameva("VALOR") = "N"
        filameva("DESCRIPCION") = "Checkear LIND"
        filameva("TOOLTIP") = "Si vale Y, hace que al comprobar la oferta también compruebe que el valor del índice del material se corresponda con el del número de producto. "
        filameva("GRUPO") = "Filtros de Cálculo"
        filameva("TIPO_CAMPO") = "CBX"
        ' NIVEL_PARAM "O" makes this a per-eye tag: it gets a "D" and an "I" check box, read from
        ' the two ";" parts of its line.
        filameva("NIVEL_PARAM") = "O"
        oMevaTaula.Rows.Add(filameva)


        filameva = oMevaTaula.NewRow()
        filameva("ETIQUETA") = "_TOCHT"
        ' VALOR holds both parts in the ";" form that the loader splits for a per-eye text box
        ' pair.
        filameva("VALOR") = "A;A"
        filameva("DESCRIPCION") = "Prueba de Toucht"
        filameva("TOOLTIP") = "Tooltip de la prueba de toucht"
        filameva("GRUPO") = "Filtros de Cálculo"
        filameva("TIPO_CAMPO") = "TXT"
        filameva("NIVEL_PARAM") = "O"
        oMevaTaula.Rows.Add(filameva)


        filameva = oMevaTaula.NewRow()
        'ETIQUETA, VALOR, DESCRIPCION
        filameva("ETIQUETA") = "_GETTRCFMT"
        filameva("VALOR") = "N"
        filameva("DESCRIPCION") = "Envia Forma Gafa Resultante (TRCFMT)"
        filameva("TOOLTIP") = "(_GETTRCFMT) Etiqueta que si vale Y significa que se eliminan las etiquetas relativas al TRCFMT, incluyendo sus respectivos R y _T  resultantes"
        filameva("GRUPO") = "Selección de Información Adicional"
        filameva("TIPO_CAMPO") = "CBX"
        filameva("NIVEL_PARAM") = ""
        oMevaTaula.Rows.Add(filameva)

        filameva = oMevaTaula.NewRow()
        'ETIQUETA, VALOR, DESCRIPCION
        filameva("ETIQUETA") = "_GETVEN"
        filameva("VALOR") = "N"
        filameva("DESCRIPCION") = "Enviar LDVEN"
        filameva("TOOLTIP") = "Etiqueta que elimina la etiqueta LDVEN de la salida. Si _GETVEN=Y, se elimina LDVEN de la salida para evitar problemas con la máquina Iflex-Tan"
        filameva("GRUPO") = "Selección de Información Adicional"
        filameva("TIPO_CAMPO") = "CBX"
        filameva("NIVEL_PARAM") = ""
        oMevaTaula.Rows.Add(filameva)

        filameva = oMevaTaula.NewRow()
        'ETIQUETA, VALOR, DESCRIPCION
        filameva("ETIQUETA") = "_ENVSTHKFMT"
        filameva("VALOR") = "N"
        filameva("DESCRIPCION") = "Envia Contorno de Talla (Cribbing Shape/STHKFMT )"
        filameva("TOOLTIP") = "(_ENVSTHKFMT) Si vale Y hace que sí se envíen las etiquetas con la forma de fabricación resultante del DM STHKFMT y sus correspondientes R y _T. OJO, no activar para laboratorio con IflexTan, ya que OMA de salida será demasiado larga para la máquina"
        filameva("GRUPO") = "Selección de Información Adicional"
        filameva("TIPO_CAMPO") = "CBX"
        filameva("NIVEL_PARAM") = ""
        oMevaTaula.Rows.Add(filameva)

        filameva = oMevaTaula.NewRow()
        'ETIQUETA, VALOR, DESCRIPCION
        filameva("ETIQUETA") = "_GETSBB"
        filameva("VALOR") = "N"
        filameva("DESCRIPCION") = "Enviar Descentramientos SBBUP/IN"
        filameva("TOOLTIP") = "(_GETSBB) Si vale Y significa que se eliminan las etiquetas SBBUP;SBBIN de descentramientos "
        filameva("GRUPO") = "Selección de Información Adicional"
        filameva("TIPO_CAMPO") = "CBX"
        filameva("NIVEL_PARAM") = ""
        oMevaTaula.Rows.Add(filameva)

        filameva = oMevaTaula.NewRow()
        'ETIQUETA, VALOR, DESCRIPCION
        filameva("ETIQUETA") = "_GETTH"
        filameva("VALOR") = "N"
        filameva("DESCRIPCION") = "Enviar Espesores Resultantes de Lente (_T)"
        filameva("TOOLTIP") = "(_GETTH) Si vale Y significa que se eliminan las etiquetas _T de espesores resultantes"
        filameva("GRUPO") = "Selección de Información Adicional"
        filameva("TIPO_CAMPO") = "CBX"
        filameva("NIVEL_PARAM") = ""
        oMevaTaula.Rows.Add(filameva)

        filameva = oMevaTaula.NewRow()
        'ETIQUETA, VALOR, DESCRIPCION
        filameva("ETIQUETA") = "_ENVSURFMT"
        filameva("VALOR") = "N"
        filameva("DESCRIPCION") = "Hay que enviar SURFMT (Respecto al punto central de la cara concava)"
        filameva("TOOLTIP") = "(_ENVSURFMT) Si vale Y hace que sí se envíen las etiquetas ZZ y SURFMT, y además invalida cualquier valor que pueda tener _GETDESIGNT, eliminando siempre las etiquetas DESIGNT"
        filameva("GRUPO") = "Selección de Información Adicional"
        filameva("TIPO_CAMPO") = "CBX"
        filameva("NIVEL_PARAM") = ""
        oMevaTaula.Rows.Add(filameva)

        filameva = oMevaTaula.NewRow()
        'ETIQUETA, VALOR, DESCRIPCION
        filameva("ETIQUETA") = "_STANDARDSURFMT"
        filameva("VALOR") = "N"
        filameva("DESCRIPCION") = "Hay que enviar SURFMT (Standar VCA)"
        filameva("TOOLTIP") = "(_STANDARDSURFMT) Si vale Y hace que el SURFMT se envíe según el estándar del VCA, restando el valor de SVAL de cada una de las Z. Por defecto vale N "
        filameva("GRUPO") = "Selección de Información Adicional"
        filameva("TIPO_CAMPO") = "CBX"
        filameva("NIVEL_PARAM") = ""
        oMevaTaula.Rows.Add(filameva)

        filameva = oMevaTaula.NewRow()
        'ETIQUETA, VALOR, DESCRIPCION
        filameva("ETIQUETA") = " _GETDESIGNT"
        filameva("VALOR") = "N"
        filameva("DESCRIPCION") = "Hay que enviar DessignT (Necesario para AffRxPert)"
        filameva("TOOLTIP") = "(_GETDESIGNT) Si vale Y significa que se eliminan las etiquetas DESIGN_T"
        filameva("GRUPO") = "Selección de Información Adicional"
        filameva("TIPO_CAMPO") = "CBX"
        filameva("NIVEL_PARAM") = ""
        oMevaTaula.Rows.Add(filameva)

        '-----------------------------------------------------------------
        '---- Nuevas Etiquetas propuestas por SOLTEBEX ------------------- ---
        '-----------------------------------------------------------------

        filameva = oMevaTaula.NewRow()
        filameva("ETIQUETA") = "_PRECISIONADDENGSIVO"
        filameva("VALOR") = "3"
        filameva("DESCRIPCION") = "Número Decimales Adición:"
        filameva("TOOLTIP") = "Indica con cuántos dígitos de precisión decimal se quiere escribir la etiqueta _ADDENG. Solicitado por soltebex, y por defecto son 3 dígitos"
        filameva("GRUPO") = "Filtros de Cálculo"
        filameva("TIPO_CAMPO") = "TXT"
        filameva("NIVEL_PARAM") = ""
        oMevaTaula.Rows.Add(filameva)

        'ETIQUETA
        filameva = oMevaTaula.NewRow()
        ' _SIGNBCERIN()
        filameva("ETIQUETA") = "_SIGNBCERIN"
        ' VALOR
        filameva("VALOR") = "N"
        ' DESCRIPCION
        filameva("DESCRIPCION") = "Cambio Signo BCERIN"
        ' TOOLTIP
        filameva("TOOLTIP") = "Si vale Y cambia el signo de la etiqueta de descentramiento BCERIN. Solicitado por EvvaDor"
        ' GRUPO
        filameva("GRUPO") = "Engraving"
        ' TIPO_CAMPO
        filameva("TIPO_CAMPO") = "CBX"
        ' NIVEL_PARAM
        filameva("NIVEL_PARAM") = ""

        oMevaTaula.Rows.Add(filameva)

        filameva = oMevaTaula.NewRow()
        ' _PROVA
        filameva("ETIQUETA") = "_PROVA"
        ' VALOR
        filameva("VALOR") = "L801"
        ' DESCRIPCION
        filameva("DESCRIPCION") = "Campo de prueba"
        ' TOOLTIP
        filameva("TOOLTIP") = ""
        ' GRUPO
        filameva("GRUPO") = ""
        ' TIPO_CAMPO
        filameva("TIPO_CAMPO") = "TXT"
        ' NIVEL_PARAM
        filameva("NIVEL_PARAM") = "O"

        oMevaTaula.Rows.Add(filameva)

        filameva = oMevaTaula.NewRow()
        ' MNAME
        filameva("ETIQUETA") = "MNAME"
        ' VALOR
        filameva("VALOR") = "VFT"
        ' DESCRIPCION
        filameva("DESCRIPCION") = "Valor de MNAME"
        ' TOOLTIP
        filameva("TOOLTIP") = ""
        ' GRUPO
        filameva("GRUPO") = ""
        ' TIPO_CAMPO
        filameva("TIPO_CAMPO") = "TXT"
        ' NIVEL_PARAM
        filameva("NIVEL_PARAM") = ""

        oMevaTaula.Rows.Add(filameva)

        filameva = oMevaTaula.NewRow()
        ' _BRANCH
        filameva("ETIQUETA") = "_BRANCH"
        ' VALOR
        filameva("VALOR") = "L801"
        ' DESCRIPCION
        filameva("DESCRIPCION") = "Valor de BRANCH"
        ' TOOLTIP
        filameva("TOOLTIP") = ""
        ' GRUPO
        filameva("GRUPO") = ""
        ' TIPO_CAMPO
        filameva("TIPO_CAMPO") = "TXT"
        ' NIVEL_PARAM
        filameva("NIVEL_PARAM") = ""

        oMevaTaula.Rows.Add(filameva)

        filameva = oMevaTaula.NewRow()
        ' _FENG
        filameva("ETIQUETA") = "_FENG"
        ' VALOR
        filameva("VALOR") = "N"
        ' DESCRIPCION
        filameva("DESCRIPCION") = "Se realiza después de la talla"
        ' TOOLTIP
        filameva("TOOLTIP") = "Final engraving, indica si el engraving se hace al final o no. Si vale Y, la etiqueta LTYP=SV;SV, i sinó LTYP=PR;PR"
        ' GRUPO
        filameva("GRUPO") = "Engraving"
        ' TIPO_CAMPO
        filameva("TIPO_CAMPO") = "CBX"
        ' NIVEL_PARAM
        filameva("NIVEL_PARAM") = ""

        oMevaTaula.Rows.Add(filameva)

    End Sub

    Private Sub CreaControls()
        Dim oRow As DataRow
        For Each oRow In oMevaTaula.Rows
            Select Case oRow("TIPO")
                Case "CBX"
                Case "TXT"
                Case "RDB"

            End Select
        Next
    End Sub

    ''' <summary>
    ''' Método con el que creamos los controles dentro del Container
    ''' </summary>
    ''' <param name="sender">Container</param>
    ''' <param name="e">Objeto lista de controls</param>
    ''' <remarks></remarks>
    Private Sub Grid_DataContextChanged(ByVal sender As Object, ByVal e As System.Windows.DependencyPropertyChangedEventArgs)
        ' Rebuilds a grid from a List(Of campoConfiguracion) set as its DataContext, adding one
        ' Auto row per item from row 0 through addToContainer. A DataContext of any other type
        ' makes DirectCast throw, and one of Nothing makes the For Each throw.
        Dim grid = DirectCast(sender, Grid)
        Dim elements = DirectCast(grid.DataContext, List(Of campoConfiguracion))

        Dim row As Integer
        'borrar los bindings
        clearBindings(grid.Children)
        ' Limpiar el grid
        grid.Children.Clear()

        grid.RowDefinitions.Clear()
        row = 0


        For Each carac In elements
            Dim grid_row As New RowDefinition
            grid_row.Height = GridLength.Auto
            grid.RowDefinitions.Add(grid_row)
            ' Controls made here get no "D" or "I" Tag, so CarregaOMAenDades gives both sides of a
            ' per-eye item the first value part.
            addToContainer(grid, carac, row)
            row += 1
        Next
    End Sub

    ''' <summary>
    ''' Añade nuevos controles al Grid
    ''' </summary>
    ''' <param name="grid">Grid que contendrá los controles creados</param>
    ''' <param name="carac">Objeto con datos del TextBox a crear</param>
    ''' <param name="row">Fila del Grid donde crearemos los controles</param>
    ''' <remarks></remarks>
    Private Sub addToContainer(ByRef grid As Grid, ByVal carac As campoConfiguracion, ByVal row As Integer)
        Dim label As TextBlock
        Dim control As Control
        Dim controlI As Control
        Dim separator As Border

        ' The layout uses four columns, with the label in column 0. A per-eye item puts its "D"
        ' control in column 1, a separator in 2 and its "I" control in 3; any other item spans
        ' columns 1 to 3. Unlike addControlToContainer, this sets no Tag or tooltip.
        label = createLabel(carac)
        Grid.SetColumn(label, 0)
        Grid.SetRow(label, row)
        grid.Children.Add(label)

        If carac.NIVEL_PARAM = "O" Then

            ' estamos en el caso de un parámetro bi-ocular
            ' y se crea tb un vSeparador.

            control = Me.controlsfactory(carac, "D")

            separator = createSeparador()

            controlI = Me.controlsfactory(carac, "I")

            Grid.SetColumn(control, 1)
            Grid.SetColumn(separator, 2)
            Grid.SetColumn(controlI, 3)

            Grid.SetRow(control, row)
            Grid.SetRow(separator, row)
            Grid.SetRow(controlI, row)

            grid.Children.Add(control)
            grid.Children.Add(separator)
            grid.Children.Add(controlI)
        Else
            ' estamos en el caso de un parámetro sin bi-opciones
            ' se extienden los controles.

            control = Me.controlsfactory(carac)

            Grid.SetColumnSpan(control, 3)
            Grid.SetColumn(control, 1)
            Grid.SetRow(control, row)

            grid.Children.Add(control)
        End If
    End Sub

    ''' <summary>
    ''' Uses the same layout as addToContainer, but adds the catalogue row's tooltip. It also sets
    ''' the "D" or "I" Tag, which CarregaOMAenDades and controlChange use to decide which ";" part
    ''' of a line a per-eye control owns.
    ''' </summary>
    Private Sub addControlToContainer(ByRef grid As Grid, ByVal carac As campoConfiguracion, ByVal row As Integer, ByVal oFila As DataRow)
        Dim label As TextBlock
        Dim control As Control
        Dim controlI As Control
        Dim separator As Border

        label = createLabel(carac)
        label.ToolTip = oFila("TOOLTIP")
        Grid.SetColumn(label, 0)
        Grid.SetRow(label, row)
        grid.Children.Add(label)

        If carac.NIVEL_PARAM = "O" Then

            ' estamos en el caso de un parámetro bi-ocular
            ' y se crea tb un vSeparador.
            control = Me.controlsfactory(carac, "D")
            ' Both controls of the pair keep the same Name; only this Tag tells them apart.
            control.Tag = "D"
            separator = createSeparador()
            controlI = Me.controlsfactory(carac, "I")
            controlI.Tag = "I"

            control.ToolTip = oFila("TOOLTIP")
            controlI.ToolTip = oFila("TOOLTIP")

            Grid.SetColumn(control, 1)
            Grid.SetColumn(separator, 2)
            Grid.SetColumn(controlI, 3)

            Grid.SetRow(control, row)
            Grid.SetRow(separator, row)
            Grid.SetRow(controlI, row)

            grid.Children.Add(control)
            grid.Children.Add(separator)
            grid.Children.Add(controlI)
        Else
            ' estamos en el caso de un parámetro sin bi-opciones
            ' se extienden los controles.
            control = Me.controlsfactory(carac)
            ' A single control gets no Tag, and the loader and controlChange treat an untagged
            ' control as owning the whole value.
            control.ToolTip = oFila("TOOLTIP")
            Grid.SetColumnSpan(control, 3)
            Grid.SetColumn(control, 1)
            Grid.SetRow(control, row)

            grid.Children.Add(control)
        End If
    End Sub
    ''' <summary>
    ''' Factoría de los diferentes tipos de control posibles
    ''' </summary>
    ''' <param name="item">Objeto que contiene datos del Control a crear</param>
    ''' <param name="bapiParam"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function controlsfactory(ByVal item As campoConfiguracion, Optional ByVal bapiParam As String = "") As Control
        ' Chooses the control by TIPO: CBX gives a check box, RDB a radio button and TXT a text
        ' box; any other TIPO returns Nothing.
        Dim control As Control = Nothing

        If item.TIPO = "CBX" Then
            control = Me.createCheckBox(item, bapiParam)
            Return control
        End If

        If item.TIPO = "RDB" Then
            control = Me.createRadioButton(item, bapiParam)

        End If

        If item.TIPO = "TXT" Then
            control = Me.createTextBox(item, bapiParam)
        End If

        If String.IsNullOrEmpty(item.VALOR_DESDE) And String.IsNullOrEmpty(item.VALOR_HASTA) And String.IsNullOrEmpty(item.STEP) Then
        End If

        Return control
    End Function

    ''' <summary>
    ''' Crea y devuelve un TextBox con los datos de configuración recibidos
    ''' </summary>
    ''' <param name="caracteristicas">Objeto con los datos del control a crear</param>
    ''' <param name="bapi_param">Código identificador </param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function createTextBox(ByVal caracteristicas As campoConfiguracion, ByVal bapi_param As String) As TextBox

        ' The Name is ETIQUETA as it stands, which is what CarregaOMAenDades and controlChange
        ' match against the text; the box stays empty until the loader fills it.
        Dim textbox As New TextBox
        With textbox
            .Margin = New Thickness(0, 0, 0, 4)
            .VerticalAlignment = VerticalAlignment.Center
            .Name = caracteristicas.ETIQUETA
        End With
        ' Hooks LostFocus, so an edit reaches txtOMA only when focus leaves the box; setting Text
        ' from code raises nothing.
        creaHandler(textbox)
        Return textbox
    End Function

    ''' <summary>
    ''' Crea y devuelve un RadioButton con los datos de configuración recibidos
    ''' </summary>
    ''' <param name="caracteristicas">Objeto con los datos del control a crear</param>
    ''' <param name="bapi_param">Código identificador </param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function createRadioButton(ByVal caracteristicas As campoConfiguracion, ByVal bapi_param As String) As RadioButton

        ' Named like the other controls but given no handler. Neither the loader nor controlChange
        ' handles a RadioButton, so such a control takes no value from the text and writes none
        ' back.
        Dim textbox As New RadioButton
        With textbox
            .Margin = New Thickness(0, 0, 0, 4)
            .VerticalAlignment = VerticalAlignment.Center
            .Name = caracteristicas.ETIQUETA
        End With
        Return textbox
    End Function

    ''' <summary>
    ''' Crea y devuelve un NumericStepper con los datos de configuración recibidos
    ''' </summary>
    ''' <param name="caracteristicas">Objeto con los datos del control a crear</param>
    ''' <param name="bapi_param">Código identificador </param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function createStepper(ByVal caracteristicas As campoConfiguracion, ByVal bapi_param As String) As NumericStepper

        ' Builds a NumericStepper bounded by VALOR_DESDE and VALOR_HASTA, with STEP as its
        ' increment. Each is parsed after replacing "." with the current culture's decimal
        ' separator, so "0.5" becomes "0,5" under a culture that uses a comma and parses as 0.5; a
        ' Nothing or non-numeric value throws.
        Dim stepper As New NumericStepper
        With stepper
            .MinValue = Decimal.Parse(caracteristicas.VALOR_DESDE.Replace(".", System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator))
            .MaxValue = Decimal.Parse(caracteristicas.VALOR_HASTA.Replace(".", System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator))
            .StepValue = Decimal.Parse(caracteristicas.STEP.Replace(".", System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator))
            .Margin = New Thickness(0, 0, 0, 4)
            .VerticalAlignment = VerticalAlignment.Center

            .sNombreVariable = caracteristicas.ETIQUETA
            .Name = caracteristicas.ETIQUETA
        End With

        Return stepper

    End Function

    ''' <summary>
    ''' This overload sets no Name and adds no handler, so a check box made with it matches no tag
    ''' line and sends no change to txtOMA. controlsfactory passes two arguments and therefore calls
    ''' the overload below.
    ''' </summary>
    Private Function createCheckBox(ByVal sTi As Object) As CheckBox
        Dim checkbox As New CheckBox
        With checkbox
            .Margin = New Thickness(0, 0, 0, 4)
            .HorizontalAlignment = HorizontalAlignment.Center
            .VerticalAlignment = VerticalAlignment.Center
        End With
        Return checkbox
    End Function

    Private Function createCheckBox(ByVal caracteristicas As campoConfiguracion, ByVal bapi_param As String) As CheckBox
        Dim checkbox As New CheckBox
        With checkbox
            .Margin = New Thickness(0, 0, 0, 4)
            .HorizontalAlignment = HorizontalAlignment.Center
            .VerticalAlignment = VerticalAlignment.Center
            ' Unlike createTextBox, which uses ETIQUETA as it stands, the check box name is
            ' trimmed before it is matched against tags.
            .Name = caracteristicas.ETIQUETA.Trim()
        End With
        ' Hooks both Checked and Unchecked, so every change of state, whether from the user or
        ' from code, runs controlChange at once.
        creaHandler(checkbox)
        Return checkbox
    End Function

    ''' <summary>
    ''' The label shows DESCRIPCION; its right margin of 13 keeps it clear of the controls in column
    ''' 1.
    ''' </summary>
    Private Function createLabel(ByVal caracteristicas As campoConfiguracion) As TextBlock
        Dim label As New TextBlock
        With label
            .Text = caracteristicas.DESCRIPCION
            .Margin = New Thickness(0, 0, 13, 4)
            .VerticalAlignment = VerticalAlignment.Center
        End With
        Return label
    End Function
    ''' <summary>
    ''' Creates a 1-pixel-wide vertical rule for column 2 of per-eye rows, drawn with a gray brush
    ''' of equal red, green and blue parts.
    ''' </summary>
    Private Function createSeparador() As Border
        Dim vSeparador As New Border
        With vSeparador
            .Margin = New Thickness(0, 0, 0, 5)
            .BorderThickness = New Thickness(1)
            ' Control.BorderBrushProperty is Border's own property registered again with AddOwner,
            ' so setting it here sets the Border's brush.
            .SetValue(Control.BorderBrushProperty, New SolidColorBrush(Color.FromRgb(Convert.ToByte(99), Convert.ToByte(99), Convert.ToByte(99))))
            .Width = 1
        End With
        Return vSeparador
    End Function
    Private Sub createBinding(ByVal item As Control, caracterisitica As campoConfiguracion, ByVal ojo As String)

    End Sub

    ''' <summary>
    ''' Clears the value binding of a TextBox, NumericStepper or CheckBox. For any other type dp
    ''' stays Nothing, but clearBindings only calls this for those three types.
    ''' </summary>
    Private Sub clearBinding(ByVal item As Control)
        Dim dp As DependencyProperty = Nothing
        If TypeOf item Is TextBox Then
            dp = TextBox.TextProperty
        ElseIf TypeOf item Is NumericStepper Then
            dp = NumericStepper.ValueProperty
        ElseIf TypeOf item Is CheckBox Then
            dp = CheckBox.IsCheckedProperty
        End If

        ' Only clears when a binding is actually set, so unbound controls pass through unchanged.
        If BindingOperations.IsDataBound(item, dp) Then
            BindingOperations.ClearBinding(item, dp)
        End If
    End Sub

    ''' <summary>
    ''' Resets the value of each TextBox, NumericStepper and CheckBox in the collection and then
    ''' removes its binding. Other children, such as labels, separators and radio buttons, are left
    ''' as they are.
    ''' </summary>
    Private Sub clearBindings(ByVal items As UIElementCollection)
        For Each item As UIElement In items
            If TypeOf item Is TextBox Then
                Dim ttbwd = DirectCast(item, TextBox)
                ' Setting Text raises no LostFocus, so text boxes do not touch txtOMA here.
                ttbwd.Text = ""
                clearBinding(DirectCast(item, Control))
            ElseIf TypeOf item Is NumericStepper Then
                Dim nst = DirectCast(item, NumericStepper)
                nst.Value = ""
                clearBinding(DirectCast(item, Control))
            ElseIf TypeOf item Is CheckBox Then
                Dim chk = DirectCast(item, CheckBox)
                ' A box that was checked raises Unchecked here, which runs controlChange and
                ' writes "N" for its tag into txtOMA.
                chk.IsChecked = False
                clearBinding(DirectCast(item, Control))
            End If
        Next

    End Sub

    Private Sub configuracion_taller_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles MyBase.Loaded
    End Sub
    ''' <summary>
    ''' Wires a newly created control to controlChange; any other control type gets no handler.
    ''' </summary>
    Private Sub creaHandler(ByVal oControl As Object)
        If TypeOf oControl Is CheckBox Then
            Dim oCheck As CheckBox = DirectCast(oControl, CheckBox)
            AddHandler oCheck.Unchecked, AddressOf controlChange
            AddHandler oCheck.Checked, AddressOf controlChange
        End If
        If TypeOf oControl Is TextBox Then
            Dim oText As TextBox = DirectCast(oControl, TextBox)
            AddHandler oText.LostFocus, AddressOf controlChange

        End If
    End Sub
    ''' <summary>
    ''' Writes a control's new value into its line in txtOMA and leaves the rest of the text
    ''' unchanged. Only the first line with the matching tag is changed, and nothing is written to
    ''' DatosConfig.OMA_Cliente, so the next CarregaOMAenDades pass replaces these edits with the
    ''' stored text.
    ''' </summary>
    Public Sub controlChange(ByVal sender As Object, ByVal es As EventArgs)
        Dim sNou As String = ""
        Dim sOMA As String = ""
        Dim sTagOMA As String = ""

        Dim i0 As Integer
        Dim i1 As Integer
        Dim i2 As Integer
        Dim i3 As Integer = 0
        Dim sRes As String = ""
        If TypeOf sender Is CheckBox Then
            Dim oControl As CheckBox = DirectCast(sender, CheckBox)
            sOMA = txtOMA.Text
            ' The position is the start of the line whose tag, the text before its "=", is the
            ' control name, as CarregaOMAenDades matches it; a tag that merely begins with the
            ' name, like _EBMINPRECALFF for _EBMINPRECAL, is another line. i0, i1 and i2 are then
            ' searched forward from there. So the tag's line must end with a line feed. If the tag
            ' is absent nothing changes, which means a tag missing from the text is never added by
            ' editing a control.
            i3 = (vbLf & sOMA).IndexOf(vbLf & oControl.Name & "=")
            ' A check box always writes "Y" or "N", so a line loaded as "1" becomes "Y" when its
            ' box is toggled.
            sNou = IIf(oControl.IsChecked, "Y", "N")
            If i3 >= 0 Then
                i1 = sOMA.IndexOf(vbLf, i3)
                i0 = sOMA.IndexOf(";", i3)
                i2 = sOMA.IndexOf("=", i3)
                ' A per-eye line without ";", like "_CHECKLIND=Y", loads as an empty "I" part. It
                ' gets the ";" at its end, "_CHECKLIND=Y;", so each side has its part to replace. An
                ' untagged control replaces up to the line feed, that ";" included.
                If i1 >= 0 And (i0 < 0 Or i0 > i1) Then
                    sOMA = sOMA.Insert(i1, ";")
                    i0 = i1
                    i1 += 1
                End If


                ' Example with "_BLKPR=Y" LF "_CHECKLIND=Y;N" LF: i3 = 9, i2 = 19 at the "=", i0 =
                ' 21 at the ";" and i1 = 23 at the line feed. A "D" box turned off keeps the text
                ' up to the "=", writes "N" and resumes at the ";", giving "_CHECKLIND=N;N".
                If oControl.Tag = "D" Then
                    sRes = sOMA.Substring(0, i2 + 1) & sNou & sOMA.Substring(i0, sOMA.Length - i0)
                ElseIf oControl.Tag = "I" Then
                    ' An "I" box keeps the text up to the ";" and resumes at the line feed;
                    ' checking it on that same line gives "_CHECKLIND=Y;Y".
                    sRes = sOMA.Substring(0, i0 + 1) & sNou & sOMA.Substring(i1, sOMA.Length - i1)
                ElseIf String.IsNullOrEmpty(oControl.Tag) Then
                    ' An untagged box replaces the whole value. Example: for "_BLKPR=1" LF, a ";"
                    ' is inserted at 8, leaving i2 = 6 and i1 = 9, and checking the box gives
                    ' "_BLKPR=Y" LF with the ";" gone.
                    sRes = sOMA.Substring(0, i2 + 1) & sNou & sOMA.Substring(i1, sOMA.Length - i1)
                End If
                ' Controls made here carry "D", "I" or no Tag, so one of the branches above always
                ' fills sRes before it replaces the text.
                txtOMA.Text = sRes
            End If
        End If

        If TypeOf sender Is TextBox Then
            If TypeOf sender Is TextBox Then
                Dim oControl As TextBox = DirectCast(sender, TextBox)
                sOMA = txtOMA.Text
                ' Text boxes follow the same search and ";" handling as check boxes, but only run
                ' after LostFocus.
                i3 = (vbLf & sOMA).IndexOf(vbLf & oControl.Name & "=")
                ' The typed text goes in verbatim, so a ";" or line break typed into the box
                ' becomes part of the line's layout. Example: with "_TOCHT=A;A", an "I" box
                ' holding "B" gives "_TOCHT=A;B".
                sNou = oControl.Text
                If i3 >= 0 Then
                    i1 = sOMA.IndexOf(vbLf, i3)
                    i0 = sOMA.IndexOf(";", i3)
                    i2 = sOMA.IndexOf("=", i3)
                    If i1 >= 0 And (i0 < 0 Or i0 > i1) Then
                        sOMA = sOMA.Insert(i1, ";")
                        i0 = i1
                        i1 += 1
                    End If

                    If oControl.Tag = "D" Then
                        sRes = sOMA.Substring(0, i2 + 1) & sNou & sOMA.Substring(i0, sOMA.Length - i0)
                    ElseIf oControl.Tag = "I" Then
                        sRes = sOMA.Substring(0, i0 + 1) & sNou & sOMA.Substring(i1, sOMA.Length - i1)
                    ElseIf String.IsNullOrEmpty(oControl.Tag) Then
                        sRes = sOMA.Substring(0, i2 + 1) & sNou & sOMA.Substring(i1, sOMA.Length - i1)
                    End If
                    txtOMA.Text = sRes
                End If
            End If

        End If

    End Sub


    ''' <summary>
    ''' Método que busca y guarda la ruta donde está el archivo JSON que contiene la información
    ''' sobre el interpretador de OMAs
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub BuscaRutaFFSCommand()
        ' Loads the printing path through LeeRutaPrintingOTFFS and shows the value ModelLocator
        ' then holds. If that call throws, the text box keeps its old value.
        Try
            LeeRutaPrintingOTFFS()
            txtRutaOTPrinting.Text = ModelLocator.GetInstance.sRutaPrintingOT
        Catch ex As Exception
            ' The exception message is logged with a caption naming this method, and nothing is
            ' shown to the user.
            LogAlroza.EscribirEventLog(ex.Message, "Error en BuscaRutaFFSCommand")
        End Try
    End Sub
    ''' <summary>
    ''' Método que graba en la base de datos la ruta donde está el archivo JSON que contiene la información
    '''  sobre el interpretador de OMAs
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GuardaRutaOTPrintFFSCommand()
        Try
            ' The trimmed path is stored in ModelLocator before GuardaRutaPrintingOTFFS, which
            ' takes no argument, is called. If that call throws, ModelLocator already holds the
            ' new path.
            ModelLocator.GetInstance.sRutaPrintingOT = txtRutaOTPrinting.Text.Trim
            GuardaRutaPrintingOTFFS()
        Catch ex As Exception
            ' Failures are logged in the same way as when reading the path, with a caption naming
            ' this method.
            LogAlroza.EscribirEventLog(ex.Message, "Error en GuardaRutaOTPrintFFSCommand")
        End Try
    End Sub

End Class
End Namespace
