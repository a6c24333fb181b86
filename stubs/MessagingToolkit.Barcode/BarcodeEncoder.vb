' Stand-in for MessagingToolkit.Barcode (not served by any registry): the QR encoder the reports call,
' handing the encoding and drawing on to ZXing.Net.
Imports System.Collections.Generic
Imports System.Drawing
Imports ZXing.QrCode
Imports ZXing.Rendering

Namespace MessagingToolkit.Barcode

    Public Enum BarcodeFormat
        QRCode
    End Enum

    ''' <summary>Keys of the options Encode takes; each overrides the encoder's property of that name.</summary>
    Public Enum EncodeOptions
        CharacterSet
        ErrorCorrection
        Margin
        Width
        Height
    End Enum

    Public Class BarcodeEncoder
        Public Property CharacterSet As String
        Public Property ErrorCorrectionLevel As QRCode.Decoder.ErrorCorrectionLevel = QRCode.Decoder.ErrorCorrectionLevel.L
        Public Property ForeColor As Color = Color.Black
        Public Property BackColor As Color = Color.White
        Public Property Margin As Integer
        Public Property Width As Integer
        Public Property Height As Integer

        ''' <summary>Draws content as a barcode of the given format (QRCode, the only one named) in ForeColor on BackColor.</summary>
        Public Function Encode(format As BarcodeFormat, content As String, options As Dictionary(Of EncodeOptions, Object)) As Image
            Dim opciones As New QrCodeEncodingOptions With {
                .CharacterSet = CharacterSet, .ErrorCorrection = ErrorCorrectionLevel.Level,
                .Margin = Margin, .Width = Width, .Height = Height}
            If options IsNot Nothing Then
                For Each opcion In options
                    Select Case opcion.Key
                        Case EncodeOptions.CharacterSet : opciones.CharacterSet = CStr(opcion.Value)
                        Case EncodeOptions.ErrorCorrection : opciones.ErrorCorrection = CType(opcion.Value, QRCode.Decoder.ErrorCorrectionLevel).Level
                        Case EncodeOptions.Margin : opciones.Margin = CInt(opcion.Value)
                        Case EncodeOptions.Width : opciones.Width = CInt(opcion.Value)
                        Case EncodeOptions.Height : opciones.Height = CInt(opcion.Value)
                    End Select
                Next
            End If
            Dim writer As New ZXing.BarcodeWriter With {
                .Format = ZXing.BarcodeFormat.QR_CODE, .Options = opciones,
                .Renderer = New BitmapRenderer With {.Foreground = ForeColor, .Background = BackColor}}
            ' The format argument is ignored here: this stub always writes a QR code, unlike the
            ' library, which encodes whichever format it is given.
            Return writer.Write(content)
        End Function
    End Class

End Namespace

Namespace MessagingToolkit.Barcode.QRCode.Decoder

    Public NotInheritable Class ErrorCorrectionLevel
        ''' <summary>
        ''' Only level L exists in this stub, while the library's class also offers M, Q and H.
        ''' </summary>
        Public Shared ReadOnly L As New ErrorCorrectionLevel(ZXing.QrCode.Internal.ErrorCorrectionLevel.L)

        Private Sub New(level As ZXing.QrCode.Internal.ErrorCorrectionLevel)
            Me.Level = level
        End Sub

        Friend ReadOnly Property Level As ZXing.QrCode.Internal.ErrorCorrectionLevel
    End Class

End Namespace
