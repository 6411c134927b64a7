' Stand-in for the framework's chart control System.Windows.Forms.DataVisualization.Charting,
' used under Mono (whose copy throws NotImplementedException). Draws plain bars and lines, a legend,
' the Y scale and the custom labels of the X axis.
Imports System.Collections.Generic
Imports System.Drawing

Namespace System.Windows.Forms.DataVisualization.Charting

    ''' <summary>
    ''' Paints a chart in OnPaint: titles, a legend, a Y scale over the Y range, the custom X
    ''' labels, then each series as a polyline or as bars placed side by side within each point's
    ''' slot. Only the first chart area is read, and the collections repaint the chart when items
    ''' are added to them.
    ''' </summary>
    Public Enum SeriesChartType
        Point = 0 : FastPoint : Bubble : Line : Spline : StepLine : FastLine : Bar : StackedBar : StackedBar100 : Column
    End Enum

    Public Class Chart
        Inherits Control

        Public ReadOnly Property Series As SeriesCollection
        Public ReadOnly Property ChartAreas As ChartAreaCollection
        Public ReadOnly Property Titles As TitleCollection

        Public Sub New()
            Series = New SeriesCollection(Me)
            ChartAreas = New ChartAreaCollection()
            Titles = New TitleCollection(Me)
            DoubleBuffered = True
            ResizeRedraw = True
        End Sub

        ' Colours of the series that set none, by their place in Series.
        Private Shared ReadOnly Palette As Color() = {Color.SteelBlue, Color.DarkOrange, Color.SeaGreen, Color.Crimson, Color.MediumPurple, Color.Sienna}

        Public Sub ResetAutoValues()
            ' The real method recalculates the automatic axis values; this stub only repaints, and
            ' OnPaint works out the range again on every paint anyway.
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            g.Clear(Color.White)
            Dim top As Single = 4
            For i As Integer = 0 To Titles.Count - 1
                Dim f As Font = If(Titles(i).Font, Font)
                Dim sz As SizeF = g.MeasureString(Titles(i).Text, f)
                g.DrawString(Titles(i).Text, f, Brushes.Black, (ClientSize.Width - sz.Width) / 2, top)
                top += sz.Height
            Next
            Dim ax As Axis = Nothing, ay As Axis = Nothing
            If ChartAreas.Count > 0 Then ax = ChartAreas(0).AxisX : ay = ChartAreas(0).AxisY
            Dim lh As Single = Font.GetHeight(g)

            Dim lo As Double = 0, hi As Double = 0, n As Double = 0, shown As New List(Of Series), colours As New List(Of Color)
            For i As Integer = 0 To Series.Count - 1
                Dim s As Series = Series(i)
                If s.Color = Color.Transparent Then Continue For
                shown.Add(s)
                colours.Add(If(s.Color.IsEmpty, Palette(i Mod Palette.Length), s.Color))
                n = Math.Max(n, s.Points.Count)
                For j As Integer = 0 To s.Points.Count - 1
                    lo = Math.Min(lo, s.Points(j).YValues(0)) : hi = Math.Max(hi, s.Points(j).YValues(0))
                Next
            Next
            If ay IsNot Nothing AndAlso Not Double.IsNaN(ay.Minimum) Then lo = ay.Minimum
            If ay IsNot Nothing AndAlso Not Double.IsNaN(ay.Maximum) Then hi = ay.Maximum
            If ax IsNot Nothing AndAlso Not Double.IsNaN(ax.Maximum) Then n = ax.Maximum
            If hi <= lo Then hi = lo + 1
            If n <= 0 Then n = 1

            ' Above the plot: the Y title, then each shown series' name in its colour (the legend).
            If ay IsNot Nothing AndAlso ay.Title <> "" Then g.DrawString(ay.Title, Font, Brushes.Black, 10, top)
            Dim legendX As Single = 10
            For k As Integer = 0 To shown.Count - 1
                Using br As New SolidBrush(colours(k)) : g.DrawString(shown(k).Name, Font, br, legendX, top + lh) : End Using
                legendX += g.MeasureString(shown(k).Name, Font).Width + 10
            Next
            ' Left of the plot: the Y scale, five values from low to high.
            Dim scale(4) As Double, scaleWidth As Single = 0
            For k As Integer = 0 To 4
                scale(k) = lo + k * (hi - lo) / 4
                scaleWidth = Math.Max(scaleWidth, g.MeasureString(scale(k).ToString("0.##"), Font).Width)
            Next
            Dim plot As New RectangleF(10 + scaleWidth, top + 2 * lh + 4, ClientSize.Width - scaleWidth - 30, ClientSize.Height - top - 4 * lh - 14)
            If plot.Width < 2 OrElse plot.Height < 2 Then Return
            Dim slot As Single = CSng(plot.Width / n)
            Dim yOf = Function(v As Double) CSng(plot.Bottom - (Math.Max(lo, Math.Min(hi, v)) - lo) / (hi - lo) * plot.Height)
            g.DrawRectangle(Pens.Gray, plot.X, plot.Y, plot.Width, plot.Height)
            For Each v As Double In scale
                Dim t As String = v.ToString("0.##")
                g.DrawString(t, Font, Brushes.Black, plot.Left - g.MeasureString(t, Font).Width, yOf(v) - lh / 2)
                g.DrawLine(Pens.Gray, plot.Left - 3, yOf(v), plot.Left, yOf(v))
            Next
            ' Below the plot: the custom labels, each centred on its range of the X scale, then the X title.
            If ax IsNot Nothing Then
                For k As Integer = 0 To ax.CustomLabels.Count - 1
                    Dim l As CustomLabel = ax.CustomLabels(k)
                    g.DrawString(l.Text, Font, Brushes.Black, CSng(plot.Left + (l.FromPosition + l.ToPosition) / 2 * slot - g.MeasureString(l.Text, Font).Width / 2), plot.Bottom + 2)
                Next
                If ax.Title <> "" Then g.DrawString(ax.Title, Font, Brushes.Black, (ClientSize.Width - g.MeasureString(ax.Title, Font).Width) / 2, plot.Bottom + lh + 4)
            End If

            Dim bars As Integer = 0
            For Each s As Series In shown
                If s.ChartType <> SeriesChartType.Line Then bars += 1
            Next
            Dim b As Integer = 0
            g.SetClip(plot)
            For k As Integer = 0 To shown.Count - 1
                Dim s As Series = shown(k), c As Color = colours(k)
                If s.ChartType = SeriesChartType.Line Then
                    If s.Points.Count > 1 Then
                        Dim pts(s.Points.Count - 1) As PointF
                        For j As Integer = 0 To pts.Length - 1
                            pts(j) = New PointF(plot.Left + j * slot, yOf(s.Points(j).YValues(0)))
                        Next
                        Using p As New Pen(c) : g.DrawLines(p, pts) : End Using
                    End If
                Else
                    ' Every type other than Line is drawn here as a vertical column, including Bar
                    ' and StackedBar, which the real control draws as horizontal and stacked bars.
                    Dim w As Single = slot / bars
                    Using br As New SolidBrush(c)
                        For j As Integer = 0 To s.Points.Count - 1
                            Dim v As Double = s.Points(j).YValues(0)
                            Dim y0 As Single = yOf(0), y1 As Single = yOf(v)
                            Dim x As Single = plot.Left + j * slot + b * w
                            g.FillRectangle(br, x, Math.Min(y0, y1), Math.Max(w - 1, 1), Math.Abs(y1 - y0))
                            If s.IsValueShownAsLabel Then
                                Dim t As String = v.ToString(s.LabelFormat)
                                g.DrawString(t, Font, Brushes.Black, x + (w - g.MeasureString(t, Font).Width) / 2, Math.Min(y0, y1) - lh)
                            End If
                        Next
                    End Using
                    b += 1
                End If
            Next
            g.ResetClip()
        End Sub
    End Class

    Public Class ChartItems(Of T)
        Protected ReadOnly items As New List(Of T)
        Protected ReadOnly owner As Chart

        Friend Sub New(Optional chart As Chart = Nothing)
            owner = chart
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As T
            Get
                Return items(index)
            End Get
        End Property

        Protected Function Added(x As T) As T
            items.Add(x)
            owner?.Invalidate()
            Return x
        End Function

        Public Sub Clear()
            items.Clear()
            owner?.Invalidate()
        End Sub
    End Class

    Public Class SeriesCollection
        Inherits ChartItems(Of Series)

        Friend Sub New(chart As Chart)
            MyBase.New(chart)
        End Sub

        Public Function Add(name As String) As Series
            Return Added(New Series(owner) With {.Name = name})
        End Function

        Default Public Overloads ReadOnly Property Item(name As String) As Series
            Get
                ' A name that is not found gives Nothing in this stub; the real collection throws
                ' an ArgumentException.
                Return items.Find(Function(s) s.Name = name)
            End Get
        End Property
    End Class

    Public Class Series
        Public Property Name As String
        Public Property Color As Color = Color.Empty
        Public Property ChartType As SeriesChartType = SeriesChartType.Column
        Public ReadOnly Property Points As DataPointCollection
        Public Property IsValueShownAsLabel As Boolean
        Public Property LabelFormat As String = ""

        Friend Sub New(chart As Chart)
            Points = New DataPointCollection(chart)
        End Sub
    End Class

    Public Class DataPointCollection
        Inherits ChartItems(Of DataPoint)

        Friend Sub New(chart As Chart)
            MyBase.New(chart)
        End Sub

        ''' <summary>
        ''' The real AddY returns the new point's index as an Integer, not the point, and this stub
        ''' does not repaint here.
        ''' </summary>
        Public Function AddY(y As Double) As DataPoint
            Dim p As New DataPoint With {.YValues = {y}}
            items.Add(p)
            Return p
        End Function

        Public Sub Invalidate()
            owner.Invalidate()
        End Sub
    End Class

    Public Class DataPoint
        Public Property YValues As Double() = {0}
    End Class

    Public Class ChartAreaCollection
        Inherits ChartItems(Of ChartArea)

        Public Sub Add(area As ChartArea)
            items.Add(area)
        End Sub
    End Class

    Public Class ChartArea
        Public Property Name As String
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
    End Class

    Public Class Axis
        Public Property Title As String = ""
        ''' <summary>
        ''' Interval is stored but never read; the real axis uses it to space its labels, while this
        ''' stub always draws five Y values.
        ''' </summary>
        Public Property Interval As Double
        Public Property Maximum As Double = Double.NaN
        Public Property Minimum As Double = Double.NaN
        Public ReadOnly Property CustomLabels As New CustomLabelsCollection
    End Class

    Public Class CustomLabelsCollection
        Inherits ChartItems(Of CustomLabel)

        Public Sub Add(label As CustomLabel)
            items.Add(label)
        End Sub
    End Class

    Public Class CustomLabel
        Public Property Text As String
        Public Property FromPosition As Double
        Public Property ToPosition As Double
    End Class

    Public Class TitleCollection
        Inherits ChartItems(Of Title)

        Friend Sub New(chart As Chart)
            MyBase.New(chart)
        End Sub

        Public Function Add(text As String) As Title
            Return Added(New Title With {.Text = text})
        End Function
    End Class

    Public Class Title
        Public Property Text As String
        Public Property Font As Font
    End Class

End Namespace
