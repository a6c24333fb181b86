' Part of the lab server stand-in: values to and from the XML of a SOAP body. WCF parameters go
' through DataContractSerializer and ASMX ones through XmlSerializer, on the part 001 types the
' application and the lab's servers share, so the element names follow those classes.
Imports System.Collections.Concurrent
Imports System.Globalization
Imports System.Runtime.Serialization
Imports System.Xml
Imports System.Xml.Serialization

Module Ser

    Private ReadOnly Serializers As New ConcurrentDictionary(Of String, Object)

    Private Function Get_(t As Type, name As String, ns As String, wcf As Boolean, typeNs As String) As Object
        Return Serializers.GetOrAdd(String.Join("|", t.AssemblyQualifiedName, name, ns, wcf, typeNs),
            Function(k) If(wcf, CObj(New DataContractSerializer(t, name, ns)),
                              New XmlSerializer(t, Nothing, Type.EmptyTypes, New XmlRootAttribute(name) With {.Namespace = ns}, typeNs)))
    End Function

    ''' <summary>
    ''' One parameter element. Nothing is written as xsi:nil for WCF and left out for ASMX, as
    ''' each side's own serializer does. An XElement is a record built by hand: it is renamed and
    ''' its unqualified descendants are put in the namespace of the service's types.
    ''' </summary>
    Public Function Write(ns As XNamespace, name As String, v As Object, wcf As Boolean, typeNs As XNamespace) As XElement
        If v Is Nothing Then Return If(wcf, New XElement(ns + name, New XAttribute(Program.Xsi + "nil", "true")), Nothing)
        If TypeOf v Is XElement Then
            Dim x As New XElement(CType(v, XElement)) With {.Name = ns + name}
            For Each d As XElement In x.Descendants().Where(Function(e) e.Name.Namespace = XNamespace.None)
                d.Name = typeNs + d.Name.LocalName
            Next
            ' The items of an array parameter are in the parameter's namespace, their fields in the type's.
            If CType(v, XElement).Name = "a" Then x.Elements().ToList().ForEach(Sub(i) i.Name = ns + i.Name.LocalName)
            Return x
        End If
        Dim text As String = Scalar(v)
        If text IsNot Nothing Then Return New XElement(ns + name, text)
        Dim doc As New XDocument
        Using w As XmlWriter = doc.CreateWriter()
            If wcf Then
                CType(Get_(v.GetType(), name, ns.NamespaceName, True, Nothing), DataContractSerializer).WriteObject(w, v)
            Else
                CType(Get_(v.GetType(), name, ns.NamespaceName, False, typeNs.NamespaceName), XmlSerializer).Serialize(w, v)
            End If
        End Using
        Return doc.Root
    End Function

    ''' <summary>The text of a simple value, or Nothing for an object that needs a serializer.</summary>
    Public Function Scalar(v As Object) As String
        If TypeOf v Is Byte() Then Return Convert.ToBase64String(CType(v, Byte()))
        Select Case Type.GetTypeCode(v.GetType())
            Case TypeCode.String, TypeCode.Char : Return v.ToString()
            Case TypeCode.Boolean : Return XmlConvert.ToString(CBool(v))
            Case TypeCode.DateTime : Return XmlConvert.ToString(CDate(v), XmlDateTimeSerializationMode.RoundtripKind)
            Case TypeCode.Object, TypeCode.DBNull, TypeCode.Empty : Return Nothing
            Case Else : Return Convert.ToString(v, CultureInfo.InvariantCulture)
        End Select
    End Function

    Public Function Read(e As XElement, t As Type, wcf As Boolean, typeNs As XNamespace) As Object
        If e Is Nothing Then Return Nothing
        If t Is GetType(Byte()) Then Return Convert.FromBase64String(e.Value)
        Using r As XmlReader = e.CreateReader()
            If wcf Then Return CType(Get_(t, e.Name.LocalName, e.Name.NamespaceName, True, Nothing), DataContractSerializer).ReadObject(r)
            Return CType(Get_(t, e.Name.LocalName, e.Name.NamespaceName, False, typeNs.NamespaceName), XmlSerializer).Deserialize(r)
        End Using
    End Function

    ''' <summary>A deep copy through DataContractSerializer, so what is stored is not what is later changed.</summary>
    Public Function Clone(Of T)(v As T) As T
        If v Is Nothing Then Return Nothing
        Return CType(Read(Write("urn:copy", "c", v, True, Nothing), v.GetType(), True, Nothing), T)
    End Function

    ''' <summary>A hand-built record: Rec("name", value, "name", value, ...); values may be records too.</summary>
    Public Function Rec(ParamArray kv As Object()) As XElement
        Dim x As New XElement("r")
        For k As Integer = 0 To kv.Length - 2 Step 2
            If kv(k + 1) Is Nothing Then Continue For
            Dim child As XElement = TryCast(kv(k + 1), XElement)
            x.Add(If(child IsNot Nothing, New XElement(child) With {.Name = CStr(kv(k))}, New XElement(CStr(kv(k)), Scalar(kv(k + 1)))))
        Next
        Return x
    End Function

    ''' <summary>An array of records (an "a" element), each item element named itemName.</summary>
    Public Function Arr(itemName As String, items As IEnumerable(Of XElement)) As XElement
        Return New XElement("a", items.Select(Function(i) New XElement(i) With {.Name = itemName}))
    End Function

End Module
