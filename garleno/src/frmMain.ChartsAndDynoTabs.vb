Option Strict On
Option Explicit On 

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeChartsAndDynoTabs()
        ' These chart areas, legends and series are locals handed to the charts' collections
        ' below; once this method returns, code can reach them only through each chart's
        ' ChartAreas, Legends and Series.
        Dim ChartArea9 As Dundas.Charting.WinControl.ChartArea = New Dundas.Charting.WinControl.ChartArea
        ' Legend7 to Legend11 and ChartArea9 to ChartArea13 pair with the charts in the same order
        ' as the series below.
        Dim Legend7 As Dundas.Charting.WinControl.Legend = New Dundas.Charting.WinControl.Legend
        ' Series7 to Series10 go to Chart1, Chart4, Chart3 and Chart2 in that order, one per
        ' chart, and Series11 and Series12 both go to Chart5.
        Dim Series7 As Dundas.Charting.WinControl.Series = New Dundas.Charting.WinControl.Series
        Dim ChartArea10 As Dundas.Charting.WinControl.ChartArea = New Dundas.Charting.WinControl.ChartArea
        Dim Legend8 As Dundas.Charting.WinControl.Legend = New Dundas.Charting.WinControl.Legend
        Dim Series8 As Dundas.Charting.WinControl.Series = New Dundas.Charting.WinControl.Series
        Dim ChartArea11 As Dundas.Charting.WinControl.ChartArea = New Dundas.Charting.WinControl.ChartArea
        Dim Legend9 As Dundas.Charting.WinControl.Legend = New Dundas.Charting.WinControl.Legend
        Dim Series9 As Dundas.Charting.WinControl.Series = New Dundas.Charting.WinControl.Series
        Dim ChartArea12 As Dundas.Charting.WinControl.ChartArea = New Dundas.Charting.WinControl.ChartArea
        Dim Legend10 As Dundas.Charting.WinControl.Legend = New Dundas.Charting.WinControl.Legend
        Dim Series10 As Dundas.Charting.WinControl.Series = New Dundas.Charting.WinControl.Series
        Dim ChartArea13 As Dundas.Charting.WinControl.ChartArea = New Dundas.Charting.WinControl.ChartArea
        Dim Legend11 As Dundas.Charting.WinControl.Legend = New Dundas.Charting.WinControl.Legend
        Dim Series11 As Dundas.Charting.WinControl.Series = New Dundas.Charting.WinControl.Series
        ' Series12 is the second series of the dyno chart, which alone shows two lines in one
        ' area; each of the four tab charts gets a single series.
        Dim Series12 As Dundas.Charting.WinControl.Series = New Dundas.Charting.WinControl.Series
        '
        'cboChart1
        '
        Me.cboChart1.Size = New System.Drawing.Size(280, 21)
        ' cboChart1 and chkChart1 share the strip above Chart1, whose top edge is at y 32;
        ' chkChart1 at y 10 with height 16 ends at 26.
        Me.cboChart1.TabIndex = 35
        '
        'chkChart1
        '
        Me.chkChart1.Location = New System.Drawing.Point(8, 10)
        Me.chkChart1.Name = "chkChart1"
        Me.chkChart1.Size = New System.Drawing.Size(112, 16)
        Me.chkChart1.TabIndex = 34
        Me.chkChart1.Text = "Chart 1 Enabled"
        '
        'Chart1
        '
        Me.Chart1.BorderLineColor = System.Drawing.Color.Black
        ' Chart1, Chart2, Chart3 and Chart4 are configured by near-identical blocks that differ
        ' only in series colour, position and tab index; a change to one axis setting must be
        ' repeated in all four to keep them alike.
        Me.Chart1.BorderLineStyle = Dundas.Charting.WinControl.ChartDashStyle.Solid
        ' With Interval 5 and the fixed 0 to 30 range below, labels, grid lines and tick marks
        ' fall at 0, 5, 10, 15, 20, 25 and 30, seven positions.
        ChartArea9.AxisX.Interval = 5
        ChartArea9.AxisX.LabelStyle.Interval = 5
        ' An offset of 0 starts the labels at the axis minimum, so the first label is 0 rather
        ' than 5.
        ChartArea9.AxisX.LabelStyle.IntervalOffset = 0
        ' DateTimeIntervalType.Auto lets the chart choose the interval unit from the axis values;
        ' since these series use Double X values, intervals count plain numbers.
        ChartArea9.AxisX.LabelStyle.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea9.AxisX.LabelStyle.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ' Grid lines and tick marks use the same step of 5 as the labels, so every label has a
        ' grid line and a tick beneath it.
        ChartArea9.AxisX.MajorGrid.Interval = 5
        ChartArea9.AxisX.MajorGrid.IntervalOffset = 0
        ChartArea9.AxisX.MajorGrid.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea9.AxisX.MajorGrid.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea9.AxisX.MajorTickMark.Interval = 5
        ChartArea9.AxisX.MajorTickMark.IntervalOffset = 0
        ChartArea9.AxisX.MajorTickMark.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea9.AxisX.MajorTickMark.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ' Margin False removes the padding the chart would otherwise add at the ends, so X 0 sits
        ' on the left edge of the plot and X 30 on the right.
        ChartArea9.AxisX.Margin = False
        ' The fixed range means only points with X from 0 to 30 fall inside the plot; the axis
        ' does not widen to follow data beyond 30.
        ChartArea9.AxisX.Maximum = 30
        ChartArea9.AxisX.Minimum = 0
        ChartArea9.AxisX.Title = "Rolling 30 Ticks"
        ' Axis titles use 9.75-point bold Microsoft Sans Serif; the last argument is GDI character
        ' set 0.
        ChartArea9.AxisX.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ' On the secondary axes and on Y, an interval of 0 leaves spacing to the chart's automatic
        ' calculation instead of a fixed step.
        ChartArea9.AxisX2.LabelStyle.Interval = 0
        ChartArea9.AxisX2.LabelStyle.IntervalOffset = 0
        ChartArea9.AxisX2.LabelStyle.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea9.AxisX2.LabelStyle.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea9.AxisX2.MajorGrid.Interval = 0
        ChartArea9.AxisX2.MajorGrid.IntervalOffset = 0
        ChartArea9.AxisX2.MajorGrid.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea9.AxisX2.MajorGrid.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea9.AxisX2.MajorTickMark.Interval = 0
        ChartArea9.AxisX2.MajorTickMark.IntervalOffset = 0
        ChartArea9.AxisX2.MajorTickMark.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea9.AxisX2.MajorTickMark.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ' Interlaced shades alternate bands between Y grid lines, which helps read values off a
        ' line that moves every tick.
        ChartArea9.AxisY.Interlaced = True
        ChartArea9.AxisY.LabelStyle.Interval = 0
        ChartArea9.AxisY.LabelStyle.IntervalOffset = 0
        ChartArea9.AxisY.LabelStyle.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea9.AxisY.LabelStyle.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea9.AxisY.MajorGrid.Interval = 0
        ChartArea9.AxisY.MajorGrid.IntervalOffset = 0
        ChartArea9.AxisY.MajorGrid.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea9.AxisY.MajorGrid.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea9.AxisY.MajorTickMark.Interval = 0
        ChartArea9.AxisY.MajorTickMark.IntervalOffset = 0
        ChartArea9.AxisY.MajorTickMark.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea9.AxisY.MajorTickMark.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ' Y has no Minimum or Maximum in this block, so its scale follows the plotted values and
        ' can shift as readings change.
        ChartArea9.AxisY.Title = "Sensor Values"
        ChartArea9.AxisY.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea9.AxisY2.LabelStyle.Interval = 0
        ChartArea9.AxisY2.LabelStyle.IntervalOffset = 0
        ChartArea9.AxisY2.LabelStyle.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea9.AxisY2.LabelStyle.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea9.AxisY2.MajorGrid.Interval = 0
        ChartArea9.AxisY2.MajorGrid.IntervalOffset = 0
        ChartArea9.AxisY2.MajorGrid.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea9.AxisY2.MajorGrid.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea9.AxisY2.MajorTickMark.Interval = 0
        ChartArea9.AxisY2.MajorTickMark.IntervalOffset = 0
        ChartArea9.AxisY2.MajorTickMark.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea9.AxisY2.MajorTickMark.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ' Each area and legend is named Default, the name a series refers to unless told
        ' otherwise, so the series added below draw in this area without setting ChartArea.
        ChartArea9.Name = "Default"
        ' The area is added before the series, so an area named Default already exists when
        ' Series7 joins the chart.
        Me.Chart1.ChartAreas.Add(ChartArea9)
        ' The legend is added but disabled, since a chart with one series gains nothing from a
        ' key.
        Legend7.Enabled = False
        Legend7.Name = "Default"
        Me.Chart1.Legends.Add(Legend7)
        ' The four tab charts form a two-by-two grid of 390 by 184 cells: Chart1 at (8,32), Chart2
        ' at (400,32), Chart3 at (8,242), Chart4 at (400,242).
        Me.Chart1.Location = New System.Drawing.Point(8, 32)
        Me.Chart1.Name = "Chart1"
        ' Pastel supplies colours only to series without their own; Series7 sets Color explicitly,
        ' so the palette does not change its line.
        Me.Chart1.Palette = Dundas.Charting.WinControl.ChartColorPalette.Pastel
        ' BorderColor is dark grey, RGB 64,64,64, and BorderWidth 2 sets the line thickness in
        ' pixels.
        Series7.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Series7.BorderWidth = 2
        ' ChartType is given as the string name Line rather than an enum value.
        Series7.ChartType = "Line"
        Series7.Color = System.Drawing.Color.Red
        ' Each of the four charts names its single series Series1; names need only be unique
        ' within one chart's collection, so the same name can be used to look up the series in any
        ' of them.
        Series7.Name = "Series1"
        ' ShadowOffset 1 draws a one-pixel shadow beneath the line.
        Series7.ShadowOffset = 1
        ' ShowLabelAsValue prints each point's Y value beside it, and SmartLabels moves those
        ' labels to reduce overlap when neighbouring points are close.
        Series7.ShowLabelAsValue = True
        Series7.SmartLabels.Enabled = True
        ' Both X and Y are Doubles, so the X axis counts numeric ticks rather than dates.
        Series7.XValueType = Dundas.Charting.WinControl.ChartValueTypes.Double
        Series7.YValueType = Dundas.Charting.WinControl.ChartValueTypes.Double
        Me.Chart1.Series.Add(Series7)
        ' 390 wide from x 8 ends at 398, leaving a 2-pixel gap before Chart2 at x 400; 184 high
        ' from y 32 ends at 216, leaving 26 pixels above the lower row at y 242.
        Me.Chart1.Size = New System.Drawing.Size(390, 184)
        ' The four charts take tab indexes 29, 28, 27 and 26 in the order Chart1, Chart4, Chart3,
        ' Chart2.
        Me.Chart1.TabIndex = 29
        '
        'Chart4
        '
        Me.Chart4.BorderLineColor = System.Drawing.Color.Black
        ' Chart4 repeats Chart1's settings; only its blue series, its bottom-right position and
        ' its tab index differ.
        Me.Chart4.BorderLineStyle = Dundas.Charting.WinControl.ChartDashStyle.Solid
        ChartArea10.AxisX.Interval = 5
        ChartArea10.AxisX.LabelStyle.Interval = 5
        ChartArea10.AxisX.LabelStyle.IntervalOffset = 0
        ChartArea10.AxisX.LabelStyle.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea10.AxisX.LabelStyle.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea10.AxisX.MajorGrid.Interval = 5
        ChartArea10.AxisX.MajorGrid.IntervalOffset = 0
        ChartArea10.AxisX.MajorGrid.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea10.AxisX.MajorGrid.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea10.AxisX.MajorTickMark.Interval = 5
        ChartArea10.AxisX.MajorTickMark.IntervalOffset = 0
        ChartArea10.AxisX.MajorTickMark.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea10.AxisX.MajorTickMark.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea10.AxisX.Margin = False
        ' Same fixed 0 to 30 X range as Chart1, so the four charts show the same window of ticks
        ' side by side.
        ChartArea10.AxisX.Maximum = 30
        ChartArea10.AxisX.Minimum = 0
        ChartArea10.AxisX.Title = "Rolling 30 Ticks"
        ChartArea10.AxisX.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea10.AxisX2.LabelStyle.Interval = 0
        ChartArea10.AxisX2.LabelStyle.IntervalOffset = 0
        ChartArea10.AxisX2.LabelStyle.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea10.AxisX2.LabelStyle.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea10.AxisX2.MajorGrid.Interval = 0
        ChartArea10.AxisX2.MajorGrid.IntervalOffset = 0
        ChartArea10.AxisX2.MajorGrid.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea10.AxisX2.MajorGrid.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea10.AxisX2.MajorTickMark.Interval = 0
        ChartArea10.AxisX2.MajorTickMark.IntervalOffset = 0
        ChartArea10.AxisX2.MajorTickMark.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea10.AxisX2.MajorTickMark.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ' Alternate Y bands are shaded as on Chart1.
        ChartArea10.AxisY.Interlaced = True
        ChartArea10.AxisY.LabelStyle.Interval = 0
        ChartArea10.AxisY.LabelStyle.IntervalOffset = 0
        ChartArea10.AxisY.LabelStyle.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea10.AxisY.LabelStyle.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea10.AxisY.MajorGrid.Interval = 0
        ChartArea10.AxisY.MajorGrid.IntervalOffset = 0
        ChartArea10.AxisY.MajorGrid.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea10.AxisY.MajorGrid.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea10.AxisY.MajorTickMark.Interval = 0
        ChartArea10.AxisY.MajorTickMark.IntervalOffset = 0
        ChartArea10.AxisY.MajorTickMark.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea10.AxisY.MajorTickMark.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ' Only the title is set on Y, so each chart scales its Y axis to its own values
        ' independently of the others.
        ChartArea10.AxisY.Title = "Sensor Values"
        ChartArea10.AxisY.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea10.AxisY2.LabelStyle.Interval = 0
        ChartArea10.AxisY2.LabelStyle.IntervalOffset = 0
        ChartArea10.AxisY2.LabelStyle.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea10.AxisY2.LabelStyle.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea10.AxisY2.MajorGrid.Interval = 0
        ChartArea10.AxisY2.MajorGrid.IntervalOffset = 0
        ChartArea10.AxisY2.MajorGrid.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea10.AxisY2.MajorGrid.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea10.AxisY2.MajorTickMark.Interval = 0
        ChartArea10.AxisY2.MajorTickMark.IntervalOffset = 0
        ChartArea10.AxisY2.MajorTickMark.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea10.AxisY2.MajorTickMark.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ' Named Default so Series8 attaches without naming its area, as on Chart1.
        ChartArea10.Name = "Default"
        Me.Chart4.ChartAreas.Add(ChartArea10)
        Legend8.Enabled = False
        Legend8.Name = "Default"
        Me.Chart4.Legends.Add(Legend8)
        ' Bottom-right cell of the grid: x 400 to 790 and y 242 to 426.
        Me.Chart4.Location = New System.Drawing.Point(400, 242)
        Me.Chart4.Name = "Chart4"
        Me.Chart4.Palette = Dundas.Charting.WinControl.ChartColorPalette.Pastel
        Series8.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Series8.BorderWidth = 2
        Series8.ChartType = "Line"
        ' Blue tells Chart4's line apart from Chart1 red, Chart2 lime and Chart3 yellow.
        Series8.Color = System.Drawing.Color.Blue
        ' Named Series1 again; the name repeats across charts but never within one.
        Series8.Name = "Series1"
        Series8.ShadowOffset = 1
        ' Value labels and smart labels behave as on Chart1.
        Series8.ShowLabelAsValue = True
        Series8.SmartLabels.Enabled = True
        Series8.XValueType = Dundas.Charting.WinControl.ChartValueTypes.Double
        Series8.YValueType = Dundas.Charting.WinControl.ChartValueTypes.Double
        Me.Chart4.Series.Add(Series8)
        Me.Chart4.Size = New System.Drawing.Size(390, 184)
        Me.Chart4.TabIndex = 28
        '
        'Chart3
        '
        Me.Chart3.BorderLineColor = System.Drawing.Color.Black
        ' Chart3 repeats Chart1's settings with a yellow series in the bottom-left cell.
        Me.Chart3.BorderLineStyle = Dundas.Charting.WinControl.ChartDashStyle.Solid
        ChartArea11.AxisX.Interval = 5
        ChartArea11.AxisX.LabelStyle.Interval = 5
        ChartArea11.AxisX.LabelStyle.IntervalOffset = 0
        ChartArea11.AxisX.LabelStyle.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea11.AxisX.LabelStyle.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea11.AxisX.MajorGrid.Interval = 5
        ChartArea11.AxisX.MajorGrid.IntervalOffset = 0
        ChartArea11.AxisX.MajorGrid.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea11.AxisX.MajorGrid.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea11.AxisX.MajorTickMark.Interval = 5
        ChartArea11.AxisX.MajorTickMark.IntervalOffset = 0
        ChartArea11.AxisX.MajorTickMark.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea11.AxisX.MajorTickMark.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea11.AxisX.Margin = False
        ' Same fixed X range of 0 to 30 with labels every 5 as the other three charts.
        ChartArea11.AxisX.Maximum = 30
        ChartArea11.AxisX.Minimum = 0
        ChartArea11.AxisX.Title = "Rolling 30 Ticks"
        ChartArea11.AxisX.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea11.AxisX2.LabelStyle.Interval = 0
        ChartArea11.AxisX2.LabelStyle.IntervalOffset = 0
        ChartArea11.AxisX2.LabelStyle.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea11.AxisX2.LabelStyle.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea11.AxisX2.MajorGrid.Interval = 0
        ChartArea11.AxisX2.MajorGrid.IntervalOffset = 0
        ChartArea11.AxisX2.MajorGrid.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea11.AxisX2.MajorGrid.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea11.AxisX2.MajorTickMark.Interval = 0
        ChartArea11.AxisX2.MajorTickMark.IntervalOffset = 0
        ChartArea11.AxisX2.MajorTickMark.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea11.AxisX2.MajorTickMark.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea11.AxisY.Interlaced = True
        ChartArea11.AxisY.LabelStyle.Interval = 0
        ChartArea11.AxisY.LabelStyle.IntervalOffset = 0
        ChartArea11.AxisY.LabelStyle.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea11.AxisY.LabelStyle.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea11.AxisY.MajorGrid.Interval = 0
        ChartArea11.AxisY.MajorGrid.IntervalOffset = 0
        ChartArea11.AxisY.MajorGrid.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea11.AxisY.MajorGrid.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea11.AxisY.MajorTickMark.Interval = 0
        ChartArea11.AxisY.MajorTickMark.IntervalOffset = 0
        ChartArea11.AxisY.MajorTickMark.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea11.AxisY.MajorTickMark.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea11.AxisY.Title = "Sensor Values"
        ChartArea11.AxisY.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea11.AxisY2.LabelStyle.Interval = 0
        ChartArea11.AxisY2.LabelStyle.IntervalOffset = 0
        ChartArea11.AxisY2.LabelStyle.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea11.AxisY2.LabelStyle.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea11.AxisY2.MajorGrid.Interval = 0
        ChartArea11.AxisY2.MajorGrid.IntervalOffset = 0
        ChartArea11.AxisY2.MajorGrid.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea11.AxisY2.MajorGrid.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea11.AxisY2.MajorTickMark.Interval = 0
        ChartArea11.AxisY2.MajorTickMark.IntervalOffset = 0
        ChartArea11.AxisY2.MajorTickMark.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea11.AxisY2.MajorTickMark.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ' Named Default for the same series-to-area binding as the other charts.
        ChartArea11.Name = "Default"
        Me.Chart3.ChartAreas.Add(ChartArea11)
        Legend9.Enabled = False
        Legend9.Name = "Default"
        Me.Chart3.Legends.Add(Legend9)
        ' Bottom-left cell: x 8 to 398 and y 242 to 426, directly below Chart1.
        Me.Chart3.Location = New System.Drawing.Point(8, 242)
        Me.Chart3.Name = "Chart3"
        Me.Chart3.Palette = Dundas.Charting.WinControl.ChartColorPalette.Pastel
        Series9.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Series9.BorderWidth = 2
        Series9.ChartType = "Line"
        ' Yellow line; the explicit colour overrides the Pastel palette.
        Series9.Color = System.Drawing.Color.Yellow
        Series9.Name = "Series1"
        Series9.ShadowOffset = 1
        Series9.ShowLabelAsValue = True
        Series9.SmartLabels.Enabled = True
        Series9.XValueType = Dundas.Charting.WinControl.ChartValueTypes.Double
        Series9.YValueType = Dundas.Charting.WinControl.ChartValueTypes.Double
        Me.Chart3.Series.Add(Series9)
        Me.Chart3.Size = New System.Drawing.Size(390, 184)
        Me.Chart3.TabIndex = 27
        '
        'Chart2
        '
        Me.Chart2.BorderLineColor = System.Drawing.Color.Black
        ' Chart2 repeats Chart1's settings with a lime series in the top-right cell.
        Me.Chart2.BorderLineStyle = Dundas.Charting.WinControl.ChartDashStyle.Solid
        ChartArea12.AxisX.Interval = 5
        ChartArea12.AxisX.LabelStyle.Interval = 5
        ChartArea12.AxisX.LabelStyle.IntervalOffset = 0
        ChartArea12.AxisX.LabelStyle.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea12.AxisX.LabelStyle.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea12.AxisX.MajorGrid.Interval = 5
        ChartArea12.AxisX.MajorGrid.IntervalOffset = 0
        ChartArea12.AxisX.MajorGrid.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea12.AxisX.MajorGrid.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea12.AxisX.MajorTickMark.Interval = 5
        ChartArea12.AxisX.MajorTickMark.IntervalOffset = 0
        ChartArea12.AxisX.MajorTickMark.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea12.AxisX.MajorTickMark.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea12.AxisX.Margin = False
        ' Same fixed X range as the other three charts; changing it here alone would leave Chart2
        ' out of step with them.
        ChartArea12.AxisX.Maximum = 30
        ChartArea12.AxisX.Minimum = 0
        ChartArea12.AxisX.Title = "Rolling 30 Ticks"
        ChartArea12.AxisX.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea12.AxisX2.LabelStyle.Interval = 0
        ChartArea12.AxisX2.LabelStyle.IntervalOffset = 0
        ChartArea12.AxisX2.LabelStyle.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea12.AxisX2.LabelStyle.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea12.AxisX2.MajorGrid.Interval = 0
        ChartArea12.AxisX2.MajorGrid.IntervalOffset = 0
        ChartArea12.AxisX2.MajorGrid.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea12.AxisX2.MajorGrid.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea12.AxisX2.MajorTickMark.Interval = 0
        ChartArea12.AxisX2.MajorTickMark.IntervalOffset = 0
        ChartArea12.AxisX2.MajorTickMark.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea12.AxisX2.MajorTickMark.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea12.AxisY.Interlaced = True
        ChartArea12.AxisY.LabelStyle.Interval = 0
        ChartArea12.AxisY.LabelStyle.IntervalOffset = 0
        ChartArea12.AxisY.LabelStyle.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea12.AxisY.LabelStyle.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea12.AxisY.MajorGrid.Interval = 0
        ChartArea12.AxisY.MajorGrid.IntervalOffset = 0
        ChartArea12.AxisY.MajorGrid.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea12.AxisY.MajorGrid.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea12.AxisY.MajorTickMark.Interval = 0
        ChartArea12.AxisY.MajorTickMark.IntervalOffset = 0
        ChartArea12.AxisY.MajorTickMark.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea12.AxisY.MajorTickMark.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea12.AxisY.Title = "Sensor Values"
        ChartArea12.AxisY.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea12.AxisY2.LabelStyle.Interval = 0
        ChartArea12.AxisY2.LabelStyle.IntervalOffset = 0
        ChartArea12.AxisY2.LabelStyle.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea12.AxisY2.LabelStyle.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea12.AxisY2.MajorGrid.Interval = 0
        ChartArea12.AxisY2.MajorGrid.IntervalOffset = 0
        ChartArea12.AxisY2.MajorGrid.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea12.AxisY2.MajorGrid.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea12.AxisY2.MajorTickMark.Interval = 0
        ChartArea12.AxisY2.MajorTickMark.IntervalOffset = 0
        ChartArea12.AxisY2.MajorTickMark.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea12.AxisY2.MajorTickMark.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ' Named Default, as on each of the other tab charts.
        ChartArea12.Name = "Default"
        Me.Chart2.ChartAreas.Add(ChartArea12)
        Legend10.Enabled = False
        Legend10.Name = "Default"
        Me.Chart2.Legends.Add(Legend10)
        ' Top-right cell: x 400 to 790 and y 32 to 216, beside Chart1 with a 2-pixel gap.
        Me.Chart2.Location = New System.Drawing.Point(400, 32)
        Me.Chart2.Name = "Chart2"
        Me.Chart2.Palette = Dundas.Charting.WinControl.ChartColorPalette.Pastel
        Series10.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Series10.BorderWidth = 2
        Series10.ChartType = "Line"
        ' Lime line, so each of the four charts keeps a distinct colour.
        Series10.Color = System.Drawing.Color.Lime
        Series10.Name = "Series1"
        Series10.ShadowOffset = 1
        Series10.ShowLabelAsValue = True
        Series10.SmartLabels.Enabled = True
        Series10.XValueType = Dundas.Charting.WinControl.ChartValueTypes.Double
        Series10.YValueType = Dundas.Charting.WinControl.ChartValueTypes.Double
        ' The series is added after its area and legend, in the same order as the other charts.
        Me.Chart2.Series.Add(Series10)
        Me.Chart2.Size = New System.Drawing.Size(390, 184)
        Me.Chart2.TabIndex = 26
        '
        'tabDyno
        '
        Me.tabDyno.Controls.Add(Me.Label15)
        Me.tabDyno.Controls.Add(Me.Label14)
        Me.tabDyno.Controls.Add(Me.Label13)
        Me.tabDyno.Controls.Add(Me.Label12)
        Me.tabDyno.Controls.Add(Me.Label11)
        Me.tabDyno.Controls.Add(Me.Label10)
        Me.tabDyno.Controls.Add(Me.lblMaxHP)
        Me.tabDyno.Controls.Add(Me.lblMaxTorqueValue)
        Me.tabDyno.Controls.Add(Me.btnDynoStart)
        Me.tabDyno.Controls.Add(Me.txtDynoWheelDiameter)
        Me.tabDyno.Controls.Add(Me.txtDynoAspectRatio)
        Me.tabDyno.Controls.Add(Me.txtDynoTireWidth)
        Me.tabDyno.Controls.Add(Me.txtDynoWeight)
        Me.tabDyno.Controls.Add(Me.Chart5)
        ' The page is 800 by 430 at (4,22), and the positions below fit inside it: Chart5 ends at
        ' x 672 and y 424, and the right column ends at x 792.
        Me.tabDyno.Location = New System.Drawing.Point(4, 22)
        Me.tabDyno.Name = "tabDyno"
        Me.tabDyno.Size = New System.Drawing.Size(800, 430)
        Me.tabDyno.TabIndex = 8
        Me.tabDyno.Text = "Dyno"
        '
        'Label15
        '
        Me.Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ' The Torque heading at y 256 starts 8 pixels below lblMaxHP, which ends at 248, and
        ' lblMaxTorqueValue follows at 280.
        Me.Label15.Location = New System.Drawing.Point(688, 256)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(100, 16)
        Me.Label15.TabIndex = 44
        Me.Label15.Text = "Torque"
        ' Only the Horsepower and Torque headings are centred; the four input captions above keep
        ' the default top-left alignment.
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ' Horsepower heading at y 208, with lblMaxHP directly below it at 232.
        Me.Label14.Location = New System.Drawing.Point(688, 208)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(100, 16)
        Me.Label14.TabIndex = 43
        Me.Label14.Text = "Horsepower"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ' Each input caption sits 16 pixels above its text box: 136 over 152 here, as 16 over 32,
        ' 56 over 72 and 96 over 112 above.
        Me.Label13.Location = New System.Drawing.Point(688, 136)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(100, 16)
        Me.Label13.TabIndex = 42
        Me.Label13.Text = "Wheel Diameter"
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.Location = New System.Drawing.Point(688, 96)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(100, 16)
        Me.Label12.TabIndex = 41
        Me.Label12.Text = "Aspect Ratio"
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.Location = New System.Drawing.Point(688, 56)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(100, 16)
        Me.Label11.TabIndex = 40
        Me.Label11.Text = "Tire Width"
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.Location = New System.Drawing.Point(688, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(100, 16)
        Me.Label10.TabIndex = 39
        ' Weight is the only input whose caption names a unit, pounds; the other three captions
        ' name none.
        Me.Label10.Text = "Weight (lbs)"
        '
        'lblMaxHP
        '
        Me.lblMaxHP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ' lblMaxHP and lblMaxTorqueValue get no Text here, so they show nothing until code assigns
        ' a result; red text sets them apart from the default-coloured captions.
        Me.lblMaxHP.BackColor = System.Drawing.SystemColors.Control
        Me.lblMaxHP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaxHP.ForeColor = System.Drawing.Color.Red
        Me.lblMaxHP.Location = New System.Drawing.Point(688, 232)
        Me.lblMaxHP.Name = "lblMaxHP"
        ' At 104 wide, 4 pixels wider than the 100-pixel captions, the label runs from x 688 to
        ' 792, 8 pixels inside the 800-pixel page.
        Me.lblMaxHP.Size = New System.Drawing.Size(104, 16)
        Me.lblMaxHP.TabIndex = 38
        '
        'lblMaxTorqueValue
        '
        Me.lblMaxTorqueValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMaxTorqueValue.BackColor = System.Drawing.SystemColors.Control
        Me.lblMaxTorqueValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaxTorqueValue.ForeColor = System.Drawing.Color.Red
        ' Torque result at y 280, 24 pixels below its heading at 256, the same spacing as lblMaxHP
        ' below Horsepower.
        Me.lblMaxTorqueValue.Location = New System.Drawing.Point(688, 280)
        Me.lblMaxTorqueValue.Name = "lblMaxTorqueValue"
        Me.lblMaxTorqueValue.Size = New System.Drawing.Size(104, 16)
        Me.lblMaxTorqueValue.TabIndex = 36
        '
        'btnDynoStart
        '
        Me.btnDynoStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ' Anchored Bottom and Right, Start stays in the lower-right corner on resize: at (712,400)
        ' with size 72 by 20 it ends at x 784 and y 420 on the 430-high page.
        Me.btnDynoStart.Location = New System.Drawing.Point(712, 400)
        Me.btnDynoStart.Name = "btnDynoStart"
        Me.btnDynoStart.Size = New System.Drawing.Size(72, 20)
        Me.btnDynoStart.TabIndex = 34
        Me.btnDynoStart.Text = "Start"
        '
        'txtDynoWheelDiameter
        '
        Me.txtDynoWheelDiameter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ' No Size is set for the four text boxes, so they keep the TextBox default width.
        Me.txtDynoWheelDiameter.Location = New System.Drawing.Point(688, 152)
        Me.txtDynoWheelDiameter.Name = "txtDynoWheelDiameter"
        Me.txtDynoWheelDiameter.TabIndex = 29
        ' Each input starts as the text 0, so code reading these boxes before the user types sees
        ' the digit 0.
        Me.txtDynoWheelDiameter.Text = "0"
        '
        'txtDynoAspectRatio
        '
        Me.txtDynoAspectRatio.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDynoAspectRatio.Location = New System.Drawing.Point(688, 112)
        Me.txtDynoAspectRatio.Name = "txtDynoAspectRatio"
        Me.txtDynoAspectRatio.TabIndex = 28
        ' Tab order runs down the column: weight 26, tire width 27, aspect ratio 28, wheel
        ' diameter 29, then btnDynoStart at 34.
        Me.txtDynoAspectRatio.Text = "0"
        '
        'txtDynoTireWidth
        '
        Me.txtDynoTireWidth.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDynoTireWidth.Location = New System.Drawing.Point(688, 72)
        Me.txtDynoTireWidth.Name = "txtDynoTireWidth"
        Me.txtDynoTireWidth.TabIndex = 27
        Me.txtDynoTireWidth.Text = "0"
        '
        'txtDynoWeight
        '
        Me.txtDynoWeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDynoWeight.Location = New System.Drawing.Point(688, 32)
        Me.txtDynoWeight.Name = "txtDynoWeight"
        Me.txtDynoWeight.TabIndex = 26
        Me.txtDynoWeight.Text = "0"
        '
        'Chart5
        '
        Me.Chart5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ' Background colour, hatch and border skin give the dyno chart a different look from the
        ' four plain tab charts.
        Me.Chart5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Chart5.BackGradientEndColor = System.Drawing.Color.White
        Me.Chart5.BackHatchStyle = Dundas.Charting.WinControl.ChartHatchStyle.Trellis
        Me.Chart5.BorderLineColor = System.Drawing.Color.Black
        Me.Chart5.BorderLineStyle = Dundas.Charting.WinControl.ChartDashStyle.Solid
        Me.Chart5.BorderSkin.FrameBackColor = System.Drawing.Color.LightSkyBlue
        Me.Chart5.BorderSkin.FrameBackGradientEndColor = System.Drawing.Color.DodgerBlue
        Me.Chart5.BorderSkin.PageColor = System.Drawing.Color.AliceBlue
        ChartArea13.Area3DStyle.Light = Dundas.Charting.WinControl.LightStyle.None
        ' Unlike the tab charts, the dyno area fixes no axis range or interval, so both RPM on X
        ' and the Y values scale to whatever points the series hold.
        ChartArea13.AxisX.LabelStyle.Interval = 0
        ChartArea13.AxisX.LabelStyle.IntervalOffset = 0
        ChartArea13.AxisX.LabelStyle.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea13.AxisX.LabelStyle.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea13.AxisX.LineColor = System.Drawing.Color.DimGray
        ChartArea13.AxisX.MajorGrid.Interval = 0
        ChartArea13.AxisX.MajorGrid.IntervalOffset = 0
        ChartArea13.AxisX.MajorGrid.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea13.AxisX.MajorGrid.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ' Axis lines, grid lines and tick marks are all DimGray, with dotted grids so the two
        ' series lines stand out.
        ChartArea13.AxisX.MajorGrid.LineColor = System.Drawing.Color.DimGray
        ChartArea13.AxisX.MajorGrid.LineStyle = Dundas.Charting.WinControl.ChartDashStyle.Dot
        ChartArea13.AxisX.MajorTickMark.Interval = 0
        ChartArea13.AxisX.MajorTickMark.IntervalOffset = 0
        ChartArea13.AxisX.MajorTickMark.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea13.AxisX.MajorTickMark.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea13.AxisX.MajorTickMark.LineColor = System.Drawing.Color.DimGray
        ' Style None switches tick marks off on X and Y, leaving only the dotted grid to mark
        ' intervals.
        ChartArea13.AxisX.MajorTickMark.Style = Dundas.Charting.WinControl.TickMarkStyle.None
        ' X is titled RPM; Y gets no title here, and the legend names the two series instead.
        ChartArea13.AxisX.Title = "RPM"
        ChartArea13.AxisX2.LabelStyle.Interval = 0
        ChartArea13.AxisX2.LabelStyle.IntervalOffset = 0
        ChartArea13.AxisX2.LabelStyle.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea13.AxisX2.LabelStyle.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea13.AxisX2.LineColor = System.Drawing.Color.DimGray
        ChartArea13.AxisX2.MajorGrid.Interval = 0
        ChartArea13.AxisX2.MajorGrid.IntervalOffset = 0
        ChartArea13.AxisX2.MajorGrid.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea13.AxisX2.MajorGrid.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea13.AxisX2.MajorTickMark.Interval = 0
        ChartArea13.AxisX2.MajorTickMark.IntervalOffset = 0
        ChartArea13.AxisX2.MajorTickMark.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea13.AxisX2.MajorTickMark.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ' Interlaced Y bands as on the tab charts.
        ChartArea13.AxisY.Interlaced = True
        ChartArea13.AxisY.LabelStyle.Interval = 0
        ChartArea13.AxisY.LabelStyle.IntervalOffset = 0
        ChartArea13.AxisY.LabelStyle.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea13.AxisY.LabelStyle.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea13.AxisY.LineColor = System.Drawing.Color.DimGray
        ChartArea13.AxisY.MajorGrid.Interval = 0
        ChartArea13.AxisY.MajorGrid.IntervalOffset = 0
        ChartArea13.AxisY.MajorGrid.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea13.AxisY.MajorGrid.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea13.AxisY.MajorGrid.LineColor = System.Drawing.Color.DimGray
        ChartArea13.AxisY.MajorGrid.LineStyle = Dundas.Charting.WinControl.ChartDashStyle.Dot
        ChartArea13.AxisY.MajorTickMark.Interval = 0
        ChartArea13.AxisY.MajorTickMark.IntervalOffset = 0
        ChartArea13.AxisY.MajorTickMark.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea13.AxisY.MajorTickMark.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea13.AxisY.MajorTickMark.LineColor = System.Drawing.Color.DimGray
        ChartArea13.AxisY.MajorTickMark.Style = Dundas.Charting.WinControl.TickMarkStyle.None
        ChartArea13.AxisY2.LabelStyle.Interval = 0
        ChartArea13.AxisY2.LabelStyle.IntervalOffset = 0
        ChartArea13.AxisY2.LabelStyle.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea13.AxisY2.LabelStyle.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea13.AxisY2.LineColor = System.Drawing.Color.DimGray
        ChartArea13.AxisY2.MajorGrid.Interval = 0
        ChartArea13.AxisY2.MajorGrid.IntervalOffset = 0
        ChartArea13.AxisY2.MajorGrid.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea13.AxisY2.MajorGrid.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea13.AxisY2.MajorTickMark.Interval = 0
        ChartArea13.AxisY2.MajorTickMark.IntervalOffset = 0
        ChartArea13.AxisY2.MajorTickMark.IntervalOffsetType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ChartArea13.AxisY2.MajorTickMark.IntervalType = Dundas.Charting.WinControl.DateTimeIntervalType.Auto
        ' A transparent area lets the chart's grey background and hatch show through behind the
        ' plot.
        ChartArea13.BackColor = System.Drawing.Color.Transparent
        ChartArea13.BorderColor = System.Drawing.Color.Empty
        ' Auto False fixes the inner plot in percent of the chart area: X 14.17062 plus width
        ' 85.82938 is exactly 100, so the plot reaches the area's right edge and leaves 14.17% on
        ' the left for Y labels.
        ChartArea13.InnerPlotPosition.Auto = False
        ChartArea13.InnerPlotPosition.Height = 80.60339!
        ChartArea13.InnerPlotPosition.Width = 85.82938!
        ChartArea13.InnerPlotPosition.X = 14.17062!
        ' Y 4.3956 plus height 80.60339 is about 85, leaving roughly 15% of the area at the bottom
        ' for the X labels and the RPM title.
        ChartArea13.InnerPlotPosition.Y = 4.3956!
        ChartArea13.Name = "Default"
        ' The area is placed manually in percent of the whole chart, so it keeps its proportions
        ' when the anchored chart resizes; X 3 plus width 80.57855 ends at 83.57855.
        ChartArea13.Position.Auto = False
        ChartArea13.Position.Height = 91.0!
        ChartArea13.Position.Width = 80.57855!
        ChartArea13.Position.X = 3.0!
        ' Y 6 plus height 91 ends at 97, leaving a 3% bottom margin equal to the 3% left margin.
        ChartArea13.Position.Y = 6.0!
        Me.Chart5.ChartAreas.Add(ChartArea13)
        ' This legend stays enabled and lists both series by name, Torque and HP; transparent fill
        ' and border let the background show through.
        Legend11.BackColor = System.Drawing.Color.Transparent
        Legend11.BorderColor = System.Drawing.Color.Transparent
        Legend11.Name = "Default"
        ' Legend X 86.57855 starts 3 points after the area's right edge at 83.57855; adding width
        ' 10.42144 ends it at about 97, mirroring the 3% left margin, and Y 6 aligns its top with
        ' the area.
        Legend11.Position.Auto = False
        Legend11.Position.Height = 12.3265!
        Legend11.Position.Width = 10.42144!
        Legend11.Position.X = 86.57855!
        Legend11.Position.Y = 6.0!
        Me.Chart5.Legends.Add(Legend11)
        Me.Chart5.Location = New System.Drawing.Point(8, 8)
        Me.Chart5.Name = "Chart5"
        ' SemiTransparent colours only series without their own colour; both series here set Color
        ' explicitly.
        Me.Chart5.Palette = Dundas.Charting.WinControl.ChartColorPalette.SemiTransparent
        Series11.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Series11.BorderWidth = 2
        Series11.ChartType = "Line"
        Series11.Color = System.Drawing.Color.Red
        ' LabelStyle=Top places any point labels above their points, and N0 formats them with no
        ' decimals and the culture's group separator, so 1234.6 reads 1,235.
        Series11.CustomAttributes = "LabelStyle=Top"
        Series11.LabelFormat = "N0"
        ' The names Torque and HP appear in the legend and are the keys for looking each series up
        ' in Chart5.Series.
        Series11.Name = "Torque"
        Series11.ShadowOffset = 1
        Series11.XValueType = Dundas.Charting.WinControl.ChartValueTypes.Double
        ' Each Torque point holds four Y values; a Line series draws only the first, so the others
        ' can carry extra numbers with the point.
        Series11.YValuesPerPoint = 4
        Series11.YValueType = Dundas.Charting.WinControl.ChartValueTypes.Double
        Series12.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Series12.BorderWidth = 2
        Series12.ChartType = "Line"
        ' RGB 0,0,192 is a dark blue, distinct from the red Torque line.
        Series12.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        ' Same label placement and N0 format as Torque.
        Series12.CustomAttributes = "LabelStyle=Top"
        Series12.LabelFormat = "N0"
        Series12.Name = "HP"
        Series12.ShadowOffset = 1
        Series12.XValueType = Dundas.Charting.WinControl.ChartValueTypes.Double
        ' Each HP point holds two Y values, half as many as Torque; again only the first is drawn.
        Series12.YValuesPerPoint = 2
        Series12.YValueType = Dundas.Charting.WinControl.ChartValueTypes.Double
        ' Torque is added before HP, so the legend lists Torque first and the HP line is drawn
        ' over it where they cross.
        Me.Chart5.Series.Add(Series11)
        Me.Chart5.Series.Add(Series12)
        ' 664 by 416 from (8,8) ends at x 672 and y 424, leaving 128 pixels at the right for the
        ' input column and 6 at the bottom of the 800 by 430 page; the all-side anchor keeps those
        ' margins on resize.
        Me.Chart5.Size = New System.Drawing.Size(664, 416)
        Me.Chart5.TabIndex = 25
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(824, 493)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.StatusBar1)
        ' Menu takes a MainMenu, which draws its bar above the client area rather than as a
        ' control inside it.
        Me.Menu = Me.MainMenu1
        ' MinimumSize counts the whole window while ClientSize excludes frame, title bar and menu,
        ' so the 832 by 520 minimum keeps the client area close to the 824 by 493 design and stops
        ' the fixed layout from being clipped.
        Me.MinimumSize = New System.Drawing.Size(832, 520)
        Me.Name = "frmMain"
        ' The caption is fixed text, while frmAbout reads the version from
        ' Application.ProductVersion, so the two are updated separately.
        Me.Text = "Garleno v4.03 (www.garleno.example)"
        ' EndInit tells each ISupportInitialize component that property setting is over so it can
        ' apply the values together; each call must follow the last property set on that
        ' component.
        CType(Me.pnlConnectionStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlCurrentFunction, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlMeasurement, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlDataLogStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlHardwareID, System.ComponentModel.ISupportInitialize).EndInit()
        ' ResumeLayout(False) restores layout for each container without running a layout pass
        ' now, leaving it to the next pass instead of one pass per container.
        Me.TabControl1.ResumeLayout(False)
        Me.tabMain.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.tabQuarterMile.ResumeLayout(False)
        Me.tabErrorCodes.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.tabSerialInterface.ResumeLayout(False)
        Me.tabDataLog.ResumeLayout(False)
        Me.tabFreezeFrame.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.tabGauges.ResumeLayout(False)
        ' The gauge containers finish initialization the same way as the status bar panels.
        CType(Me.GaugeContainer7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GaugeContainer6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GaugeContainer5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GaugeContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GaugeContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GaugeContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GaugeContainer4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabCharts.ResumeLayout(False)
        ' Each chart applies its areas, legends and series once EndInit runs, after every
        ' collection has been filled above.
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Chart4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Chart3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Chart2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDyno.ResumeLayout(False)
        ' Chart5 ends its initialization after the dyno page resumes layout, just as Chart1 to
        ' Chart4 follow tabCharts.
        CType(Me.Chart5, System.ComponentModel.ISupportInitialize).EndInit()
        ' The form resumes last, after every container inside it, so the first real layout pass
        ' covers the whole window.
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
