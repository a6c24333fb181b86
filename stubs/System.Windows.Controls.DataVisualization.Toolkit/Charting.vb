' Stand-in for the WPF Toolkit's data visualization library (System.Windows.Controls.DataVisualization.Toolkit):
' a chart renderer is not rebuilt. A chart lists its series, a series makes one data point per item of its
' ItemsSource, styled by DataPointStyle and bound to the item, and the chart keeps a legend item per series.
' Each point is drawn plainly from its values: a bar (bar and line series) or a slice (pie series) sized
' by the dependent value, with the independent and dependent values as text.
Imports System.Collections.ObjectModel
Imports System.Collections.Specialized
Imports System.Globalization
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media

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
                ' One legend item is made per series, including a pie series, whereas the
                ' toolkit's PieSeries puts one legend item per slice into the legend.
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

        Protected Overrides Sub PrepareContainerForItemOverride(element As DependencyObject, item As Object)
            MyBase.PrepareContainerForItemOverride(element, item)
            ' Values are copied once, when the container is prepared, so later changes to the
            ' item's properties do not show, unlike the toolkit, whose data points bind to the
            ' item.
            CType(element, DataPoint).IndependentValue = Valor(item, IndependentValuePath)
            CType(element, DataPoint).DependentValue = Convert.ToDouble(Valor(item, DependentValuePath))
        End Sub

        ''' <summary>An item's value at a property path (the item itself with none).</summary>
        Private Shared Function Valor(item As Object, path As String) As Object
            ' Only a single property name is resolved, by reflection: the toolkit binds the path,
            ' so a dotted path such as A.B works there but finds no property here.
            Return If(String.IsNullOrEmpty(path), item, item.GetType().GetProperty(path).GetValue(item, Nothing))
        End Function

        ''' <summary>The dependent values of the series' items, in their order.</summary>
        Public Function Valores() As IEnumerable(Of Double)
            Return Items.Cast(Of Object).Select(Function(i) Convert.ToDouble(Valor(i, DependentValuePath)))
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
            ' A line series is drawn with the same bars as a bar series, unlike the toolkit, which
            ' joins its points with a polyline.
            Return New LineDataPoint()
        End Function
    End Class

    Public Class PieSeries
        Inherits DataPointSeries

        ''' <summary>The slices lie on one another, each drawing its own part of the pie.</summary>
        Public Sub New()
            ItemsPanel = New ItemsPanelTemplate(New FrameworkElementFactory(GetType(Grid)))
        End Sub

        Protected Overrides Function CreateDataPoint() As DataPoint
            Return New PieDataPoint()
        End Function
    End Class

    ''' <summary>
    ''' One item of a series, drawn as a bar as long as its value against the largest of the chart
    ''' (BarLength at most), followed by "key: value". A template the DataPointStyle gives fills the bar.
    ''' </summary>
    Public MustInherit Class DataPoint
        Inherits Control

        Protected Const BarLength As Double = 200, RowHeight As Double = 20

        Public Property IndependentValue As Object
        Public Property DependentValue As Double

        Protected ReadOnly Property Serie As DataPointSeries
            Get
                Return TryCast(ItemsControl.ItemsControlFromItemContainer(Me), DataPointSeries)
            End Get
        End Property

        Protected Function Texto() As FormattedText
            Return New FormattedText(IndependentValue & ": " & DependentValue.ToString(CultureInfo.CurrentCulture), CultureInfo.CurrentCulture, FlowDirection.LeftToRight,
                                     New Typeface("Segoe UI"), 12, Brushes.Black, VisualTreeHelper.GetDpi(Me).PixelsPerDip)
        End Function

        Protected Overridable Function Barra() As Rect
            Dim chart As Chart = If(Serie Is Nothing, Nothing, TryCast(ItemsControl.ItemsControlFromItemContainer(Serie), Chart))
            Dim maximo As Double = If(chart Is Nothing, Math.Abs(DependentValue), chart.Series.OfType(Of DataPointSeries).SelectMany(Function(s) s.Valores()).Select(AddressOf Math.Abs).DefaultIfEmpty(0).Max())
            ' A negative value is drawn by its magnitude from the same origin, and lengths scale
            ' to the largest magnitude across every series of the chart, not to an axis as in the
            ' toolkit.
            Return New Rect(0, 2, If(maximo = 0, 0, BarLength * Math.Abs(DependentValue) / maximo), RowHeight - 4)
        End Function

        Protected Overrides Function MeasureOverride(constraint As Size) As Size
            Dim b As Rect = Barra()
            If VisualChildrenCount > 0 Then CType(GetVisualChild(0), UIElement).Measure(b.Size)
            Return New Size(b.Right + 6 + Texto().Width, Math.Max(RowHeight, b.Bottom))
        End Function

        Protected Overrides Function ArrangeOverride(arrangeBounds As Size) As Size
            If VisualChildrenCount > 0 Then CType(GetVisualChild(0), UIElement).Arrange(Barra())
            Return arrangeBounds
        End Function

        Protected Overrides Sub OnRender(dc As DrawingContext)
            Dim b As Rect = Barra()
            If VisualChildrenCount = 0 Then dc.DrawRectangle(If(Background, Brushes.SteelBlue), Nothing, b)
            dc.DrawText(Texto(), New Point(b.Right + 6, 2))
        End Sub
    End Class

    Public Class BarDataPoint
        Inherits DataPoint
    End Class

    Public Class LineDataPoint
        Inherits DataPoint
    End Class

    ''' <summary>
    ''' A slice of the pie, its angle its share of the series' total, and "key: value" in the point's
    ''' own line beside the pie.
    ''' </summary>
    Public Class PieDataPoint
        Inherits DataPoint

        Private Const Diameter As Double = 150
        ''' <summary>
        ''' This fixed cycle of seven brushes stands in for the toolkit's Palette, which the chart
        ''' supplies to pie slices.
        ''' </summary>
        Private Shared ReadOnly Colores As Brush() = {Brushes.SteelBlue, Brushes.Orange, Brushes.Olive, Brushes.Brown, Brushes.BlueViolet, Brushes.CadetBlue, Brushes.Pink}

        Private ReadOnly Property Indice As Integer
            Get
                Return If(Serie Is Nothing, 0, Serie.ItemContainerGenerator.IndexFromContainer(Me))
            End Get
        End Property

        Protected Overrides Function Barra() As Rect
            Return New Rect(Diameter + 10, Indice * RowHeight, 0, RowHeight)
        End Function

        Protected Overrides Function MeasureOverride(constraint As Size) As Size
            Return New Size(Diameter + 26 + Texto().Width, Math.Max(Diameter, (Indice + 1) * RowHeight))
        End Function

        Protected Overrides Sub OnRender(dc As DrawingContext)
            Dim valores As List(Of Double) = If(Serie Is Nothing, New List(Of Double) From {DependentValue}, Serie.Valores().ToList())
            Dim total As Double = valores.Sum()
            Dim relleno As Brush = If(Background, Colores(Math.Max(Indice, 0) Mod Colores.Length))
            Dim radio As Double = Diameter / 2, centro As New Point(radio, radio)
            If total > 0 AndAlso DependentValue > 0 Then
                Dim desde As Double = 2 * Math.PI * valores.Take(Math.Max(Indice, 0)).Sum() / total, barrido As Double = 2 * Math.PI * DependentValue / total
                Dim punto = Function(a As Double) New Point(radio + radio * Math.Sin(a), radio - radio * Math.Cos(a))
                If barrido >= 2 * Math.PI - 0.0001 Then
                    dc.DrawEllipse(relleno, Nothing, centro, radio, radio)
                Else
                    Dim porcion As New StreamGeometry
                    Using g As StreamGeometryContext = porcion.Open()
                        g.BeginFigure(centro, True, True)
                        g.LineTo(punto(desde), True, False)
                        g.ArcTo(punto(desde + barrido), New Size(radio, radio), 0, barrido > Math.PI, SweepDirection.Clockwise, True, False)
                    End Using
                    dc.DrawGeometry(relleno, New Pen(Brushes.White, 1), porcion)
                End If
            End If
            dc.DrawRectangle(relleno, Nothing, New Rect(Diameter + 10, Indice * RowHeight + 5, 10, 10))
            dc.DrawText(Texto(), New Point(Diameter + 26, Indice * RowHeight + 2))
        End Sub
    End Class

End Namespace
