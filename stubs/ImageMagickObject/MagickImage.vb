' Stand-in for the ImageMagick COM object (ProgId ImageMagickObject.MagickImage.1). Under Mono (no COM)
' CreateObject finds this class by its ProgId in the application folder; .NET Framework looks the ProgId
' up in the registry, so on Windows the class is registered once as a COM server:
' regasm /codebase ImageMagickObject.dll. Its convert does the options the scanner form passes with
' System.Drawing, and writes the output in the format its extension names.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Globalization
Imports System.IO
Imports System.Linq
Imports System.Runtime.InteropServices

Namespace ImageMagickObject

    <ProgId("ImageMagickObject.MagickImage.1"), ComVisible(True)>
    Public Class MagickImage

        ''' <summary>
        ''' convert option value ... input output. Options: -adaptive-resize @area, -quality n,
        ''' -colorspace Gray, -level black%,white%, -sharpen radiusxsigma; each is applied in the order
        ''' given. Returns the output file name.
        ''' </summary>
        Public Function Convert(ParamArray args() As Object) As String
            If args.Length < 2 Then Throw New ArgumentException("convert needs an input and an output file.")
            Dim origen As String = CStr(args(args.Length - 2))
            Dim destino As String = CStr(args(args.Length - 1))
            Dim calidad As Long = 92
            Dim imagen As Bitmap
            Using original As New Bitmap(origen)
                imagen = Redibuja(original, original.Width, original.Height)
            End Using
            Try
                For i As Integer = 0 To args.Length - 3 Step 2
                    Dim valor As String = CStr(args(i + 1))
                    Select Case CStr(args(i)).ToLowerInvariant()
                        Case "-adaptive-resize"
                            ' "@area": scaled, aspect kept, to that many pixels.
                            If Not valor.StartsWith("@") Then Throw New NotSupportedException("Geometry " & valor)
                            Dim escala As Double = Math.Sqrt(Double.Parse(valor.Substring(1), CultureInfo.InvariantCulture) / (imagen.Width * imagen.Height))
                            Dim nueva As Bitmap = Redibuja(imagen, Math.Max(1, CInt(imagen.Width * escala)), Math.Max(1, CInt(imagen.Height * escala)))
                            imagen.Dispose()
                            imagen = nueva
                        Case "-quality"
                            calidad = Long.Parse(valor, CultureInfo.InvariantCulture)
                        Case "-colorspace"
                            ' Only Gray is accepted here, where ImageMagick takes many
                            ' colorspaces; the result is still written as 24-bit RGB.
                            If Not valor.Equals("Gray", StringComparison.OrdinalIgnoreCase) Then Throw New NotSupportedException("Colorspace " & valor)
                            Modifica(imagen, AddressOf Gris)
                        Case "-level"
                            ' Black and white points as percentages: black goes to 0, white to full, linearly between.
                            Dim puntos = valor.Split(","c).Select(Function(p) Double.Parse(p.Trim().TrimEnd("%"c), CultureInfo.InvariantCulture) * 2.55).ToArray()
                            ' Both numbers count as percentages even without %, and a third
                            ' (gamma) value is ignored; ImageMagick reads plain numbers as
                            ' absolute levels.
                            Modifica(imagen, Sub(bytes, paso)
                                                 For b As Integer = 0 To bytes.Length - 1
                                                     bytes(b) = Limita(255 * (bytes(b) - puntos(0)) / (puntos(1) - puntos(0)))
                                                 Next
                                             End Sub)
                        Case "-sharpen"
                            Dim partes = valor.Split("x"c)
                            ' The radius given is ignored: the kernel always reaches 3 sigma,
                            ' whereas ImageMagick uses a non-zero radius as given.
                            Dim sigma As Double = Double.Parse(partes(partes.Length - 1), CultureInfo.InvariantCulture)
                            Dim ancho As Integer = imagen.Width, alto As Integer = imagen.Height
                            Modifica(imagen, Sub(bytes, paso) Enfoca(bytes, paso, ancho, alto, sigma))
                        ' Any other option throws here, although ImageMagick's convert accepts it.
                        Case Else
                            Throw New NotSupportedException("Option " & CStr(args(i)))
                    End Select
                Next
                Guarda(imagen, destino, calidad)
            Finally
                imagen.Dispose()
            End Try
            Return destino
        End Function

        ''' <summary>Draws the image at the given size in 24-bit RGB.</summary>
        Private Shared Function Redibuja(origen As Image, ancho As Integer, alto As Integer) As Bitmap
            Dim nueva As New Bitmap(ancho, alto, PixelFormat.Format24bppRgb)
            Using g As Graphics = Graphics.FromImage(nueva), atributos As New ImageAttributes()
                g.InterpolationMode = InterpolationMode.HighQualityBicubic
                g.PixelOffsetMode = PixelOffsetMode.HighQuality
                atributos.SetWrapMode(WrapMode.TileFlipXY)
                g.DrawImage(origen, New Rectangle(0, 0, ancho, alto), 0, 0, origen.Width, origen.Height, GraphicsUnit.Pixel, atributos)
            End Using
            Return nueva
        End Function

        ''' <summary>Hands the 24-bit samples (blue, green, red; rows of the given stride) to cambio and writes them back.</summary>
        Private Shared Sub Modifica(imagen As Bitmap, cambio As Action(Of Byte(), Integer))
            Dim datos As BitmapData = imagen.LockBits(New Rectangle(0, 0, imagen.Width, imagen.Height), ImageLockMode.ReadWrite, PixelFormat.Format24bppRgb)
            Try
                Dim bytes(datos.Stride * imagen.Height - 1) As Byte
                Marshal.Copy(datos.Scan0, bytes, 0, bytes.Length)
                cambio(bytes, datos.Stride)
                Marshal.Copy(bytes, 0, datos.Scan0, bytes.Length)
            Finally
                imagen.UnlockBits(datos)
            End Try
        End Sub

        Private Shared Function Limita(valor As Double) As Byte
            Return CByte(Math.Min(255, Math.Max(0, Math.Round(valor))))
        End Function

        ''' <summary>Rec. 601 luma into all three samples.</summary>
        Private Shared Sub Gris(bytes As Byte(), paso As Integer)
            For fila As Integer = 0 To bytes.Length - paso Step paso
                For i As Integer = fila To fila + paso - 3 Step 3
                    Dim luma As Byte = Limita(0.114 * bytes(i) + 0.587 * bytes(i + 1) + 0.299 * bytes(i + 2))
                    bytes(i) = luma : bytes(i + 1) = luma : bytes(i + 2) = luma
                Next
            Next
        End Sub

        ''' <summary>Unsharp mask: each sample becomes 2 x itself less its Gaussian blur of the given sigma.</summary>
        Private Shared Sub Enfoca(bytes As Byte(), paso As Integer, ancho As Integer, alto As Integer, sigma As Double)
            Dim radio As Integer = Math.Max(1, CInt(Math.Ceiling(3 * sigma)))
            Dim pesos(2 * radio) As Double
            For k As Integer = -radio To radio
                pesos(k + radio) = Math.Exp(-(k * k) / (2 * sigma * sigma))
            Next
            Dim suma As Double = pesos.Sum()
            For k As Integer = 0 To pesos.Length - 1
                pesos(k) /= suma
            Next
            Dim horizontal(bytes.Length - 1) As Double
            For y As Integer = 0 To alto - 1
                For x As Integer = 0 To ancho - 1
                    For c As Integer = 0 To 2
                        Dim acumulado As Double = 0
                        For k As Integer = -radio To radio
                            Dim xx As Integer = Math.Min(ancho - 1, Math.Max(0, x + k))
                            acumulado += pesos(k + radio) * bytes(y * paso + xx * 3 + c)
                        Next
                        horizontal(y * paso + x * 3 + c) = acumulado
                    Next
                Next
            Next
            Dim resultado(bytes.Length - 1) As Byte
            For y As Integer = 0 To alto - 1
                For x As Integer = 0 To ancho - 1
                    For c As Integer = 0 To 2
                        Dim borroso As Double = 0
                        For k As Integer = -radio To radio
                            Dim yy As Integer = Math.Min(alto - 1, Math.Max(0, y + k))
                            borroso += pesos(k + radio) * horizontal(yy * paso + x * 3 + c)
                        Next
                        Dim i As Integer = y * paso + x * 3 + c
                        resultado(i) = Limita(2 * bytes(i) - borroso)
                    Next
                Next
            Next
            Array.Copy(resultado, bytes, bytes.Length)
        End Sub

        Private Shared Sub Guarda(imagen As Bitmap, destino As String, calidad As Long)
            ' The format comes only from the extension; ImageMagick also honours a prefix such as
            ' png: before the file name.
            Select Case Path.GetExtension(destino).ToLowerInvariant()
                Case ".jpg", ".jpeg"
                    Dim codificador = ImageCodecInfo.GetImageEncoders().First(Function(e) e.FormatID = ImageFormat.Jpeg.Guid)
                    Using parametros As New EncoderParameters(1)
                        parametros.Param(0) = New EncoderParameter(Encoder.Quality, calidad)
                        imagen.Save(destino, codificador, parametros)
                    End Using
                Case ".tif", ".tiff" : imagen.Save(destino, ImageFormat.Tiff)
                Case ".png" : imagen.Save(destino, ImageFormat.Png)
                Case ".bmp" : imagen.Save(destino, ImageFormat.Bmp)
                Case ".gif" : imagen.Save(destino, ImageFormat.Gif)
                Case Else : Throw New NotSupportedException("Output format of " & destino)
            End Select
        End Sub
    End Class

End Namespace
