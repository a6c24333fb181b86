' Stand-in for Microsoft Report Viewer (Microsoft.ReportViewer.WinForms): a report renderer is not rebuilt.
' The viewer loads the .rdlc layout that the report names, and shows its parameters and the rows of each
' data source in plain grids.
Imports System.Collections
Imports System.Collections.Generic
Imports System.Collections.ObjectModel
Imports System.Collections.Specialized
Imports System.IO
Imports System.Linq
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms
Imports System.Xml.Linq

Namespace Microsoft.Reporting.WinForms

    Public Enum ProcessingMode
        Local
        Remote
    End Enum

    Public Enum DisplayMode
        Normal
        PrintLayout
    End Enum

    Public Enum ZoomMode
        FullPage
        PageWidth
        Percent
    End Enum

    Public Class ZoomChangeEventArgs
        Inherits EventArgs

        Public Sub New(zoomMode As ZoomMode)
            Me.ZoomMode = zoomMode
        End Sub

        Public ReadOnly Property ZoomMode As ZoomMode
    End Class

    Public Delegate Sub ZoomChangedEventHandler(sender As Object, e As ZoomChangeEventArgs)

    Public Class ReportParameter
        Public Sub New(name As String, value As String)
            Me.New(name, value, True)
        End Sub

        Public Sub New(name As String, value As String, visible As Boolean)
            Me.Name = name
            Me.Values.Add(value)
            Me.Visible = visible
        End Sub

        Public Property Name As String
        Public ReadOnly Property Values As New StringCollection
        Public Property Visible As Boolean
    End Class

    Public Class ReportDataSource
        Public Sub New(name As String, value As Object)
            Me.Name = name
            Me.Value = value
        End Sub

        Public Property Name As String
        Public Property Value As Object
    End Class

    Public Class LocalReport
        Private _resource As String
        Private _assembly As Assembly
        Private ReadOnly _parameters As New Dictionary(Of String, ReportParameter)(StringComparer.OrdinalIgnoreCase)

        ''' <summary>Manifest resource name of the .rdlc layout, looked for first in the assembly that sets it.</summary>
        Public Property ReportEmbeddedResource As String
            Get
                Return _resource
            End Get
            <MethodImpl(MethodImplOptions.NoInlining)>
            Set(value As String)
                _resource = value
                _assembly = Assembly.GetCallingAssembly()
            End Set
        End Property

        Public ReadOnly Property DataSources As New Collection(Of ReportDataSource)

        Public Sub SetParameters(parameters As IEnumerable(Of ReportParameter))
            For Each p In parameters
                ' Any name is stored without a check, unlike Report Viewer, which throws when a
                ' parameter is not declared in the report definition.
                _parameters(p.Name) = p
            Next
        End Sub

        Friend ReadOnly Property Parameters As IEnumerable(Of ReportParameter)
            Get
                Return _parameters.Values
            End Get
        End Property

        ''' <summary>Reads the layout; throws when no loaded assembly holds it or it is not XML.</summary>
        Friend Sub LoadDefinition()
            If String.IsNullOrEmpty(_resource) Then Throw New InvalidOperationException("The report definition has not been specified.")
            Dim candidatos As New List(Of Assembly)
            If _assembly IsNot Nothing Then candidatos.Add(_assembly)
            If Assembly.GetEntryAssembly() IsNot Nothing Then candidatos.Add(Assembly.GetEntryAssembly())
            candidatos.AddRange(AppDomain.CurrentDomain.GetAssemblies())
            For Each asm In candidatos.Distinct()
                If asm.IsDynamic Then Continue For
                If Not asm.GetManifestResourceNames().Contains(_resource) Then Continue For
                Using s As Stream = asm.GetManifestResourceStream(_resource)
                    XDocument.Load(s)
                End Using
                Return
            Next
            Throw New FileNotFoundException("The report definition '" & _resource & "' is not an embedded resource of any loaded assembly.")
        End Sub
    End Class

    Public Class ReportViewer
        Inherits UserControl

        Private ReadOnly _panel As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True, .FlowDirection = FlowDirection.TopDown, .WrapContents = False}
        Private _zoomMode As ZoomMode = ZoomMode.Percent

        Public Event ZoomChange As ZoomChangedEventHandler

        Public Sub New()
            Controls.Add(_panel)
        End Sub

        Public ReadOnly Property LocalReport As New LocalReport
        Public Property ProcessingMode As ProcessingMode = ProcessingMode.Remote

        Public Property ZoomMode As ZoomMode
            Get
                Return _zoomMode
            End Get
            Set(value As ZoomMode)
                If value = _zoomMode Then Return
                _zoomMode = value
                RaiseEvent ZoomChange(Me, New ZoomChangeEventArgs(value))
            End Set
        End Property

        ''' <summary>The stand-in has one layout: a new mode draws the report again, once one is named.</summary>
        Public Sub SetDisplayMode(mode As DisplayMode)
            If Not String.IsNullOrEmpty(LocalReport.ReportEmbeddedResource) Then RefreshReport()
        End Sub

        ''' <summary>Shows the report's name and parameters, then one grid per data source.</summary>
        Public Sub RefreshReport()
            _panel.Controls.Clear()
            Try
                ' ProcessingMode is never read: this stub always shows LocalReport, whereas the
                ' real viewer in Remote mode (this stub's default as well) processes ServerReport
                ' instead.
                LocalReport.LoadDefinition()
            Catch ex As Exception
                _panel.Controls.Add(New Label With {.AutoSize = True, .Text = ex.Message})
                Return
            End Try
            Dim texto As New Text.StringBuilder(LocalReport.ReportEmbeddedResource)
            For Each p In LocalReport.Parameters
                texto.AppendLine().Append(p.Name).Append(": ").Append(String.Join(", ", p.Values.Cast(Of String)()))
            Next
            _panel.Controls.Add(New Label With {.AutoSize = True, .Text = texto.ToString()})
            ' Data source names are not matched against the datasets of the layout, unlike Report
            ' Viewer, which reports an error when a dataset the report uses has no data source
            ' supplied.
            For Each ds In LocalReport.DataSources
                Dim filas As Object = ds.Value
                If TypeOf filas Is IEnumerable AndAlso Not TypeOf filas Is IList AndAlso Not TypeOf filas Is System.ComponentModel.IListSource Then
                    filas = New ArrayList(CType(filas, IEnumerable).Cast(Of Object)().ToArray())
                End If
                _panel.Controls.Add(New Label With {.AutoSize = True, .Text = ds.Name})
                _panel.Controls.Add(New DataGridView With {.DataSource = filas, .ReadOnly = True, .AllowUserToAddRows = False, .Width = Math.Max(_panel.ClientSize.Width - 25, 300), .Height = 300})
            Next
        End Sub
    End Class

End Namespace
