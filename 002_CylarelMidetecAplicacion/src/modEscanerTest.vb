Imports System.IO

''' <summary>
''' The scan-and-send settings frmZaldaNix keeps between runs: the customer code, the last branch
''' chosen and whether a first scan was sent. They live in EscanerTest.ini (key=value lines) in the
''' folder the form passes. IsEyeMax is the lens type text of the scan being sent.
''' </summary>
Module modEscanerTest

    Public CodigoCliente As String = ""
    Public IsEyeMax As String = ""
    Public FirstTimeDone As String = "N"
    Public miDestino As String = ""

    Private Const FICHERO_INI As String = "EscanerTest.ini"

    ''' <summary>
    ''' A missing file leaves the values as they are.
    ''' </summary>
    Public Sub LeerIni(ByVal sCarpeta As String)
        Dim sRuta As String = Path.Combine(sCarpeta, FICHERO_INI)
        If Not File.Exists(sRuta) Then Exit Sub
        For Each sLinea As String In File.ReadAllLines(sRuta)
            Dim i As Integer = sLinea.IndexOf("="c)
            If i < 0 Then Continue For
            Dim sValor As String = sLinea.Substring(i + 1)
            Select Case sLinea.Substring(0, i)
                Case "CodigoCliente" : CodigoCliente = sValor
                Case "FirstTimeDone" : FirstTimeDone = sValor
                Case "Destino" : miDestino = sValor
            End Select
        Next
    End Sub

    Public Sub GuardarIni(ByVal sCarpeta As String)
        File.WriteAllLines(Path.Combine(sCarpeta, FICHERO_INI),
                           {"CodigoCliente=" & CodigoCliente, "FirstTimeDone=" & FirstTimeDone, "Destino=" & miDestino})
    End Sub

End Module
