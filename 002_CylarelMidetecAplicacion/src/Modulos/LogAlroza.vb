Imports Cylarel.Midetec.Aplicacion.Model
Imports Microsoft.Win32
Imports System.Management
Imports System.Configuration
Imports System.IO
Imports System.IO.Compression
Imports System.Xml.Xsl
Imports System.Xml.XPath
Imports System.ServiceModel
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports Cylarel.Midetec.Aplicacion.View.Comun
Imports System.Xml.Serialization
Imports System.Windows

Namespace Modulos


''' <summary>
''' NombreLog and Fichero are fixed when the module is first used. A session that runs past midnight
''' keeps writing to the first day's file.
''' </summary>
Module LogAlroza

    ''' <summary>
    ''' Nombre del Log de Alroza
    ''' </summary>
    Private NombreLog As String = Date.Today.ToString("yyyyMMdd") & "_" & ConfigurationManager.AppSettings("EntornoAppConfig") & "_" & ConfigurationManager.AppSettings("NombreLog")

    ''' <summary>
    ''' Directorio + nombre del fichero de Log
    ''' </summary>
    Private Fichero As String = Utilidades.FolderAlroza() & "\" & NombreLog

    Public Sub EscribirEventLog(ByVal msg As String, Optional ByVal NombreFuncion As String = "")

        ' Any failure, such as a locked or missing folder, is skipped silently, so logging never
        ' raises to the caller.
        On Error Resume Next

        Dim sFechaHora As String
        'hay que trasformar el date a String para poder asignarlo
        sFechaHora = FormatDateTime(System.DateTime.Now(), vbShortDate) & (" ") & TimeString.ToString.Trim()

        ' sLinea already ends in vbCrLf and WriteLine adds another, so each entry is followed by
        ' an empty line.
        Dim sLinea As String = "[" & sFechaHora.Trim() & "] " & NombreFuncion & " >> " & msg & vbCrLf
        Dim escritor As New System.IO.StreamWriter(Fichero, True)
        escritor.WriteLine(sLinea)
        escritor.Close()
    End Sub

    ''' <summary>
    ''' Si el archivo de log no está creado se crea
    ''' </summary>
    Public Sub AbrirArchivoLog()

        On Error Resume Next

        ' The file is created only when missing. Existing content is never truncated.
        If Not File.Exists(Fichero) Then
            File.Create(Fichero).Close()
        End If

    End Sub

End Module

End Namespace
