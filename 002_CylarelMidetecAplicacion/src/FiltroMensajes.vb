Imports System.Runtime.InteropServices
Imports System.Drawing
Imports System.Drawing.Imaging

Imports Cylarel.Midetec.Aplicacion.TwainLib

Partial Public Class FiltroDeMensajes
    Implements System.Windows.Forms.IMessageFilter

    ''' <summary>
    ''' Set from outside; nothing in this class reads it.
    ''' </summary>
    Public rutaImagen As String

    <DllImport("user32", EntryPoint:="GetWindowLongA", ExactSpelling:=True, _
    CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Private Shared Function GetWindowLong(ByVal hWnd As Long, ByVal nIndex As Long) As Long
    End Function

    ' ================================================================================

    Private bmi As BITMAPINFOHEADER
    Private bmprect As Rectangle
    Private dibhand As IntPtr
    Private bmpptr As IntPtr
    Private pixptr As IntPtr
    Private tw As Twain


    Public Sub estableceTwain(twain As Twain)
        tw = twain
    End Sub

    ' Fin del proceso de escaneo
    Private Sub EndingScan(ByVal resultat As Integer)
        ' Removing the filter first means no further messages reach this instance once the scan is
        ' over, even if a handler starts another scan.
        System.Windows.Forms.Application.RemoveMessageFilter(Me)
        RaiseEvent finEscaneo(resultat)
    End Sub

    ''' <summary>
    ''' Returns the address of the pixel bits, which come after the header and the colour table. For
    ''' example, 8 bits per pixel with biClrUsed 0 gives 256 entries * 4 = 1024, plus biSize 40, so
    ''' the bits start at param + 1064.
    ''' </summary>
    Protected Function GetPixelInfo(ByVal param As IntPtr) As IntPtr

        ' suitable for the pixinfo delegate

        bmi = New BITMAPINFOHEADER

        Marshal.PtrToStructure(param, bmi)
        ' Sets Y and X to 0 in one statement.
        bmprect.X = InlineAssignHelper(bmprect.Y, 0)
        bmprect.Width = bmi.biWidth
        bmprect.Height = bmi.biHeight

        If bmi.biSizeImage = 0 Then
            ' Each row is rounded up to a multiple of 4 bytes. For example, width 100 at 24 bits
            ' gives 2400 bits, plus 31 is 2431, masked to 2432, so 304 bytes per row, times the
            ' height.
            bmi.biSizeImage = ((((bmi.biWidth * bmi.biBitCount) + 31) And Not 31) >> 3) * bmi.biHeight
        End If

        Dim cClr As Integer = bmi.biClrUsed
        ' Only images of 8 bits or fewer have an implied full palette when biClrUsed is 0. Deeper
        ' images add no colour table.
        If cClr = 0 AndAlso bmi.biBitCount <= 8 Then
            cClr = 1 << bmi.biBitCount
        End If

        cClr = (cClr * 4) + bmi.biSize + CType(param, Integer)
        Return CType(cClr, IntPtr)
    End Function

    Private Shared Function InlineAssignHelper(Of T)(ByRef target As T, ByVal value As T) As T
        target = value
        Return value
    End Function

    'Variables necesarias para evitar que C borre el delegado del recolector de basura
    'Vease http://msdn.microsoft.com/en-us/library/chkzyb7b(VS.71).aspx
    Dim varDelegada As New miDelegado(AddressOf MyWndProc)

    ' Agafem el procediment finestra que ve al capdamunt de la pila
    Public OldProc As Integer
    Public NewProc As Integer

    ' Codi per capturar els missatges d'acabaments de escaneig al estil VB6 dels PSC
    Public Const WM_USER As Integer = &H400
    ''' <summary>
    ''' Index of the window procedure slot for Get/SetWindowLong.
    ''' </summary>
    Public Const GWL_WNDPROC As Integer = -4
    Private oHookForm As frmZaldaNix

    ' Declarem delegats
    Public Delegate Sub finEscaneoEventHandler(ByVal resultat As Integer)
    Public Delegate Function miDelegado(ByVal hWnd As Integer, ByVal message As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

    ' Declarem esdeveniments
    Public Event finEscaneo As finEscaneoEventHandler

    ' Definim les funcions delegat.
    <DllImport("user32", EntryPoint:="SetWindowLongA", ExactSpelling:=True, _
    CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Private Shared Function SetWindowLongNET(ByVal hWnd As Integer, ByVal nIndex As Integer, ByVal dwNewLong As miDelegado) As Integer
    End Function

    <DllImport("user32", EntryPoint:="SetWindowLongA", ExactSpelling:=True, _
   CharSet:=CharSet.Ansi, SetLastError:=True)> _
   Private Shared Function SetWindowLongAPI(ByVal hWnd As Integer, ByVal nIndex As Integer, ByVal dwNewLong As Integer) As Integer
    End Function

    <DllImport("user32", EntryPoint:="CallWindowProcA", ExactSpelling:=True, _
    CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Private Shared Function CallWindowProc(ByVal lpPrevWndFunc As Integer, ByVal hWnd As Integer, ByVal Msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    End Function

    <DllImport("user32", EntryPoint:="DefWindowProcA", ExactSpelling:=True, _
    CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Private Shared Function DefWindowProc(ByVal hWnd As Long, ByVal wMsg As Long, ByVal wParam As Long, ByVal lParam As Long) As Long
    End Function

    <DllImportAttribute("kernel32.dll", EntryPoint:="GlobalLock", ExactSpelling:=True)> _
        Friend Shared Function GlobalLock(ByVal handle As IntPtr) As IntPtr
    End Function
    <DllImportAttribute("kernel32.dll", EntryPoint:="GlobalFree", ExactSpelling:=True)> _
    Friend Shared Function GlobalFree(ByVal handle As IntPtr) As IntPtr
    End Function

    'Instal·lem nosaltres els missatges (manera sencilla sense haver de declarar el MessageFilter)
    Public Function MyWndProc(ByVal hWnd As Integer, ByVal message As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
        ' Messages at or above WM_USER are handled here and returns 0 without passing them on. All
        ' others go to the saved original procedure.
        If (message >= WM_USER) Then
            ProccesMessages(hWnd, message, wParam, lParam)
            Return Nothing
        Else
            Return CallWindowProc(OldProc, hWnd, message, wParam, lParam)
        End If
    End Function

    'retornem el punter a la funció a C i no deixarem que el filtro de brossa s'ho carregui ???
    Public Function GetMyWndProc(ByVal lWndProc As Long) As Long

        Dim lResult As Long

        lResult = lWndProc

        Return lResult

    End Function

    'Procediment per instal·lar el nou Windows Proc (que es MyWndProc)
    'al menys ens aprofitem del Call Back!!!
    Public Sub HookForm(direccion As Integer)

        ' Hooks only once. A second hook would save MyWndProc itself as OldProc, and the
        ' fall-through call would then loop back into MyWndProc.
        If OldProc = Nothing Then

                ' varDelegada is a field so the delegate lives as long as this object. A local
                ' delegate could be collected while the window still calls it.
                OldProc = SetWindowLongNET(direccion, GWL_WNDPROC, varDelegada) 'Então salvamos o Wndproc original... 

                'E esse é o Wndproc, que agora é o VB que executa... 

        Else

            'Já está XLKed... 

            Exit Sub

        End If

    End Sub

    'Unhook subclassing
    Public Sub UnHookForm(direccion As Integer)

        ' A nonzero OldProc means the window is hooked. Clearing it afterwards lets HookForm hook
        ' again.
        If OldProc Then

            SetWindowLongAPI(direccion, GWL_WNDPROC, OldProc) 'Tudo seguro de restaurar as coisas... 

            OldProc = Nothing

        End If

    End Sub

    Public Function PreFilterMessage(ByRef m As System.Windows.Forms.Message) As Boolean Implements System.Windows.Forms.IMessageFilter.PreFilterMessage
        Return ProccesMessages(m.HWnd.ToInt32(), m.Msg, m.WParam.ToInt32(), m.LParam.ToInt32())
    End Function

    ''' <summary>
    ''' Hands a window message to TWAIN. Returns False when it is not a TWAIN message. A finished
    ''' transfer writes the first image to rutaImagen and ends the scan with 0; a source closed by
    ''' the user ends it with 1.
    ''' </summary>
    Public Function ProccesMessages(ByVal hWnd As Integer, ByVal message As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Boolean
        Dim msg As System.Windows.Forms.Message = System.Windows.Forms.Message.Create(New IntPtr(hWnd), message, New IntPtr(wParam), New IntPtr(lParam))
        Select Case tw.PassMessage(msg)
            Case TwainCommand.Not
                Return False
            Case TwainCommand.CloseRequest, TwainCommand.CloseOk
                tw.CloseSrc()
                EndingScan(1)
            Case TwainCommand.TransferReady
                Dim imagenes As ArrayList = tw.TransferPictures()
                tw.CloseSrc()
                Dim resultado As Integer = 1
                For Each dib As IntPtr In imagenes
                    If resultado <> 0 Then
                        GuardaImagen(dib)
                        resultado = 0
                    End If
                    GlobalFree(dib)
                Next
                EndingScan(resultado)
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Writes a packed DIB to rutaImagen as a bitmap. Its rows are stored bottom-up, hence the
    ''' negative stride starting at the last row.
    ''' </summary>
    Private Sub GuardaImagen(ByVal dib As IntPtr)
        dibhand = dib
        bmpptr = GlobalLock(dibhand)
        pixptr = GetPixelInfo(bmpptr)
        Dim formato As PixelFormat
        Select Case bmi.biBitCount
            Case 1 : formato = PixelFormat.Format1bppIndexed
            Case 4 : formato = PixelFormat.Format4bppIndexed
            Case 8 : formato = PixelFormat.Format8bppIndexed
            Case 32 : formato = PixelFormat.Format32bppRgb
            Case Else : formato = PixelFormat.Format24bppRgb
        End Select
        Dim stride As Integer = bmi.biSizeImage \ bmprect.Height
        Using bmp As New Bitmap(bmprect.Width, bmprect.Height, -stride, formato, pixptr + (bmprect.Height - 1) * stride)
            If bmi.biBitCount <= 8 Then
                ' The colour table (blue, green, red, unused per entry) sits between the header and the bits.
                Dim paleta As ColorPalette = bmp.Palette
                Dim tabla As IntPtr = bmpptr + bmi.biSize
                For i As Integer = 0 To paleta.Entries.Length - 1
                    Dim bgr As Integer = Marshal.ReadInt32(tabla, i * 4)
                    paleta.Entries(i) = Color.FromArgb((bgr >> 16) And &HFF, (bgr >> 8) And &HFF, bgr And &HFF)
                Next
                bmp.Palette = paleta
            End If
            bmp.Save(rutaImagen, ImageFormat.Bmp)
        End Using
    End Sub

End Class

''' <summary>
''' Field order and Pack:=2 must match the native 40-byte BITMAPINFOHEADER, because PtrToStructure
''' copies raw bytes into it.
''' </summary>
<StructLayout(LayoutKind.Sequential, Pack:=2)> _
Friend Class BITMAPINFOHEADER
    Public biSize As Integer
    Public biWidth As Integer
    Public biHeight As Integer
    Public biPlanes As Short
    Public biBitCount As Short
    Public biCompression As Integer
    Public biSizeImage As Integer
    Public biXPelsPerMeter As Integer
    Public biYPelsPerMeter As Integer
    Public biClrUsed As Integer
    Public biClrImportant As Integer
End Class
