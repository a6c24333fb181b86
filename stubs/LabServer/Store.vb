' Part of the lab server stand-in: what the stand-in holds while it runs. It starts from seed.xml
' (clients, the lens offer, frames, return reasons, tracer readings, promotions, invoices) and
' keeps in memory what the application sends: orders, returns, prescriptions, shapes, pickups,
' cases. Nothing is written back to disk.
Imports System.Xml.Serialization

Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras

''' <summary>A client that can sign in, with the data the lab holds for it.</summary>
Public Class Client
    Public Code, Password, Email As String
    Public Tipo As Integer, Blocked, MustReset, PedidoRapido As Boolean
    Public PickupsPerDay As Integer = 2
    Public AreaVenta As clsClienteAreaVenta
    Public Datos As clsClienteDatos
    Public Customers As New List(Of clsZES_DEST_MCIA)
    Public Accepted As New HashSet(Of String)
    ''' <summary>How many orders the client's basket held when it last told the lab.</summary>
    Public Basket As Integer
    Public Seed As XElement

    ''' <summary>A yes/no attribute of the client's seed entry.</summary>
    Public Function Flag(name As String) As Boolean
        Return CStr(Seed.Attribute(name)) = "true"
    End Function

    Public Function Name() As String
        Dim a As clsBAPICONTACT_ADDRESSDATA = Datos.DIRECCIONCONTACTO
        Return If(a Is Nothing, Code, (a.FIRSTNAME & " " & a.LASTNAME).Trim())
    End Function
End Class

''' <summary>A MedCare case: its record (cls_ZES_FO_EXPED fields), files and messages.</summary>
Public Class Caso
    Public Exp As XElement
    Public Fichero, Logo, Valoracion, Diagnostico As Byte()
    Public Esquema, Mensajes As String
End Class

Module Store

    ''' <summary>Every handler runs under this lock, so the state below needs no other.</summary>
    Public ReadOnly Gate As New Object
    Public Seed As XElement

    Public Clients As New List(Of Client)
    Public Orders As New List(Of clsPedido)
    Public OrderDates As New Dictionary(Of clsPedido, Date)
    Public RecetaDates As New Dictionary(Of clsReceta, Date)
    Public FormaDates As New Dictionary(Of clsForma, Date)
    Public Returns As New List(Of clsZES_IT_LIST_DEVOL)
    Public Recetas As New List(Of clsReceta)
    Public Formas As New List(Of clsForma)
    ''' <summary>Pickups: number, client, day requested.</summary>
    Public Pickups As New List(Of Tuple(Of String, String, Date))
    Public Cases As New List(Of Caso)
    ''' <summary>The web finder's entries by client, and the logos they show by file name.</summary>
    Public Finder As New Dictionary(Of String, Dictionary(Of String, Object))
    Public Logos As New Dictionary(Of String, Byte())
    Public Offer As clsOferta
    Public Readings As New List(Of clsLecturasTrazador)

    Private ReadOnly Counters As New Dictionary(Of String, Long)

    ''' <summary>The next number of a series, e.g. Number("VBELN", 30000000) gives 30000001, 30000002...</summary>
    Public Function Number(series As String, start As Long) As String
        Dim n As Long = 0
        Counters.TryGetValue(series, n)
        n = Math.Max(n, start) + 1
        Counters(series) = n
        Return n.ToString()
    End Function

    Public Sub Load(path As String)
        Seed = XElement.Load(path)
        For Each c As XElement In Seed.Elements("Client")
            Dim cl As New Client With {
                .Code = CStr(c.Attribute("Code")), .Password = CStr(c.Attribute("Password")), .Email = CStr(c.Attribute("Email")),
                .Tipo = CInt(If(CStr(c.Attribute("Tipo")), "0")), .Blocked = CStr(c.Attribute("Blocked")) = "true",
                .PedidoRapido = CStr(c.Attribute("PedidoRapido")) = "true",
                .AreaVenta = Item(Of clsClienteAreaVenta)(c), .Datos = Item(Of clsClienteDatos)(c),
                .Customers = Items(Of clsZES_DEST_MCIA)(c), .Seed = c}
            If c.Attribute("PickupsPerDay") IsNot Nothing Then cl.PickupsPerDay = CInt(c.Attribute("PickupsPerDay"))
            Clients.Add(cl)
        Next
        Offer = Item(Of clsOferta)(Seed)
        Readings = Items(Of clsLecturasTrazador)(Seed.Element("Readings"))
        Console.WriteLine("Seed {0}: {1} clients, offer of {2}", path, Clients.Count, Offer.FECHA_NVA)
    End Sub

    ''' <summary>The seed's elements named after T, read as XmlSerializer writes T.</summary>
    Public Function Items(Of T)(parent As XElement) As List(Of T)
        Dim xs As New XmlSerializer(GetType(T))
        If parent Is Nothing Then Return New List(Of T)
        Return parent.Elements(GetType(T).Name).Select(Function(e) CType(xs.Deserialize(e.CreateReader()), T)).ToList()
    End Function

    Public Function Item(Of T)(parent As XElement) As T
        Return Items(Of T)(parent).FirstOrDefault()
    End Function

    ''' <summary>The seed's single object of type T, e.g. the frames (clsMonturasLista); a fresh copy each time.</summary>
    Public Function Seeded(Of T)() As T
        Return Item(Of T)(Seed)
    End Function

    ''' <summary>A client by code; SAP codes may come with leading zeros.</summary>
    Public Function FindClient(code As String) As Client
        Return Clients.FirstOrDefault(Function(c) Same(c.Code, code) OrElse Same(CStr(c.Seed.Attribute("Sap")), code))
    End Function

    ''' <summary>
    ''' Whether a day falls between two filter dates, either of which may be empty. The application
    ''' sends them as SAP dates (yyyyMMdd), ISO dates or in its own short date format (Spanish).
    ''' </summary>
    Public Function InRange(d As Date, low As String, hi As String) As Boolean
        Dim parse = Function(s As String, def As Date) As Date
                        Dim x As Date
                        If String.IsNullOrWhiteSpace(s) Then Return def
                        If Date.TryParseExact(s.Trim(), {"yyyyMMdd", "yyyy-MM-dd"}, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, x) Then Return x
                        If Date.TryParse(s, New Globalization.CultureInfo("es-ES"), Globalization.DateTimeStyles.None, x) Then Return x
                        Return def
                    End Function
        Return d.Date >= parse(low, Date.MinValue).Date AndAlso d.Date <= parse(hi, Date.MaxValue).Date
    End Function

    ''' <summary>Two codes are the same client, order... when they match but for case and leading zeros; empty matches nothing.</summary>
    Public Function Same(a As String, b As String) As Boolean
        Dim x As String = (a & "").Trim().TrimStart("0"c).ToUpperInvariant()
        Return x <> "" AndAlso x = (b & "").Trim().TrimStart("0"c).ToUpperInvariant()
    End Function

End Module
