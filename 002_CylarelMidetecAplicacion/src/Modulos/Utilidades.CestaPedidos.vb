Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports System.Windows.Threading
Imports Cylarel.Midetec.Aplicacion.View.ProcesoPedido
Imports Cylarel.Midetec.Aplicacion.ViewModel
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.Enumeraciones
Imports Cylarel.Midetec.Aplicacion.Resources
Imports Cylarel.Midetec.Aplicacion.Excepciones
Imports System.Windows
Imports Cylarel.Midetec.ClassLibraryAlroza.Interface_y_Estructuras
Imports System.Configuration

Namespace Modulos
Partial Module Utilidades


#Region "Variables privadas"
#End Region
#Region "Funciones Privadas"

    Private Function sBuscaRadios(ByVal sCadenaOMA As String,
                                  ByVal sEtiqueta As String,
                                  ByVal sIdentificador As String) As String()

        Dim iIndice As Integer
        Dim vCadena() As String
        Dim vCadbase() As String
        Dim sCadenaBase As String
        Dim vTempBase() As String
        Dim sCadena As String
        Dim sSalida As String
        Dim sSalida_2() As String
        Dim i As Integer, iTipo As Integer

        iIndice = sCadenaOMA.IndexOf(sEtiqueta)  ' Busco el texto encabezado
        sSalida = ""
        ' If the label is not found, the result is this one-element array holding an empty string.
        vTempBase = sSalida.Split(";")

        If iIndice >= 0 Then
            'Existe el encabezado de formas

            sCadenaBase = sCadenaOMA.Substring(iIndice, (sCadenaOMA.Length - iIndice))

            vCadbase = sCadenaBase.Split(Char.ConvertFromUtf32(13))

            ' The ";A" added here makes sure there is always a last slot for the joined radius
            ' values to overwrite.
            vTempBase = (vCadbase(0) & ";A").Split(";")

            If vTempBase(0) = "ZFMT=0" Then
                ' A ZFMT=0 header returns a single empty element and no radius values.
                Return "".Split(";")
            Else
                If vTempBase(3) = "R" Then
                    iTipo = 0
                ElseIf vTempBase(3) = "L" Then
                    iTipo = 1
                End If
            End If

            sSalida = ""
            For i = 1 To (vCadbase.Length - 1) Step 1

                If vCadbase(i).ToString.Length >= 3 Then
                    ' After splitting on CR alone, each line of a CRLF text starts with LF, so the
                    ' identifier is matched together with that leading LF. Lines shorter than 3
                    ' characters are skipped.
                    If vCadbase(i).ToString.Substring(0, sIdentificador.Length + 1) = (vbLf & sIdentificador) Then
                        sSalida = sSalida & vCadbase(i).ToString.Replace(sIdentificador, "").Replace(vbLf, "")

                        sSalida = sSalida.Replace(vbLf, "")

                        If sSalida.Substring(sSalida.Length - 1, 1) <> ";" Then
                            sSalida = sSalida & ";"
                        End If
                    Else
                        ' Non-matching lines before the first match are ignored. The first
                        ' non-matching line after a match ends the block and drops its trailing
                        ' semicolon.
                        If sSalida.Length >= 1 Then

                            sSalida = sSalida.Substring(0, sSalida.Length - 1)
                            Exit For

                        End If

                    End If
                End If
            Next


            If sSalida.Length > 1 Then
                Do Until sSalida.Substring(sSalida.Length - 1, 1) <> ";"
                    sSalida = sSalida.Substring(0, sSalida.Length - 1)
                Loop
            End If

            ' The header fields come back with the last slot replaced by the joined values. For
            ' example, a header "X;1;2;R" becomes X,1,2,R,A, and then the A becomes
            ' "2500;2480;2470".
            vTempBase(vTempBase.Length - 1) = sSalida
        End If

        Return vTempBase
    End Function
#End Region

