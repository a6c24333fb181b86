' Scans a page through TWAIN, turns it into a compressed grayscale image with ImageMagick and
' uploads it as base64 to a web service, along with the client code, lens type and branch. The
' scan button calls Escanear, which hooks the message filter and starts acquisition. When the
' filter raises finEscaneo, that handler fetches the pixel budget and runs GeneraImagen, then
' enviarFax. The msgfilter flag and the disabled form stop a second acquisition from starting
' while one is pending. Branches live in a keyed Collection that also fills the combo box.
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Data
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.ComponentModel
Imports System.Threading

Public Class frmZaldaNix
  Private meyeMADEeyeMAX As Boolean = False
  Dim mClientID As String = "-1"
  ''' <summary>
  ''' True from the moment Escanear hooks the filter until finEscaneo or a failure resets it; while
  ''' it is True, Escanear does not start another acquisition.
  ''' </summary>
  Dim msgfilter As Boolean = False
  WithEvents filtro As FiltroDeMensajes
  Dim tw As TwainLib.Twain
  Dim directorioTemporal As String
  Dim extensionFicheroAEnviar As String = "JPG"
  ''' <summary>
  ''' Holds the pixel budget exactly as the service returned it, before any TIF adjustment, and is
  ''' reported as Resolucion in the upload data.
  ''' </summary>
  Dim mResolucion As Long
  Dim mVersion As String = "AlroZa"
  Dim WSIScan As New WSZaldaNix.Service1
  ''' <summary>
  ''' Set only by GeneraImagen, so it reflects the last conversion and must be filled before
  ''' enviarFax builds its data.
  ''' </summary>
  Dim contraste As String

  Public Sub LlenarCombo()
    Dim NombreDestino As Direcciones
    Dim cb As System.Windows.Forms.ComboBox
    cb = ComboBox1
    cb.Items.Clear()
    ' The combo lists branches in insertion order, so index 0 is the "---" entry added first by
    ' PrepararDestinos.
    For Each NombreDestino In Destinos

      cb.Items.Add(NombreDestino.Destino)
    Next

    cb.SelectedIndex = 0

  End Sub

  Dim Destinos As New Collection()
  Public Sub AnyadeDireccion(ByVal nombre As String, ByVal dire As String, ByVal cc As String, ByVal id As Integer)
    Dim di As Direcciones
    di.Destino = nombre
    di.Direccion = dire
    di.CC = cc
    di.id = id
    ' The branch name is the Collection key; adding a duplicate name throws, and enviarFax looks
    ' entries up by the combo text.
    Destinos.Add(di, di.Destino)
  End Sub
  Private Sub PrepararDestinos()
    Destinos.Clear()
    AnyadeDireccion("---", "destinos@laboratorio.example", "copia@laboratorio.example", 0)
    AnyadeDireccion("Chile", "destinos@laboratorio.example", "copia@laboratorio.example", 10)
    AnyadeDireccion("España", "destinos@laboratorio.example", "copia@laboratorio.example", 15)
    AnyadeDireccion("France", "destinos@laboratorio.example", "copia@laboratorio.example", 20)
    AnyadeDireccion("Maroc", "destinos@laboratorio.example", "copia@laboratorio.example", 30)
    AnyadeDireccion("Portugal", "destinos@laboratorio.example", "copia@laboratorio.example", 40)

  End Sub

  ''' <summary>
  ''' Only starts the scan; the processing and upload happen later in finEscaneo, when the filter
  ''' signals that acquisition ended.
  ''' </summary>
  Private Function Escanear() As Boolean
    Dim l As Boolean = False
    Button1.Enabled = False
    Dim j As Integer = 0
    Try
      j = 1
      ' Removes output from a previous run, so a stale image cannot be processed if the new scan
      ' produces none; deleting a missing file does not throw.
      System.IO.File.Delete(Me.directorioTemporal & "Scan." & Me.extensionFicheroAEnviar)
      System.IO.File.Delete(Me.filtro.rutaImagen)

      j = 2

      modEscanerTest.CodigoCliente = mClientID
      If Not msgfilter Then
        j = 3
        ' The form stays disabled until finEscaneo or the Catch below enables it again.
        Me.Enabled = False
        msgfilter = True

        filtro.HookForm(Me.Handle)
        j = 4

        tw.Acquire()
        j = 5

      End If

    Catch ex As Exception
      ' j records the last step reached (1 delete, 2 client code, 3 hook, 4 acquire), so the
      ' message shows where the failure happened.
      MsgBox("j=" & j & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly, "ERROR Inesperado")
      Button1.Enabled = True
      Me.msgfilter = False
      Button1.Enabled = True
      ' Disabled before Acquire; finEscaneo, which would enable it again, never runs after a failure.
      Me.Enabled = True
    End Try
    Return l
  End Function

  Public Function enviarFax(ByVal Fichero As String) As Boolean
    Dim elmail As Direcciones
    Dim texto As String
    Dim imagen() As Byte
    Dim imagen64 As String
    Dim resultado As Boolean = False
    Dim XMLDatos As String
    Dim version As String = "x.x.x"
    Try
      version = mVersion
    Catch ex As Exception
      version = "desconocida"
    End Try

    elmail.Direccion = "precalibrado@laboratorio.example"
    elmail.CC = ""

    ' The checkbox only overrides the lens flag when it is visible; otherwise the value already
    ' set through the property is used.
    If chkEyeMADE.Visible Then
      If chkEyeMADE.Checked Then
        eyeMADEeyeMAX = True

      Else
        eyeMADEeyeMAX = False

      End If
    End If
    If meyeMADEeyeMAX Then
      IsEyeMax = "EyeMADE o Maxima"
    Else
      IsEyeMax = "NO ES EyeMADE o Maxima"
    End If

    Dim destino As String = Me.ComboBox1.SelectedItem
    texto = CodigoCliente & "**" & IsEyeMax & "**. Sucursal: " & destino

    Try

      ' With no selection (for example when the saved branch was not in the list), the upload
      ' falls back to "España".
      If ComboBox1.SelectedIndex >= 0 Then

        elmail = Destinos(ComboBox1.Text)
        miDestino = ComboBox1.Text
      Else
        elmail = Destinos("España")
        miDestino = "España"
        destino = "España"
      End If

      texto = CodigoCliente & "**" & IsEyeMax & "**. Sucursal: " & destino
      GuardarIni(System.Environment.CurrentDirectory)
      ' Values are concatenated without escaping, so text such as the client code goes into the
      ' markup exactly as typed.
      XMLDatos = "<CodiClient>" & Trim(modEscanerTest.CodigoCliente) _
         & "</CodiClient>" & vbCrLf & "<TipoLente>" & modEscanerTest.IsEyeMax _
         & "</TipoLente>" & vbCrLf & "<Sucursal>" & destino _
         & "</Sucursal>" & vbCrLf & "<Path>" & Fichero _
         & "</Path>" & vbCrLf & "<Contraste>" & contraste _
         & "</Contraste>" & vbCrLf & "<Version>" & version _
         & "</Version>" & vbCrLf & "<Resolucion>" & mResolucion & "</Resolucion>"

      imagen = System.IO.File.ReadAllBytes(Fichero)
      imagen64 = Convert.ToBase64String(imagen)

      ' The service answers with the string "True" on success; any other reply is shown to the
      ' user as the error text.
      Dim enviado As String = WSIScan.GuardaArchivo(imagen64, texto, XMLDatos, destino,
      Trim(modEscanerTest.CodigoCliente))

      If enviado = "True" Then
        resultado = True
      Else
        MsgBox("Error al enviar el contenido de la imágen." & vbCrLf & enviado, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
      End If
    Catch ex As System.Net.WebException
      MsgBox("Error de comunicaciones: " & ex.Message)

    Catch ex As Exception
      If ex.InnerException Is Nothing Then
        MsgBox("" & ex.Message)
      Else
        MsgBox("" & ex.Message & vbCrLf & ex.InnerException.ToString)
      End If

    Finally

    End Try
    Return resultado
  End Function
  Public Sub finEscaneo(ByVal resultat As Integer) Handles filtro.finEscaneo
    Dim i As Integer = 0
    Dim resolucion As Integer = 1400000
    ' The pixel budget comes from the service on every scan. If the call fails the default above
    ' is kept and the form is still re-enabled below; a service that stays down then fails
    ' GeneraImagen's calls, which the Catch below reports.
    Try
      resolucion = WSIScan.GetResolucion()
    Catch ex As Exception
    End Try
    ' Stored before the TIF reduction, so the upload reports the service value rather than the one
    ' used for resizing.
    mResolucion = resolucion

    msgfilter = False
    Me.Enabled = True
    Activate()

    If resultat = 0 Then

      If extensionFicheroAEnviar = "TIF" Then
        ' TIF gets 5/8 of the budget: 1400000 gives 700000 + 175000 = 875000 pixels.
        resolucion = CInt(Int((resolucion / 2) + resolucion / 8))
      End If

      Try
        i = 1
        Label1.Text = "Processing image to transmit"
        ' An empty reply from the converter, including the case where the COM object could not be
        ' created, counts as a failed conversion.
        If GeneraImagen(filtro.rutaImagen, Me.directorioTemporal & "Scan." & extensionFicheroAEnviar, resolucion, "75") <> "" Then


          i = 4
          Label1.Text = "Sending e-mail"

          Dim enviado As Boolean = False

          enviado = enviarFax(directorioTemporal & "Scan." & extensionFicheroAEnviar)
          ' Set after any send attempt, successful or not, and saved so that the scan button is
          ' enabled at the next start.
          FirstTimeDone = "Y"
          GuardarIni(System.Environment.CurrentDirectory)
          If enviado Then
            Label1.Text = "Process finished successfully"
            MsgBox("Process finished successfully", MsgBoxStyle.Information, "Result")

          Else
            Label1.Text = "Process failed"
          End If

        Else
          MsgBox("Error while generating compressed image.", MsgBoxStyle.Information, "Result")
        End If
      Catch ex As Exception
        MsgBox("Error #7001.")

        Label1.Text = ""
      End Try
    End If
    Me.Button1.Enabled = True
    Me.msgfilter = False
  End Sub

  Public Sub finScan(ByVal resultat As Integer)

  End Sub
  Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
    Label1.Text = "Scanning"
    Escanear()
  End Sub
  Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
    ' Choosing a TWAIN source is what enables scanning when Form1_Load left the button disabled.
    Me.tw.Select()
    Button1.Enabled = True
  End Sub
  ''' <summary>
  ''' Single shared form, created on demand by GetInstance and cleared on close so that the next
  ''' call builds a fresh one.
  ''' </summary>
  Private Shared _instance As frmZaldaNix

  Private Sub frmZaldaNix_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    _instance = Nothing
  End Sub

  Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    Label1.Text = "" 'está así para que salga de dimensiones adecuadas en el Designer.
    PrepararDestinos()
    LlenarCombo()
    modEscanerTest.LeerIni(System.Environment.CurrentDirectory)
    modEscanerTest.CodigoCliente = ClientID
    TextBox1.Text() = Trim(modEscanerTest.CodigoCliente)
    Button2.Enabled = True
    ' The scan button starts enabled only if a previous run has already set FirstTimeDone to "Y".
    If modEscanerTest.FirstTimeDone = "Y" And Trim(modEscanerTest.CodigoCliente <> "") Then
      Button1.Enabled = True
    Else
      Button1.Enabled = False
    End If
    Dim CW As System.Windows.Forms.ComboBox.ObjectCollection = Me.ComboBox1.Items
    ' IndexOf returns -1 when the saved branch is not listed, which leaves the combo unselected
    ' and makes enviarFax use "España".
    Me.ComboBox1.SelectedIndex = CW.IndexOf(miDestino)
  End Sub

  Private Function GeneraImagen(ByVal origen As String, ByVal destino As String, ByVal resolucion As Integer, ByVal calidad As String)
    Dim respuesta As String = ""
    Dim arg As String
    Dim objAux As Object
    Dim xsat, xng As String

    xsat = "40%" : xng = "90%"
    ' Both levels come from the service on every call, replacing the defaults set just before.
    xsat = WSIScan.GetSaturacionNegros.ToString() & "%" : xng = WSIScan.GetSaturacionBlancos.ToString() & "%"
    ' Budgets of 30000 pixels or less are replaced by 480000; "@N" tells ImageMagick to resize to
    ' about N pixels in total.
    If Val(resolucion) > 30000 Then
      arg = "@" & Trim(CStr(Val(resolucion)))
    Else
      arg = "@480000"
    End If

    Try
      objAux = CreateObject("ImageMagickObject.MagickImage.1")
      ' Resizes to the pixel budget, converts to gray, stretches the levels between the black and
      ' white points, and sharpens before writing the destination file.
      respuesta = objAux.convert("-adaptive-resize", arg, "-quality", calidad, "-colorspace", "Gray", "-level", xsat & "," & xng, "-sharpen", "0x3.0", origen, destino)

    Catch ex As Exception
      MsgBox(ex.Message, MsgBoxStyle.Critical, "Error grave:")
    Finally
      objAux = Nothing
    End Try

    contraste = xsat & " , " & xng
    Return (respuesta)
  End Function

  Public Shared Function GetInstance() As frmZaldaNix
    If _instance Is Nothing Then
      _instance = New frmZaldaNix()
    End If
    Return _instance

  End Function
  Public Sub New()
    MyBase.New()
    InitializeComponent()

    ' If TMP is not set, the folder becomes just "\", the root of the current drive.
    directorioTemporal = System.Environment.GetEnvironmentVariable("TMP") & "\"
    tw = New TwainLib.Twain

    tw.Init(Me.Handle)
    filtro = New FiltroDeMensajes
    filtro.rutaImagen = directorioTemporal & "CylarelPrecalFax.bmp"
    filtro.estableceTwain(tw)
    ' .NET web-service proxies read this in milliseconds, allowing each call up to 150 seconds.
    WSIScan.Timeout = 150000
  End Sub
  Public Property ClientID() As String
    Get
      Return mClientID
    End Get
    Set(ByVal value As String)
      mClientID = value
    End Set
  End Property
  ''' <summary>
  ''' Value type, so a copy taken from Destinos can be changed without affecting the stored entry.
  ''' </summary>
  Public Structure Direcciones
    Dim Direccion As String
    Dim Destino As String
    Dim id As Integer
    Dim CC As String
  End Structure
  Public Property eyeMADEeyeMAX() As Boolean
    Get
      Return meyeMADEeyeMAX
    End Get
    Set(ByVal value As Boolean)
      meyeMADEeyeMAX = value
    End Set
  End Property

  Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

  End Sub

  Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
    Dim helpdlg As New Help
    Dim uri As New Uri("http://ayuda.laboratorio.example/descargas/escaner/ayuda/ayuda.html")
    helpdlg.WebBrowser1.Navigate(uri)
    helpdlg.ShowDialog()
  End Sub

  Private Sub nudSatuBlancos_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudSatuBlancos.ValueChanged

  End Sub
End Class
