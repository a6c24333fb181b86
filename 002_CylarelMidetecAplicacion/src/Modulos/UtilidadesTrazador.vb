Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza

Namespace Global.Cylarel.Midetec.AgenteTrazador.Utilidades
''' <summary>
''' Tracer readings from an OMA file or text: the import is Utilidades.ImportaOMA; this adds the
''' 600 calculated radii of each reading and their hex form, the one LensWidget's
''' Forma.fromHexToDecimal decodes and the order's shapes (clsZFORMAS.PUNTOS) carry.
''' </summary>
Public Module UtilidadesTrazador

    Public Const NUMERO_PUNTOS_CALCULADOS As Integer = 600

    ''' <summary>
    ''' Imports sOMA (or, when blank, the file sFichero in sCarpeta) into filas, one
    ''' clsLecturasTrazador per point set, each with PUNTOS_CALCULADOS filled. sTrazador, when
    ''' given, names the device that made the readings.
    ''' </summary>
    Public Function ImportaFichero(ByVal sTrazador As String, ByVal sFichero As String, ByVal sCarpeta As String, ByVal sOMA As String,
                                   ByVal bMuestraMensaje As Boolean, ByRef filas As ArrayList) As String
        Dim sMensaje As String
        Try
            sMensaje = Cylarel.Midetec.Aplicacion.Modulos.Utilidades.ImportaOMA("" & sFichero, "" & sCarpeta, "" & sOMA, filas)
        Catch ex As Exception
            If bMuestraMensaje Then MsgBox(ex.Message, MsgBoxStyle.Exclamation, "ALROZA")
            Throw
        End Try
        For Each lectura As clsLecturasTrazador In filas
            If Not String.IsNullOrEmpty(sTrazador) Then lectura.TRAZADOR = sTrazador
            lectura.PUNTOS_CALCULADOS = CalculaPuntos(lectura.PUNTOS_ORIGINALES, NUMERO_PUNTOS_CALCULADOS)
        Next
        Return sMensaje
    End Function

    ''' <summary>
    ''' Resamples a closed contour of equally spaced ";"-separated values to iPuntos values, each
    ''' interpolated between its two neighbours and rounded to a whole hundredth of a millimetre.
    ''' </summary>
    Public Function CalculaPuntos(ByVal sPuntos As String, ByVal iPuntos As Integer) As String
        Dim valores As List(Of Double) = ("" & sPuntos).Split(";"c).Where(Function(s) s.Trim <> "").Select(Function(s) Val(s)).ToList()
        If valores.Count = 0 Then Return ""
        Dim resultado As New List(Of String)
        For i As Integer = 0 To iPuntos - 1
            Dim posicion As Double = i * valores.Count / iPuntos
            Dim anterior As Integer = CInt(Math.Floor(posicion))
            Dim fraccion As Double = posicion - anterior
            Dim valor As Double = valores(anterior) * (1 - fraccion) + valores((anterior + 1) Mod valores.Count) * fraccion
            resultado.Add(CStr(CInt(Math.Round(valor))))
        Next
        Return String.Join(";", resultado)
    End Function

    ''' <summary>
    ''' The inverse of Forma.fromHexToDecimal: the first value as four decimal digits, then each
    ''' change from the previous value plus 127 as two hex digits. For "2500;2502;2499" it gives
    ''' "2500817C". A change beyond what one byte holds is carried on to the next points.
    ''' </summary>
    Public Function ConvercionPuntosToHEX(ByVal sPuntos As String) As String
        Dim valores As List(Of Integer) = ("" & sPuntos).Split(";"c).Where(Function(s) s.Trim <> "").Select(Function(s) CInt(Math.Round(Val(s)))).ToList()
        If valores.Count = 0 Then Return ""
        Dim sHex As New System.Text.StringBuilder(valores(0).ToString("0000"))
        Dim acumulado As Integer = valores(0)
        For i As Integer = 1 To valores.Count - 1
            Dim incremento As Integer = Math.Max(-127, Math.Min(128, valores(i) - acumulado))
            acumulado += incremento
            sHex.Append((incremento + 127).ToString("X2"))
        Next
        Return sHex.ToString()
    End Function

End Module
End Namespace