#Region "Funciones Públicas"
    ''' <param name="dPerimetro">Perímetro</param>
    ''' <param name="sPuntos">Lista de vectores separados por ;</param>
    Public Sub CalculaBoxing(ByRef hbox As Double, ByRef vbox As Double, ByRef dPerimetro As Double, ByVal sPuntos As String, ByVal iPuntos As Integer)
        Dim dblRadianes As Double
        Dim a As Double
        Dim b As Double
        Dim c, d As Double
        Dim c1, d1 As Double
        Dim cmax, dmax As Double
        Dim cmin, dmin As Double, i As Integer
        Dim P_Angulo() As String
        Dim P_Vector() As String
        Dim AnguloIni As Double
        Dim Angulo As Double
        Dim x1, y1 As Double
        Dim angulolista() As String
        Dim a_pto As Double
        Dim u_pto As Double
        Dim opcionesSplit As StringSplitOptions
        Dim sPerimetro As Double

        ' On any error dPerimetro stays 0 and hbox and vbox are left untouched. The error is shown
        ' to the user and not raised.
        dPerimetro = 0.0#

        Try

            cmin = 99999
            dmin = 99999
            cmax = 0
            dmax = 0

            ReDim P_Vector(0 To iPuntos)
            ' P_Angulo has iPuntos+1 slots. Passing more values than that throws inside the loop,
            ' and the error only reaches the message box.
            ReDim P_Angulo(0 To iPuntos)

            opcionesSplit = New StringSplitOptions
            opcionesSplit = StringSplitOptions.RemoveEmptyEntries
            P_Vector = sPuntos.Split(New Char() {";"c}, opcionesSplit)

            'Creo un vector de valores de ángulos
            AnguloIni = 360 / iPuntos
            For i = 0 To P_Vector.Length - 1
                P_Angulo(i) = AnguloIni * i
            Next i

            sPerimetro = 0.0#
            Angulo = (P_Angulo(0) * Math.PI / 180)
            ' Val reads only the leading number, always with "." as the decimal point whatever the
            ' culture, and gives 0 for text that does not start with a number.
            a_pto = Val(P_Vector(0))
            x1 = (a_pto * Math.Cos(Angulo))
            y1 = (a_pto * Math.Sin(Angulo))
            ' The first pass adds a zero-length side, because x1 and y1 start at point 0.
            For i = 0 To P_Vector.Length - 1 'Para todos los puntos
                a_pto = Val(P_Vector(i))
                Angulo = (P_Angulo(i) * Math.PI / 180)
                a = (a_pto * Math.Cos(Angulo))
                b = (a_pto * Math.Sin(Angulo))
                sPerimetro = sPerimetro + ((((a - x1) ^ 2) + ((b - y1) ^ 2)) ^ 0.5)
                x1 = a
                y1 = b
                If a < cmin Then : cmin = a : End If
                If a > cmax Then : cmax = a : End If
                If b < dmin Then : dmin = b : End If
                If b > dmax Then : dmax = b : End If
            Next i

            'Si me salgo de los puntos porque el primero es el ultimo debo cerrar el perimetro 
            'volviendo a hacerlo tomando las coordenadas x1,y1 del 1 punto y x,y del ultimo
            Angulo = (P_Angulo(0) * Math.PI / 180)
            a_pto = Val(P_Vector(0))
            x1 = (a_pto * Math.Cos(Angulo))
            y1 = (a_pto * Math.Sin(Angulo))
            ' This adds the closing side from the last point back to the first one.
            sPerimetro = sPerimetro + ((((a - x1) ^ 2) + ((b - y1) ^ 2)) ^ 0.5)



            dPerimetro = sPerimetro
            ' If any extreme is exactly 0, for example when every x is negative so cmax stays 0,
            ' only the perimeter is returned and hbox and vbox keep the caller's values.
            If cmin = 0 Or cmax = 0 Or dmin = 0 Or dmax = 0 Then
                Exit Sub
            End If

            hbox = (Math.Abs(cmin) + cmax) / 100
            vbox = (Math.Abs(dmin) + dmax) / 100
        Catch ex As Exception
            MsgBox("Error en el cálculo del boxing:" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Formatea un valor forzando la separación decimal con punto "."
    ''' </summary>
    Public Function FormatPunto(ByVal valor As Object, ByVal formato As String) As String
        Try
            FormatPunto = Format(valor, formato)
            ' Every comma becomes a point, including any group separator the format produces in
            ' the current culture. On failure the result is "".
            FormatPunto = FormatPunto.ToString.Replace(",", ".")
        Catch ex As Exception
            FormatPunto = ""
        End Try
    End Function
    ''' <summary>
    ''' Recibe una Fecha de tipo Date y la transforma en un string con el formato AnnoMesDia
    ''' </summary>
    Public Function Fecha_a_String(ByVal Fecha As Date) As String
        Try
            If IsDate(Fecha) Then
                ' Eight digits, year then month then day, the same layout String_a_Fecha reads
                ' back.
                Fecha_a_String = Fecha.ToString("yyyyMMdd")
            Else
                Fecha_a_String = ""
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Function String_a_Fecha(ByVal sFecha As String) As Date
        Try
            If Not String.IsNullOrEmpty(sFecha) Then
                ' Expects yyyyMMdd and rebuilds it as dd/MM/yyyy parsed with en-GB, so the order
                ' does not depend on the machine culture. Text shorter than 8 characters makes
                ' Substring throw. Empty input gives Nothing, which is Date.MinValue.
                String_a_Fecha = Date.Parse(
                                            sFecha.Substring(6, 2) & "/" &
                                            sFecha.Substring(4, 2) & "/" &
                                            sFecha.Substring(0, 4), New System.Globalization.CultureInfo("en-GB", False))

            Else
                String_a_Fecha = Nothing
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Function String_a_Hora(ByVal sHora As String) As Date
        Try
            If Not String.IsNullOrEmpty(sHora) Then
                ' Only the time of day is meaningful. The date part is a fixed placeholder day.
                String_a_Hora = Date.Parse("01/01/1600" & " " & sHora, New System.Globalization.CultureInfo("en-GB", False))
            Else
                String_a_Hora = Nothing
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Entrada al alta de pedidos en el caso de recuperar uno existente 
    ''' </summary>
    Public Sub CargarPedido(ByRef pedido As clsPedido)
        pedido.VKORG = model.PedidosListaBusqueda.VKORG
        pedido.VTWEG = model.PedidosListaBusqueda.VTWEG
        pedido.SPART = model.PedidosListaBusqueda.SPART
        Dim mensaje As String
        Dim idError As Integer
        mensaje = Resources.Strings.ventana_espera_carga_pedido
        ' With no VBELN the placeholder is removed and the text trimmed, so no stray space is
        ' left.
        If String.IsNullOrEmpty(pedido.VBELN) Then
            mensaje = mensaje.Replace("{0}", "")
            mensaje = mensaje.Trim()
        Else
            mensaje = mensaje.Replace("{0}", pedido.VBELN)
        End If
        AbrirVentanaEspera(eServicios.ePedidosRecuperar, mensaje, idError, "", Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, pedido, "", "", "", Nothing, "", "", "", Nothing, Nothing, False, Nothing, "", "", "", "", "", Nothing, Nothing, Nothing, Nothing)
        LogAlroza.EscribirEventLog("13.Fin Recupera Pedido VBELN->" & pedido.VBELN, "")
        ' A failed load only shows a message, unlike CargarReceta, which also throws.
        If idError <> eErrores.enumOK Then
            MsgBox(Resources.Strings.error_recuperando_pedido, vbOKOnly + vbExclamation)
        Else
            'modificación para que los campos que no se rellenen no se queden con la información original
            formateaGraduacionResultante(pedido)
        End If
    End Sub

    ''' <summary>
    ''' Entrada al alta de pedidos en el caso de recuperar uno existente 
    ''' </summary>
    Public Sub CargarReceta(ByRef receta As clsReceta)
        receta.CLIENTE = model.RecetasListaBusqueda.CLIENTE
        Dim mensaje As String
        Dim idError As Integer
        mensaje = Resources.Strings.ventana_espera_carga_receta
        mensaje = mensaje.Replace("{0}", receta.RECETA)
        AbrirVentanaEspera(eServicios.ePedidosRecuperar, mensaje, idError, "", Nothing, Nothing, Nothing, Nothing, "", receta, Nothing, Nothing, "", "", "", Nothing, "", "", "", Nothing, Nothing, False, Nothing, "", "", "", "", "", Nothing, Nothing, Nothing, Nothing)
        If idError <> eErrores.enumOK Then
            MsgBox(Resources.Strings.error_recuperando_receta, vbOKOnly + vbExclamation)
            ' Callers must catch this. The message has already been shown.
            Throw New ExcepcionRecuperandoReceta
        End If
    End Sub

    Public Function recetaToPedido(ByVal receta As clsReceta) As clsPedido
        Dim ped As clsPedido
        ped = New clsPedido
        Dim propiedadPedido As System.Reflection.PropertyInfo
        Dim propiedadReceta As System.Reflection.PropertyInfo
        ' Properties are copied by name, and values of reference type end up shared by both
        ' objects. A property that fails to copy is skipped and keeps the clsPedido default.
        For Each propiedadPedido In ped.GetType.GetProperties()
            Try
                propiedadReceta = receta.GetType.GetProperty(propiedadPedido.Name)
                If Not propiedadReceta Is Nothing Then
                    If propiedadPedido.CanWrite Then
                        propiedadPedido.SetValue(ped, propiedadReceta.GetValue(receta, Nothing), Nothing)

                    End If
                End If
            Catch ex As Exception

            End Try

        Next
        Return ped
    End Function

    Public Function pedidoToReceta(ByVal pedido As clsPedido) As clsReceta
        Dim rec As clsReceta
        rec = New clsReceta
        Dim propiedadPedido As System.Reflection.PropertyInfo
        Dim propiedadReceta As System.Reflection.PropertyInfo
        ' There is no per-property catch here, so the first failing property throws to the caller.
        For Each propiedadPedido In rec.GetType.GetProperties()
            propiedadReceta = pedido.GetType.GetProperty(propiedadPedido.Name)
            If Not propiedadReceta Is Nothing Then
                If propiedadPedido.CanWrite Then
                    propiedadPedido.SetValue(rec, propiedadReceta.GetValue(pedido, Nothing), Nothing)
                End If
            End If
        Next
        Return rec
    End Function

    ''' <summary>
    ''' determina si una cadena representa un dato numérico, sin errores al convertir a número
    ''' </summary>
    Function isNumeric(ByVal cadena As String) As Boolean
        If String.IsNullOrEmpty(cadena) Then
            Return False
        End If

        isNumeric = True
        Dim d As Char
        Dim i As Integer
        cadena = cadena.Trim
        For i = 0 To cadena.Length - 1
            d = cadena(i)
            If d < "0" Or d > "9" Then : isNumeric = False
                Exit For

            End If
        Next i

    End Function

    ''' <summary>
    ''' hace una copia de un objeto respetando los punteros,
    ''' hay que poner en las clases  <Serializable()> antes de la definición de la clase a copiar.
    ''' </summary>
    Public Function deepCopy1(ByVal vObj As Object) As Object
        Try
            Dim memStream As New IO.MemoryStream(1000000)
            Dim binForm As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            ' Every type in the object graph must be marked Serializable. Otherwise the result is
            ' Nothing.
            binForm.Serialize(memStream, vObj)
            memStream.Position = 0
            Return binForm.Deserialize(memStream)
        Catch ex As Exception

            Return Nothing
        End Try

    End Function


    ''' <summary>
    ''' hace una copia de un objeto con XMLSerialization,
    ''' hay que poner en el propio objeto:
    ''' <XmlInclude(GetType(clsEjesCilindricoZFORMAS))>
    ''' antes del campo del tipo:
    ''' Public listFORMAS As List(Of clsZFORMAS)
    ''' </summary>
    Public Function deepCopy3(ByVal vObj As Object) As Object
        Try
            Dim x As System.Xml.Serialization.XmlSerializer
            Dim y As System.IO.MemoryStream
            x = New System.Xml.Serialization.XmlSerializer(vObj.GetType)
            y = New System.IO.MemoryStream

            Dim oob As System.IO.FileStream
            oob = New System.IO.FileStream("C:\programdata\midetec\ppp.xml", IO.FileMode.Create)
            x.Serialize(oob, vObj)
            oob.Position = 0
            Dim salida As Object
            salida = x.Deserialize(oob)
            oob.Close()

            Return salida
        Catch ex As Exception
            Return Nothing
        End Try

    End Function


    ''' <summary>
    ''' hace una copia de un objeto con XMLSerialization,
    ''' hay que poner en el propio objeto:
    ''' <XmlInclude(GetType(clsEjesCilindricoZFORMAS))>
    ''' antes del campo del tipo:
    ''' Public listFORMAS As List(Of clsZFORMAS)
    ''' </summary>
    Public Function deepCopy2(ByVal vObj As Object) As Object
        Try
            Dim pedido As clsPedido

            ' vObj must be a clsPedido. Anything else fails here and returns Nothing.
            pedido = vObj
            ' eliminación del margen cuando no es un valor numérico
            ' Non-numeric MARGEN values are blanked on the caller's own clsPedido before it is
            ' serialized, so the source object is changed as well as the copy.
            For Each forma As Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZFORMAS In pedido.listFORMAS

                If Not isNumeric(forma.MARGEN) Then
                    forma.MARGEN = ""
                End If

            Next

            Dim x As System.Xml.Serialization.XmlSerializer
            Dim y As System.IO.MemoryStream


            x = New System.Xml.Serialization.XmlSerializer(GetType(clsPedido))
            y = New System.IO.MemoryStream(1000000)
            x.Serialize(y, vObj)

            Dim sCadena As String

            sCadena = memStream2String(y)
            y.Dispose()


            Dim oob As New System.IO.MemoryStream(System.Text.Encoding.UTF8.GetBytes(sCadena))
            Return x.Deserialize(oob)
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Cuando se cierra la APP, alroza serializa el contenido de la panel de cesta 
    ''' de la APP en un fichero con grabación de los editados
    ''' </summary>
    ''' <remarks>
    ''' según se explica en el código
    ''' </remarks>
    ''' <remarks>
    ''' añadido contador de pedidos enviados a sap en el  paso 1 (cuando inserta los pedidos en la cesta)
    ''' y que sirva de indicador de más pedidos que se puedan estar introduciendo en las diferentes aplicaciones
    ''' que se conectan a SAP.
    ''' </remarks>
    Public Sub PersistenciaCestaPedidos()
        Dim tipoError As Enumeraciones.eErrores
        Dim sFichero, sSalida As String
        ' recupera el entorno de alroza
        Dim strEntornoAlrozaApp As String

        Dim cliente As String = ""
        ' The basket file is named per client, and any environment other than PRODUCCION is added
        ' to the name. For example, client 123 in PRUEBAS gives 123_PRUEBAS_Cestapedidos.txt. A
        ' missing setting gives 123__Cestapedidos.txt.
        cliente = model.Cliente.CLIENTE.Trim

        strEntornoAlrozaApp = ConfigurationManager.AppSettings("EntornoAppConfig")

        If Not strEntornoAlrozaApp = "PRODUCCION" Then
            cliente = cliente & "_" & strEntornoAlrozaApp
        End If

        sSalida = ""
        Try
            ' A failed serialization returns Nothing, which leads to an empty file. Reloading an
            ' empty file leaves the basket unchanged.
            sSalida = SerializaListaPedidosCesta(model.listaPedidosCesta)
            ' sobre escribe el fichero de pedidos en cesta, ya que en la primera carga se ha recogido toda la info de pedidos de la cesta
            System.IO.File.WriteAllText(FolderAlroza() & "\" & cliente & "_Cestapedidos.txt", sSalida, System.Text.Encoding.Unicode)
        Catch ex As Exception
            LogAlroza.EscribirEventLog(ex.Message, "Utilidades.PersistenciaCestaPedidos")
        End Try

        Dim numPedidosCesta As String
        numPedidosCesta = ""
        ' añadido contador de pedidos enviado a sap en el  paso 1 (cuando inserta los pedidos en la cesta)
        Try
            ' This runs even if the file write failed. Both steps only log their errors.
            tipoError = Servicios.ServicioPedidos.GuardarNumPedidosReceta(model.Cliente.CLIENTESAP, model.AreaVenta.ORG_VENTA,
                                                                          model.AreaVenta.CANAL_DIST, model.AreaVenta.SECTOR,
                                                                          model.listaPedidosCesta.Count,
                                                                          numPedidosCesta, comprobarip(), numPedidosCesta)
        Catch ex As Exception
            LogAlroza.EscribirEventLog("Error al guardar número de pedidos de la cesta en SAP" & ex.Message, "")
        End Try

    End Sub

    ''' <summary>
    ''' Cuando se arranca el programa se leen pedidos pendiente en el fichero,
    ''' puede suceder que el usuario haya cerrado APP cuando tenía pedidos en cesta
    ''' en ese caso, habrá un fichero con grabación de los pedidos pendientes de enviar a TAAP
    ''' </summary>
    ''' <remarks>
    ''' En la variable listaPedidosCesta, están los pedidos de la cesta en el momento de cerrar AlrozaAPP
    ''' es con ellos con los que hay que pedir el numero de SAP
    ''' </remarks>

    Public Sub recuperaPersistenciaCestaPedidos()
        Try

            Dim strEntornoAlrozaApp As String
            Dim sFichero, sCadena As String

            Dim cliente As String = ""
            cliente = model.Cliente.CLIENTE.Trim

            ' recupera el entorno de alroza
            strEntornoAlrozaApp = ConfigurationManager.AppSettings("EntornoAppConfig")

            If Not strEntornoAlrozaApp = "PRODUCCION" Then
                cliente = cliente & "_" & strEntornoAlrozaApp
            End If
            ' comprueba que exista el fichero
            If System.IO.File.Exists(FolderAlroza() & "\" & cliente & "_Cestapedidos.txt") Then
                sCadena = System.IO.File.ReadAllText(FolderAlroza() & "\" & cliente & "_Cestapedidos.txt", System.Text.Encoding.Unicode)

                If Not String.IsNullOrEmpty(sCadena) Then

                    model.listaPedidosCesta = DesSerializaListaPedidosCesta(sCadena)

                    ' Unreadable XML gives an empty basket.
                    If model.listaPedidosCesta Is Nothing Then
                        model.listaPedidosCesta = New List(Of clsPedidoEnCesta)
                    Else
                        ' para cada uno de los pedidos del XML
                        ' VECTOR DE BUSQUEDA DE PEDIDOS (COPIA DE LA CESTA)
                        Dim listaBusqueda As New List(Of clsPedidoEnCesta)
                        ' Only orders not marked enviadoEnPaso2 are kept. If an error happens
                        ' during this loop, the unfiltered list stays in the model.
                        For Each pedidoEnCesta As clsPedidoEnCesta In model.listaPedidosCesta
                            With pedidoEnCesta
                                '20150413
                                ' Si no esta enviado a sap

                                limpiaPedido(.pedido, False)
                                If Not pedidoEnCesta.enviadoEnPaso2 Then
                                    listaBusqueda.Add(pedidoEnCesta)

                                End If
                            End With
                        Next
                        model.listaPedidosCesta = listaBusqueda
                    End If
                End If
            End If
        Catch ex As Exception
            LogAlroza.EscribirEventLog(ex.Message, "Utilidades.recuperaPersistenciaCestaPedidos")
        End Try

    End Sub

    ''' <summary>
    ''' Serializar un vObj a string UTF16
    ''' </summary>
    Public Function SerializaListaPedidosCesta(ByVal vObj As Object) As String
        Try
            ' The serializer is fixed to List(Of clsPedidoEnCesta), so vObj must be of that type.
            ' Otherwise the result is Nothing.
            Dim type = GetType(List(Of clsPedidoEnCesta))
            Dim x As System.Xml.Serialization.XmlSerializer
            Dim y As System.IO.MemoryStream
            Dim sCadena As String
            x = New System.Xml.Serialization.XmlSerializer(type)
            y = New System.IO.MemoryStream(1000000)
            x.Serialize(y, vObj)

            sCadena = memStream2String(y)
            y.Dispose()

            Return sCadena
        Catch ex As Exception
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Serializar cualquier objeto a string UTF16
    ''' </summary>
    Public Function SerializaObjeto(ByVal vObj As Object) As String
        Try
            Dim x As System.Xml.Serialization.XmlSerializer
            Dim y As System.IO.MemoryStream
            Dim sCadena As String
            x = New System.Xml.Serialization.XmlSerializer(vObj.GetType)
            y = New System.IO.MemoryStream(1000000)
            x.Serialize(y, vObj)


            sCadena = memStream2String(y)
            y.Dispose()

            Return sCadena
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' DesSerializar un objeto, pasando como primer parámetro el objeto con el que tiene que "moldearse", 
    ''' y pasando el objeto a desSerializar a un string formateado como un xml
    ''' </summary>
    Public Function DesSerializaObjeto(ByVal sCadena As String, ByRef vObj As Object) As Object
        Try
            ' vObj only supplies the type and must not be Nothing. This overload never changes it.
            Dim type = vObj.GetType
            Dim x As System.Xml.Serialization.XmlSerializer
            Dim y As System.IO.MemoryStream
            Dim salida As Object
            x = New System.Xml.Serialization.XmlSerializer(type)
            ' Unicode bytes match the UTF-16 text produced when serializing.
            y = New System.IO.MemoryStream(Text.Encoding.Unicode.GetBytes(sCadena))
            salida = x.Deserialize(y)

            Return salida
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Recupera un Objeto compatible con binario con un Array de Bytes
    ''' </summary>
    Public Function DesSerializaObjeto(ByVal aBytes As Byte(), ByRef vObj As Object, ByRef mensaje As String) As Object
        Try
            mensaje = ""
            ' This placeholder is always overwritten. The content must be XML of vObj's type, and
            ' on success vObj is replaced by the result.
            DesSerializaObjeto = ""
            Dim type = vObj.GetType
            Dim x As System.Xml.Serialization.XmlSerializer
            Dim y As System.IO.MemoryStream
            Dim salida As Object
            x = New System.Xml.Serialization.XmlSerializer(type)
            y = New System.IO.MemoryStream(aBytes)
            salida = x.Deserialize(y)
            vObj = salida
            Return salida
        Catch ex As Exception
            ' On failure vObj is left unchanged and mensaje holds the reason.
            mensaje = ex.Message
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' DesSerializar un objeto de tipo List(Of clsPedidoEnCesta)
    ''' </summary>
    Public Function DesSerializaListaPedidosCesta(ByVal sCadena As String) As Object
        Try
            Dim y As System.IO.MemoryStream
            Dim type = GetType(List(Of clsPedidoEnCesta))
            Dim x As System.Xml.Serialization.XmlSerializer
            Dim salida As Object
            x = New System.Xml.Serialization.XmlSerializer(type)
            y = New System.IO.MemoryStream(System.Text.Encoding.UTF8.GetBytes(sCadena))
            salida = x.Deserialize(y)

            Return salida
        Catch ex As Exception
            Return Nothing
        End Try
    End Function


#End Region


End Module
End Namespace
