' A plain stand-in for the commercial chart control (Dundas.Charting.WinControl), which can't be had here
' (and Mono's System.Windows.Forms.DataVisualization is hollow, so there is nothing to hand the work to).
' It holds only the types, members and enum values that frmMain's designer code, its ThreadLoop and the
' dyno page use. Chart is a Control that draws, with System.Drawing, the first chart area's axes (each
' axis's Minimum/Maximum when set, else a range worked out from the data), grid lines, axis titles, each
' series' points as a line in the series' Color, and a legend of the series names when enabled.
' Properties that only style the look (hatching, gradients, skins, 3D, label styles) are simply stored.
Namespace Global.Dundas.Charting.WinControl

    Public Enum ChartColorPalette
        Pastel
        SemiTransparent
    End Enum

    Public Enum ChartDashStyle
        Solid
        Dot
    End Enum

    Public Enum ChartHatchStyle
        Trellis
    End Enum

    Public Enum ChartValueTypes
        [Double]
    End Enum

    Public Enum DateTimeIntervalType
        Auto
    End Enum

    Public Enum LightStyle
        None
    End Enum

    Public Enum TickMarkStyle
        None
    End Enum

    ''' <summary>Anything kept in a chart collection, found by Name.</summary>
    Public MustInherit Class ChartElement
        Public Property Name As String = ""
    End Class

    ''' <summary>A list of elements, indexed by position or by Name.</summary>
    Public Class ChartElementCollection(Of T As ChartElement)
        Inherits Collection(Of T)

        Default Public Overloads ReadOnly Property Item(name As String) As T
            Get
                For Each e As T In Me
                    If String.Equals(e.Name, name, StringComparison.OrdinalIgnoreCase) Then Return e
                Next
                Throw New ArgumentException("No element named '" & name & "'.", NameOf(name))
            End Get
        End Property
    End Class

    ''' <summary>A rectangle in percent of its parent; Auto means the chart lays it out itself.</summary>
    Public Class ElementPosition
        Public Property Auto As Boolean = True
        Public Property X As Single
        Public Property Y As Single
        Public Property Width As Single
        Public Property Height As Single

        Friend Function ToRect(parent As RectangleF) As RectangleF
            Return New RectangleF(parent.X + X * parent.Width / 100, parent.Y + Y * parent.Height / 100,
                                  Width * parent.Width / 100, Height * parent.Height / 100)
        End Function
    End Class

    ' ---- axes ----

    Public Class AxisInterval
        Public Property Interval As Double
        Public Property IntervalOffset As Double
        Public Property IntervalOffsetType As DateTimeIntervalType
        Public Property IntervalType As DateTimeIntervalType
    End Class

    Public Class AxisLabelStyle
        Inherits AxisInterval
    End Class

    Public Class AxisGrid
        Inherits AxisInterval
        Public Property LineColor As Color = Color.Silver
        Public Property LineStyle As ChartDashStyle = ChartDashStyle.Solid
    End Class

    Public Class AxisTickMark
        Inherits AxisGrid
        ''' <summary>
        ''' No tick marks are drawn in this stub whatever Style holds. The real control draws them
        ''' outside the plot area by default.
        ''' </summary>
        Public Property Style As TickMarkStyle
    End Class

    Public Class Axis
        Public Property Interlaced As Boolean
        Public Property Interval As Double
        Public Property LabelStyle As New AxisLabelStyle
        Public Property LineColor As Color = Color.Black
        Public Property MajorGrid As New AxisGrid
        Public Property MajorTickMark As New AxisTickMark
        ''' <summary>
        ''' Margin is only stored here. ResetAutoValues sets the automatic X range to exactly the
        ''' smallest and largest X. The real control leaves extra room at both ends when Margin is
        ''' on.
        ''' </summary>
        Public Property Margin As Boolean = True
        ''' <summary>NaN (the default) means automatic: worked out from the data.</summary>
        Public Property Minimum As Double = Double.NaN
        Public Property Maximum As Double = Double.NaN
        Public Property Title As String = ""
        Public Property TitleFont As New Font("Microsoft Sans Serif", 8.25F)

        ' the range in use, set by Chart.ResetAutoValues (and before each paint)
        Friend ViewMin As Double = 0, ViewMax As Double = 1

        Friend Sub SetRange(dataMin As Double, dataMax As Double)
            ViewMin = If(Double.IsNaN(Minimum), dataMin, Minimum)
            ViewMax = If(Double.IsNaN(Maximum), dataMax, Maximum)
            If Double.IsNaN(ViewMin) OrElse Double.IsInfinity(ViewMin) Then ViewMin = 0
            If Double.IsNaN(ViewMax) OrElse Double.IsInfinity(ViewMax) Then ViewMax = ViewMin + 1
            If ViewMax <= ViewMin Then
                If Double.IsNaN(Maximum) Then ViewMax = ViewMin + 1 Else ViewMin = ViewMax - 1
            End If
        End Sub

        ''' <summary>Grid/label step: the axis's (or grid's) Interval, else a round number near a fifth of the range.</summary>
        Friend Function StepSize() As Double
            Dim span = ViewMax - ViewMin
            Dim i = If(Interval > 0, Interval, MajorGrid.Interval)
            ' A set Interval that would give more than 40 steps is dropped for an automatic one,
            ' unlike in the real control. LabelStyle.Interval is never read, so labels always sit
            ' on the grid lines. Example with a 0 to 10 range and no interval: raw is 2, mag is 1,
            ' n is 2, so the step is 2.
            If i > 0 AndAlso span / i <= 40 Then Return i
            Dim raw = span / 5, mag = Math.Pow(10, Math.Floor(Math.Log10(raw)))
            Dim n = raw / mag
            Return mag * If(n < 1.5, 1, If(n < 3.5, 2, If(n < 7.5, 5, 10)))
        End Function
    End Class

    Public Class ChartArea3DStyle
        Public Property Light As LightStyle
    End Class

    Public Class ChartArea
        Inherits ChartElement
        Public Property Area3DStyle As New ChartArea3DStyle
        Public Property AxisX As New Axis
        Public Property AxisX2 As New Axis
        Public Property AxisY As New Axis
        Public Property AxisY2 As New Axis
        Public Property BackColor As Color = Color.Empty
        Public Property BorderColor As Color = Color.Empty
        Public Property InnerPlotPosition As New ElementPosition
        Public Property Position As New ElementPosition
    End Class

    Public Class Legend
        Inherits ChartElement
        Public Property BackColor As Color = Color.Empty
        Public Property BorderColor As Color = Color.Empty
        Public Property Enabled As Boolean = True
        Public Property Position As New ElementPosition
    End Class

    Public Class ChartBorderSkin
        Public Property FrameBackColor As Color
        Public Property FrameBackGradientEndColor As Color
        Public Property PageColor As Color
    End Class

    ' ---- data ----

    Public Class DataPoint
        Public Property XValue As Double
        Public Property YValues As Double()

        Public Sub New(xValue As Double, yValue As Double)
            Me.XValue = xValue
            YValues = New Double() {yValue}
        End Sub
    End Class

    ''' <summary>A series' points. The thread loop adds points while the chart paints, so changes are locked.</summary>
    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)

        Private ReadOnly _lock As New Object

        Public Function AddXY(xValue As Double, yValue As Double) As Integer
            SyncLock _lock
                Add(New DataPoint(xValue, yValue))
                Return Count - 1
            End SyncLock
        End Function

        ''' <summary>The point with the largest first Y value (Nothing when empty).</summary>
        Public Function FindMaxValue() As DataPoint
            Dim best As DataPoint = Nothing
            For Each p In Snapshot()
                If best Is Nothing OrElse p.YValues(0) > best.YValues(0) Then best = p
            Next
            Return best
        End Function

        Friend Function Snapshot() As DataPoint()
            SyncLock _lock
                Return Me.ToArray()
            End SyncLock
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As DataPoint)
            SyncLock _lock
                MyBase.InsertItem(index, item)
            End SyncLock
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            SyncLock _lock
                MyBase.RemoveItem(index)
            End SyncLock
        End Sub

        Protected Overrides Sub ClearItems()
            SyncLock _lock
                MyBase.ClearItems()
            End SyncLock
        End Sub
    End Class

    Public Class SmartLabelsStyle
        Public Property Enabled As Boolean
    End Class

    Public Class Series
        Inherits ChartElement
        Public Property BorderColor As Color
        Public Property BorderWidth As Integer = 1
        Public Property ChartType As String = "Line"
        Public Property Color As Color = Color.Empty
        Public Property CustomAttributes As String = ""
        Public Property LabelFormat As String = ""
        Public Property ShadowOffset As Integer
        ''' <summary>
        ''' ShowLabelAsValue and LabelFormat are only stored. This stub draws no point labels, while
        ''' the real control writes each point's value beside it when ShowLabelAsValue is True.
        ''' </summary>
        Public Property ShowLabelAsValue As Boolean
        Public Property SmartLabels As New SmartLabelsStyle
        Public Property XValueType As ChartValueTypes
        Public Property YValueType As ChartValueTypes
        Public Property YValuesPerPoint As Integer = 1
        Public ReadOnly Property Points As New DataPointCollection
    End Class

    ' ---- the control ----

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Public Property BackGradientEndColor As Color
        Public Property BackHatchStyle As ChartHatchStyle
        Public Property BorderLineColor As Color = Color.Empty
        Public Property BorderLineStyle As ChartDashStyle = ChartDashStyle.Solid
        Public Property BorderSkin As New ChartBorderSkin
        Public Property Palette As ChartColorPalette
        Public ReadOnly Property ChartAreas As New ChartElementCollection(Of ChartArea)
        Public ReadOnly Property Legends As New ChartElementCollection(Of Legend)
        Public ReadOnly Property Series As New ChartElementCollection(Of Series)

        Public Sub New()
            BackColor = Color.White
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub

        ''' <summary>Works the automatic axis ranges out again from the points now in the series.</summary>
        Public Sub ResetAutoValues()
            If ChartAreas.Count = 0 Then Return
            Dim xs As New List(Of Double), ys As New List(Of Double)
            For Each s In Series
                For Each p In s.Points.Snapshot()
                    xs.Add(p.XValue) : ys.Add(p.YValues(0))
                Next
            Next
            Dim area = ChartAreas(0)
            If xs.Count = 0 Then
                area.AxisX.SetRange(0, 1) : area.AxisY.SetRange(0, 1)
            Else
                ' X spans the data; Y also takes in zero, so values are seen against a baseline
                area.AxisX.SetRange(xs.Min(), xs.Max())
                area.AxisY.SetRange(Math.Min(0, ys.Min()), Math.Max(0, ys.Max()))
            End If
        End Sub

        Private Function SeriesColor(index As Integer) As Color
            Dim s = Series(index)
            If Not s.Color.IsEmpty Then Return s.Color
            Dim pastel = {Color.SkyBlue, Color.LimeGreen, Color.MediumOrchid, Color.LightCoral, Color.SteelBlue, Color.Gold}
            Dim c = pastel(index Mod pastel.Length)
            Return If(Palette = ChartColorPalette.SemiTransparent, Color.FromArgb(160, c), c)
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g = e.Graphics
            If Not BorderLineColor.IsEmpty Then
                Using p As New Pen(BorderLineColor)
                    g.DrawRectangle(p, 0, 0, Width - 1, Height - 1)
                End Using
            End If
            If ChartAreas.Count = 0 Then Return
            Dim area = ChartAreas(0)
            ResetAutoValues()

            ' where the area and its plot go
            Dim whole As New RectangleF(0, 0, Width, Height)
            Dim areaRect = If(area.Position.Auto, whole, area.Position.ToRect(whole))
            Dim plot = If(area.InnerPlotPosition.Auto,
                          RectangleF.FromLTRB(areaRect.Left + 58, areaRect.Top + 10, areaRect.Right - 12, areaRect.Bottom - 40),
                          area.InnerPlotPosition.ToRect(areaRect))
            If plot.Width < 10 OrElse plot.Height < 10 Then Return
            If Not area.BackColor.IsEmpty AndAlso area.BackColor.A > 0 Then
                Using b As New SolidBrush(area.BackColor)
                    g.FillRectangle(b, areaRect)
                End Using
            End If

            Dim ax = area.AxisX, ay = area.AxisY
            Dim toX = Function(v As Double) CSng(plot.Left + (v - ax.ViewMin) / (ax.ViewMax - ax.ViewMin) * plot.Width)
            Dim toY = Function(v As Double) CSng(plot.Bottom - (v - ay.ViewMin) / (ay.ViewMax - ay.ViewMin) * plot.Height)

            ' grid lines and labels, interlaced bands on Y
            Using f As New Font(FontFamily.GenericSansSerif, 8.0F), sf As New StringFormat()
                Dim ys = Steps(ay)
                If ay.Interlaced Then
                    Using b As New SolidBrush(Color.FromArgb(28, Color.SteelBlue))
                        For i = 0 To ys.Count - 2 Step 2
                            g.FillRectangle(b, plot.Left, toY(ys(i + 1)), plot.Width, toY(ys(i)) - toY(ys(i + 1)))
                        Next
                    End Using
                End If
                sf.Alignment = StringAlignment.Far : sf.LineAlignment = StringAlignment.Center
                Using p = GridPen(ay.MajorGrid)
                    For Each v In ys
                        g.DrawLine(p, plot.Left, toY(v), plot.Right, toY(v))
                        g.DrawString(v.ToString("0.##"), f, Brushes.Black, New RectangleF(plot.Left - 60, toY(v) - 8, 57, 16), sf)
                    Next
                End Using
                sf.Alignment = StringAlignment.Center : sf.LineAlignment = StringAlignment.Near
                Using p = GridPen(ax.MajorGrid)
                    For Each v In Steps(ax)
                        g.DrawLine(p, toX(v), plot.Top, toX(v), plot.Bottom)
                        g.DrawString(v.ToString("0.##"), f, Brushes.Black, New RectangleF(toX(v) - 30, plot.Bottom + 2, 60, 14), sf)
                    Next
                End Using
            End Using
            Using px As New Pen(ax.LineColor), py As New Pen(ay.LineColor)
                g.DrawLine(px, plot.Left, plot.Bottom, plot.Right, plot.Bottom)
                g.DrawLine(py, plot.Left, plot.Top, plot.Left, plot.Bottom)
            End Using

            ' axis titles: X centred below, Y turned up the left side
            Using sf As New StringFormat() With {.Alignment = StringAlignment.Center}
                If ax.Title <> "" Then g.DrawString(ax.Title, ax.TitleFont, Brushes.Black, plot.Left + plot.Width / 2, plot.Bottom + 15, sf)
                If ay.Title <> "" Then
                    Dim st = g.Save()
                    g.TranslateTransform(Math.Max(1, plot.Left - 58), plot.Top + plot.Height / 2)
                    g.RotateTransform(-90)
                    g.DrawString(ay.Title, ay.TitleFont, Brushes.Black, 0, 0, sf)
                    g.Restore(st)
                End If
            End Using

            ' the series, clipped to the plot
            Dim oldClip = g.Clip
            g.SetClip(plot)
            g.SmoothingMode = SmoothingMode.AntiAlias
            For i = 0 To Series.Count - 1
                ' Every series is drawn as a polyline whatever its ChartType, which is only
                ' stored. The real control draws each series according to its chart type.
                Dim pts = Series(i).Points.Snapshot().Select(Function(p) New PointF(toX(p.XValue), toY(p.YValues(0)))).ToArray()
                Using pen As New Pen(SeriesColor(i), Math.Max(1, Series(i).BorderWidth))
                    If pts.Length >= 2 Then g.DrawLines(pen, pts)
                    If pts.Length = 1 Then g.DrawEllipse(pen, pts(0).X - 2, pts(0).Y - 2, 4, 4)
                End Using
            Next
            g.Clip = oldClip

            ' the legend: a colour swatch and the name of each series
            Dim lg = If(Legends.Count > 0, Legends(0), Nothing)
            If lg IsNot Nothing AndAlso lg.Enabled AndAlso Series.Count > 0 Then
                Dim lr = If(lg.Position.Auto, New RectangleF(plot.Right - 110, plot.Top + 4, 104, 16 * Series.Count + 6), lg.Position.ToRect(whole))
                If Not lg.BackColor.IsEmpty AndAlso lg.BackColor.A > 0 Then
                    Using b As New SolidBrush(lg.BackColor)
                        g.FillRectangle(b, lr)
                    End Using
                End If
                Using f As New Font(FontFamily.GenericSansSerif, 8.0F)
                    For i = 0 To Series.Count - 1
                        Dim y = lr.Top + 4 + 16 * i
                        Using b As New SolidBrush(SeriesColor(i))
                            g.FillRectangle(b, lr.Left + 4, y + 3, 14, 8)
                        End Using
                        g.DrawString(Series(i).Name, f, Brushes.Black, lr.Left + 22, y)
                    Next
                End Using
            End If
        End Sub

        Private Shared Function GridPen(grid As AxisGrid) As Pen
            Dim p As New Pen(grid.LineColor)
            If grid.LineStyle = ChartDashStyle.Dot Then p.DashStyle = DashStyle.Dot
            Return p
        End Function

        ''' <summary>The values on an axis where grid lines and labels go.</summary>
        Private Shared Function Steps(a As Axis) As List(Of Double)
            Dim list As New List(Of Double), stp = a.StepSize()
            If Not (stp > 0) Then Return list
            Dim v = Math.Ceiling(a.ViewMin / stp - 0.000001) * stp
            Do While v <= a.ViewMax + stp * 0.000001
                list.Add(v) : v += stp
            Loop
            Return list
        End Function
    End Class

End Namespace
