' Stand-in for the WPF Toolkit's data visualization library (System.Windows.Controls.DataVisualization.Toolkit):
' a chart renderer is not rebuilt. A chart lists its series, a series makes one data point per item of its
' ItemsSource, styled by DataPointStyle and bound to the item, and the chart keeps a legend item per series.
Imports System.Collections.ObjectModel
Imports System.Collections.Specialized
Imports System.Windows
Imports System.Windows.Controls

Namespace System.Windows.Controls.DataVisualization

    Public Class Legend
        Inherits ItemsControl
    End Class

End Namespace

Namespace System.Windows.Controls.DataVisualization.Charting

    Public Class Chart
        Inherits ItemsControl

        Public Shared ReadOnly LegendStyleProperty As DependencyProperty =
            DependencyProperty.Register("LegendStyle", GetType(Style), GetType(Chart))

        Private ReadOnly _legendItems As New ObservableCollection(Of Object)

        Public Property LegendStyle As Style
            Get
                Return CType(GetValue(LegendStyleProperty), Style)
            End Get
            Set(value As Style)
                SetValue(LegendStyleProperty, value)
            End Set
        End Property

        Public ReadOnly Property Series As ItemCollection
            Get
                Return Items
            End Get
        End Property

        Public ReadOnly Property LegendItems As ObservableCollection(Of Object)
            Get
                Return _legendItems
            End Get
        End Property

        Protected Overrides Sub OnItemsChanged(e As NotifyCollectionChangedEventArgs)
            MyBase.OnItemsChanged(e)
            _legendItems.Clear()
            For Each serie As DataPointSeries In Items
                _legendItems.Add(New LegendItem With {.Content = serie.Title, .Style = serie.LegendItemStyle})
            Next
        End Sub
    End Class

    Public Class LegendItem
        Inherits ContentControl
    End Class

    Public MustInherit Class DataPointSeries
        Inherits ItemsControl

        Public Shared ReadOnly TitleProperty As DependencyProperty =
            DependencyProperty.Register("Title", GetType(Object), GetType(DataPointSeries))

        Public Property Title As Object
            Get
                Return GetValue(TitleProperty)
            End Get
            Set(value As Object)
                SetValue(TitleProperty, value)
            End Set
        End Property

        Public Property DependentValuePath As String
        Public Property IndependentValuePath As String
        Public Property LegendItemStyle As Style

        Public Property DataPointStyle As Style
            Get
                Return ItemContainerStyle
            End Get
            Set(value As Style)
                ItemContainerStyle = value
            End Set
        End Property

        Protected MustOverride Function CreateDataPoint() As DataPoint

        Protected Overrides Function GetContainerForItemOverride() As DependencyObject
            Return CreateDataPoint()
        End Function

        Protected Overrides Function IsItemItsOwnContainerOverride(item As Object) As Boolean
            Return TypeOf item Is DataPoint
        End Function
    End Class

    Public Class BarSeries
        Inherits DataPointSeries

        Protected Overrides Function CreateDataPoint() As DataPoint
            Return New BarDataPoint()
        End Function
    End Class

    Public Class LineSeries
        Inherits DataPointSeries

        Protected Overrides Function CreateDataPoint() As DataPoint
            Return New LineDataPoint()
        End Function
    End Class

    Public Class PieSeries
        Inherits DataPointSeries

        Protected Overrides Function CreateDataPoint() As DataPoint
            Return New PieDataPoint()
        End Function
    End Class

    Public MustInherit Class DataPoint
        Inherits Control
    End Class

    Public Class BarDataPoint
        Inherits DataPoint
    End Class

    Public Class LineDataPoint
        Inherits DataPoint
    End Class

    Public Class PieDataPoint
        Inherits DataPoint
    End Class

End Namespace
