' A modal dialog for entering or editing one tracing agent's address, name and port. The caller
' passes an agent, or Nothing for a new one, plus the allowed port range. Loaded fills the
' controls. The accept button tests the connection on a temporary copy and only then writes the
' trimmed values into the instance that TRAZADOR returns. SELECION_ANULADA tells the caller
' whether to use that result, and the browse button opens the shell's computer picker to fill in
' the address.
Imports System.ComponentModel
Imports System.IO
Imports System.Xml.Serialization
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.Remoting.Contexts
Imports System.ServiceModel
Imports System.Windows

Namespace View.Configuracion
Partial Public Class PopUpAgenteTrazador

    ''' <summary>
    ''' The auto-property's backing field is _Trazador, which the constructor and Loaded set
    ''' directly. So this returns the caller's own object after editing, or a new one when Nothing
    ''' was passed.
    ''' </summary>
    Public Property TRAZADOR As INFO_AGENTESTRAZADOR
    ''' <summary>
    ''' The caller reads this after ShowDialog, and True means the returned agent is ignored.
    ''' </summary>
    Public Property SELECION_ANULADA As Boolean

    ''' <summary>
    ''' The port limits are kept as strings. They are converted implicitly when assigned to the
    ''' numeric control and used as text in its tooltip.
    ''' </summary>
    Private _PuertoMinimo As String
    Private _PuertoMaximo As String


    ''' <summary>
    ''' Constructor
    ''' </summary>
    Public Sub New(Trazador As INFO_AGENTESTRAZADOR, PuertoMinimo As String, PuertoMaximo As String)
        ' This call is required by the designer.
        InitializeComponent()
        Me._Trazador = Trazador
        Me._PuertoMinimo = PuertoMinimo
        Me._PuertoMaximo = PuertoMaximo
    End Sub

    ''' <summary>
    ''' Runs once the window has loaded, so the controls exist. A new agent starts as localhost with
    ''' the lowest allowed port, and an existing agent shows its stored values.
    ''' </summary>
    Private Sub PopUpPuertoTrazador_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded

        Try

            Me.numPuerto.MinValue = Me._PuertoMinimo
            Me.numPuerto.MaxValue = Me._PuertoMaximo

            If Me._Trazador Is Nothing Then
                Me._Trazador = New INFO_AGENTESTRAZADOR
                Me.txtDireccion.Text = "localhost"
                Me.txtNombreAgente.Text = ""
                Me.numPuerto.Value = Me._PuertoMinimo
            Else
                Me.txtDireccion.Text = Me._Trazador.DIRECCION
                Me.txtNombreAgente.Text = Me._Trazador.NOMBRE_TRAZADOR
                Me.numPuerto.Value = Me._Trazador.PUERTO
            End If
            ' With limits 1000 and 2000 the tooltip reads "[ 1000, ..., 2000 ]".
            Me.numPuerto.ToolTip = "[ " & Me._PuertoMinimo & ", ..., " & Me._PuertoMaximo & " ]"

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' The cancel path marks the dialog as cancelled before closing, so AbrirPopUpAgente returns
    ''' Nothing.
    ''' </summary>
    Private Sub Anular(sender As System.Object, e As System.Windows.RoutedEventArgs)
        Me.SELECION_ANULADA = True
        Me.Close()
    End Sub


    Private Sub btnAceptar_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        Try
            ' The connection is tested on a throwaway copy, so a failed test leaves the caller's
            ' object untouched.
            Dim Trazador As New INFO_AGENTESTRAZADOR
            Trazador.ID = Me._Trazador.ID
            Trazador.DIRECCION = Me.txtDireccion.Text.Trim
            Trazador.NOMBRE_TRAZADOR = Me.txtNombreAgente.Text.Trim
            Trazador.PUERTO = Me.numPuerto.Value.Trim

            'COMPRUEBO QUE HAY CONEXION....CON EL TRAZADOR
            If Modulos.Utilidades.EsAgenteTrazadorConectado(Trazador) = False Then
                MsgBox(Aplicacion.Resources.Strings.error_conexion_agente_trazador_insertado, MsgBoxStyle.Exclamation)
                ' On failure the window stays open for correction, with the flag set to cancelled.
                ' A later successful accept resets it to False.
                Me.SELECION_ANULADA = True
                Exit Sub
            End If

            Dim mensaje As String = Aplicacion.Resources.Strings.trazadores_conexion_agente_trazador_OK
            ' An existing agent (ID above 0) has its ID put into the message. A new agent is not
            ' yet stored, so " {0} " collapses to one space: "Agent {0} connected" becomes "Agent
            ' connected".
            If Me._Trazador.ID > 0 Then
                mensaje = mensaje.Replace("{0}", Me._Trazador.ID)
            Else
                mensaje = mensaje.Replace(" {0} ", " ")
            End If
            MsgBox(mensaje, MsgBoxStyle.Information)

            Me.SELECION_ANULADA = False
            ' The edited values go into the instance that was passed in. For an edit, the caller's
            ' grid row object therefore changes before the caller saves it.
            Me._Trazador.DIRECCION = Me.txtDireccion.Text.Trim
            Me._Trazador.NOMBRE_TRAZADOR = Me.txtNombreAgente.Text.Trim
            Me._Trazador.PUERTO = Me.numPuerto.Value.Trim
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation)
        End Try
    End Sub


    Private Sub btnExplorar_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        Try
            NuevoAgente()
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation)
        End Try
    End Sub


    ''' <summary>
    ''' Fills the address from the network picker, and an empty result from a cancelled picker
    ''' leaves the text as it was. Every backslash is removed, so "\\PC01" becomes "PC01".
    ''' </summary>
    Private Sub NuevoAgente()
        Dim PcNameAgente As String = ""
        Try
            'OBTENER EL NOMBRE DE EQUIPO DE RED
            Dim MainForm As New Interop.WindowInteropHelper(Me)
            Dim pWin As IntPtr = MainForm.Handle
            PcNameAgente = Me.Get_Equipo_Red(pWin)
            If PcNameAgente = String.Empty Then Exit Sub
            PcNameAgente = Replace(PcNameAgente, "\", "")
            Me.txtDireccion.Text = PcNameAgente

        Catch ex As Exception
            ' The error is logged and then rethrown to btnExplorar_Click, which shows it.
            Modulos.LogAlroza.EscribirEventLog(ex.ToString, "NUEVO AGENTE")
            Throw ex
        End Try
    End Sub


    Const ERROR_SUCCESS As Integer = 0
    Const MAX_PATH As Integer = 260
    Const CSIDL_NETWORK As Integer = 18

    Const BIF_RETURNONLYFSDIRS As Integer = &H1
    Const BIF_BROWSEFORCOMPUTER As Integer = &H1000
    Private Declare Function SHBrowseForFolder Lib "shell32.dll" Alias "SHBrowseForFolderA" (ByRef lpBrowseInfo As BROWSEINFO) As Integer
    Private Declare Sub CoTaskMemFree Lib "ole32.dll" (ByVal pv_Renamed As Integer)
    Private Declare Function SHGetSpecialFolderLocation Lib "shell32.dll" (ByVal hwndOwner As Integer, ByVal nFolder As Integer, ByRef pidl As Integer) As Integer

    ''' <summary>
    ''' The layout passed to SHBrowseForFolder. pszDisplayName must be a preallocated buffer, which
    ''' the shell overwrites with the chosen item's name.
    ''' </summary>
    Private Structure BROWSEINFO
        Public hOwner As Integer
        Public pidlRoot As Integer
        Public pszDisplayName As String
        Public lpszTitle As String
        Public ulFlags As Integer
        Public lpfn As Integer
        Public lParam As Integer
        Public iImage As Integer
    End Structure

    ''' <summary>
    ''' Shows the shell browser rooted at the Network folder and limited to computers. It returns
    ''' "\\" plus the chosen name, or an empty string if the user cancels or the root lookup fails.
    ''' </summary>
    Private Function Get_Equipo_Red(ByVal handlerWindow As System.IntPtr) As String

        Dim Browse_for_Folder As BROWSEINFO
        Dim Itemp As Long
        Dim Path As String

        Try

            Path = String.Empty

            If SHGetSpecialFolderLocation(handlerWindow.ToInt32(), CSIDL_NETWORK, Itemp) = ERROR_SUCCESS Then

                'COMENZAR CON EL OBJETO DE "EXPLORAR"

                With Browse_for_Folder
                    .hOwner = handlerWindow.ToInt32()
                    .pidlRoot = Itemp
                    ' Reserves MAX_PATH characters for the shell to write the chosen name into.
                    ' The trailing null characters are stripped below.
                    .pszDisplayName = Space(MAX_PATH)
                    .lpszTitle = Aplicacion.Resources.Strings.trazador_busqueda_ordenadores_red.ToUpper()
                    .ulFlags = BIF_BROWSEFORCOMPUTER
                End With

                Dim pidlElegido As Integer = SHBrowseForFolder(Browse_for_Folder)
                If pidlElegido <> 0 Then
                    Path = "\\" & Replace(Browse_for_Folder.pszDisplayName, Chr(0), Nothing)
                    ' Both item ID lists are freed here, and Exit Try skips the free below, so
                    ' each list is released once.
                    CoTaskMemFree(pidlElegido)
                    CoTaskMemFree(Itemp)
                    Exit Try
                End If

            End If

            ' Reached on cancel or when the Network folder lookup fails, and releases the root
            ' list.
            CoTaskMemFree(Itemp)

        Catch ex As Exception
            Modulos.LogAlroza.EscribirEventLog(ex.ToString, "Get_Equipo_Red")
            Throw ex
        End Try
        Return Path
    End Function


    ''' <summary>
    ''' Keeps the address from being left blank: empty or whitespace-only text reverts to localhost.
    ''' </summary>
    Private Sub txtDireccion_LostFocus(sender As Object, e As System.Windows.RoutedEventArgs) Handles txtDireccion.LostFocus
        Try
            If Me.txtDireccion.Text.Trim = String.Empty Then
                Me.txtDireccion.Text = "localhost"
            End If
        Catch ex As Exception
            Me.txtDireccion.Text = "localhost"
        End Try
    End Sub

    ''' <summary>
    ''' Lets the window be dragged from whichever element this handler is attached to.
    ''' </summary>
    Private Sub MoverVentana(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
        Me.DragMove()
    End Sub

End Class
End Namespace
