Option Strict Off
Option Explicit On 
Imports System.IO.Ports
Partial Public Class frmMain


    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets parents, positions, sizes, captions and images for the Quarter Mile, Error Codes,
    ''' Serial Interface, Data Log and Freeze Frame Data pages, and begins filling the Gauges page.
    ''' It only assigns properties and builds parent-child links, so every control whose properties
    ''' are set here must already exist, or the first member access on it throws
    ''' NullReferenceException. The DebuggerStepThrough attribute makes the debugger step over this
    ''' body instead of into it.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute()> Private Sub InitializeQuarterMileToFreezeFrameTabs()
        ' The manager looks up entries under frmMain's full type name, so the two images read
        ' below must be in the resource set embedded for this form. A missing key makes GetObject
        ' return Nothing. If no resource set for the type can be found at all, the first lookup
        ' throws MissingManifestResourceException.
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        ' Children are added in this order, and that order is also their z-order: the control
        ' added first is drawn in front. The black digit boxes therefore sit above PictureBox1,
        ' which is added last. The children are added before they are configured below, which is
        ' fine because each property takes effect whenever it is assigned.
        Me.tabQuarterMile.Controls.Add(Me.picQS4)
        Me.tabQuarterMile.Controls.Add(Me.picQS1)
        Me.tabQuarterMile.Controls.Add(Me.picQS2)
        Me.tabQuarterMile.Controls.Add(Me.picQS3)
        Me.tabQuarterMile.Controls.Add(Me.picQT2)
        Me.tabQuarterMile.Controls.Add(Me.picQT1)
        Me.tabQuarterMile.Controls.Add(Me.picQT3)
        Me.tabQuarterMile.Controls.Add(Me.picQT4)
        Me.tabQuarterMile.Controls.Add(Me.picQT5)
        ' PictureBox1 is backmost and covers x 16 to 566 and y 16 to 316. Every digit box falls
        ' inside that rectangle: picQT1 at (42,141), for example, spans 42 to 74 by 141 to 189. So
        ' the boxes overlay PictureBox1 rather than sitting beside it.
        Me.tabQuarterMile.Controls.Add(Me.PictureBox1)
        ' Every tab page in this method gets the same location (4,22) and size 800x430. The
        ' margins and anchors worked out below are all measured against that common 800x430 client
        ' area.
        Me.tabQuarterMile.Location = New System.Drawing.Point(4, 22)
        Me.tabQuarterMile.Name = "tabQuarterMile"
        Me.tabQuarterMile.Size = New System.Drawing.Size(800, 430)
        ' TabIndex on a tab page only sets focus order among its siblings. The order pages appear
        ' in the tab strip comes from how they are added to the tab control, not from the 7, 6, 5,
        ' 3 and 4 values used on these pages.
        Me.tabQuarterMile.TabIndex = 7
        Me.tabQuarterMile.Text = "Quarter Mile"
        '
        'lblQTSpeed
        '
        Me.lblQTSpeed.ForeColor = System.Drawing.Color.Red
        ' Timing values sit in a red column at x=680, four pixels right of the caption column,
        ' which starts at x=576 and is 100 wide (ending at 676). Each value shares its y with one
        ' caption, in 24-pixel steps from 24 to 144. lblQTSpeed at y=144 therefore pairs with
        ' Label9, "Current Speed:", at the same y.
        Me.lblQTSpeed.Location = New System.Drawing.Point(680, 144)
        Me.lblQTSpeed.Name = "lblQTSpeed"
        Me.lblQTSpeed.Size = New System.Drawing.Size(80, 16)
        Me.lblQTSpeed.TabIndex = 23
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(576, 144)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(100, 16)
        Me.Label9.TabIndex = 22
        Me.Label9.Text = "Current Speed:"
        '
        'lblQT4MS
        '
        Me.lblQT4MS.ForeColor = System.Drawing.Color.Red
        ' lblQT4MS at y=120 pairs with Label8, "1/4 Mile Speed:". Unlike the freeze-frame values
        ' further down, none of these timing value labels gets a Text here.
        Me.lblQT4MS.Location = New System.Drawing.Point(680, 120)
        Me.lblQT4MS.Name = "lblQT4MS"
        Me.lblQT4MS.Size = New System.Drawing.Size(80, 16)
        Me.lblQT4MS.TabIndex = 21
        '
        'lblQT4MT
        '
        Me.lblQT4MT.ForeColor = System.Drawing.Color.Red
        ' lblQT4MT at y=96 pairs with Label7, "1/4 Mile Time:".
        Me.lblQT4MT.Location = New System.Drawing.Point(680, 96)
        Me.lblQT4MT.Name = "lblQT4MT"
        Me.lblQT4MT.Size = New System.Drawing.Size(80, 16)
        Me.lblQT4MT.TabIndex = 20
        '
        'lblQT8MS
        '
        Me.lblQT8MS.ForeColor = System.Drawing.Color.Red
        ' lblQT8MS at y=72 pairs with Label6, "1/8 Mile Speed:".
        Me.lblQT8MS.Location = New System.Drawing.Point(680, 72)
        Me.lblQT8MS.Name = "lblQT8MS"
        Me.lblQT8MS.Size = New System.Drawing.Size(80, 16)
        Me.lblQT8MS.TabIndex = 19
        '
        'lblQT8MT
        '
        Me.lblQT8MT.ForeColor = System.Drawing.Color.Red
        ' lblQT8MT at y=48 pairs with Label5, "1/8 Mile Time:".
        Me.lblQT8MT.Location = New System.Drawing.Point(680, 48)
        Me.lblQT8MT.Name = "lblQT8MT"
        Me.lblQT8MT.Size = New System.Drawing.Size(80, 16)
        Me.lblQT8MT.TabIndex = 18
        '
        'lblQT60
        '
        Me.lblQT60.ForeColor = System.Drawing.Color.Red
        ' lblQT60 is the top row at y=24 and pairs with Label4, "0 to 60 time:". Reading down, the
        ' rows are 0-60, 1/8 time, 1/8 speed, 1/4 time, 1/4 speed and current speed.
        Me.lblQT60.Location = New System.Drawing.Point(680, 24)
        Me.lblQT60.Name = "lblQT60"
        Me.lblQT60.Size = New System.Drawing.Size(80, 16)
        Me.lblQT60.TabIndex = 17
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(576, 120)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(100, 16)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "1/4 Mile Speed:"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(576, 96)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(100, 16)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "1/4 Mile Time:"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(576, 72)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 16)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "1/8 Mile Speed:"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(576, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 16)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "1/8 Mile Time:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(576, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 16)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "0 to 60 time:"
        '
        'btnStartQuarterMile
        '
        Me.btnStartQuarterMile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ' At (712,400) and 72x20, the button's right edge is at 784 and its bottom at 420. That
        ' leaves 16 pixels to the page's right edge (800) and 10 to its bottom (430). The
        ' Bottom|Right anchor keeps those two gaps when the page resizes. Save Log takes the same
        ' spot on the Data Log page.
        Me.btnStartQuarterMile.Location = New System.Drawing.Point(712, 400)
        Me.btnStartQuarterMile.Name = "btnStartQuarterMile"
        Me.btnStartQuarterMile.Size = New System.Drawing.Size(72, 20)
        Me.btnStartQuarterMile.TabIndex = 11
        Me.btnStartQuarterMile.Text = "Start"
        '
        'picQS5
        '
        Me.picQS5.BackColor = System.Drawing.Color.Black
        ' picQS5 continues the lower row eight pixels to the right of picQS4, whose right edge is
        ' at 192+32=224.
        Me.picQS5.Location = New System.Drawing.Point(232, 227)
        Me.picQS5.Name = "picQS5"
        Me.picQS5.Size = New System.Drawing.Size(32, 48)
        Me.picQS5.TabIndex = 10
        ' With TabStop False, these picture boxes are skipped by Tab-key navigation, so their
        ' descending TabIndex values, from 10 here down to 0 for PictureBox1, do not affect
        ' keyboard movement.
        Me.picQS5.TabStop = False
        '
        'picQS4
        '
        Me.picQS4.BackColor = System.Drawing.Color.Black
        ' The lower-row boxes are each 32x48 and sit near y=227. Their left edges are 42, 85, 129,
        ' 192 and 232. The first three are about 11 pixels apart edge to edge, while the gap
        ' before picQS4 is 31 pixels (161 to 192).
        Me.picQS4.Location = New System.Drawing.Point(192, 227)
        Me.picQS4.Name = "picQS4"
        Me.picQS4.Size = New System.Drawing.Size(32, 48)
        Me.picQS4.TabIndex = 9
        Me.picQS4.TabStop = False
        '
        'picQS1
        '
        Me.picQS1.BackColor = System.Drawing.Color.Black
        ' picQS1 is at y=228, one pixel below the other lower-row boxes at 227.
        Me.picQS1.Location = New System.Drawing.Point(42, 228)
        Me.picQS1.Name = "picQS1"
        Me.picQS1.Size = New System.Drawing.Size(32, 48)
        Me.picQS1.TabIndex = 8
        Me.picQS1.TabStop = False
        '
        'picQS2
        '
        Me.picQS2.BackColor = System.Drawing.Color.Black
        Me.picQS2.Location = New System.Drawing.Point(85, 227)
        Me.picQS2.Name = "picQS2"
        Me.picQS2.Size = New System.Drawing.Size(32, 48)
        Me.picQS2.TabIndex = 7
        Me.picQS2.TabStop = False
        '
        'picQS3
        '
        Me.picQS3.BackColor = System.Drawing.Color.Black
        Me.picQS3.Location = New System.Drawing.Point(129, 227)
        Me.picQS3.Name = "picQS3"
        Me.picQS3.Size = New System.Drawing.Size(32, 48)
        Me.picQS3.TabIndex = 6
        Me.picQS3.TabStop = False
        '
        'picQT2
        '
        Me.picQT2.BackColor = System.Drawing.Color.Black
        ' The upper-row left edges are 42, 84, 144, 187 and 230. The gap between picQT2 and picQT3
        ' is 28 pixels (116 to 144), against 10 or 11 elsewhere in the row. picQT1 and picQT2 sit
        ' at y=141, while picQT3 to picQT5 sit at y=140.
        Me.picQT2.Location = New System.Drawing.Point(84, 141)
        Me.picQT2.Name = "picQT2"
        Me.picQT2.Size = New System.Drawing.Size(32, 48)
        Me.picQT2.TabIndex = 5
        Me.picQT2.TabStop = False
        '
        'picQT1
        '
        Me.picQT1.BackColor = System.Drawing.Color.Black
        Me.picQT1.Location = New System.Drawing.Point(42, 141)
        Me.picQT1.Name = "picQT1"
        Me.picQT1.Size = New System.Drawing.Size(32, 48)
        Me.picQT1.TabIndex = 4
        Me.picQT1.TabStop = False
        '
        'picQT3
        '
        Me.picQT3.BackColor = System.Drawing.Color.Black
        Me.picQT3.Location = New System.Drawing.Point(144, 140)
        Me.picQT3.Name = "picQT3"
        Me.picQT3.Size = New System.Drawing.Size(32, 48)
        Me.picQT3.TabIndex = 3
        Me.picQT3.TabStop = False
        '
        'picQT4
        '
        Me.picQT4.BackColor = System.Drawing.Color.Black
        Me.picQT4.Location = New System.Drawing.Point(187, 140)
        Me.picQT4.Name = "picQT4"
        Me.picQT4.Size = New System.Drawing.Size(32, 48)
        Me.picQT4.TabIndex = 2
        Me.picQT4.TabStop = False
        '
        'picQT5
        '
        Me.picQT5.BackColor = System.Drawing.Color.Black
        Me.picQT5.Location = New System.Drawing.Point(230, 140)
        Me.picQT5.Name = "picQT5"
        Me.picQT5.Size = New System.Drawing.Size(32, 48)
        Me.picQT5.TabIndex = 1
        Me.picQT5.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        ' The FixedSingle border frames the 550x300 panel. Its right edge at x=566 leaves it 10
        ' pixels left of the caption column at x=576.
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(16, 16)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(550, 300)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'tabErrorCodes
        '
        Me.tabErrorCodes.Controls.Add(Me.GroupBox1)
        Me.tabErrorCodes.Location = New System.Drawing.Point(4, 22)
        Me.tabErrorCodes.Name = "tabErrorCodes"
        Me.tabErrorCodes.Size = New System.Drawing.Size(800, 430)
        Me.tabErrorCodes.TabIndex = 6
        Me.tabErrorCodes.Text = "Error Codes"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ' From (8,8) at 784x412, GroupBox1 reaches x=792 and y=420, leaving 8 pixels on the right
        ' and 10 at the bottom of the 800x430 page. Anchoring all four sides stretches it with the
        ' page so those margins stay the same.
        Me.GroupBox1.Controls.Add(Me.btnRefresh)
        Me.GroupBox1.Controls.Add(Me.lblErrorCodeCount)
        Me.GroupBox1.Controls.Add(Me.btnClearMIL)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.picMIL)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(784, 412)
        Me.GroupBox1.TabIndex = 42
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Check Engine Info"
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        ' Refresh and Clear Codes share y=380. Clear Codes spans 128 to 203 and Refresh starts at
        ' 216, 13 pixels further on. With Bottom|Left anchors, both keep 12 pixels below them
        ' inside the 412-tall box (412-400) and do not move sideways as the list above widens.
        Me.btnRefresh.Location = New System.Drawing.Point(216, 380)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(75, 20)
        Me.btnRefresh.TabIndex = 50
        Me.btnRefresh.Text = "Refresh"
        '
        'lblErrorCodeCount
        '
        Me.lblErrorCodeCount.Location = New System.Drawing.Point(16, 96)
        Me.lblErrorCodeCount.Name = "lblErrorCodeCount"
        Me.lblErrorCodeCount.Size = New System.Drawing.Size(88, 16)
        Me.lblErrorCodeCount.TabIndex = 49
        Me.lblErrorCodeCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnClearMIL
        '
        Me.btnClearMIL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClearMIL.Location = New System.Drawing.Point(128, 380)
        Me.btnClearMIL.Name = "btnClearMIL"
        Me.btnClearMIL.Size = New System.Drawing.Size(75, 20)
        Me.btnClearMIL.TabIndex = 48
        Me.btnClearMIL.Text = "Clear Codes"
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.lstErrorCodes)
        ' From (120,16) at 656x356, GroupBox3 ends at x=776 and y=372. That is 8 pixels short of
        ' GroupBox1's 784 width and 8 above the buttons at y=380. Its left edge at 120 clears the
        ' image-and-count column, which ends at 104.
        Me.GroupBox3.Location = New System.Drawing.Point(120, 16)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(656, 356)
        Me.GroupBox3.TabIndex = 47
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Error Codes"
        '
        'lstErrorCodes
        '
        Me.lstErrorCodes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstErrorCodes.BackColor = System.Drawing.Color.WhiteSmoke
        ' The list starts at (8,16) and is 640 wide, ending at x=648, which is GroupBox3's 656
        ' width minus 8. Because it is anchored on all four sides inside a group box that is
        ' itself anchored on all sides, the list grows with the page in both directions.
        Me.lstErrorCodes.Location = New System.Drawing.Point(8, 16)
        Me.lstErrorCodes.Name = "lstErrorCodes"
        Me.lstErrorCodes.Size = New System.Drawing.Size(640, 316)
        Me.lstErrorCodes.TabIndex = 0
        '
        'picMIL
        '
        Me.picMIL.Image = CType(resources.GetObject("picMIL.Image"), System.Drawing.Image)
        Me.picMIL.Location = New System.Drawing.Point(40, 32)
        Me.picMIL.Name = "picMIL"
        Me.picMIL.Size = New System.Drawing.Size(40, 48)
        Me.picMIL.TabIndex = 0
        Me.picMIL.TabStop = False
        '
        'tabSerialInterface
        '
        Me.tabSerialInterface.Controls.Add(Me.txtOutput)
        Me.tabSerialInterface.Controls.Add(Me.txtInput)
        Me.tabSerialInterface.Controls.Add(Me.btnSendInput)
        Me.tabSerialInterface.Location = New System.Drawing.Point(4, 22)
        Me.tabSerialInterface.Name = "tabSerialInterface"
        Me.tabSerialInterface.Size = New System.Drawing.Size(800, 430)
        Me.tabSerialInterface.TabIndex = 5
        Me.tabSerialInterface.Text = "Serial Interface"
        '
        'txtOutput
        '
        Me.txtOutput.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ' txtOutput starts at (8,16) and is 372 tall, so it ends at y=388, eight pixels above
        ' txtInput at y=396. Because it is anchored on all sides, it takes up any extra page
        ' height while the bottom-anchored input row stays at the foot of the page.
        Me.txtOutput.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtOutput.Location = New System.Drawing.Point(8, 16)
        Me.txtOutput.Name = "txtOutput"
        ' ReadOnly stops the user from typing here, but code can still replace or append to Text.
        Me.txtOutput.ReadOnly = True
        Me.txtOutput.Size = New System.Drawing.Size(784, 372)
        Me.txtOutput.TabIndex = 50
        Me.txtOutput.Text = ""
        '
        'txtInput
        '
        Me.txtInput.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ' txtInput is 696 wide from x=8, so it ends at 704, eight pixels left of btnSendInput at
        ' 712. Its Bottom|Left|Right anchor widens it as the page widens, while the Right-anchored
        ' button moves by the same amount, keeping the 8-pixel gap.
        Me.txtInput.Location = New System.Drawing.Point(8, 396)
        Me.txtInput.Name = "txtInput"
        Me.txtInput.Size = New System.Drawing.Size(696, 20)
        Me.txtInput.TabIndex = 47
        Me.txtInput.Text = ""
        '
        'btnSendInput
        '
        Me.btnSendInput.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ' Send sits four pixels higher than the Start and Save Log buttons on other pages (396
        ' rather than 400), so its row lines up with txtInput's top edge.
        Me.btnSendInput.Location = New System.Drawing.Point(712, 396)
        Me.btnSendInput.Name = "btnSendInput"
        Me.btnSendInput.Size = New System.Drawing.Size(72, 20)
        Me.btnSendInput.TabIndex = 46
        Me.btnSendInput.Text = "Send"
        '
        'tabDataLog
        '
        Me.tabDataLog.Controls.Add(Me.Label2)
        Me.tabDataLog.Controls.Add(Me.btnSaveLog)
        Me.tabDataLog.Controls.Add(Me.btnDataLogClear)
        Me.tabDataLog.Controls.Add(Me.txtDataLog)
        Me.tabDataLog.Location = New System.Drawing.Point(4, 22)
        Me.tabDataLog.Name = "tabDataLog"
        Me.tabDataLog.Size = New System.Drawing.Size(800, 430)
        Me.tabDataLog.TabIndex = 3
        Me.tabDataLog.Text = "Data Log"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(216, 16)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Query, Value, Metric, TimeStamp"
        '
        'btnSaveLog
        '
        Me.btnSaveLog.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaveLog.Location = New System.Drawing.Point(712, 400)
        Me.btnSaveLog.Name = "btnSaveLog"
        Me.btnSaveLog.Size = New System.Drawing.Size(72, 20)
        Me.btnSaveLog.TabIndex = 5
        Me.btnSaveLog.Text = "Save Log"
        '
        'btnDataLogClear
        '
        Me.btnDataLogClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ' Clear Log spans 624 to 696, 16 pixels left of Save Log at 712. Both are anchored
        ' Bottom|Right, so they move together and keep that spacing.
        Me.btnDataLogClear.Location = New System.Drawing.Point(624, 400)
        Me.btnDataLogClear.Name = "btnDataLogClear"
        Me.btnDataLogClear.Size = New System.Drawing.Size(72, 20)
        Me.btnDataLogClear.TabIndex = 4
        Me.btnDataLogClear.Text = "Clear Log"
        '
        'txtDataLog
        '
        Me.txtDataLog.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDataLog.BackColor = System.Drawing.Color.WhiteSmoke
        ' txtDataLog is 364 tall from y=24, so it ends at y=388, 12 pixels above the buttons at
        ' y=400. With all four sides anchored, it absorbs any resize.
        Me.txtDataLog.Location = New System.Drawing.Point(8, 24)
        Me.txtDataLog.Name = "txtDataLog"
        ' Read-only for the user; the log text can only change through code.
        Me.txtDataLog.ReadOnly = True
        Me.txtDataLog.Size = New System.Drawing.Size(784, 364)
        Me.txtDataLog.TabIndex = 0
        Me.txtDataLog.Text = ""
        '
        'tabFreezeFrame
        '
        Me.tabFreezeFrame.Controls.Add(Me.GroupBox4)
        Me.tabFreezeFrame.Location = New System.Drawing.Point(4, 22)
        Me.tabFreezeFrame.Name = "tabFreezeFrame"
        Me.tabFreezeFrame.Size = New System.Drawing.Size(800, 430)
        Me.tabFreezeFrame.TabIndex = 4
        Me.tabFreezeFrame.Text = "Freeze Frame Data"
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ' chkFFAll is added first, so it is the frontmost child of GroupBox4. From (8,8) at
        ' 784x416, the group box ends at y=424, leaving a 6-pixel bottom margin, compared with 10
        ' for GroupBox1.
        Me.GroupBox4.Controls.Add(Me.chkFFAll)
        Me.GroupBox4.Controls.Add(Me.lbl021B)
        Me.GroupBox4.Controls.Add(Me.lbl021A)
        Me.GroupBox4.Controls.Add(Me.lbl0219)
        Me.GroupBox4.Controls.Add(Me.lbl0218)
        Me.GroupBox4.Controls.Add(Me.lbl0217)
        Me.GroupBox4.Controls.Add(Me.lbl0216)
        Me.GroupBox4.Controls.Add(Me.lbl020B)
        Me.GroupBox4.Controls.Add(Me.lbl020A)
        Me.GroupBox4.Controls.Add(Me.lbl0209)
        Me.GroupBox4.Controls.Add(Me.lbl0208)
        Me.GroupBox4.Controls.Add(Me.lbl0207)
        Me.GroupBox4.Controls.Add(Me.lbl0206)
        Me.GroupBox4.Controls.Add(Me.lbl0205)
        Me.GroupBox4.Controls.Add(Me.lbl0204)
        Me.GroupBox4.Controls.Add(Me.lbl0215)
        Me.GroupBox4.Controls.Add(Me.lbl0214)
        Me.GroupBox4.Controls.Add(Me.lbl0211)
        Me.GroupBox4.Controls.Add(Me.lbl0210)
        Me.GroupBox4.Controls.Add(Me.lbl020F)
        Me.GroupBox4.Controls.Add(Me.lbl020E)
        Me.GroupBox4.Controls.Add(Me.lbl020C)
        Me.GroupBox4.Controls.Add(Me.chk020C)
        Me.GroupBox4.Controls.Add(Me.lbl020D)
        Me.GroupBox4.Controls.Add(Me.chk020D)
        Me.GroupBox4.Controls.Add(Me.chk021B)
        Me.GroupBox4.Controls.Add(Me.chk021A)
        Me.GroupBox4.Controls.Add(Me.chk0219)
        Me.GroupBox4.Controls.Add(Me.chk0218)
        Me.GroupBox4.Controls.Add(Me.chk0217)
        Me.GroupBox4.Controls.Add(Me.chk0216)
        Me.GroupBox4.Controls.Add(Me.chk0215)
        Me.GroupBox4.Controls.Add(Me.chk0214)
        Me.GroupBox4.Controls.Add(Me.chk0211)
        Me.GroupBox4.Controls.Add(Me.chk0210)
        Me.GroupBox4.Controls.Add(Me.chk020F)
        Me.GroupBox4.Controls.Add(Me.chk020E)
        Me.GroupBox4.Controls.Add(Me.chk020B)
        Me.GroupBox4.Controls.Add(Me.chk020A)
        Me.GroupBox4.Controls.Add(Me.chk0209)
        Me.GroupBox4.Controls.Add(Me.chk0208)
        Me.GroupBox4.Controls.Add(Me.chk0207)
        Me.GroupBox4.Controls.Add(Me.chk0206)
        Me.GroupBox4.Controls.Add(Me.chk0205)
        Me.GroupBox4.Controls.Add(Me.chk0204)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(784, 416)
        Me.GroupBox4.TabIndex = 43
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Sensors"
        '
        'chkFFAll
        '
        Me.chkFFAll.Location = New System.Drawing.Point(56, 16)
        Me.chkFFAll.Name = "chkFFAll"
        Me.chkFFAll.Size = New System.Drawing.Size(168, 16)
        ' TabIndex 400 puts this box ahead of the row checkboxes, which run from 401 to 422 top to
        ' bottom: chk0204 at y=40 is 401 and chk021B at y=376 is 422. Tab therefore walks the rows
        ' downward regardless of the order the controls were added to GroupBox4.
        Me.chkFFAll.TabIndex = 400
        Me.chkFFAll.Text = "Check/Uncheck All"
        '
        'lbl021B
        '
        Me.lbl021B.ForeColor = System.Drawing.Color.Red
        ' Each sensor row pairs a checkbox at x=16 with a red value label at x=216 that has the
        ' same hex suffix and usually the same y; for example, chk021B and lbl021B are both at
        ' y=376. Rows step 16 pixels from 40 to 376, and every value label starts with the text
        ' "0".
        Me.lbl021B.Location = New System.Drawing.Point(216, 376)
        Me.lbl021B.Name = "lbl021B"
        ' Consecutive value labels alternate between 13 and 16 pixels tall. Since rows are 16
        ' pixels apart, neither height reaches into the next row.
        Me.lbl021B.Size = New System.Drawing.Size(80, 13)
        Me.lbl021B.TabIndex = 103
        Me.lbl021B.Text = "0"
        '
        'lbl021A
        '
        Me.lbl021A.ForeColor = System.Drawing.Color.Red
        Me.lbl021A.Location = New System.Drawing.Point(216, 360)
        Me.lbl021A.Name = "lbl021A"
        Me.lbl021A.Size = New System.Drawing.Size(80, 16)
        Me.lbl021A.TabIndex = 102
        Me.lbl021A.Text = "0"
        '
        'lbl0219
        '
        Me.lbl0219.ForeColor = System.Drawing.Color.Red
        Me.lbl0219.Location = New System.Drawing.Point(216, 344)
        Me.lbl0219.Name = "lbl0219"
        Me.lbl0219.Size = New System.Drawing.Size(80, 13)
        Me.lbl0219.TabIndex = 101
        Me.lbl0219.Text = "0"
        '
        'lbl0218
        '
        Me.lbl0218.ForeColor = System.Drawing.Color.Red
        Me.lbl0218.Location = New System.Drawing.Point(216, 328)
        Me.lbl0218.Name = "lbl0218"
        Me.lbl0218.Size = New System.Drawing.Size(80, 16)
        Me.lbl0218.TabIndex = 100
        Me.lbl0218.Text = "0"
        '
        'lbl0217
        '
        Me.lbl0217.ForeColor = System.Drawing.Color.Red
        Me.lbl0217.Location = New System.Drawing.Point(216, 312)
        Me.lbl0217.Name = "lbl0217"
        Me.lbl0217.Size = New System.Drawing.Size(80, 13)
        Me.lbl0217.TabIndex = 99
        Me.lbl0217.Text = "0"
        '
        'lbl0216
        '
        Me.lbl0216.ForeColor = System.Drawing.Color.Red
        Me.lbl0216.Location = New System.Drawing.Point(216, 296)
        Me.lbl0216.Name = "lbl0216"
        Me.lbl0216.Size = New System.Drawing.Size(80, 16)
        Me.lbl0216.TabIndex = 98
        Me.lbl0216.Text = "0"
        '
        'lbl020B
        '
        Me.lbl020B.ForeColor = System.Drawing.Color.Red
        Me.lbl020B.Location = New System.Drawing.Point(216, 152)
        Me.lbl020B.Name = "lbl020B"
        Me.lbl020B.Size = New System.Drawing.Size(80, 13)
        Me.lbl020B.TabIndex = 97
        Me.lbl020B.Text = "0"
        '
        'lbl020A
        '
        Me.lbl020A.ForeColor = System.Drawing.Color.Red
        Me.lbl020A.Location = New System.Drawing.Point(216, 136)
        Me.lbl020A.Name = "lbl020A"
        Me.lbl020A.Size = New System.Drawing.Size(80, 16)
        Me.lbl020A.TabIndex = 96
        Me.lbl020A.Text = "0"
        '
        'lbl0209
        '
        Me.lbl0209.ForeColor = System.Drawing.Color.Red
        Me.lbl0209.Location = New System.Drawing.Point(216, 120)
        Me.lbl0209.Name = "lbl0209"
        Me.lbl0209.Size = New System.Drawing.Size(80, 13)
        Me.lbl0209.TabIndex = 95
        Me.lbl0209.Text = "0"
        '
        'lbl0208
        '
        Me.lbl0208.ForeColor = System.Drawing.Color.Red
        Me.lbl0208.Location = New System.Drawing.Point(216, 104)
        Me.lbl0208.Name = "lbl0208"
        Me.lbl0208.Size = New System.Drawing.Size(80, 16)
        Me.lbl0208.TabIndex = 94
        Me.lbl0208.Text = "0"
        '
        'lbl0207
        '
        Me.lbl0207.ForeColor = System.Drawing.Color.Red
        Me.lbl0207.Location = New System.Drawing.Point(216, 88)
        Me.lbl0207.Name = "lbl0207"
        Me.lbl0207.Size = New System.Drawing.Size(80, 13)
        Me.lbl0207.TabIndex = 93
        Me.lbl0207.Text = "0"
        '
        'lbl0206
        '
        Me.lbl0206.ForeColor = System.Drawing.Color.Red
        Me.lbl0206.Location = New System.Drawing.Point(216, 72)
        Me.lbl0206.Name = "lbl0206"
        Me.lbl0206.Size = New System.Drawing.Size(80, 16)
        Me.lbl0206.TabIndex = 92
        Me.lbl0206.Text = "0"
        '
        'lbl0205
        '
        Me.lbl0205.ForeColor = System.Drawing.Color.Red
        Me.lbl0205.Location = New System.Drawing.Point(216, 56)
        Me.lbl0205.Name = "lbl0205"
        Me.lbl0205.Size = New System.Drawing.Size(80, 13)
        Me.lbl0205.TabIndex = 91
        Me.lbl0205.Text = "0"
        '
        'lbl0204
        '
        Me.lbl0204.ForeColor = System.Drawing.Color.Red
        Me.lbl0204.Location = New System.Drawing.Point(216, 40)
        Me.lbl0204.Name = "lbl0204"
        Me.lbl0204.Size = New System.Drawing.Size(80, 16)
        Me.lbl0204.TabIndex = 90
        Me.lbl0204.Text = "0"
        '
        'lbl0215
        '
        Me.lbl0215.ForeColor = System.Drawing.Color.Red
        Me.lbl0215.Location = New System.Drawing.Point(216, 280)
        Me.lbl0215.Name = "lbl0215"
        Me.lbl0215.Size = New System.Drawing.Size(80, 13)
        Me.lbl0215.TabIndex = 89
        Me.lbl0215.Text = "0"
        '
        'lbl0214
        '
        Me.lbl0214.ForeColor = System.Drawing.Color.Red
        Me.lbl0214.Location = New System.Drawing.Point(216, 264)
        Me.lbl0214.Name = "lbl0214"
        Me.lbl0214.Size = New System.Drawing.Size(80, 16)
        Me.lbl0214.TabIndex = 88
        Me.lbl0214.Text = "0"
        '
        'lbl0211
        '
        Me.lbl0211.ForeColor = System.Drawing.Color.Red
        Me.lbl0211.Location = New System.Drawing.Point(216, 248)
        Me.lbl0211.Name = "lbl0211"
        Me.lbl0211.Size = New System.Drawing.Size(80, 13)
        Me.lbl0211.TabIndex = 87
        Me.lbl0211.Text = "0"
        '
        'lbl0210
        '
        Me.lbl0210.ForeColor = System.Drawing.Color.Red
        Me.lbl0210.Location = New System.Drawing.Point(216, 232)
        Me.lbl0210.Name = "lbl0210"
        Me.lbl0210.Size = New System.Drawing.Size(80, 16)
        Me.lbl0210.TabIndex = 86
        Me.lbl0210.Text = "0"
        '
        'lbl020F
        '
        Me.lbl020F.ForeColor = System.Drawing.Color.Red
        ' lbl020F at y=214 and lbl020E at y=198 are each two pixels above their checkboxes, at 216
        ' and 200. Every other value label shares its checkbox's y.
        Me.lbl020F.Location = New System.Drawing.Point(216, 214)
        Me.lbl020F.Name = "lbl020F"
        Me.lbl020F.Size = New System.Drawing.Size(80, 13)
        Me.lbl020F.TabIndex = 85
        Me.lbl020F.Text = "0"
        '
        'lbl020E
        '
        Me.lbl020E.ForeColor = System.Drawing.Color.Red
        Me.lbl020E.Location = New System.Drawing.Point(216, 198)
        Me.lbl020E.Name = "lbl020E"
        Me.lbl020E.Size = New System.Drawing.Size(80, 16)
        Me.lbl020E.TabIndex = 84
        Me.lbl020E.Text = "0"
        '
        'lbl020C
        '
        Me.lbl020C.ForeColor = System.Drawing.Color.Red
        Me.lbl020C.Location = New System.Drawing.Point(216, 168)
        Me.lbl020C.Name = "lbl020C"
        Me.lbl020C.Size = New System.Drawing.Size(80, 13)
        Me.lbl020C.TabIndex = 83
        Me.lbl020C.Text = "0"
        '
        'chk020C
        '
        Me.chk020C.Location = New System.Drawing.Point(16, 168)
        Me.chk020C.Name = "chk020C"
        Me.chk020C.Size = New System.Drawing.Size(128, 16)
        Me.chk020C.TabIndex = 409
        Me.chk020C.Text = "RPM"
        '
        'lbl020D
        '
        Me.lbl020D.ForeColor = System.Drawing.Color.Red
        Me.lbl020D.Location = New System.Drawing.Point(216, 184)
        Me.lbl020D.Name = "lbl020D"
        Me.lbl020D.Size = New System.Drawing.Size(80, 16)
        Me.lbl020D.TabIndex = 81
        Me.lbl020D.Text = "0"
        '
        'chk020D
        '
        Me.chk020D.Location = New System.Drawing.Point(16, 184)
        Me.chk020D.Name = "chk020D"
        Me.chk020D.Size = New System.Drawing.Size(128, 16)
        Me.chk020D.TabIndex = 410
        Me.chk020D.Text = "Speed"
        '
        'chk021B
        '
        Me.chk021B.Location = New System.Drawing.Point(16, 376)
        Me.chk021B.Name = "chk021B"
        Me.chk021B.Size = New System.Drawing.Size(200, 16)
        Me.chk021B.TabIndex = 422
        Me.chk021B.Text = "O2 Voltage Bank Two Sensor Four"
        '
        'chk021A
        '
        Me.chk021A.Location = New System.Drawing.Point(16, 360)
        ' chk021A and chk0216 are 208 wide, eight more than their neighbours, so their boxes run
        ' to x=224.
        Me.chk021A.Name = "chk021A"
        Me.chk021A.Size = New System.Drawing.Size(208, 16)
        Me.chk021A.TabIndex = 421
        Me.chk021A.Text = "O2 Voltage Bank Two Sensor Three"
        '
        'chk0219
        '
        Me.chk0219.Location = New System.Drawing.Point(16, 344)
        Me.chk0219.Name = "chk0219"
        Me.chk0219.Size = New System.Drawing.Size(200, 16)
        Me.chk0219.TabIndex = 420
        Me.chk0219.Text = "O2 Voltage Bank Two Sensor Two"
        '
        'chk0218
        '
        Me.chk0218.Location = New System.Drawing.Point(16, 328)
        Me.chk0218.Name = "chk0218"
        Me.chk0218.Size = New System.Drawing.Size(200, 16)
        Me.chk0218.TabIndex = 419
        Me.chk0218.Text = "O2 Voltage Bank Two Sensor One"
        '
        'chk0217
        '
        Me.chk0217.Location = New System.Drawing.Point(16, 312)
        Me.chk0217.Name = "chk0217"
        Me.chk0217.Size = New System.Drawing.Size(200, 16)
        Me.chk0217.TabIndex = 418
        Me.chk0217.Text = "O2 Voltage Bank One Sensor Four"
        '
        'chk0216
        '
        Me.chk0216.Location = New System.Drawing.Point(16, 296)
        Me.chk0216.Name = "chk0216"
        Me.chk0216.Size = New System.Drawing.Size(208, 16)
        Me.chk0216.TabIndex = 417
        Me.chk0216.Text = "O2 Voltage Bank One Sensor Three"
        '
        'chk0215
        '
        Me.chk0215.Location = New System.Drawing.Point(16, 280)
        Me.chk0215.Name = "chk0215"
        Me.chk0215.Size = New System.Drawing.Size(200, 16)
        Me.chk0215.TabIndex = 416
        Me.chk0215.Text = "O2 Voltage Bank One Sensor Two"
        '
        'chk0214
        '
        Me.chk0214.Location = New System.Drawing.Point(16, 264)
        Me.chk0214.Name = "chk0214"
        Me.chk0214.Size = New System.Drawing.Size(200, 16)
        Me.chk0214.TabIndex = 415
        Me.chk0214.Text = "O2 Voltage Bank One Sensor One"
        '
        'chk0211
        '
        Me.chk0211.Location = New System.Drawing.Point(16, 248)
        Me.chk0211.Name = "chk0211"
        Me.chk0211.Size = New System.Drawing.Size(168, 16)
        Me.chk0211.TabIndex = 414
        Me.chk0211.Text = "Absolute Throttle Position"
        '
        'chk0210
        '
        Me.chk0210.Location = New System.Drawing.Point(16, 232)
        Me.chk0210.Name = "chk0210"
        Me.chk0210.Size = New System.Drawing.Size(168, 16)
        Me.chk0210.TabIndex = 413
        Me.chk0210.Text = "MAF Air Flow Rate"
        '
        'chk020F
        '
        Me.chk020F.Location = New System.Drawing.Point(16, 216)
        Me.chk020F.Name = "chk020F"
        Me.chk020F.Size = New System.Drawing.Size(168, 16)
        Me.chk020F.TabIndex = 412
        Me.chk020F.Text = "Intake Air Temperature"
        '
        'chk020E
        '
        Me.chk020E.Location = New System.Drawing.Point(16, 200)
        Me.chk020E.Name = "chk020E"
        Me.chk020E.Size = New System.Drawing.Size(168, 16)
        Me.chk020E.TabIndex = 411
        Me.chk020E.Text = "Ignition Timing Advance"
        '
        'chk020B
        '
        Me.chk020B.Location = New System.Drawing.Point(16, 152)
        Me.chk020B.Name = "chk020B"
        Me.chk020B.Size = New System.Drawing.Size(168, 16)
        Me.chk020B.TabIndex = 408
        Me.chk020B.Text = "Intake Manifold Pressure"
        '
        'chk020A
        '
        Me.chk020A.Location = New System.Drawing.Point(16, 136)
        Me.chk020A.Name = "chk020A"
        Me.chk020A.Size = New System.Drawing.Size(168, 16)
        Me.chk020A.TabIndex = 407
        Me.chk020A.Text = "Fuel Pressure"
        '
        'chk0209
        '
        Me.chk0209.Location = New System.Drawing.Point(16, 120)
        Me.chk0209.Name = "chk0209"
        Me.chk0209.Size = New System.Drawing.Size(200, 16)
        Me.chk0209.TabIndex = 406
        Me.chk0209.Text = "Long Term Fuel % Trim Bank Two"
        '
        'chk0208
        '
        Me.chk0208.Location = New System.Drawing.Point(16, 104)
        Me.chk0208.Name = "chk0208"
        Me.chk0208.Size = New System.Drawing.Size(200, 16)
        Me.chk0208.TabIndex = 405
        Me.chk0208.Text = "Short Term Fuel % Trim Bank Two"
        '
        'chk0207
        '
        Me.chk0207.Location = New System.Drawing.Point(16, 88)
        Me.chk0207.Name = "chk0207"
        Me.chk0207.Size = New System.Drawing.Size(200, 16)
        Me.chk0207.TabIndex = 404
        Me.chk0207.Text = "Long Term Fuel % Trim Bank One"
        '
        'chk0206
        '
        Me.chk0206.Location = New System.Drawing.Point(16, 72)
        Me.chk0206.Name = "chk0206"
        Me.chk0206.Size = New System.Drawing.Size(200, 16)
        Me.chk0206.TabIndex = 403
        Me.chk0206.Text = "Short Term Fuel % Trim Bank One"
        '
        'chk0205
        '
        Me.chk0205.Location = New System.Drawing.Point(16, 56)
        Me.chk0205.Name = "chk0205"
        Me.chk0205.Size = New System.Drawing.Size(168, 16)
        Me.chk0205.TabIndex = 402
        Me.chk0205.Text = "Coolant Temp"
        '
        'chk0204
        '
        Me.chk0204.Location = New System.Drawing.Point(16, 40)
        ' chk0204 is the top sensor row at y=40, directly below chkFFAll's band at y=16 to 32, and
        ' carries TabIndex 401, the first after chkFFAll.
        Me.chk0204.Name = "chk0204"
        Me.chk0204.Size = New System.Drawing.Size(168, 16)
        Me.chk0204.TabIndex = 401
        Me.chk0204.Text = "Calculated Load Value"
        '
        'tabGauges
        '
        Me.tabGauges.Controls.Add(Me.chkGauge6)
        Me.tabGauges.Controls.Add(Me.chkGauge5)
        Me.tabGauges.Controls.Add(Me.chkGauge7)
    End Sub

End Class
