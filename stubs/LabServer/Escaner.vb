' Part of the lab server stand-in: the lens scanner service's shape from an image (IwcfZaldaNix
' GetFormaFromImagen, code 70 of the application). A plain stand-in: it traces the outline of the
' dark pixels of the image it is sent; no real image analysis.
Imports System.Drawing
Imports System.IO
Imports System.IO.Compression

Partial Module Wcf

    ''' <summary>
    ''' A scanned frame (base64 of the image, gzip'd or not) to its shape. The dark pixels are the
    ''' frame: from the centre of their box, one ray every 0.6° finds the outline's farthest dark
    ''' pixel, in mm by the image's resolution. The answer is the image as a gzip'd BMP, and
    ''' datosAdicionales comes back as the FormaMontura XML, holding the DatosAdicionales sent.
    ''' </summary>
    Public Function IwcfZaldaNix_GetFormaFromImagen(r As Req) As XElement
        Dim llamada As Date = Now
        Dim datos As XElement = Nothing
        Try
            datos = XElement.Parse(r.S("datosAdicionales"))
        Catch ex As Exception
        End Try
        Dim bytes As Byte() = Convert.FromBase64String(r.S("imagen") & "")
        If bytes.Length > 1 AndAlso bytes(0) = &H1F AndAlso bytes(1) = &H8B Then
            Using gz As New GZipStream(New MemoryStream(bytes), CompressionMode.Decompress), plano As New MemoryStream
                gz.CopyTo(plano)
                bytes = plano.ToArray()
            End Using
        End If
        Dim imagen As Bitmap, ancho, alto As Integer
        Try
            imagen = New Bitmap(New MemoryStream(bytes))
            ancho = imagen.Width : alto = imagen.Height
        Catch ex As ArgumentException
            Return r.Reply("", "datosAdicionales", FormaMontura(datos, llamada, 1, "IMAGEN NO VALIDA", Nothing).ToString())
        End Try

        ' Brightness of each pixel, read once.
        Dim oscuro(ancho - 1, alto - 1) As Boolean
        Dim x0 As Integer = ancho, x1 As Integer = -1, y0 As Integer = alto, y1 As Integer = -1
        Using argb As Bitmap = imagen.Clone(New Rectangle(0, 0, ancho, alto), Imaging.PixelFormat.Format32bppArgb)
            Dim datosBits As Imaging.BitmapData = argb.LockBits(New Rectangle(0, 0, ancho, alto), Imaging.ImageLockMode.ReadOnly, Imaging.PixelFormat.Format32bppArgb)
            Dim pixeles(ancho * alto - 1) As Integer
            For y As Integer = 0 To alto - 1
                Runtime.InteropServices.Marshal.Copy(datosBits.Scan0 + y * datosBits.Stride, pixeles, y * ancho, ancho)
            Next
            argb.UnlockBits(datosBits)
            For y As Integer = 0 To alto - 1
                For x As Integer = 0 To ancho - 1
                    Dim c As Color = Color.FromArgb(pixeles(y * ancho + x))
                    oscuro(x, y) = (CInt(c.R) + c.G + c.B) < 3 * 128
                    If oscuro(x, y) Then
                        x0 = Math.Min(x0, x) : x1 = Math.Max(x1, x) : y0 = Math.Min(y0, y) : y1 = Math.Max(y1, y)
                    End If
                Next
            Next
        End Using
        Dim radios As Double() = Nothing
        If x1 >= 0 Then
            ' Mono's libgdiplus reads no resolution from a BMP: its header has it (pixels per metre at byte 38).
            Dim ppp As Double = imagen.HorizontalResolution
            If ppp <= 0 AndAlso bytes.Length > 42 AndAlso bytes(0) = &H42 AndAlso bytes(1) = &H4D Then ppp = BitConverter.ToInt32(bytes, 38) / 39.37
            Dim cx As Double = (x0 + x1) / 2, cy As Double = (y0 + y1) / 2, mmPorPixel As Double = 25.4 / If(ppp > 0, ppp, 96)
            radios = New Double(599) {}
            For k As Integer = 0 To 599
                Dim a As Double = k * 0.6 * Math.PI / 180
                For t As Double = 0 To ancho + alto Step 0.5
                    Dim x As Integer = CInt(Math.Round(cx + t * Math.Cos(a))), y As Integer = CInt(Math.Round(cy - t * Math.Sin(a)))
                    If x < 0 OrElse y < 0 OrElse x >= ancho OrElse y >= alto Then Exit For
                    If oscuro(x, y) Then radios(k) = t * mmPorPixel
                Next
            Next
        End If

        Dim bmp As New MemoryStream
        Using gz As New GZipStream(bmp, CompressionMode.Compress, True)
            imagen.Save(gz, Imaging.ImageFormat.Bmp)
        End Using
        imagen.Dispose()
        Dim forma As XElement = If(radios Is Nothing, FormaMontura(datos, llamada, 1, "SIN MONTURA", Nothing), FormaMontura(datos, llamada, 0, "EXITO", radios))
        Return r.Reply(Convert.ToBase64String(bmp.ToArray()), "datosAdicionales", forma.ToString())
    End Function

    ''' <summary>The answer the application's leerFicheroFormaXML reads: result, then one sample (angle, radius in mm) per ray.</summary>
    Private Function FormaMontura(datos As XElement, llamada As Date, nError As Integer, resultado As String, radios As Double()) As XElement
        Dim ic As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
        Return New XElement("FormaMontura", datos,
            New XElement("DatosProceso", New XElement("Resultado", New XAttribute("NError", nError), resultado),
                         New XElement("TSLlamada", llamada.ToString("yyyyMMddHHmmssfff")), New XElement("TSReturn", Now.ToString("yyyyMMddHHmmssfff"))),
            New XElement("ParametrosEntrada", New XElement("ImagenEntrada", New XAttribute("default", "BMP"), "BMP"),
                         New XElement("FicherosSalida", New XAttribute("default", "BMP"), "BMP"), New XElement("NRadios", New XAttribute("default", 600), 600)),
            If(radios Is Nothing, Nothing, New XElement("Muestras", New XAttribute("N", radios.Length),
                radios.Select(Function(rd, k) New XElement("M", New XAttribute("i", k), New XElement("Angulo", (k * 0.6).ToString("0.0", ic)), New XElement("Radio", rd.ToString("0.00", ic)))))))
    End Function

End Module
