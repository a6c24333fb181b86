' Lets the user move a DataTable of blanks data to and from an XML file through the standard open
' and save dialogs. The table lives in a private field that the source property exposes.
' readFromFile replaces that field with the result of TableImporExport_XML.ImportTable.
' writeToFile hands the field to ExportTable. Unless source is set or a file has been imported
' first, writeToFile exports Nothing.
Imports System
Imports System.Data
Imports System.Data.OleDb

Imports System.Windows.Forms


Imports System.ServiceModel

Imports Cylarel.Midetec.ClassLibraryAlroza.Utilidades.Excepciones
Imports Cylarel.Midetec.ClassLibraryAlroza.Utilidades
Imports System.Data.SqlClient
Imports System.Xml
Imports Cylarel.Midetec.ClassLibraryAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports System.IO
Imports System.IO.File

Namespace View.ConfiguracionFFS
Public Class ImportadorExportador_dtgSemiterminadosFFS
    Private _dataSource As DataTable
    Property source() As DataTable
        Get
            Return _dataSource
        End Get
        Set(ByVal value As DataTable)
            _dataSource = value
        End Set
    End Property

    Sub readFromFile()

        Dim openDlg As FileDialog
        Dim sPath As String = ""
        Dim importer As iTableImporExport
        Dim sResult As String
        Dim oDialogResult As Forms.DialogResult
        sResult = ""

        openDlg = New OpenFileDialog
        openDlg.RestoreDirectory = True
        openDlg.InitialDirectory = Environment.CurrentDirectory
        ' Suggests the name Blanks in the dialog, and the filter limits the listing to .xml files.
        openDlg.FileName = "Blanks"
        openDlg.Filter = "XML files (*.xml)|*.xml"

        oDialogResult = openDlg.ShowDialog

        ' Only a Cancel result stops the import; any other dialog result goes on with the chosen
        ' file name.
        If oDialogResult.ToString = "Cancel" Then
            MsgBox("Please, select a file to import data from.")
            Exit Sub
        Else
            Dim oEx As Exception
            Try
                sPath = openDlg.FileName
            Catch oEx
            End Try
        End If

        importer = New TableImporExport_XML
        ' The current table is passed in and then replaced by the importer's result. The message
        ' box afterwards shows whatever text sResult holds once the call returns.
        _dataSource = importer.ImportTable(_dataSource, sPath, sResult)
        MsgBox(sResult, MsgBoxStyle.Information, "Importing Blanks Information.")
    End Sub

    Sub writeToFile()
        Dim oDS As DataTable
        Dim sPath As String = ""
        Dim exporter As iTableImporExport
        Dim saveDlg As FileDialog
        Dim oDialogResult As Forms.DialogResult
        oDS = _dataSource


        saveDlg = New SaveFileDialog
        saveDlg.RestoreDirectory = True
        saveDlg.InitialDirectory = Environment.CurrentDirectory
        ' The default name is Blanks_ followed by the current date as eight digits, in year,
        ' month, day order. AddExtension appends .xml when the user types no extension.
        saveDlg.FileName = "Blanks_" & Format(Now, "yyyyMMdd")
        saveDlg.Filter = "XML files (*.xml)|*.xml"
        saveDlg.AddExtension = True

        oDialogResult = saveDlg.ShowDialog

        If oDialogResult.ToString = "Cancel" Then
            MsgBox("Please, select a file to save data.")
            Exit Sub
        Else
            Dim oEx As Exception
            Try
                sPath = saveDlg.FileName
            Catch oEx
            End Try
        End If

        exporter = New TableImporExport_XML
        ' The string that ExportTable returns is shown as the outcome message.
        MsgBox(exporter.ExportTable(oDS, sPath), MsgBoxStyle.Information, "Saving Blanks Information.")
    End Sub
End Class
End Namespace
