' Stand-in for the commercial Infragistics UltraWinChart library (see README.md): a line chart bound
' to a DataView, drawn through ZedGraph.
Imports System.Data
Imports System.Text.RegularExpressions
Imports Infragistics.UltraChart.Resources.Appearance
Imports Infragistics.UltraChart.Shared.Styles

Namespace Infragistics.UltraChart.Shared.Styles

    Public Enum ChartType
        LineChart
    End Enum

    Public Enum LegendLocation
        Bottom
    End Enum

    Public Enum TextOrientation
        VerticalLeftFacing = 1
    End Enum

    Public Enum AxisTickStyle
        Smart
    End Enum

    Public Enum ColorModels
        CustomLinear
    End Enum

    Public Enum ColorScaling
        SeriesLinear
    End Enum
End Namespace

Namespace Infragistics.UltraChart.Resources.Appearance

    ' A label written at each point of the lines.
    Public Class ChartTextAppearance
        Public Property ItemFormatString As String = "<DATA_VALUE>"
    End Class
End Namespace

Namespace Infragistics.Win.UltraWinChart

    ' The legend is drawn at the bottom, the one location there is.
    Public Class LegendAppearance
        Public Property Location As LegendLocation
        ' The share of the chart's height that the legend takes at the bottom.
        Public Property SpanPercentage As Integer
        Public Property Font As Font = Control.DefaultFont
        Public Property Visible As Boolean
    End Class

    Public Class TitleAppearance
        Public Property Text As String = ""
        Public Property HorizontalAlign As StringAlignment
        Public Property Visible As Boolean = True
    End Class

    ' Tooltips have no place on a printed chart: the format is kept and not drawn.
    Public Class TooltipsAppearance
        Public Property FormatString As String
    End Class

    Public Class AxisLabelsAppearance
        Public Property Orientation As TextOrientation
        Public Property ItemFormatString As String = "<DATA_VALUE>"
        Public Property Font As Font = Control.DefaultFont
    End Class

    Public Class AxisAppearance
        Public Property Labels As New AxisLabelsAppearance
        ' ZedGraph chooses its ticks itself, as the Smart style does.
        Public Property TickmarkStyle As AxisTickStyle
    End Class

    Public Class AxesAppearance
        Public ReadOnly Property X As New AxisAppearance With {.Labels = New AxisLabelsAppearance With {.ItemFormatString = "<ITEM_LABEL>"}}
        Public ReadOnly Property Y As New AxisAppearance
    End Class

    ' The lines take colours spread evenly from ColorBegin to ColorEnd, the only model drawn here.
    Public Class ColorModelAppearance
        Public Property ColorBegin As Color = Color.RoyalBlue
        Public Property ColorEnd As Color = Color.DarkOrange
        Public Property ModelStyle As ColorModels
        Public Property Scaling As ColorScaling
    End Class

    Public Class LineChartAppearance
        Public ReadOnly Property ChartText As New List(Of ChartTextAppearance)
    End Class

    Public Class BorderAppearance
        Public Property Thickness As Integer
    End Class

    ' Draws line charts, the one chart type there is.
    Public Class UltraChart
        Inherits Control

        Private mLabels As String() = {}
        Private mSeries As New List(Of KeyValuePair(Of String, Double()))

        Public Property DataSource As Object
        Public Property ChartType As ChartType
        Public ReadOnly Property Legend As New LegendAppearance
        Public ReadOnly Property TitleTop As New TitleAppearance
        Public ReadOnly Property TitleBottom As New TitleAppearance
        Public ReadOnly Property Tooltips As New TooltipsAppearance
        Public ReadOnly Property Axis As New AxesAppearance
        Public ReadOnly Property ColorModel As New ColorModelAppearance
        Public ReadOnly Property LineChart As New LineChartAppearance
        Public ReadOnly Property Border As New BorderAppearance

        ' Each row of the bound DataView becomes a line, named by its text column, with a point for
        ' each numeric column, labelled by the column's name, in column order.
        Public Sub DataBind()
            Dim view As DataView = DataSource
            Dim columns = view.Table.Columns.Cast(Of DataColumn)().ToList()
            Dim name = columns.First(Function(column) column.DataType Is GetType(String))
            Dim numbers = columns.Where(Function(column) column.DataType IsNot GetType(String)).ToList()
            mLabels = numbers.Select(Function(column) column.ColumnName).ToArray()
            mSeries = view.Cast(Of DataRowView)().Select(Function(row) New KeyValuePair(Of String, Double())(CStr(row(name.ColumnName)), numbers.Select(Function(column) CDbl(row(column.ColumnName))).ToArray())).ToList()
        End Sub

        ' In a format string, <ITEM_LABEL> is the point's label and <DATA_VALUE:fmt> its value in the
        ' .NET format fmt.
        Private Shared Function FormatLabel(format As String, label As String, value As Double) As String
            Return Regex.Replace(format.Replace("<ITEM_LABEL>", label), "<DATA_VALUE:?([^>]*)>", Function(m) value.ToString(m.Groups(1).Value))
        End Function

        ' Draws the chart at Width x Height: the top title, the lines with their point labels over
        ' the X and Y axes, the legend in its share of the height at the bottom, and the border.
        Public Sub RenderPdfFriendlyGraphics(g As Graphics)
            g.FillRectangle(Brushes.White, 0, 0, Width, Height)
            Dim titleFont As New Font("Arial", 8, FontStyle.Bold)
            Dim titleHeight = If(TitleTop.Visible, titleFont.GetHeight(g) + 4, 0)
            If TitleTop.Visible Then g.DrawString(TitleTop.Text, titleFont, Brushes.Black, New RectangleF(0, 2, Width, titleHeight), New StringFormat With {.Alignment = TitleTop.HorizontalAlign})
            Dim legendHeight = If(Legend.Visible, Height * Legend.SpanPercentage / 100.0F, 0.0F)

            Dim pane As New ZedGraph.GraphPane(New RectangleF(0, titleHeight, Width, Height - titleHeight - legendHeight), "", "", "")
            pane.IsFontsScaled = False
            pane.Title.IsVisible = False
            pane.Legend.IsVisible = False
            pane.Border.IsVisible = False
            pane.XAxis.Title.IsVisible = False
            pane.YAxis.Title.IsVisible = False
            pane.XAxis.Type = ZedGraph.AxisType.Text
            pane.XAxis.Scale.TextLabels = mLabels.Select(Function(label) FormatLabel(Axis.X.Labels.ItemFormatString, label, 0)).ToArray()
            pane.XAxis.Scale.FontSpec.Angle = If(Axis.X.Labels.Orientation = TextOrientation.VerticalLeftFacing, 90, 0)
            pane.XAxis.Scale.FontSpec.Family = Axis.X.Labels.Font.FontFamily.Name
            pane.XAxis.Scale.FontSpec.Size = Axis.X.Labels.Font.SizeInPoints
            pane.YAxis.Scale.FontSpec.Family = Axis.Y.Labels.Font.FontFamily.Name
            pane.YAxis.Scale.FontSpec.Size = Axis.Y.Labels.Font.SizeInPoints
            AddHandler pane.YAxis.ScaleFormatEvent, Function(p, a, value, index) FormatLabel(Axis.Y.Labels.ItemFormatString, "", value)

            Dim colors = Enumerable.Range(0, mSeries.Count).Select(Function(i) Blend(i / Math.Max(1, mSeries.Count - 1))).ToList()
            For i = 0 To mSeries.Count - 1
                Dim curve = pane.AddCurve(mSeries(i).Key, Nothing, mSeries(i).Value, colors(i), ZedGraph.SymbolType.Circle)
                curve.Symbol.Size = 3
                For point = 0 To mLabels.Length - 1
                    For Each chartText In LineChart.ChartText
                        Dim label As New ZedGraph.TextObj(FormatLabel(chartText.ItemFormatString, mLabels(point), mSeries(i).Value(point)), point + 1, mSeries(i).Value(point))
                        label.Location.AlignV = ZedGraph.AlignV.Bottom
                        label.FontSpec.Size = 5
                        label.FontSpec.Border.IsVisible = False
                        label.FontSpec.Fill.IsVisible = False
                        pane.GraphObjList.Add(label)
                    Next
                Next
            Next
            pane.AxisChange(g)
            pane.Draw(g)

            If Legend.Visible Then
                Dim line = Legend.Font.GetHeight(g)
                Dim x = 4.0F
                Dim y = Height - legendHeight
                For i = 0 To mSeries.Count - 1
                    Dim itemWidth = line + g.MeasureString(mSeries(i).Key, Legend.Font).Width + 6
                    If x + itemWidth > Width Then
                        x = 4
                        y += line
                    End If
                    g.FillRectangle(New SolidBrush(colors(i)), x, y + line / 4, line / 2, line / 2)
                    g.DrawString(mSeries(i).Key, Legend.Font, Brushes.Black, x + line, y)
                    x += itemWidth
                Next
            End If
            g.DrawRectangle(New Pen(Color.Black, Border.Thickness), 0, 0, Width - 1, Height - 1)
        End Sub

        ' The colour at share t of the way from ColorBegin to ColorEnd.
        Private Function Blend(t As Double) As Color
            Dim begin = ColorModel.ColorBegin
            Dim finish = ColorModel.ColorEnd
            Return Color.FromArgb(CInt(begin.R + (CInt(finish.R) - begin.R) * t), CInt(begin.G + (CInt(finish.G) - begin.G) * t), CInt(begin.B + (CInt(finish.B) - begin.B) * t))
        End Function
    End Class
End Namespace
