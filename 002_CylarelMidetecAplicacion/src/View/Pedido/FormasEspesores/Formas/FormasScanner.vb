' Lets the user pick a lens shape for an order, either from the scanner or from an image or PDF
' file, and shows the chosen shape's ID_JOB in txtFormaElegida. Both paths build a new
' ObtenerFormasScannerView with a fresh ViewModelFormasScanner and wire the view model's
' RequestClose to closeDialog. Each then shows the view modally over the parent window and reads
' selectedForma back afterwards. Files are first converted to a size-limited JPEG through the
' ImageMagick COM object, and PDF is offered only when Ghostscript can be launched. A separate XML
' reader turns radius and angle samples into two shape records, which getStringFromPuntos encodes
' as hex strings.
#Region "Imports"

Imports System.IO
Imports System.Resources
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.ViewModel
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports Cylarel.Midetec.Aplicacion.Componentes
Imports System.Collections.Generic
Imports Microsoft.Win32
Imports Cylarel.Midetec.Aplicacion.Model.BO
Imports System.Windows.Markup
Imports Cylarel.Midetec.Aplicacion.Model.DAO

#End Region

Namespace View.Pedido.FormasEspesores.Formas
    ''' <summary>
    ''' Lógica de interacción para FormasScanner.xaml
    ''' </summary>
    Partial Public Class FormasScanner
        Inherits UserControl

        ''' <summary>
        ''' Shared by every handler and replaced on each click, so closeDialog always closes
        ''' whichever view was created most recently.
        ''' </summary>
        Private obtenerFormasView As ObtenerFormasScannerView

        Sub New()
            MyBase.New()
            InitializeComponent()
        End Sub

        ''' <summary>
        ''' Builds a throwaway view only to run its selectScan; no view model, owner or dialog is
        ''' set up here.
        ''' </summary>
        Private Sub SelectScanner(sender As Object, e As RoutedEventArgs)
            obtenerFormasView = New ObtenerFormasScannerView

            obtenerFormasView.selectScan()
        End Sub

        ''' <summary>
        ''' Scanner path: the view starts the scan itself through commitScann before being shown.
        ''' </summary>
        Private Sub ObtenerFormas(sender As Object, e As RoutedEventArgs)
            obtenerFormasView = New ObtenerFormasScannerView

            With obtenerFormasView
                .DataContext = New ViewModelFormasScanner
                .DataContext.view = obtenerFormasView
                ' The view model can close its own view only through this subscription, because
                ' closeDialog closes the view held in the field.
                AddHandler CType(.DataContext, ViewModelFormasScanner).RequestClose, AddressOf closeDialog
                ' ParentWindow is read late-bound from this control's DataContext, so that
                ' DataContext must expose it.
                .Owner = Me.DataContext.ParentWindow


                ' A return value of -3 ends the flow here: the view is closed without being shown
                ' and nothing is copied back.
                If .commitScann() = -3 Then
                    .Close()
                    Return
                End If

                .ShowDialog()

                ' A null selectedForma means the user closed the dialog without choosing, and the
                ' text box keeps its previous value.
                If .DataContext.selectedForma IsNot Nothing Then

                    Me.txtFormaElegida.Text = .DataContext.selectedForma.ID_JOB

                    ' Choosing a shape clears the duplication flag both on this view model and on
                    ' the ModelLocator singleton, so the two stay in agreement.
                    If Me.DataContext.vienededuplicar = True Then
                        Me.DataContext.vienededuplicar = False
                        ModelLocator.GetInstance.VieneDeDuplicar = False

                    End If

                End If
            End With


        End Sub

        ''' <summary>
        ''' Tests whether Ghostscript can run by starting gswin32.exe hidden and killing it at once;
        ''' any exception, such as the executable not being found, yields False.
        ''' </summary>
        Private Function comprobarGhostscript() As Boolean
            Try
                ' With Wait set to False, Shell returns the new process id, which is used to get a
                ' handle to the process and stop it.
                Dim sMonitor As System.Diagnostics.Process = Process.GetProcessById(Interaction.Shell("gswin32.exe", AppWinStyle.Hide, False, 125))
                sMonitor.Kill()
                comprobarGhostscript = True
            Catch ex As Exception

                Return False

            End Try
            Return comprobarGhostscript
        End Function

        ''' <summary>
        ''' File path: the user picks a file, it is converted to JPEG where possible, and the result
        ''' is passed to a new view before the dialog is shown.
        ''' </summary>
        Private Sub ObtenerFormasDesdeFichero(sender As Object, e As RoutedEventArgs)

            Dim dlg As New Microsoft.Win32.OpenFileDialog
            Dim filtros As String
            ' PDF appears in the filter only when Ghostscript is available, since ImageMagick
            ' needs it to rasterise PDFs.
            If comprobarGhostscript() Then
                filtros = Aplicacion.Resources.Strings.FicherosFormas + " | *.bmp;*.jpg;*.png;*.pdf;*.tif"
            Else
                filtros = Aplicacion.Resources.Strings.FicherosFormas + "Ficheros de imágenes de formas | *.bmp;*.jpg;*.png;;*.tif"
            End If

            dlg.Filter = filtros

            If dlg.ShowDialog() = True Then

                Dim filename As String = dlg.FileName
                Dim res As String
                ' The extension is upper-cased so that .jpg and .JPG take the same branch.
                Select Case UCase(System.IO.Path.GetExtension(filename))
                    Case ".JPG"
                        Try
                            ' The "@1200000" geometry tells ImageMagick to shrink the image to at
                            ' most about 1,200,000 pixels, written next to the source as
                            ' name.jpg.2.jpg. If conversion fails, the error is swallowed and the
                            ' original file is used.
                            Dim ImageMagickObject As System.Object = CreateObject("ImageMagickObject.MagickImage.1")

                            'convert in jpg
                            res = ImageMagickObject.convert("-adaptive-resize", "@1200000", "-quality", 85, filename, filename + ".2.jpg")

                            filename = filename & ".2.jpg"
                        Catch ex As System.Exception

                        End Try

                    ' Same resize as for JPG, but the output name appends .jpg to the full
                    ' original name, e.g. forma.png becomes forma.png.jpg.
                    Case ".BMP", ".TIF", ".PNG"
                        Try
                            Dim ImageMagickObject As System.Object = CreateObject("ImageMagickObject.MagickImage.1")

                            res = ImageMagickObject.convert("-adaptive-resize", "@1200000", "-quality", 85, filename, filename + ".jpg")
                            filename = filename & ".jpg"
                        Catch ex As System.Exception

                        End Try

                    Case ".PDF"
                        Try
                            Dim ImageMagickObject As System.Object = CreateObject("ImageMagickObject.MagickImage.1")

                            ' "-density 300" sets the rasterisation resolution for the PDF page
                            ' before resizing.
                            res = ImageMagickObject.convert("-adaptive-resize", "@1200000", "-density", 300, "-quality", 85, filename, filename + ".jpg")

                            filename = filename & ".jpg"
                        Catch ex As System.Exception
                            ' Unlike the image branches, a failed PDF conversion stops the whole
                            ' flow, because the PDF cannot be passed on as an image.
                            MsgBox("Error en la conversión del fichero: " & ex.Message)
                            Exit Sub
                        End Try

                    ' Any other extension leaves an empty file name, and that empty name is still
                    ' passed to obtenerFormaDesdeImagen.
                    Case Else
                        filename = ""

                End Select

                obtenerFormasView = New ObtenerFormasScannerView

                With obtenerFormasView
                    .DataContext = New ViewModelFormasScanner
                    .DataContext.view = obtenerFormasView
                    AddHandler CType(.DataContext, ViewModelFormasScanner).RequestClose, AddressOf closeDialog
                    .Owner = Me.DataContext.ParentWindow

                    .obtenerFormaDesdeImagen(filename)
                    ' Any exception raised while the dialog is shown is treated as "no shape
                    ' selected".
                    Try
                        .ShowDialog()
                    Catch ex As Exception
                        .DataContext.selectedforma = Nothing
                    End Try

                    If .DataContext.selectedForma IsNot Nothing Then
                        Me.txtFormaElegida.Text = .DataContext.selectedForma.ID_JOB
                        If Me.DataContext.vienededuplicar = True Then
                            Me.DataContext.vienededuplicar = False
                            ModelLocator.GetInstance.VieneDeDuplicar = False
                        End If

                    End If
                End With
            End If

        End Sub


        ''' <summary>
        ''' Reads a shape XML file and returns either two records (radii for "R" and angles for "L")
        ''' or an empty list when the result is not EXITO or reading fails.
        ''' </summary>
        Private Function leerFicheroFormaXML(ruta As String) As List(Of clsZFORMAS)

            Dim lista As New List(Of clsZFORMAS)
            Dim counter As Integer = 0
            Dim radio(0) As Double
            Dim angulo(0) As Double

            Dim resultado As String = ""
            Try
                Using oXDoc As New System.Xml.XmlTextReader(ruta)
                Dim MedidaVal As String
                oXDoc.WhitespaceHandling = System.Xml.WhitespaceHandling.None
                ' Disabling the resolver stops external entities and DTDs from being fetched while
                ' parsing.
                oXDoc.XmlResolver = Nothing
                Do While oXDoc.Read

                    If (oXDoc.IsStartElement()) Then

                        Select Case UCase(oXDoc.Name)

                            ' Reading stops at the first RESULTADO whose text is not EXITO, and no
                            ' records are built afterwards.
                            Case "RESULTADO"
                                oXDoc.Read()
                                resultado = oXDoc.Value
                                If (UCase(resultado) = "EXITO") Then
                                Else
                                    Exit Do
                                End If
                            Case "NRADIOS"
                                oXDoc.Read()

                            Case "MUESTRAS"
                                MedidaVal = oXDoc.GetAttribute("N")

                                ' The N attribute sizes both arrays. An N of 360 gives indices 0
                                ' to 359, and it must come before any sample values.
                                ReDim radio(CInt(Val(MedidaVal)) - 1)
                                ReDim angulo(CInt(Val(MedidaVal)) - 1)
                            Case "M"
                                Dim muestravalue As String = oXDoc.GetAttribute("i")
                                ' Each M element's i attribute is expected to equal its zero-based
                                ' position. A mismatch only shows a warning, and the samples are
                                ' still stored by position.
                                If Val(muestravalue) <> counter Then
                                    MsgBox(Aplicacion.Resources.Strings.Discrepancia_muestra_leida)
                                End If
                                counter = counter + 1

                            Case "ANGULO"
                                oXDoc.Read()
                                ' counter has already been advanced by the enclosing M element, so
                                ' counter - 1 is the current sample's index.
                                angulo(counter - 1) = Val(oXDoc.Value)

                            Case "RADIO"
                                oXDoc.Read()
                                radio(counter - 1) = Val(oXDoc.Value)
                        End Select

                    End If

                Loop
                End Using

            Catch ex As Exception
                MsgBox("Error en la lectura del fichero: " & ex.Message)
                Return lista
            End Try

            If (UCase(resultado) = "EXITO") Then

                Dim forma(1) As clsZFORMAS

                forma(0) = New clsZFORMAS
                forma(1) = New clsZFORMAS

                forma(0).LENTE = "R"
                forma(1).LENTE = "L"
                ' NUMPUNTOS is taken from the array length, which is the declared N, not the
                ' number of M elements actually read.
                forma(0).NUMPUNTOS = radio.Length
                forma(1).NUMPUNTOS = angulo.Length
                forma(0).ZPRECISION = 100
                forma(1).ZPRECISION = 100
                forma(0).TIPOPUNTOS = "R"
                forma(1).TIPOPUNTOS = "G"
                forma(0).PUNTOS = getStringFromPuntos(radio)
                forma(1).PUNTOS = getStringFromPuntos(angulo)
                forma(0).ORIGEN = "F"
                forma(1).ORIGEN = "F"

                lista.Add(forma(0))
                lista.Add(forma(1))

            End If

            Return lista

        End Function

        ''' <summary>
        ''' Encodes the points as hex with 0.01 precision. The first value goes in 4 hex digits, and
        ''' each following value goes in 2 hex digits as its difference from the previous value plus
        ''' 127.
        ''' </summary>
        Private Function getStringFromPuntos(puntos As Double()) As String
            Dim precision As Integer = 100
            Dim i As Integer
            Dim chiv As Integer
            Dim stb As New System.Text.StringBuilder
            i = 0

            ' Example: {25.00, 25.03, 24.99} gives 2500 → "09C4", then a difference of 3 → 130 →
            ' "82", then -4 → 123 → "7B", for a result of "09C4827B".
            chiv = precision * puntos(0)
            stb.Append(UCase(Right("0000" + Convert.ToString(chiv, 16), 4)))
            Dim chiv2 As Integer = chiv

            For i = 1 To puntos.Length - 1
                chiv = precision * puntos(i)
                ' Only differences from -127 to 128 map to 0 to 255. Outside that range, Right
                ' keeps just the low two hex digits of the value.
                Dim chv64 As Integer = 127 + chiv - chiv2
                stb.Append(UCase(Right("00" + Convert.ToString(chv64, 16), 2)))
                chiv2 = chiv
            Next i

            Return stb.ToString

        End Function

        ''' <summary>
        ''' Handler for the view model's RequestClose; it closes the view stored in the shared
        ''' field.
        ''' </summary>
        Private Sub closeDialog(ByVal sender As Object, ByVal e As EventArgs)
            obtenerFormasView.Close()
        End Sub

        Private Sub CustomComboBox_SelectionChanged(sender As Object, e As Controls.SelectionChangedEventArgs)

        End Sub

        Private Sub FormaRemotas_IsVisibleChanged(sender As Object, e As System.Windows.DependencyPropertyChangedEventArgs) Handles Me.IsVisibleChanged

        End Sub
    End Class
End Namespace
