Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' Builds the Gauges tab and the first controls of the Charts tab in one pass. Every gauge part
    ''' is created first as a local, then given its properties, then added to the collection of the
    ''' GaugeContainer it belongs to. Gauges, labels and pointers find each other by name strings,
    ''' such as Parent = "CircularGauges.Default" or Image = "gaugeneedle2.png", rather than by
    ''' object reference. The DebuggerStepThrough attribute makes the debugger step over this method
    ''' instead of into it.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeGaugesAndChartSelectors()
        ' The manager reads the resources embedded for frmMain. Each NamedImage below calls
        ' GetObject with a key of the form "NamedImageN.Image", and ResourceManager returns
        ' Nothing for a key it cannot find, so renaming a resource entry silently leaves that
        ' image empty.
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        ' The locals outlive this method only through the collections they are added to. Their
        ' numbers do not follow the container numbers: GaugeLabel3 to GaugeLabel5, LinearGauge1
        ' and InputValue6 end up in GaugeContainer7, and CircularGauge5 goes into GaugeContainer6.
        ' Read the Add calls, not the variable names, to see where each part lives.
        Dim GaugeLabel3 As Dundas.Gauges.WinControl.GaugeLabel = New Dundas.Gauges.WinControl.GaugeLabel
        Dim GaugeLabel4 As Dundas.Gauges.WinControl.GaugeLabel = New Dundas.Gauges.WinControl.GaugeLabel
        Dim GaugeLabel5 As Dundas.Gauges.WinControl.GaugeLabel = New Dundas.Gauges.WinControl.GaugeLabel
        ' LinearGauge1, its pointer, its two scales, NamedImage1 and InputValue6 make up the only
        ' linear gauge, which is GaugeContainer7.
        Dim LinearGauge1 As Dundas.Gauges.WinControl.LinearGauge = New Dundas.Gauges.WinControl.LinearGauge
        Dim LinearPointer1 As Dundas.Gauges.WinControl.LinearPointer = New Dundas.Gauges.WinControl.LinearPointer
        Dim LinearScale1 As Dundas.Gauges.WinControl.LinearScale = New Dundas.Gauges.WinControl.LinearScale
        Dim LinearScale2 As Dundas.Gauges.WinControl.LinearScale = New Dundas.Gauges.WinControl.LinearScale
        Dim NamedImage1 As Dundas.Gauges.WinControl.NamedImage = New Dundas.Gauges.WinControl.NamedImage
        Dim InputValue6 As Dundas.Gauges.WinControl.InputValue = New Dundas.Gauges.WinControl.InputValue
        ' This group down to InputValue5 is the half-dial gauge that goes into GaugeContainer6.
        Dim CircularGauge5 As Dundas.Gauges.WinControl.CircularGauge = New Dundas.Gauges.WinControl.CircularGauge
        Dim CircularPointer5 As Dundas.Gauges.WinControl.CircularPointer = New Dundas.Gauges.WinControl.CircularPointer
        Dim CircularRange1 As Dundas.Gauges.WinControl.CircularRange = New Dundas.Gauges.WinControl.CircularRange
        Dim CircularScale7 As Dundas.Gauges.WinControl.CircularScale = New Dundas.Gauges.WinControl.CircularScale
        Dim CircularScale8 As Dundas.Gauges.WinControl.CircularScale = New Dundas.Gauges.WinControl.CircularScale
        Dim GaugeLabel19 As Dundas.Gauges.WinControl.GaugeLabel = New Dundas.Gauges.WinControl.GaugeLabel
        Dim GaugeLabel20 As Dundas.Gauges.WinControl.GaugeLabel = New Dundas.Gauges.WinControl.GaugeLabel
        Dim NamedImage16 As Dundas.Gauges.WinControl.NamedImage = New Dundas.Gauges.WinControl.NamedImage
        Dim NamedImage17 As Dundas.Gauges.WinControl.NamedImage = New Dundas.Gauges.WinControl.NamedImage
        Dim InputValue5 As Dundas.Gauges.WinControl.InputValue = New Dundas.Gauges.WinControl.InputValue
        ' This group down to InputValue4 is the half-dial gauge that goes into GaugeContainer5.
        Dim CircularGauge4 As Dundas.Gauges.WinControl.CircularGauge = New Dundas.Gauges.WinControl.CircularGauge
        Dim CircularPointer4 As Dundas.Gauges.WinControl.CircularPointer = New Dundas.Gauges.WinControl.CircularPointer
        Dim CircularScale5 As Dundas.Gauges.WinControl.CircularScale = New Dundas.Gauges.WinControl.CircularScale
        Dim CircularScale6 As Dundas.Gauges.WinControl.CircularScale = New Dundas.Gauges.WinControl.CircularScale
        Dim GaugeLabel17 As Dundas.Gauges.WinControl.GaugeLabel = New Dundas.Gauges.WinControl.GaugeLabel
        Dim GaugeLabel18 As Dundas.Gauges.WinControl.GaugeLabel = New Dundas.Gauges.WinControl.GaugeLabel
        Dim NamedImage14 As Dundas.Gauges.WinControl.NamedImage = New Dundas.Gauges.WinControl.NamedImage
        Dim NamedImage15 As Dundas.Gauges.WinControl.NamedImage = New Dundas.Gauges.WinControl.NamedImage
        Dim InputValue4 As Dundas.Gauges.WinControl.InputValue = New Dundas.Gauges.WinControl.InputValue
        ' This group down to InputValue3 is the half-dial gauge that goes into GaugeContainer3.
        Dim CircularGauge3 As Dundas.Gauges.WinControl.CircularGauge = New Dundas.Gauges.WinControl.CircularGauge
        Dim CircularPointer3 As Dundas.Gauges.WinControl.CircularPointer = New Dundas.Gauges.WinControl.CircularPointer
        Dim CircularScale3 As Dundas.Gauges.WinControl.CircularScale = New Dundas.Gauges.WinControl.CircularScale
        Dim CircularScale4 As Dundas.Gauges.WinControl.CircularScale = New Dundas.Gauges.WinControl.CircularScale
        Dim GaugeLabel15 As Dundas.Gauges.WinControl.GaugeLabel = New Dundas.Gauges.WinControl.GaugeLabel
        Dim GaugeLabel16 As Dundas.Gauges.WinControl.GaugeLabel = New Dundas.Gauges.WinControl.GaugeLabel
        Dim NamedImage12 As Dundas.Gauges.WinControl.NamedImage = New Dundas.Gauges.WinControl.NamedImage
        Dim NamedImage13 As Dundas.Gauges.WinControl.NamedImage = New Dundas.Gauges.WinControl.NamedImage
        Dim InputValue3 As Dundas.Gauges.WinControl.InputValue = New Dundas.Gauges.WinControl.InputValue
        ' This group down to InputValue2, including NamedImage2 to NamedImage11 and
        ' NumericIndicator1, is the full-dial gauge in GaugeContainer2.
        Dim CircularGauge2 As Dundas.Gauges.WinControl.CircularGauge = New Dundas.Gauges.WinControl.CircularGauge
        Dim CircularPointer2 As Dundas.Gauges.WinControl.CircularPointer = New Dundas.Gauges.WinControl.CircularPointer
        Dim CircularScale1 As Dundas.Gauges.WinControl.CircularScale = New Dundas.Gauges.WinControl.CircularScale
        Dim CircularScale2 As Dundas.Gauges.WinControl.CircularScale = New Dundas.Gauges.WinControl.CircularScale
        Dim GaugeLabel13 As Dundas.Gauges.WinControl.GaugeLabel = New Dundas.Gauges.WinControl.GaugeLabel
        Dim GaugeLabel14 As Dundas.Gauges.WinControl.GaugeLabel = New Dundas.Gauges.WinControl.GaugeLabel
        Dim NamedImage8 As Dundas.Gauges.WinControl.NamedImage = New Dundas.Gauges.WinControl.NamedImage
        Dim NamedImage9 As Dundas.Gauges.WinControl.NamedImage = New Dundas.Gauges.WinControl.NamedImage
        Dim NamedImage10 As Dundas.Gauges.WinControl.NamedImage = New Dundas.Gauges.WinControl.NamedImage
        Dim NamedImage11 As Dundas.Gauges.WinControl.NamedImage = New Dundas.Gauges.WinControl.NamedImage
        Dim NamedImage2 As Dundas.Gauges.WinControl.NamedImage = New Dundas.Gauges.WinControl.NamedImage
        Dim NamedImage3 As Dundas.Gauges.WinControl.NamedImage = New Dundas.Gauges.WinControl.NamedImage
        Dim NamedImage4 As Dundas.Gauges.WinControl.NamedImage = New Dundas.Gauges.WinControl.NamedImage
        Dim NamedImage5 As Dundas.Gauges.WinControl.NamedImage = New Dundas.Gauges.WinControl.NamedImage
        Dim NamedImage6 As Dundas.Gauges.WinControl.NamedImage = New Dundas.Gauges.WinControl.NamedImage
        Dim NamedImage7 As Dundas.Gauges.WinControl.NamedImage = New Dundas.Gauges.WinControl.NamedImage
        Dim NumericIndicator1 As Dundas.Gauges.WinControl.NumericIndicator = New Dundas.Gauges.WinControl.NumericIndicator
        Dim InputValue2 As Dundas.Gauges.WinControl.InputValue = New Dundas.Gauges.WinControl.InputValue
        ' This group down to InputValue7, including NamedImage18 to NamedImage27, NamedImage34 and
        ' NumericIndicator4, is the full-dial gauge in GaugeContainer1.
        Dim CircularGauge1 As Dundas.Gauges.WinControl.CircularGauge = New Dundas.Gauges.WinControl.CircularGauge
        Dim CircularPointer1 As Dundas.Gauges.WinControl.CircularPointer = New Dundas.Gauges.WinControl.CircularPointer
        Dim CircularRange2 As Dundas.Gauges.WinControl.CircularRange = New Dundas.Gauges.WinControl.CircularRange
        Dim CircularRange3 As Dundas.Gauges.WinControl.CircularRange = New Dundas.Gauges.WinControl.CircularRange
        Dim CircularScale14 As Dundas.Gauges.WinControl.CircularScale = New Dundas.Gauges.WinControl.CircularScale
        Dim GaugeLabel11 As Dundas.Gauges.WinControl.GaugeLabel = New Dundas.Gauges.WinControl.GaugeLabel
        Dim GaugeLabel12 As Dundas.Gauges.WinControl.GaugeLabel = New Dundas.Gauges.WinControl.GaugeLabel
        Dim NamedImage18 As Dundas.Gauges.WinControl.NamedImage = New Dundas.Gauges.WinControl.NamedImage
        Dim NamedImage19 As Dundas.Gauges.WinControl.NamedImage = New Dundas.Gauges.WinControl.NamedImage
        Dim NamedImage20 As Dundas.Gauges.WinControl.NamedImage = New Dundas.Gauges.WinControl.NamedImage
        Dim NamedImage21 As Dundas.Gauges.WinControl.NamedImage = New Dundas.Gauges.WinControl.NamedImage
        Dim NamedImage22 As Dundas.Gauges.WinControl.NamedImage = New Dundas.Gauges.WinControl.NamedImage
        Dim NamedImage23 As Dundas.Gauges.WinControl.NamedImage = New Dundas.Gauges.WinControl.NamedImage
        Dim NamedImage24 As Dundas.Gauges.WinControl.NamedImage = New Dundas.Gauges.WinControl.NamedImage
        Dim NamedImage25 As Dundas.Gauges.WinControl.NamedImage = New Dundas.Gauges.WinControl.NamedImage
        Dim NamedImage34 As Dundas.Gauges.WinControl.NamedImage = New Dundas.Gauges.WinControl.NamedImage
        Dim NamedImage26 As Dundas.Gauges.WinControl.NamedImage = New Dundas.Gauges.WinControl.NamedImage
        Dim NamedImage27 As Dundas.Gauges.WinControl.NamedImage = New Dundas.Gauges.WinControl.NamedImage
        Dim NumericIndicator4 As Dundas.Gauges.WinControl.NumericIndicator = New Dundas.Gauges.WinControl.NumericIndicator
        Dim InputValue7 As Dundas.Gauges.WinControl.InputValue = New Dundas.Gauges.WinControl.InputValue
        ' This group down to InputValue8 is the half-dial gauge that goes into GaugeContainer4,
        ' despite the number 6 in its names.
        Dim CircularGauge6 As Dundas.Gauges.WinControl.CircularGauge = New Dundas.Gauges.WinControl.CircularGauge
        Dim CircularPointer6 As Dundas.Gauges.WinControl.CircularPointer = New Dundas.Gauges.WinControl.CircularPointer
        Dim CircularRange4 As Dundas.Gauges.WinControl.CircularRange = New Dundas.Gauges.WinControl.CircularRange
        Dim CircularScale9 As Dundas.Gauges.WinControl.CircularScale = New Dundas.Gauges.WinControl.CircularScale
        Dim CircularScale10 As Dundas.Gauges.WinControl.CircularScale = New Dundas.Gauges.WinControl.CircularScale
        Dim GaugeLabel21 As Dundas.Gauges.WinControl.GaugeLabel = New Dundas.Gauges.WinControl.GaugeLabel
        Dim GaugeLabel22 As Dundas.Gauges.WinControl.GaugeLabel = New Dundas.Gauges.WinControl.GaugeLabel
        Dim NamedImage29 As Dundas.Gauges.WinControl.NamedImage = New Dundas.Gauges.WinControl.NamedImage
        Dim NamedImage30 As Dundas.Gauges.WinControl.NamedImage = New Dundas.Gauges.WinControl.NamedImage
        Dim InputValue8 As Dundas.Gauges.WinControl.InputValue = New Dundas.Gauges.WinControl.InputValue
        '
        'tabGauges
        '
        Me.tabGauges.Controls.Add(Me.chkGauge2)
        ' In Windows Forms the control added first to a Controls collection is drawn on top. The
        ' check boxes chkGauge2, chkGauge3 and chkGauge1 are added before any gauge container, so
        ' they stay visible where they overlap a container's corner.
        Me.tabGauges.Controls.Add(Me.chkGauge3)
        Me.tabGauges.Controls.Add(Me.chkGauge1)
        ' The order of the containers also decides overlaps between them. GaugeContainer5 (x 264
        ' to 536) and GaugeContainer6 (x 528 to 800) share 8 pixels, and GaugeContainer6 is added
        ' first, so it draws over GaugeContainer5 there. GaugeContainer7 (y 169 to 257) and
        ' GaugeContainer3 (y 5 to 173) share 4 rows, and GaugeContainer7 wins.
        Me.tabGauges.Controls.Add(Me.GaugeContainer7)
        Me.tabGauges.Controls.Add(Me.GaugeContainer6)
        Me.tabGauges.Controls.Add(Me.GaugeContainer5)
        Me.tabGauges.Controls.Add(Me.GaugeContainer3)
        Me.tabGauges.Controls.Add(Me.GaugeContainer2)
        Me.tabGauges.Controls.Add(Me.GaugeContainer1)
        ' chkGauge4 is added after six containers but before GaugeContainer4, the one it sits on,
        ' so it still draws above that container.
        Me.tabGauges.Controls.Add(Me.chkGauge4)
        Me.tabGauges.Controls.Add(Me.GaugeContainer4)
        ' The tab keeps the same location and size as tabCharts, 800 by 430, so the gauge layout
        ' can use x values up to 800 and y values up to 430.
        Me.tabGauges.Location = New System.Drawing.Point(4, 22)
        Me.tabGauges.Name = "tabGauges"
        Me.tabGauges.Size = New System.Drawing.Size(800, 430)
        Me.tabGauges.TabIndex = 1
        Me.tabGauges.Text = "Gauges"
        '
        'chkGauge6
        '
        Me.chkGauge6.Location = New System.Drawing.Point(552, 285)
        Me.chkGauge6.Name = "chkGauge6"
        Me.chkGauge6.Size = New System.Drawing.Size(16, 24)
        ' The TabIndex values 51 to 57 fix the keyboard order of the gauge check boxes: chkGauge1,
        ' chkGauge4, chkGauge3, chkGauge2, chkGauge7, chkGauge5 and then chkGauge6.
        Me.chkGauge6.TabIndex = 57
        '
        'chkGauge5
        '
        Me.chkGauge5.Location = New System.Drawing.Point(288, 285)
        Me.chkGauge5.Name = "chkGauge5"
        Me.chkGauge5.Size = New System.Drawing.Size(16, 24)
        Me.chkGauge5.TabIndex = 56
        '
        'chkGauge7
        '
        Me.chkGauge7.Location = New System.Drawing.Point(248, 205)
        Me.chkGauge7.Name = "chkGauge7"
        ' This is the only gauge check box that is 16 high instead of 24.
        Me.chkGauge7.Size = New System.Drawing.Size(16, 16)
        Me.chkGauge7.TabIndex = 55
        '
        'chkGauge2
        '
        Me.chkGauge2.Location = New System.Drawing.Point(552, 29)
        Me.chkGauge2.Name = "chkGauge2"
        Me.chkGauge2.Size = New System.Drawing.Size(16, 24)
        Me.chkGauge2.TabIndex = 54
        '
        'chkGauge3
        '
        Me.chkGauge3.Location = New System.Drawing.Point(288, 29)
        Me.chkGauge3.Name = "chkGauge3"
        Me.chkGauge3.Size = New System.Drawing.Size(16, 24)
        Me.chkGauge3.TabIndex = 53
        '
        'chkGauge1
        '
        Me.chkGauge1.Location = New System.Drawing.Point(24, 29)
        Me.chkGauge1.Name = "chkGauge1"
        Me.chkGauge1.Size = New System.Drawing.Size(16, 24)
        Me.chkGauge1.TabIndex = 51
        '
        'GaugeContainer7
        '
        Me.GaugeContainer7.BackFrame.Shape = Dundas.Gauges.WinControl.BackFrameShape.Rectangular
        Me.GaugeContainer7.BackFrame.Style = Dundas.Gauges.WinControl.BackFrameStyle.None
        ' GaugeLabel3, GaugeLabel4 and GaugeLabel5 share one 97 by 88 box at about (1.47, 5.67).
        ' They are told apart only by TextAlignment (TopCenter, TopRight, BottomRight), so moving
        ' one label without the others misaligns the set.
        GaugeLabel3.BackColor = System.Drawing.Color.Empty
        GaugeLabel3.BackGradientEndColor = System.Drawing.Color.Empty
        GaugeLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        GaugeLabel3.Location.X = 1.470587!
        GaugeLabel3.Location.Y = 5.666666!
        GaugeLabel3.Name = "Label1"
        ' Parent is resolved by collection and name. "LinearGauges.Default" matches LinearGauge1
        ' only because its Name is set to "Default" below, so renaming that gauge detaches all
        ' three labels.
        GaugeLabel3.Parent = "LinearGauges.Default"
        ' Each label in this container turns ResizeMode off and carries its own explicit
        ' 9.75-point bold font.
        GaugeLabel3.ResizeMode = Dundas.Gauges.WinControl.ResizeMode.None
        GaugeLabel3.Size.Height = 88.0!
        GaugeLabel3.Size.Width = 97.0!
        GaugeLabel3.Text = "MAF Air Flow Rate"
        GaugeLabel3.TextAlignment = System.Drawing.ContentAlignment.TopCenter
        GaugeLabel4.BackColor = System.Drawing.Color.Empty
        GaugeLabel4.BackGradientEndColor = System.Drawing.Color.Empty
        GaugeLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        GaugeLabel4.Location.X = 1.470589!
        GaugeLabel4.Location.Y = 5.666667!
        GaugeLabel4.Name = "Label2"
        GaugeLabel4.Parent = "LinearGauges.Default"
        GaugeLabel4.ResizeMode = Dundas.Gauges.WinControl.ResizeMode.None
        GaugeLabel4.Size.Height = 88.0!
        GaugeLabel4.Size.Width = 97.0!
        GaugeLabel4.Text = "lb/Min"
        GaugeLabel4.TextAlignment = System.Drawing.ContentAlignment.TopRight
        GaugeLabel5.BackColor = System.Drawing.Color.Empty
        GaugeLabel5.BackGradientEndColor = System.Drawing.Color.Empty
        GaugeLabel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        GaugeLabel5.Location.X = 1.470589!
        GaugeLabel5.Location.Y = 5.666666!
        GaugeLabel5.Name = "Label3"
        GaugeLabel5.Parent = "LinearGauges.Default"
        GaugeLabel5.ResizeMode = Dundas.Gauges.WinControl.ResizeMode.None
        GaugeLabel5.Size.Height = 88.0!
        GaugeLabel5.Size.Width = 97.0!
        GaugeLabel5.Text = "GPM"
        GaugeLabel5.TextAlignment = System.Drawing.ContentAlignment.BottomRight
        ' The labels belong to the container's Labels collection, not to the gauge. Only the
        ' Parent string ties them to LinearGauge1.
        Me.GaugeContainer7.Labels.Add(GaugeLabel3)
        Me.GaugeContainer7.Labels.Add(GaugeLabel4)
        Me.GaugeContainer7.Labels.Add(GaugeLabel5)
        ' The gauge draws its own edged rectangular frame with a simple glass effect, while the
        ' container's frame style is None.
        LinearGauge1.BackFrame.GlassEffect = Dundas.Gauges.WinControl.GlassEffect.Simple
        LinearGauge1.BackFrame.Shape = Dundas.Gauges.WinControl.BackFrameShape.Rectangular
        LinearGauge1.BackFrame.Style = Dundas.Gauges.WinControl.BackFrameStyle.Edged
        ' Location 0,0 with Size 100 by 100 gives the gauge the same placement values as the
        ' full-dial gauges in GaugeContainer1 and GaugeContainer2.
        LinearGauge1.Location.X = 0.0!
        LinearGauge1.Location.Y = 0.0!
        LinearGauge1.Name = "Default"
        ' Horizontal orientation lays the scales out along the width, which suits the container's
        ' 272 by 88 shape.
        LinearGauge1.Orientation = Dundas.Gauges.WinControl.GaugeOrientation.Horizontal
        ' With dampening enabled, a new value moves the pointer gradually instead of in one jump.
        ' Every pointer in this method has it switched on.
        LinearPointer1.DampeningEnabled = True
        ' "gaugeblanko.png" is looked up among this container's NamedImages. It matches
        ' NamedImage1 only through the Name given to it further down, not through a file on disk.
        LinearPointer1.Image = "gaugeblanko.png"
        LinearPointer1.MarkerLength = 14.0!
        ' MarkerStyle None together with the image above makes the pointer's appearance come from
        ' the named image rather than from a marker shape.
        LinearPointer1.MarkerStyle = Dundas.Gauges.WinControl.MarkerStyle.None
        LinearPointer1.Name = "Default"
        LinearPointer1.Placement = Dundas.Gauges.WinControl.Placement.Outside
        LinearPointer1.ThermometerBackColor = System.Drawing.Color.Empty
        LinearPointer1.ThermometerBackGradientEndColor = System.Drawing.Color.Empty
        LinearGauge1.Pointers.Add(LinearPointer1)
        ' The first scale added is the one named "Default". It is the visible 4-wide red bar,
        ' labelled every 25, and its Maximum is left at the library default.
        LinearScale1.FillColor = System.Drawing.Color.Red
        LinearScale1.Interval = 25
        LinearScale1.Name = "Default"
        LinearScale1.Width = 4.0!
        ' The second scale runs to 12 in steps of 3. With Minimum left at its default, that is 12
        ' / 3 = 4 intervals and five labels.
        LinearScale2.Interval = 3
        LinearScale2.LabelStyle.Placement = Dundas.Gauges.WinControl.Placement.Cross
        LinearScale2.Maximum = 12
        ' Width 0 and a minor tick length of 0 draw no bar and no minor ticks for this scale. Only
        ' its labels remain, placed across the scale line by the Cross placement.
        LinearScale2.MinorTickMark.Length = 0.0!
        LinearScale2.Name = "Scale1"
        LinearScale2.Width = 0.0!
        ' Both scales are added to the same gauge in this order, so the red "Default" scale comes
        ' before "Scale1" in the Scales collection.
        LinearGauge1.Scales.Add(LinearScale1)
        LinearGauge1.Scales.Add(LinearScale2)
        LinearGauge1.Size.Height = 100.0!
        LinearGauge1.Size.Width = 100.0!
        Me.GaugeContainer7.LinearGauges.Add(LinearGauge1)
        Me.GaugeContainer7.Location = New System.Drawing.Point(264, 169)
        Me.GaugeContainer7.Name = "GaugeContainer7"
        ' The resource key "NamedImage1.Image" loads the bitmap, and the Name "gaugeblanko.png" is
        ' the key the linear pointer's Image string resolves against.
        NamedImage1.Image = CType(resources.GetObject("NamedImage1.Image"), System.Drawing.Image)
        NamedImage1.Name = "gaugeblanko.png"
        Me.GaugeContainer7.NamedImages.Add(NamedImage1)
        Me.GaugeContainer7.Size = New System.Drawing.Size(272, 88)
        Me.GaugeContainer7.TabIndex = 50
        ' Each container gets its own input value, and all of them are named "Default". Code that
        ' feeds a reading must therefore pick the container first; the value name alone does not
        ' identify a gauge.
        InputValue6.Name = "Default"
        Me.GaugeContainer7.Values.Add(InputValue6)
        '
        'GaugeContainer6
        '
        Me.GaugeContainer6.AutoLayout = False
        Me.GaugeContainer6.BackFrame.Shape = Dundas.Gauges.WinControl.BackFrameShape.AutoShape
        Me.GaugeContainer6.BackFrame.Style = Dundas.Gauges.WinControl.BackFrameStyle.None
        ' The container frame is None and the gauge frame is edged, so the only visible frame is
        ' the gauge's own, shaped to fit the half dial.
        CircularGauge5.BackFrame.GlassEffect = Dundas.Gauges.WinControl.GlassEffect.Simple
        CircularGauge5.BackFrame.Shape = Dundas.Gauges.WinControl.BackFrameShape.AutoShape
        CircularGauge5.BackFrame.Style = Dundas.Gauges.WinControl.BackFrameStyle.Edged
        ' The four half-dial gauges (CircularGauge3 to CircularGauge6) all use this location, this
        ' 100 by 100 size and this pivot, so their dials line up the same way inside their
        ' containers.
        CircularGauge5.Location.X = 15.29412!
        CircularGauge5.Location.Y = 1.863354!
        CircularGauge5.Name = "Default"
        ' The pivot is at (25, 76) instead of the centre (50, 50) used by the full dials. That is
        ' where the needle turns for the 180-degree arcs set on both scales below.
        CircularGauge5.PivotPoint.X = 25.0!
        CircularGauge5.PivotPoint.Y = 76.0!
        ' The cap image and CapWidth are set, but CapVisible is False on the next lines, so no cap
        ' is drawn while that flag stays off.
        CircularPointer5.CapImage = "gaugeblanko.png"
        CircularPointer5.CapOnTop = False
        CircularPointer5.CapVisible = False
        CircularPointer5.CapWidth = 40.0!
        CircularPointer5.DampeningEnabled = True
        ' DistanceFromScale 5 matches the value on CircularPointer1, CircularPointer3,
        ' CircularPointer4 and CircularPointer6; only CircularPointer2 uses 6.
        CircularPointer5.DistanceFromScale = 5.0!
        ' Every circular pointer in this method uses "gaugeneedle2.png", and every container that
        ' holds one adds its own NamedImage with that name. The image must be registered in each
        ' container separately.
        CircularPointer5.Image = "gaugeneedle2.png"
        CircularPointer5.Name = "Default"
        CircularPointer5.Width = 7.0!
        CircularGauge5.Pointers.Add(CircularPointer5)
        ' The range covers 0 to 250, the whole span of CircularScale7, so the band runs along all
        ' 180 degrees of the dial. No FillColor is set here, unlike the orange range in
        ' GaugeContainer4.
        CircularRange1.BorderWidth = 0
        ' Every range in this method uses the same DistanceFromScale of -11, so the bands share
        ' one offset from their scale.
        CircularRange1.DistanceFromScale = -11.0!
        CircularRange1.EndValue = 250.0R
        CircularRange1.EndWidth = 15.0!
        CircularRange1.Name = "Default"
        CircularRange1.StartValue = 0.0R
        CircularGauge5.Ranges.Add(CircularRange1)
        ' The outer scale runs from 0 to 250 in steps of 50. That is 250 / 50 = 5 intervals, six
        ' labels, and 180 / 5 = 36 degrees per interval.
        CircularScale7.Interval = 50.0R
        CircularScale7.Maximum = 250.0R
        CircularScale7.Name = "Default"
        CircularScale7.Radius = 57.0!
        CircularScale7.StartAngle = 90.0!
        CircularScale7.SweepAngle = 180.0!
        CircularScale7.Width = 0.0!
        ' The inner scale spans -18 to 121 on the same 90-degree start and 180-degree sweep, so
        ' the two arcs pair linearly: a point reading v outside reads -18 + v × 139 / 250 inside.
        ' For example, 100 pairs with about 37.6. (250 − 32) × 5/9 ≈ 121 and (0 − 32) × 5/9 ≈ −18,
        ' matching the "F° / C°" label.
        CircularScale8.FillColor = System.Drawing.Color.SlateGray
        ' 139 is not a multiple of 24, so stepping from -18 by 24 reaches 102 and stops short of
        ' the 121 end.
        CircularScale8.Interval = 24.0R
        CircularScale8.Maximum = 121.0R
        CircularScale8.Minimum = -18.0R
        CircularScale8.Name = "Scale1"
        ' Radius 41 against 57 on the outer scale puts this scale's arc and labels inside the
        ' other one. Its Width of 2 with a SlateGray fill is the only scale line drawn on this
        ' dial, because the outer scale has Width 0.
        CircularScale8.Radius = 41.0!
        CircularScale8.StartAngle = 90.0!
        CircularScale8.SweepAngle = 180.0!
        CircularScale8.Width = 2.0!
        CircularGauge5.Scales.Add(CircularScale7)
        CircularGauge5.Scales.Add(CircularScale8)
        CircularGauge5.Size.Height = 100.0!
        CircularGauge5.Size.Width = 100.0!
        Me.GaugeContainer6.CircularGauges.Add(CircularGauge5)
        ' GaugeLabel19 and GaugeLabel20 share one 57 by 59 box. TopCenter and BottomCenter put the
        ' title above and the units below within the same space.
        GaugeLabel19.BackColor = System.Drawing.Color.Empty
        GaugeLabel19.BackGradientEndColor = System.Drawing.Color.Empty
        GaugeLabel19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        ' A negative X lets the label box start slightly left of the gauge it is parented to. The
        ' tiny difference from GaugeLabel20's X has no effect on the alignment pairing.
        GaugeLabel19.Location.X = -3.299398!
        GaugeLabel19.Location.Y = 4.23566!
        GaugeLabel19.Name = "Label1"
        GaugeLabel19.Parent = "CircularGauges.Default"
        GaugeLabel19.ResizeMode = Dundas.Gauges.WinControl.ResizeMode.None
        GaugeLabel19.Size.Height = 59.0!
        GaugeLabel19.Size.Width = 57.0!
        GaugeLabel19.Text = "Air Temp"
        GaugeLabel19.TextAlignment = System.Drawing.ContentAlignment.TopCenter
        GaugeLabel20.BackColor = System.Drawing.Color.Empty
        GaugeLabel20.BackGradientEndColor = System.Drawing.Color.Empty
        GaugeLabel20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        GaugeLabel20.Location.X = -3.299327!
        GaugeLabel20.Location.Y = 4.23566!
        GaugeLabel20.Name = "Label2"
        GaugeLabel20.Parent = "CircularGauges.Default"
        GaugeLabel20.ResizeMode = Dundas.Gauges.WinControl.ResizeMode.None
        GaugeLabel20.Size.Height = 59.0!
        GaugeLabel20.Size.Width = 57.0!
        GaugeLabel20.Text = "F° / C°"
        GaugeLabel20.TextAlignment = System.Drawing.ContentAlignment.BottomCenter
        Me.GaugeContainer6.Labels.Add(GaugeLabel19)
        Me.GaugeContainer6.Labels.Add(GaugeLabel20)
        ' The container's origin (528, 261) is what chkGauge6 is offset from, and its 272 by 168
        ' size is shared by every half-dial container.
        Me.GaugeContainer6.Location = New System.Drawing.Point(528, 261)
        Me.GaugeContainer6.Name = "GaugeContainer6"
        ' The resource keys do not follow the variable names: NamedImage16 loads
        ' "NamedImage2.Image" and NamedImage17 loads "NamedImage3.Image". Only the key string
        ' matters when the .resx entries are renamed.
        NamedImage16.Image = CType(resources.GetObject("NamedImage2.Image"), System.Drawing.Image)
        NamedImage16.Name = "gaugeblanko.png"
        NamedImage17.Image = CType(resources.GetObject("NamedImage3.Image"), System.Drawing.Image)
        NamedImage17.Name = "gaugeneedle2.png"
        Me.GaugeContainer6.NamedImages.Add(NamedImage16)
        Me.GaugeContainer6.NamedImages.Add(NamedImage17)
        Me.GaugeContainer6.Size = New System.Drawing.Size(272, 168)
        Me.GaugeContainer6.TabIndex = 49
        ' GaugeContainer6's own "Default" input value is separate from the identically named ones
        ' in the other containers.
        InputValue5.Name = "Default"
        Me.GaugeContainer6.Values.Add(InputValue5)
        '
        'GaugeContainer5
        '
        Me.GaugeContainer5.AutoLayout = False
        Me.GaugeContainer5.BackFrame.Shape = Dundas.Gauges.WinControl.BackFrameShape.AutoShape
        Me.GaugeContainer5.BackFrame.Style = Dundas.Gauges.WinControl.BackFrameStyle.None
        CircularGauge4.BackFrame.GlassEffect = Dundas.Gauges.WinControl.GlassEffect.Simple
        CircularGauge4.BackFrame.Shape = Dundas.Gauges.WinControl.BackFrameShape.AutoShape
        CircularGauge4.BackFrame.Style = Dundas.Gauges.WinControl.BackFrameStyle.Edged
        CircularGauge4.Location.X = 15.29412!
        CircularGauge4.Location.Y = 1.863354!
        CircularGauge4.Name = "Default"
        CircularGauge4.PivotPoint.X = 25.0!
        CircularGauge4.PivotPoint.Y = 76.0!
        CircularPointer4.CapImage = "gaugeblanko.png"
        CircularPointer4.CapOnTop = False
        CircularPointer4.CapVisible = False
        CircularPointer4.CapWidth = 40.0!
        CircularPointer4.DampeningEnabled = True
        CircularPointer4.DistanceFromScale = 5.0!
        CircularPointer4.Image = "gaugeneedle2.png"
        CircularPointer4.Name = "Default"
        CircularPointer4.Width = 7.0!
        CircularGauge4.Pointers.Add(CircularPointer4)
        ' The outer scale is labelled every 25 and leaves Maximum at the library default, so the
        ' pairing of its arc with the 0 to 690 inner arc depends on that default.
        CircularScale5.Interval = 25.0R
        CircularScale5.Name = "Default"
        CircularScale5.Radius = 57.0!
        CircularScale5.StartAngle = 90.0!
        CircularScale5.SweepAngle = 180.0!
        CircularScale5.Width = 0.0!
        ' The inner scale runs from 0 to 690 in steps of 138. That is 690 / 138 = 5 intervals, six
        ' labels at 0, 138, 276, 414, 552 and 690, and 36 degrees per interval over the 180-degree
        ' sweep.
        CircularScale6.FillColor = System.Drawing.Color.SlateGray
        CircularScale6.Interval = 138.0R
        CircularScale6.Maximum = 690.0R
        CircularScale6.Name = "Scale1"
        CircularScale6.Radius = 41.0!
        CircularScale6.StartAngle = 90.0!
        CircularScale6.SweepAngle = 180.0!
        CircularScale6.Width = 2.0!
        CircularGauge4.Scales.Add(CircularScale5)
        CircularGauge4.Scales.Add(CircularScale6)
        CircularGauge4.Size.Height = 100.0!
        CircularGauge4.Size.Width = 100.0!
        Me.GaugeContainer5.CircularGauges.Add(CircularGauge4)
        GaugeLabel17.BackColor = System.Drawing.Color.Empty
        GaugeLabel17.BackGradientEndColor = System.Drawing.Color.Empty
        GaugeLabel17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        ' These labels sit further left and lower (-5.3, 7.24) and are 62 wide instead of 57,
        ' which gives the longer title text more room within the same top and bottom alignment
        ' scheme.
        GaugeLabel17.Location.X = -5.299398!
        GaugeLabel17.Location.Y = 7.23566!
        GaugeLabel17.Name = "Label1"
        GaugeLabel17.Parent = "CircularGauges.Default"
        GaugeLabel17.ResizeMode = Dundas.Gauges.WinControl.ResizeMode.None
        GaugeLabel17.Size.Height = 59.0!
        GaugeLabel17.Size.Width = 62.0!
        GaugeLabel17.Text = "Intake Manifold"
        GaugeLabel17.TextAlignment = System.Drawing.ContentAlignment.TopCenter
        GaugeLabel18.BackColor = System.Drawing.Color.Empty
        GaugeLabel18.BackGradientEndColor = System.Drawing.Color.Empty
        GaugeLabel18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        GaugeLabel18.Location.X = -5.299399!
        GaugeLabel18.Location.Y = 7.235668!
        GaugeLabel18.Name = "Label2"
        GaugeLabel18.Parent = "CircularGauges.Default"
        GaugeLabel18.ResizeMode = Dundas.Gauges.WinControl.ResizeMode.None
        GaugeLabel18.Size.Height = 59.0!
        GaugeLabel18.Size.Width = 62.0!
        GaugeLabel18.Text = "PSI / kPa"
        GaugeLabel18.TextAlignment = System.Drawing.ContentAlignment.BottomCenter
        ' Both labels are parented to "CircularGauges.Default", which resolves to CircularGauge4
        ' because that gauge's Name is "Default" within this container.
        Me.GaugeContainer5.Labels.Add(GaugeLabel17)
        Me.GaugeContainer5.Labels.Add(GaugeLabel18)
        Me.GaugeContainer5.Location = New System.Drawing.Point(264, 261)
        Me.GaugeContainer5.Name = "GaugeContainer5"
        ' NamedImage14 and NamedImage15 load the resource keys "NamedImage4.Image" and
        ' "NamedImage5.Image" but register as "gaugeblanko.png" and "gaugeneedle2.png", the names
        ' CircularPointer4 refers to.
        NamedImage14.Image = CType(resources.GetObject("NamedImage4.Image"), System.Drawing.Image)
        NamedImage14.Name = "gaugeblanko.png"
        NamedImage15.Image = CType(resources.GetObject("NamedImage5.Image"), System.Drawing.Image)
        NamedImage15.Name = "gaugeneedle2.png"
        Me.GaugeContainer5.NamedImages.Add(NamedImage14)
        Me.GaugeContainer5.NamedImages.Add(NamedImage15)
        Me.GaugeContainer5.Size = New System.Drawing.Size(272, 168)
        Me.GaugeContainer5.TabIndex = 48
        InputValue4.Name = "Default"
        Me.GaugeContainer5.Values.Add(InputValue4)
        '
        'GaugeContainer3
        '
        Me.GaugeContainer3.AutoLayout = False
        Me.GaugeContainer3.BackFrame.Shape = Dundas.Gauges.WinControl.BackFrameShape.AutoShape
        Me.GaugeContainer3.BackFrame.Style = Dundas.Gauges.WinControl.BackFrameStyle.None
        CircularGauge3.BackFrame.GlassEffect = Dundas.Gauges.WinControl.GlassEffect.Simple
        CircularGauge3.BackFrame.Shape = Dundas.Gauges.WinControl.BackFrameShape.AutoShape
        CircularGauge3.BackFrame.Style = Dundas.Gauges.WinControl.BackFrameStyle.Edged
        CircularGauge3.Location.X = 15.29412!
        CircularGauge3.Location.Y = 1.863354!
        CircularGauge3.Name = "Default"
        CircularGauge3.PivotPoint.X = 25.0!
        CircularGauge3.PivotPoint.Y = 76.0!
        CircularPointer3.CapImage = "gaugeblanko.png"
        CircularPointer3.CapOnTop = False
        CircularPointer3.CapVisible = False
        CircularPointer3.CapWidth = 40.0!
        CircularPointer3.DampeningEnabled = True
        CircularPointer3.DistanceFromScale = 5.0!
        CircularPointer3.Image = "gaugeneedle2.png"
        CircularPointer3.Name = "Default"
        CircularPointer3.Width = 7.0!
        CircularGauge3.Pointers.Add(CircularPointer3)
        ' This outer scale is labelled every 25 and leaves Maximum at its default, exactly as
        ' CircularScale5 does.
        CircularScale3.Interval = 25.0R
        CircularScale3.Name = "Default"
        CircularScale3.Radius = 57.0!
        CircularScale3.StartAngle = 90.0!
        CircularScale3.SweepAngle = 180.0!
        CircularScale3.Width = 0.0!
        CircularScale4.FillColor = System.Drawing.Color.SlateGray
        ' 690 / 138 = 5 intervals again, so this dial's inner labels fall at the same six values
        ' and angles as GaugeContainer5's.
        CircularScale4.Interval = 138.0R
        CircularScale4.Maximum = 690.0R
        CircularScale4.Name = "Scale1"
        CircularScale4.Radius = 41.0!
        CircularScale4.StartAngle = 90.0!
        CircularScale4.SweepAngle = 180.0!
        CircularScale4.Width = 2.0!
        CircularGauge3.Scales.Add(CircularScale3)
        CircularGauge3.Scales.Add(CircularScale4)
        CircularGauge3.Size.Height = 100.0!
        CircularGauge3.Size.Width = 100.0!
        Me.GaugeContainer3.CircularGauges.Add(CircularGauge3)
        GaugeLabel15.BackColor = System.Drawing.Color.Empty
        GaugeLabel15.BackGradientEndColor = System.Drawing.Color.Empty
        GaugeLabel15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        ' At y 6.24 this box is one unit higher than GaugeContainer5's labels and 57 wide instead
        ' of 62, so the two pressure dials place their text slightly differently.
        GaugeLabel15.Location.X = -3.299398!
        GaugeLabel15.Location.Y = 6.23566!
        GaugeLabel15.Name = "Label1"
        GaugeLabel15.Parent = "CircularGauges.Default"
        GaugeLabel15.ResizeMode = Dundas.Gauges.WinControl.ResizeMode.None
        GaugeLabel15.Size.Height = 59.0!
        GaugeLabel15.Size.Width = 57.0!
        GaugeLabel15.Text = "Fuel Pressure"
        GaugeLabel15.TextAlignment = System.Drawing.ContentAlignment.TopCenter
        GaugeLabel16.BackColor = System.Drawing.Color.Empty
        GaugeLabel16.BackGradientEndColor = System.Drawing.Color.Empty
        GaugeLabel16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        GaugeLabel16.Location.X = -3.299403!
        GaugeLabel16.Location.Y = 6.23566!
        GaugeLabel16.Name = "Label2"
        GaugeLabel16.Parent = "CircularGauges.Default"
        GaugeLabel16.ResizeMode = Dundas.Gauges.WinControl.ResizeMode.None
        GaugeLabel16.Size.Height = 59.0!
        GaugeLabel16.Size.Width = 57.0!
        GaugeLabel16.Text = "PSI / kPa"
        GaugeLabel16.TextAlignment = System.Drawing.ContentAlignment.BottomCenter
        Me.GaugeContainer3.Labels.Add(GaugeLabel15)
        Me.GaugeContainer3.Labels.Add(GaugeLabel16)
        ' The origin (264, 5) is what chkGauge3 is offset from. With the 168 height, the container
        ' reaches y 173 and shares 4 rows with GaugeContainer7 below.
        Me.GaugeContainer3.Location = New System.Drawing.Point(264, 5)
        Me.GaugeContainer3.Name = "GaugeContainer3"
        ' The keys "NamedImage6.Image" and "NamedImage7.Image" feed the two names this container's
        ' pointer uses.
        NamedImage12.Image = CType(resources.GetObject("NamedImage6.Image"), System.Drawing.Image)
        NamedImage12.Name = "gaugeblanko.png"
        NamedImage13.Image = CType(resources.GetObject("NamedImage7.Image"), System.Drawing.Image)
        NamedImage13.Name = "gaugeneedle2.png"
        Me.GaugeContainer3.NamedImages.Add(NamedImage12)
        Me.GaugeContainer3.NamedImages.Add(NamedImage13)
        Me.GaugeContainer3.Size = New System.Drawing.Size(272, 168)
        Me.GaugeContainer3.TabIndex = 46
        InputValue3.Name = "Default"
        Me.GaugeContainer3.Values.Add(InputValue3)
        '
        'GaugeContainer2
        '
        Me.GaugeContainer2.AutoLayout = False
        Me.GaugeContainer2.BackFrame.FrameColor = System.Drawing.Color.Silver
        Me.GaugeContainer2.BackFrame.Shape = Dundas.Gauges.WinControl.BackFrameShape.Rectangular
        Me.GaugeContainer2.BackFrame.Style = Dundas.Gauges.WinControl.BackFrameStyle.None
        CircularGauge2.BackFrame.GlassEffect = Dundas.Gauges.WinControl.GlassEffect.Simple
        CircularGauge2.BackFrame.Shape = Dundas.Gauges.WinControl.BackFrameShape.Circular
        CircularGauge2.BackFrame.Style = Dundas.Gauges.WinControl.BackFrameStyle.Edged
        CircularGauge2.Location.X = 0.0!
        CircularGauge2.Location.Y = 0.0!
        CircularGauge2.Name = "Default"
        CircularGauge2.PivotPoint.X = 50.0!
        CircularGauge2.PivotPoint.Y = 50.0!
        ' CapOnTop False and CapReflection True affect how the cap image is drawn. NeedleStyle
        ' Style4 and a ShadowOffset of 4 match CircularPointer1, so the two full dials share a
        ' needle look.
        CircularPointer2.CapImage = "gaugeblanko.png"
        CircularPointer2.CapOnTop = False
        CircularPointer2.CapReflection = True
        CircularPointer2.CapWidth = 40.0!
        CircularPointer2.DampeningEnabled = True
        CircularPointer2.DistanceFromScale = 6.0!
        CircularPointer2.Image = "gaugeneedle2.png"
        CircularPointer2.Name = "Default"
        CircularPointer2.NeedleStyle = Dundas.Gauges.WinControl.NeedleStyle.Style4
        CircularPointer2.ShadowOffset = 4.0!
        CircularPointer2.Width = 7.0!
        CircularGauge2.Pointers.Add(CircularPointer2)
        ' The outer scale runs from 0 to 180 in steps of 20, which is 9 intervals. Over a
        ' 265-degree sweep that is about 29.4 degrees per interval.
        CircularScale1.Interval = 20.0R
        ' AllowUpsideDown keeps labels on the lower part of a 265-degree arc from being turned to
        ' stay upright. Both scales of this dial and CircularScale14 set it.
        CircularScale1.LabelStyle.AllowUpsideDown = True
        CircularScale1.MajorTickMark.FillColor = System.Drawing.Color.White
        ' White major ticks of length 18 and minor ticks of length 10 are the only visible marks
        ' of this scale, because its Width is 0.
        CircularScale1.MajorTickMark.Length = 18.0!
        CircularScale1.Maximum = 180.0R
        CircularScale1.MinorTickMark.FillColor = System.Drawing.Color.White
        CircularScale1.MinorTickMark.Length = 10.0!
        CircularScale1.Name = "Default"
        CircularScale1.StartAngle = 45.0!
        CircularScale1.SweepAngle = 265.0!
        CircularScale1.Width = 0.0!
        ' The inner scale has radius 24 and runs from 0 to 290 on the same 45-degree start and
        ' 265-degree sweep. The arcs therefore pair linearly: v on the outer scale sits beside v ×
        ' 290 / 180 inside, so 100 sits beside about 161.
        CircularScale2.FillColor = System.Drawing.Color.LightSlateGray
        CircularScale2.LabelStyle.AllowUpsideDown = True
        CircularScale2.Maximum = 290.0R
        CircularScale2.Name = "Scale1"
        CircularScale2.Radius = 24.0!
        CircularScale2.StartAngle = 45.0!
        CircularScale2.SweepAngle = 265.0!
        CircularGauge2.Scales.Add(CircularScale1)
        CircularGauge2.Scales.Add(CircularScale2)
        CircularGauge2.Size.Height = 100.0!
        CircularGauge2.Size.Width = 100.0!
        Me.GaugeContainer2.CircularGauges.Add(CircularGauge2)
        ' GaugeLabel13 and GaugeLabel14 share a 15 by 15 box at x 42.36. Its centre is 42.36 + 7.5
        ' = 49.86, almost exactly the pivot x of 50, so the text sits under the needle's axis.
        GaugeLabel13.BackColor = System.Drawing.Color.Empty
        GaugeLabel13.BackGradientEndColor = System.Drawing.Color.Empty
        GaugeLabel13.Location.X = 42.35622!
        GaugeLabel13.Location.Y = 29.38054!
        GaugeLabel13.Name = "Label1"
        GaugeLabel13.Parent = "CircularGauges.Default"
        GaugeLabel13.Size.Height = 15.0!
        GaugeLabel13.Size.Width = 15.0!
        GaugeLabel13.Text = "MPH"
        ' MiddleCenter against BottomCenter separates the two texts vertically within the shared
        ' box. GaugeLabel13 leaves ResizeMode at its default, unlike its partner.
        GaugeLabel13.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        GaugeLabel14.BackColor = System.Drawing.Color.Empty
        GaugeLabel14.BackGradientEndColor = System.Drawing.Color.Empty
        GaugeLabel14.Location.X = 42.35622!
        GaugeLabel14.Location.Y = 29.38054!
        GaugeLabel14.Name = "Label2"
        GaugeLabel14.Parent = "CircularGauges.Default"
        GaugeLabel14.ResizeMode = Dundas.Gauges.WinControl.ResizeMode.None
        GaugeLabel14.Size.Height = 15.0!
        GaugeLabel14.Size.Width = 15.0!
        GaugeLabel14.Text = "KPH"
        GaugeLabel14.TextAlignment = System.Drawing.ContentAlignment.BottomCenter
        Me.GaugeContainer2.Labels.Add(GaugeLabel13)
        Me.GaugeContainer2.Labels.Add(GaugeLabel14)
        Me.GaugeContainer2.Location = New System.Drawing.Point(536, 5)
        Me.GaugeContainer2.Name = "GaugeContainer2"
        ' Here the resource keys run from NamedImage8 to NamedImage17, while the variables
        ' NamedImage2 to NamedImage7 take keys 12 to 17. The Name of each entry is the key that
        ' Image and CapImage strings resolve against; CircularPointer2 names "gaugeneedle2.png"
        ' and "gaugeblanko.png".
        NamedImage8.Image = CType(resources.GetObject("NamedImage8.Image"), System.Drawing.Image)
        NamedImage8.Name = "cd_gold.png"
        NamedImage9.Image = CType(resources.GetObject("NamedImage9.Image"), System.Drawing.Image)
        NamedImage9.Name = "bwmonkeyside.gif"
        NamedImage10.Image = CType(resources.GetObject("NamedImage10.Image"), System.Drawing.Image)
        NamedImage10.Name = "bigosmall.jpg"
        NamedImage11.Image = CType(resources.GetObject("NamedImage11.Image"), System.Drawing.Image)
        NamedImage11.Name = "digiBMP.bmp"
        NamedImage2.Image = CType(resources.GetObject("NamedImage12.Image"), System.Drawing.Image)
        NamedImage2.Name = "gaugeo.bmp"
        NamedImage3.Image = CType(resources.GetObject("NamedImage13.Image"), System.Drawing.Image)
        NamedImage3.Name = "gaugecap5.png"
        NamedImage4.Image = CType(resources.GetObject("NamedImage14.Image"), System.Drawing.Image)
        NamedImage4.Name = "gaugecap8.png"
        NamedImage5.Image = CType(resources.GetObject("NamedImage15.Image"), System.Drawing.Image)
        NamedImage5.Name = "NamedImage1"
        NamedImage6.Image = CType(resources.GetObject("NamedImage16.Image"), System.Drawing.Image)
        NamedImage6.Name = "gaugeneedle2.png"
        NamedImage7.Image = CType(resources.GetObject("NamedImage17.Image"), System.Drawing.Image)
        NamedImage7.Name = "gaugeblanko.png"
        ' The order of the Add calls only sets their order in the collection. Pointers find their
        ' image by Name, not by position.
        Me.GaugeContainer2.NamedImages.Add(NamedImage8)
        Me.GaugeContainer2.NamedImages.Add(NamedImage9)
        Me.GaugeContainer2.NamedImages.Add(NamedImage10)
        Me.GaugeContainer2.NamedImages.Add(NamedImage11)
        Me.GaugeContainer2.NamedImages.Add(NamedImage2)
        Me.GaugeContainer2.NamedImages.Add(NamedImage3)
        Me.GaugeContainer2.NamedImages.Add(NamedImage4)
        Me.GaugeContainer2.NamedImages.Add(NamedImage5)
        Me.GaugeContainer2.NamedImages.Add(NamedImage6)
        Me.GaugeContainer2.NamedImages.Add(NamedImage7)
        ' NumericIndicator1 is a 4-digit readout drawn inside the dial. It is parented to the
        ' gauge named "Default", as the labels are.
        NumericIndicator1.BackColor = System.Drawing.Color.Black
        NumericIndicator1.BackGradientType = Dundas.Gauges.WinControl.GradientType.None
        NumericIndicator1.BorderWidth = 2
        NumericIndicator1.Decimals = 0
        NumericIndicator1.DigitColor = System.Drawing.Color.Red
        ' Four digits with no decimals show whole numbers only, so a value such as 1234.6 is shown
        ' with no fractional digit.
        NumericIndicator1.Digits = 4
        NumericIndicator1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        ' Color.FromArgb takes alpha first: alpha 20 with red, green and blue at 0 gives an almost
        ' transparent black for the unlit segments against the black background.
        NumericIndicator1.LedDimColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        ' With a width of 27, the readout's centre is 36.74 + 13.5 = 50.24, close to the pivot x
        ' of 50, so it sits centred under the needle.
        NumericIndicator1.Location.X = 36.73681!
        NumericIndicator1.Location.Y = 76.33192!
        NumericIndicator1.Name = "NumericIndicator1"
        NumericIndicator1.Parent = "CircularGauges.Default"
        ' NegativeOnly shows a sign only for values below zero.
        NumericIndicator1.ShowSign = Dundas.Gauges.WinControl.ShowSign.NegativeOnly
        NumericIndicator1.Size.Height = 8.0!
        NumericIndicator1.Size.Width = 27.0!
        NumericIndicator1.Style = Dundas.Gauges.WinControl.NumericIndicatorStyle.Mechanical
        Me.GaugeContainer2.NumericIndicators.Add(NumericIndicator1)
        ' ShadowIntensity 30 sets how dark the shadows cast by ShadowOffset on the pointers
        ' appear.
        Me.GaugeContainer2.ShadowIntensity = 30.0!
        ' 256 by 248 is the size shared by both full-dial containers. At (536, 5) this one ends at
        ' x 792 and y 253.
        Me.GaugeContainer2.Size = New System.Drawing.Size(256, 248)
        Me.GaugeContainer2.TabIndex = 45
        InputValue2.Name = "Default"
        Me.GaugeContainer2.Values.Add(InputValue2)
        '
        'GaugeContainer1
        '
        Me.GaugeContainer1.AutoLayout = False
        Me.GaugeContainer1.BackFrame.FrameColor = System.Drawing.Color.Silver
        Me.GaugeContainer1.BackFrame.Shape = Dundas.Gauges.WinControl.BackFrameShape.Rectangular
        Me.GaugeContainer1.BackFrame.Style = Dundas.Gauges.WinControl.BackFrameStyle.None
        CircularGauge1.BackFrame.GlassEffect = Dundas.Gauges.WinControl.GlassEffect.Simple
        CircularGauge1.BackFrame.Shape = Dundas.Gauges.WinControl.BackFrameShape.Circular
        CircularGauge1.BackFrame.Style = Dundas.Gauges.WinControl.BackFrameStyle.Edged
        CircularGauge1.Location.X = 0.0!
        CircularGauge1.Location.Y = 0.0!
        CircularGauge1.Name = "Default"
        CircularGauge1.PivotPoint.X = 50.0!
        CircularGauge1.PivotPoint.Y = 50.0!
        ' CapImageTransColor makes white pixels in the cap image draw as transparent; only this
        ' pointer sets it.
        CircularPointer1.CapImage = "gaugeblanko.png"
        CircularPointer1.CapImageTransColor = System.Drawing.Color.White
        CircularPointer1.CapOnTop = False
        CircularPointer1.CapWidth = 40.0!
        CircularPointer1.DampeningEnabled = True
        CircularPointer1.DistanceFromScale = 5.0!
        CircularPointer1.Image = "gaugeneedle2.png"
        CircularPointer1.MarkerLength = 0.0!
        CircularPointer1.Name = "Default"
        CircularPointer1.NeedleStyle = Dundas.Gauges.WinControl.NeedleStyle.Style4
        CircularPointer1.ShadowOffset = 4.0!
        CircularPointer1.Width = 7.0!
        CircularGauge1.Pointers.Add(CircularPointer1)
        ' Range1 covers 6 to 6.85. With 10 units over 245 degrees, that is 0.85 × 24.5 ≈ 20.8
        ' degrees. It is drawn with a transparent fill and a diagonal hatch, and no gradient, so
        ' only the hatch pattern shows.
        CircularRange2.BorderWidth = 0
        CircularRange2.DistanceFromScale = -11.0!
        CircularRange2.EndValue = 6.85!
        CircularRange2.EndWidth = 15.0!
        CircularRange2.FillColor = System.Drawing.Color.Transparent
        CircularRange2.FillGradientType = Dundas.Gauges.WinControl.RangeGradientType.None
        CircularRange2.FillHatchStyle = Dundas.Gauges.WinControl.GaugeHatchStyle.DarkUpwardDiagonal
        CircularRange2.Name = "Range1"
        CircularRange2.StartValue = 6.0R
        ' Range2 covers 7 to 10, which is 3 × 24.5 = 73.5 degrees, in red. Its EndWidth of 23
        ' against 15 on Range1 makes this band wider at its end. The two bands leave a 0.15-unit
        ' gap between 6.85 and 7.
        CircularRange3.BorderWidth = 0
        CircularRange3.DistanceFromScale = -11.0!
        CircularRange3.EndValue = 10.0R
        CircularRange3.EndWidth = 23.0!
        CircularRange3.FillColor = System.Drawing.Color.Red
        CircularRange3.Name = "Range2"
        CircularRange3.StartValue = 7.0R
        CircularGauge1.Ranges.Add(CircularRange2)
        CircularGauge1.Ranges.Add(CircularRange3)
        ' This is the only scale of this dial. Minimum and Interval are left at their defaults, so
        ' with Maximum 10 over a 245-degree sweep starting at 90, each unit takes 24.5 degrees.
        CircularScale14.LabelStyle.AllowUpsideDown = True
        CircularScale14.MajorTickMark.FillColor = System.Drawing.Color.White
        CircularScale14.MajorTickMark.Length = 18.0!
        CircularScale14.Maximum = 10.0R
        CircularScale14.MinorTickMark.FillColor = System.Drawing.Color.White
        CircularScale14.MinorTickMark.Length = 10.0!
        CircularScale14.Name = "Default"
        CircularScale14.StartAngle = 90.0!
        CircularScale14.SweepAngle = 245.0!
        CircularScale14.Width = 0.0!
        CircularGauge1.Scales.Add(CircularScale14)
        CircularGauge1.Size.Height = 100.0!
        CircularGauge1.Size.Width = 100.0!
        ' ZOrder is set only on this gauge. It is the only circular gauge in GaugeContainer1.
        CircularGauge1.ZOrder = 1
        Me.GaugeContainer1.CircularGauges.Add(CircularGauge1)
        ' GaugeLabel11 spans x 35 to 65, centred on 50 like the pivot. Its partner uses the same
        ' box, and only GaugeLabel11 sets a gray gradient end colour.
        GaugeLabel11.BackColor = System.Drawing.Color.Empty
        GaugeLabel11.BackGradientEndColor = System.Drawing.Color.Gray
        GaugeLabel11.Location.X = 35.0!
        GaugeLabel11.Location.Y = 32.0!
        GaugeLabel11.Name = "Label1"
        GaugeLabel11.Parent = "CircularGauges.Default"
        GaugeLabel11.Size.Height = 15.0!
        GaugeLabel11.Size.Width = 30.0!
        GaugeLabel11.Text = "RPM x 1000"
        GaugeLabel11.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        GaugeLabel12.BackColor = System.Drawing.Color.Empty
        GaugeLabel12.BackGradientEndColor = System.Drawing.Color.Empty
        GaugeLabel12.Location.X = 35.0!
        GaugeLabel12.Location.Y = 32.0!
        GaugeLabel12.Name = "Label2"
        GaugeLabel12.Parent = "CircularGauges.Default"
        GaugeLabel12.Size.Height = 15.0!
        GaugeLabel12.Size.Width = 30.0!
        GaugeLabel12.Text = ""
        Me.GaugeContainer1.Labels.Add(GaugeLabel11)
        Me.GaugeContainer1.Labels.Add(GaugeLabel12)
        Me.GaugeContainer1.Location = New System.Drawing.Point(8, 5)
        Me.GaugeContainer1.Name = "GaugeContainer1"
        ' The keys here match the variable numbers from NamedImage18 to NamedImage25. NamedImage34
        ' loads "NamedImage26.Image", and NamedImage26 and NamedImage27 load keys 27 and 28.
        NamedImage18.Image = CType(resources.GetObject("NamedImage18.Image"), System.Drawing.Image)
        NamedImage18.Name = "gaugemoto.bmp"
        NamedImage19.Image = CType(resources.GetObject("NamedImage19.Image"), System.Drawing.Image)
        NamedImage19.Name = "gaugecap.bmp"
        NamedImage20.Image = CType(resources.GetObject("NamedImage20.Image"), System.Drawing.Image)
        NamedImage20.Name = "NamedImage1"
        NamedImage21.Image = CType(resources.GetObject("NamedImage21.Image"), System.Drawing.Image)
        NamedImage21.Name = "gaugecap2.bmp"
        NamedImage22.Image = CType(resources.GetObject("NamedImage22.Image"), System.Drawing.Image)
        NamedImage22.Name = "gaugecap3.bmp"
        NamedImage23.Image = CType(resources.GetObject("NamedImage23.Image"), System.Drawing.Image)
        NamedImage23.Name = "gaugecap5.png"
        NamedImage24.Image = CType(resources.GetObject("NamedImage24.Image"), System.Drawing.Image)
        NamedImage24.Name = "gaugecap7.png"
        NamedImage25.Image = CType(resources.GetObject("NamedImage25.Image"), System.Drawing.Image)
        NamedImage25.Name = "gaugecap8.png"
        NamedImage34.Image = CType(resources.GetObject("NamedImage26.Image"), System.Drawing.Image)
        ' "gaugeneedle.png" and "gaugeneedle2.png" are different entries. CircularPointer1 names
        ' the second, so editing the first does not change this needle.
        NamedImage34.Name = "gaugeneedle.png"
        NamedImage26.Image = CType(resources.GetObject("NamedImage27.Image"), System.Drawing.Image)
        NamedImage26.Name = "gaugeneedle2.png"
        NamedImage27.Image = CType(resources.GetObject("NamedImage28.Image"), System.Drawing.Image)
        NamedImage27.Name = "gaugeblanko.png"
        Me.GaugeContainer1.NamedImages.Add(NamedImage18)
        Me.GaugeContainer1.NamedImages.Add(NamedImage19)
        Me.GaugeContainer1.NamedImages.Add(NamedImage20)
        Me.GaugeContainer1.NamedImages.Add(NamedImage21)
        Me.GaugeContainer1.NamedImages.Add(NamedImage22)
        Me.GaugeContainer1.NamedImages.Add(NamedImage23)
        Me.GaugeContainer1.NamedImages.Add(NamedImage24)
        Me.GaugeContainer1.NamedImages.Add(NamedImage25)
        Me.GaugeContainer1.NamedImages.Add(NamedImage34)
        Me.GaugeContainer1.NamedImages.Add(NamedImage26)
        Me.GaugeContainer1.NamedImages.Add(NamedImage27)
        ' NumericIndicator4 copies NumericIndicator1's styling, but its Parent is empty rather
        ' than "CircularGauges.Default". Its location (22.16, 65.0) is therefore not tied to the
        ' circular gauge the way NumericIndicator1's is.
        NumericIndicator4.BackColor = System.Drawing.Color.Black
        NumericIndicator4.BackGradientType = Dundas.Gauges.WinControl.GradientType.None
        NumericIndicator4.BorderWidth = 2
        NumericIndicator4.Decimals = 0
        NumericIndicator4.DigitColor = System.Drawing.Color.Red
        NumericIndicator4.Digits = 4
        NumericIndicator4.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        NumericIndicator4.LedDimColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        NumericIndicator4.Location.X = 22.16192!
        NumericIndicator4.Location.Y = 64.9959!
        ' Its Name repeats "NumericIndicator1", which lives in a different container's collection
        ' from the NumericIndicator1 variable above.
        NumericIndicator4.Name = "NumericIndicator1"
        NumericIndicator4.Parent = ""
        NumericIndicator4.ShowSign = Dundas.Gauges.WinControl.ShowSign.NegativeOnly
        NumericIndicator4.Size.Height = 8.0!
        NumericIndicator4.Size.Width = 27.0!
        NumericIndicator4.Style = Dundas.Gauges.WinControl.NumericIndicatorStyle.Mechanical
        Me.GaugeContainer1.NumericIndicators.Add(NumericIndicator4)
        Me.GaugeContainer1.ShadowIntensity = 30.0!
        ' Same 256 by 248 size as GaugeContainer2. At (8, 5) it ends at x 264, where
        ' GaugeContainer3 begins, so the two do not overlap.
        Me.GaugeContainer1.Size = New System.Drawing.Size(256, 248)
        Me.GaugeContainer1.TabIndex = 44
        InputValue7.Name = "Default"
        Me.GaugeContainer1.Values.Add(InputValue7)
        '
        'chkGauge4
        '
        Me.chkGauge4.Location = New System.Drawing.Point(24, 285)
        Me.chkGauge4.Name = "chkGauge4"
        Me.chkGauge4.Size = New System.Drawing.Size(16, 24)
        ' TabIndex 52 makes chkGauge4 the second gauge check box in keyboard order, straight after
        ' chkGauge1 at 51.
        Me.chkGauge4.TabIndex = 52
        '
        'GaugeContainer4
        '
        Me.GaugeContainer4.AutoLayout = False
        Me.GaugeContainer4.BackFrame.Shape = Dundas.Gauges.WinControl.BackFrameShape.AutoShape
        Me.GaugeContainer4.BackFrame.Style = Dundas.Gauges.WinControl.BackFrameStyle.None
        CircularGauge6.BackFrame.GlassEffect = Dundas.Gauges.WinControl.GlassEffect.Simple
        CircularGauge6.BackFrame.Shape = Dundas.Gauges.WinControl.BackFrameShape.AutoShape
        CircularGauge6.BackFrame.Style = Dundas.Gauges.WinControl.BackFrameStyle.Edged
        CircularGauge6.Location.X = 15.29412!
        CircularGauge6.Location.Y = 1.863354!
        CircularGauge6.Name = "Default"
        CircularGauge6.PivotPoint.X = 25.0!
        CircularGauge6.PivotPoint.Y = 76.0!
        CircularPointer6.CapImage = "gaugeblanko.png"
        CircularPointer6.CapOnTop = False
        CircularPointer6.CapVisible = False
        CircularPointer6.CapWidth = 40.0!
        CircularPointer6.DampeningEnabled = True
        CircularPointer6.DistanceFromScale = 5.0!
        CircularPointer6.Image = "gaugeneedle2.png"
        CircularPointer6.Name = "Default"
        CircularPointer6.Width = 7.0!
        CircularGauge6.Pointers.Add(CircularPointer6)
        ' As in GaugeContainer6, the range spans 0 to 250, the whole outer scale, but here it is
        ' filled orange.
        CircularRange4.BorderWidth = 0
        CircularRange4.DistanceFromScale = -11.0!
        CircularRange4.EndValue = 250.0R
        CircularRange4.EndWidth = 15.0!
        CircularRange4.FillColor = System.Drawing.Color.Orange
        CircularRange4.Name = "Default"
        CircularRange4.StartValue = 0.0R
        CircularGauge6.Ranges.Add(CircularRange4)
        ' Outer 0 to 250 in steps of 50, which gives six labels 36 degrees apart, as on
        ' CircularScale7.
        CircularScale9.Interval = 50.0R
        CircularScale9.Maximum = 250.0R
        CircularScale9.Name = "Default"
        CircularScale9.Radius = 57.0!
        CircularScale9.StartAngle = 90.0!
        CircularScale9.SweepAngle = 180.0!
        CircularScale9.Width = 0.0!
        ' The inner -18 to 121 arc pairs with the outer 0 to 250 arc exactly as on CircularScale8:
        ' -18 + v × 139 / 250, so 250 pairs with 121.
        CircularScale10.FillColor = System.Drawing.Color.SlateGray
        CircularScale10.Interval = 24.0R
        CircularScale10.Maximum = 121.0R
        CircularScale10.Minimum = -18.0R
        CircularScale10.Name = "Scale1"
        CircularScale10.Radius = 41.0!
        CircularScale10.StartAngle = 90.0!
        CircularScale10.SweepAngle = 180.0!
        CircularScale10.Width = 2.0!
        CircularGauge6.Scales.Add(CircularScale9)
        CircularGauge6.Scales.Add(CircularScale10)
        CircularGauge6.Size.Height = 100.0!
        CircularGauge6.Size.Width = 100.0!
        Me.GaugeContainer4.CircularGauges.Add(CircularGauge6)
        ' These labels reuse GaugeContainer6's box and alignment values. Only the title text
        ' differs.
        GaugeLabel21.BackColor = System.Drawing.Color.Empty
        GaugeLabel21.BackGradientEndColor = System.Drawing.Color.Empty
        GaugeLabel21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        GaugeLabel21.Location.X = -3.299398!
        GaugeLabel21.Location.Y = 4.23566!
        GaugeLabel21.Name = "Label1"
        GaugeLabel21.Parent = "CircularGauges.Default"
        GaugeLabel21.ResizeMode = Dundas.Gauges.WinControl.ResizeMode.None
        GaugeLabel21.Size.Height = 59.0!
        GaugeLabel21.Size.Width = 57.0!
        GaugeLabel21.Text = "Coolant"
        GaugeLabel21.TextAlignment = System.Drawing.ContentAlignment.TopCenter
        GaugeLabel22.BackColor = System.Drawing.Color.Empty
        GaugeLabel22.BackGradientEndColor = System.Drawing.Color.Empty
        GaugeLabel22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        GaugeLabel22.Location.X = -3.299327!
        GaugeLabel22.Location.Y = 4.23566!
        GaugeLabel22.Name = "Label2"
        GaugeLabel22.Parent = "CircularGauges.Default"
        GaugeLabel22.ResizeMode = Dundas.Gauges.WinControl.ResizeMode.None
        GaugeLabel22.Size.Height = 59.0!
        GaugeLabel22.Size.Width = 57.0!
        GaugeLabel22.Text = "F° / C°"
        GaugeLabel22.TextAlignment = System.Drawing.ContentAlignment.BottomCenter
        Me.GaugeContainer4.Labels.Add(GaugeLabel21)
        Me.GaugeContainer4.Labels.Add(GaugeLabel22)
        ' At (0, 261) and 272 wide, this container ends at x 272 and overlaps GaugeContainer5,
        ' which starts at 264, by 8 pixels. GaugeContainer5 was added to the tab first, so it
        ' draws over that strip.
        Me.GaugeContainer4.Location = New System.Drawing.Point(0, 261)
        Me.GaugeContainer4.Name = "GaugeContainer4"
        ' The resource keys match the variable numbers here, and the two Names again supply the
        ' images that CircularPointer6 refers to.
        NamedImage29.Image = CType(resources.GetObject("NamedImage29.Image"), System.Drawing.Image)
        NamedImage29.Name = "gaugeblanko.png"
        NamedImage30.Image = CType(resources.GetObject("NamedImage30.Image"), System.Drawing.Image)
        NamedImage30.Name = "gaugeneedle2.png"
        Me.GaugeContainer4.NamedImages.Add(NamedImage29)
        Me.GaugeContainer4.NamedImages.Add(NamedImage30)
        Me.GaugeContainer4.Size = New System.Drawing.Size(272, 168)
        Me.GaugeContainer4.TabIndex = 47
        ' This container's own "Default" input value is the one that drives CircularPointer6
        ' through this container.
        InputValue8.Name = "Default"
        Me.GaugeContainer4.Values.Add(InputValue8)
        '
        'tabCharts
        '
        Me.tabCharts.Controls.Add(Me.cboChart4)
        Me.tabCharts.Controls.Add(Me.chkChart4)
        Me.tabCharts.Controls.Add(Me.cboChart3)
        Me.tabCharts.Controls.Add(Me.chkChart3)
        Me.tabCharts.Controls.Add(Me.cboChart2)
        Me.tabCharts.Controls.Add(Me.chkChart2)
        Me.tabCharts.Controls.Add(Me.cboChart1)
        Me.tabCharts.Controls.Add(Me.chkChart1)
        Me.tabCharts.Controls.Add(Me.Chart1)
        Me.tabCharts.Controls.Add(Me.Chart4)
        Me.tabCharts.Controls.Add(Me.Chart3)
        Me.tabCharts.Controls.Add(Me.Chart2)
        ' The tab uses the same location and size as tabGauges. TabIndex 2 places it after
        ' tabGauges' 1.
        Me.tabCharts.Location = New System.Drawing.Point(4, 22)
        Me.tabCharts.Name = "tabCharts"
        Me.tabCharts.Size = New System.Drawing.Size(800, 430)
        Me.tabCharts.TabIndex = 2
        Me.tabCharts.Text = "Charts"
        '
        'cboChart4
        '
        Me.cboChart4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ' At x 504 with width 280, the combo box ends at 784, inside the tab's 800 width. Its y of
        ' 218 and height of 21 centre it on about 228.5, level with the check box's centre at 220
        ' + 8 = 228.
        Me.cboChart4.Location = New System.Drawing.Point(504, 218)
        Me.cboChart4.Name = "cboChart4"
        Me.cboChart4.Size = New System.Drawing.Size(280, 21)
        ' TabIndex 41 follows chkChart4's 40, so the keyboard reaches each check box before its
        ' combo box.
        Me.cboChart4.TabIndex = 41
        '
        'chkChart4
        '
        Me.chkChart4.Location = New System.Drawing.Point(400, 220)
        Me.chkChart4.Name = "chkChart4"
        Me.chkChart4.Size = New System.Drawing.Size(112, 16)
        Me.chkChart4.TabIndex = 40
        Me.chkChart4.Text = "Chart 4 Enabled"
        '
        'cboChart3
        '
        Me.cboChart3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChart3.Location = New System.Drawing.Point(112, 218)
        Me.cboChart3.Name = "cboChart3"
        Me.cboChart3.Size = New System.Drawing.Size(280, 21)
        Me.cboChart3.TabIndex = 39
        '
        'chkChart3
        '
        Me.chkChart3.Location = New System.Drawing.Point(8, 220)
        Me.chkChart3.Name = "chkChart3"
        Me.chkChart3.Size = New System.Drawing.Size(112, 16)
        Me.chkChart3.TabIndex = 38
        ' The check box text and the combo box beside it form a pair for each of the four charts,
        ' laid out in a 2 by 2 grid of rows y 8 and y 218 and columns x 8 and x 400.
        Me.chkChart3.Text = "Chart 3 Enabled"
        '
        'cboChart2
        '
        Me.cboChart2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChart2.Location = New System.Drawing.Point(504, 8)
        Me.cboChart2.Name = "cboChart2"
        Me.cboChart2.Size = New System.Drawing.Size(280, 21)
        ' TabIndex values 36 to 41 run the chart selectors top-right pair first in this section
        ' (chkChart2, cboChart2), then the lower-left pair, then the lower-right pair.
        Me.cboChart2.TabIndex = 37
        '
        'chkChart2
        '
        Me.chkChart2.Location = New System.Drawing.Point(400, 10)
        Me.chkChart2.Name = "chkChart2"
        Me.chkChart2.Size = New System.Drawing.Size(112, 16)
        Me.chkChart2.TabIndex = 36
        Me.chkChart2.Text = "Chart 2 Enabled"
        '
        'cboChart1
        '
        Me.cboChart1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChart1.Location = New System.Drawing.Point(112, 8)
        Me.cboChart1.Name = "cboChart1"
    End Sub
#End Region

End Class
