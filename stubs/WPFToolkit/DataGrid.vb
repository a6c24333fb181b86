' Stand-in for the WPF Toolkit (WPFToolkit.dll, Microsoft.Windows.Controls): its DataGrid, DatePicker,
' columns and parts are the framework's own System.Windows.Controls types, which do that work since .NET 4.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Markup

<Assembly: XmlnsDefinition("http://schemas.microsoft.com/wpf/2008/toolkit", "Microsoft.Windows.Controls")>

Namespace Microsoft.Windows.Controls

    ' Each part keeps the framework's theme style (DefaultStyleKey) and is made by the part that holds it,
    ' so styles and templates that the views write for the toolkit's types find them.

    Public Class DataGrid
        Inherits System.Windows.Controls.DataGrid

        Shared Sub New()
            DefaultStyleKeyProperty.OverrideMetadata(GetType(DataGrid), New FrameworkPropertyMetadata(GetType(System.Windows.Controls.DataGrid)))
        End Sub

        Protected Overrides Function GetContainerForItemOverride() As DependencyObject
            Return New DataGridRow()
        End Function
    End Class

    Public Class DatePicker
        Inherits System.Windows.Controls.DatePicker

        Shared Sub New()
            DefaultStyleKeyProperty.OverrideMetadata(GetType(DatePicker), New FrameworkPropertyMetadata(GetType(System.Windows.Controls.DatePicker)))
        End Sub
    End Class

    Public Class DataGridRow
        Inherits System.Windows.Controls.DataGridRow

        Shared Sub New()
            DefaultStyleKeyProperty.OverrideMetadata(GetType(DataGridRow), New FrameworkPropertyMetadata(GetType(System.Windows.Controls.DataGridRow)))
        End Sub
    End Class

    Public Class DataGridCell
        Inherits System.Windows.Controls.DataGridCell

        Shared Sub New()
            DefaultStyleKeyProperty.OverrideMetadata(GetType(DataGridCell), New FrameworkPropertyMetadata(GetType(System.Windows.Controls.DataGridCell)))
        End Sub
    End Class

    Public Class DataGridCellsPresenter
        Inherits System.Windows.Controls.Primitives.DataGridCellsPresenter

        Shared Sub New()
            DefaultStyleKeyProperty.OverrideMetadata(GetType(DataGridCellsPresenter), New FrameworkPropertyMetadata(GetType(System.Windows.Controls.Primitives.DataGridCellsPresenter)))
        End Sub

        Protected Overrides Function GetContainerForItemOverride() As DependencyObject
            Return New DataGridCell()
        End Function
    End Class

    Public Class DataGridColumnHeader
        Inherits System.Windows.Controls.Primitives.DataGridColumnHeader

        Shared Sub New()
            DefaultStyleKeyProperty.OverrideMetadata(GetType(DataGridColumnHeader), New FrameworkPropertyMetadata(GetType(System.Windows.Controls.Primitives.DataGridColumnHeader)))
        End Sub
    End Class

    Public Class DataGridColumnHeadersPresenter
        Inherits System.Windows.Controls.Primitives.DataGridColumnHeadersPresenter

        Shared Sub New()
            DefaultStyleKeyProperty.OverrideMetadata(GetType(DataGridColumnHeadersPresenter), New FrameworkPropertyMetadata(GetType(System.Windows.Controls.Primitives.DataGridColumnHeadersPresenter)))
        End Sub

        Protected Overrides Function GetContainerForItemOverride() As DependencyObject
            Return New DataGridColumnHeader()
        End Function
    End Class

    Public Class DataGridRowHeader
        Inherits System.Windows.Controls.Primitives.DataGridRowHeader

        Shared Sub New()
            DefaultStyleKeyProperty.OverrideMetadata(GetType(DataGridRowHeader), New FrameworkPropertyMetadata(GetType(System.Windows.Controls.Primitives.DataGridRowHeader)))
        End Sub
    End Class

    Public Class DataGridTextColumn
        Inherits System.Windows.Controls.DataGridTextColumn
    End Class

    Public Class DataGridTemplateColumn
        Inherits System.Windows.Controls.DataGridTemplateColumn
    End Class

    Public Class DataGridCheckBoxColumn
        Inherits System.Windows.Controls.DataGridCheckBoxColumn
    End Class

    ''' <summary>
    ''' A view of one of the grid's columns: the framework grid holds framework columns, so its
    ''' Columns and CurrentColumn convert to this type and their values are read from the column.
    ''' </summary>
    Public Class DataGridColumn
        Private ReadOnly _column As System.Windows.Controls.DataGridColumn

        Private Sub New(column As System.Windows.Controls.DataGridColumn)
            _column = column
        End Sub

        ''' <summary>
        ''' Unlike the WPF Toolkit's DataGridColumn, which is the base class of its text, template
        ''' and check-box columns and whose Header, SortDirection and SortMemberPath can be set,
        ''' this one is not their base and its three values can only be read from the framework
        ''' column it wraps.
        ''' </summary>
        Public ReadOnly Property Header As Object
            Get
                Return _column.Header
            End Get
        End Property

        Public ReadOnly Property SortDirection As ListSortDirection?
            Get
                Return _column.SortDirection
            End Get
        End Property

        Public ReadOnly Property SortMemberPath As String
            Get
                Return _column.SortMemberPath
            End Get
        End Property

        Public Shared Widening Operator CType(column As System.Windows.Controls.DataGridColumn) As DataGridColumn
            If column Is Nothing Then Return Nothing
            Return New DataGridColumn(column)
        End Operator
    End Class

End Namespace
