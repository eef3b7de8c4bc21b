Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.pnlConnectionStatus = New System.Windows.Forms.StatusBarPanel
        Me.pnlCurrentFunction = New System.Windows.Forms.StatusBarPanel
        Me.pnlMeasurement = New System.Windows.Forms.StatusBarPanel
        Me.pnlDataLogStatus = New System.Windows.Forms.StatusBarPanel
        Me.pnlHardwareID = New System.Windows.Forms.StatusBarPanel
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuCOMSettings = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.mnuMeasurementEnglish = New System.Windows.Forms.MenuItem
        Me.mnuMeasurementMetric = New System.Windows.Forms.MenuItem
        Me.MenuItem13 = New System.Windows.Forms.MenuItem
        Me.MenuItem14 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.mnuOpenConnection = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.mnuInterfaceElm = New System.Windows.Forms.MenuItem
        Me.mnuInterfacemOByDic = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabMain = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.lstTestNonContinuous = New System.Windows.Forms.ListBox
        Me.lstTestContinuous = New System.Windows.Forms.ListBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.chk0101 = New System.Windows.Forms.CheckBox
        Me.chkAll = New System.Windows.Forms.CheckBox
        Me.lbl011B = New System.Windows.Forms.Label
        Me.lbl011A = New System.Windows.Forms.Label
        Me.lbl0119 = New System.Windows.Forms.Label
        Me.lbl0118 = New System.Windows.Forms.Label
        Me.lbl0117 = New System.Windows.Forms.Label
        Me.lbl0116 = New System.Windows.Forms.Label
        Me.lbl010B = New System.Windows.Forms.Label
        Me.lbl010A = New System.Windows.Forms.Label
        Me.lbl0109 = New System.Windows.Forms.Label
        Me.lbl0108 = New System.Windows.Forms.Label
        Me.lbl0107 = New System.Windows.Forms.Label
        Me.lbl0106 = New System.Windows.Forms.Label
        Me.lbl0105 = New System.Windows.Forms.Label
        Me.lbl0104 = New System.Windows.Forms.Label
        Me.lbl0115 = New System.Windows.Forms.Label
        Me.lbl0114 = New System.Windows.Forms.Label
        Me.lbl0111 = New System.Windows.Forms.Label
        Me.lbl0110 = New System.Windows.Forms.Label
        Me.lbl010F = New System.Windows.Forms.Label
        Me.lbl010E = New System.Windows.Forms.Label
        Me.lbl010C = New System.Windows.Forms.Label
        Me.chk010C = New System.Windows.Forms.CheckBox
        Me.lbl010D = New System.Windows.Forms.Label
        Me.chk010D = New System.Windows.Forms.CheckBox
        Me.chk011B = New System.Windows.Forms.CheckBox
        Me.chk011A = New System.Windows.Forms.CheckBox
        Me.chk0119 = New System.Windows.Forms.CheckBox
        Me.chk0118 = New System.Windows.Forms.CheckBox
        Me.chk0117 = New System.Windows.Forms.CheckBox
        Me.chk0116 = New System.Windows.Forms.CheckBox
        Me.chk0115 = New System.Windows.Forms.CheckBox
        Me.chk0114 = New System.Windows.Forms.CheckBox
        Me.chk0111 = New System.Windows.Forms.CheckBox
        Me.chk0110 = New System.Windows.Forms.CheckBox
        Me.chk010F = New System.Windows.Forms.CheckBox
        Me.chk010E = New System.Windows.Forms.CheckBox
        Me.chk010B = New System.Windows.Forms.CheckBox
        Me.chk010A = New System.Windows.Forms.CheckBox
        Me.chk0109 = New System.Windows.Forms.CheckBox
        Me.chk0108 = New System.Windows.Forms.CheckBox
        Me.chk0107 = New System.Windows.Forms.CheckBox
        Me.chk0106 = New System.Windows.Forms.CheckBox
        Me.chk0105 = New System.Windows.Forms.CheckBox
        Me.chk0104 = New System.Windows.Forms.CheckBox
        Me.tabQuarterMile = New System.Windows.Forms.TabPage
        Me.lblQTSpeed = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblQT4MS = New System.Windows.Forms.Label
        Me.lblQT4MT = New System.Windows.Forms.Label
        Me.lblQT8MS = New System.Windows.Forms.Label
        Me.lblQT8MT = New System.Windows.Forms.Label
        Me.lblQT60 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnStartQuarterMile = New System.Windows.Forms.Button
        Me.picQS5 = New System.Windows.Forms.PictureBox
        Me.picQS4 = New System.Windows.Forms.PictureBox
        Me.picQS1 = New System.Windows.Forms.PictureBox
        Me.picQS2 = New System.Windows.Forms.PictureBox
        Me.picQS3 = New System.Windows.Forms.PictureBox
        Me.picQT2 = New System.Windows.Forms.PictureBox
        Me.picQT1 = New System.Windows.Forms.PictureBox
        Me.picQT3 = New System.Windows.Forms.PictureBox
        Me.picQT4 = New System.Windows.Forms.PictureBox
        Me.picQT5 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.tabErrorCodes = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.lblErrorCodeCount = New System.Windows.Forms.Label
        Me.btnClearMIL = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lstErrorCodes = New System.Windows.Forms.ListBox
        Me.picMIL = New System.Windows.Forms.PictureBox
        Me.tabSerialInterface = New System.Windows.Forms.TabPage
        Me.txtOutput = New System.Windows.Forms.RichTextBox
        Me.txtInput = New System.Windows.Forms.TextBox
        Me.btnSendInput = New System.Windows.Forms.Button
        Me.tabDataLog = New System.Windows.Forms.TabPage
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnSaveLog = New System.Windows.Forms.Button
        Me.btnDataLogClear = New System.Windows.Forms.Button
        Me.txtDataLog = New System.Windows.Forms.RichTextBox
        Me.tabFreezeFrame = New System.Windows.Forms.TabPage
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.chkFFAll = New System.Windows.Forms.CheckBox
        Me.lbl021B = New System.Windows.Forms.Label
        Me.lbl021A = New System.Windows.Forms.Label
        Me.lbl0219 = New System.Windows.Forms.Label
        Me.lbl0218 = New System.Windows.Forms.Label
        Me.lbl0217 = New System.Windows.Forms.Label
        Me.lbl0216 = New System.Windows.Forms.Label
        Me.lbl020B = New System.Windows.Forms.Label
        Me.lbl020A = New System.Windows.Forms.Label
        Me.lbl0209 = New System.Windows.Forms.Label
        Me.lbl0208 = New System.Windows.Forms.Label
        Me.lbl0207 = New System.Windows.Forms.Label
        Me.lbl0206 = New System.Windows.Forms.Label
        Me.lbl0205 = New System.Windows.Forms.Label
        Me.lbl0204 = New System.Windows.Forms.Label
        Me.lbl0215 = New System.Windows.Forms.Label
        Me.lbl0214 = New System.Windows.Forms.Label
        Me.lbl0211 = New System.Windows.Forms.Label
        Me.lbl0210 = New System.Windows.Forms.Label
        Me.lbl020F = New System.Windows.Forms.Label
        Me.lbl020E = New System.Windows.Forms.Label
        Me.lbl020C = New System.Windows.Forms.Label
        Me.chk020C = New System.Windows.Forms.CheckBox
        Me.lbl020D = New System.Windows.Forms.Label
        Me.chk020D = New System.Windows.Forms.CheckBox
        Me.chk021B = New System.Windows.Forms.CheckBox
        Me.chk021A = New System.Windows.Forms.CheckBox
        Me.chk0219 = New System.Windows.Forms.CheckBox
        Me.chk0218 = New System.Windows.Forms.CheckBox
        Me.chk0217 = New System.Windows.Forms.CheckBox
        Me.chk0216 = New System.Windows.Forms.CheckBox
        Me.chk0215 = New System.Windows.Forms.CheckBox
        Me.chk0214 = New System.Windows.Forms.CheckBox
        Me.chk0211 = New System.Windows.Forms.CheckBox
        Me.chk0210 = New System.Windows.Forms.CheckBox
        Me.chk020F = New System.Windows.Forms.CheckBox
        Me.chk020E = New System.Windows.Forms.CheckBox
        Me.chk020B = New System.Windows.Forms.CheckBox
        Me.chk020A = New System.Windows.Forms.CheckBox
        Me.chk0209 = New System.Windows.Forms.CheckBox
        Me.chk0208 = New System.Windows.Forms.CheckBox
        Me.chk0207 = New System.Windows.Forms.CheckBox
        Me.chk0206 = New System.Windows.Forms.CheckBox
        Me.chk0205 = New System.Windows.Forms.CheckBox
        Me.chk0204 = New System.Windows.Forms.CheckBox
        Me.tabGauges = New System.Windows.Forms.TabPage
        Me.chkGauge6 = New System.Windows.Forms.CheckBox
        Me.chkGauge5 = New System.Windows.Forms.CheckBox
        Me.chkGauge7 = New System.Windows.Forms.CheckBox
        Me.chkGauge2 = New System.Windows.Forms.CheckBox
        Me.chkGauge3 = New System.Windows.Forms.CheckBox
        Me.chkGauge1 = New System.Windows.Forms.CheckBox
        Me.GaugeContainer7 = New Dundas.Gauges.WinControl.GaugeContainer
        Me.GaugeContainer6 = New Dundas.Gauges.WinControl.GaugeContainer
        Me.GaugeContainer5 = New Dundas.Gauges.WinControl.GaugeContainer
        Me.GaugeContainer3 = New Dundas.Gauges.WinControl.GaugeContainer
        Me.GaugeContainer2 = New Dundas.Gauges.WinControl.GaugeContainer
        Me.GaugeContainer1 = New Dundas.Gauges.WinControl.GaugeContainer
        Me.chkGauge4 = New System.Windows.Forms.CheckBox
        Me.GaugeContainer4 = New Dundas.Gauges.WinControl.GaugeContainer
        Me.tabCharts = New System.Windows.Forms.TabPage
        Me.cboChart4 = New System.Windows.Forms.ComboBox
        Me.chkChart4 = New System.Windows.Forms.CheckBox
        Me.cboChart3 = New System.Windows.Forms.ComboBox
        Me.chkChart3 = New System.Windows.Forms.CheckBox
        Me.cboChart2 = New System.Windows.Forms.ComboBox
        Me.chkChart2 = New System.Windows.Forms.CheckBox
        Me.cboChart1 = New System.Windows.Forms.ComboBox
        Me.chkChart1 = New System.Windows.Forms.CheckBox
        Me.Chart1 = New Dundas.Charting.WinControl.Chart
        Me.Chart4 = New Dundas.Charting.WinControl.Chart
        Me.Chart3 = New Dundas.Charting.WinControl.Chart
        Me.Chart2 = New Dundas.Charting.WinControl.Chart
        Me.tabDyno = New System.Windows.Forms.TabPage
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblMaxHP = New System.Windows.Forms.Label
        Me.lblMaxTorqueValue = New System.Windows.Forms.Label
        Me.btnDynoStart = New System.Windows.Forms.Button
        Me.txtDynoWheelDiameter = New System.Windows.Forms.TextBox
        Me.txtDynoAspectRatio = New System.Windows.Forms.TextBox
        Me.txtDynoTireWidth = New System.Windows.Forms.TextBox
        Me.txtDynoWeight = New System.Windows.Forms.TextBox
        Me.Chart5 = New Dundas.Charting.WinControl.Chart
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        CType(Me.pnlConnectionStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlCurrentFunction, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlMeasurement, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlDataLogStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlHardwareID, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tabMain.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.tabQuarterMile.SuspendLayout()
        Me.tabErrorCodes.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.tabSerialInterface.SuspendLayout()
        Me.tabDataLog.SuspendLayout()
        Me.tabFreezeFrame.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.tabGauges.SuspendLayout()
        CType(Me.GaugeContainer7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GaugeContainer6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GaugeContainer5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GaugeContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GaugeContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GaugeContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GaugeContainer4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabCharts.SuspendLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Chart4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Chart3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Chart2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDyno.SuspendLayout()
        CType(Me.Chart5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 477)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.pnlConnectionStatus, Me.pnlCurrentFunction, Me.pnlMeasurement, Me.pnlDataLogStatus, Me.pnlHardwareID})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(824, 16)
        Me.StatusBar1.TabIndex = 36
        Me.StatusBar1.Text = "StatusBar1"
        '
        'pnlConnectionStatus
        '
        Me.pnlConnectionStatus.Text = "Connection Status"
        Me.pnlConnectionStatus.Width = 110
        '
        'pnlCurrentFunction
        '
        Me.pnlCurrentFunction.Width = 250
        '
        'pnlMeasurement
        '
        Me.pnlMeasurement.Width = 150
        '
        'pnlDataLogStatus
        '
        Me.pnlDataLogStatus.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.pnlDataLogStatus.Width = 288
        '
        'pnlHardwareID
        '
        Me.pnlHardwareID.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.pnlHardwareID.Width = 10
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem2, Me.MenuItem4, Me.MenuItem8, Me.MenuItem5, Me.MenuItem6})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem3})
        Me.MenuItem1.Text = "&File"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 0
        Me.MenuItem3.Text = "E&xit"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCOMSettings, Me.MenuItem10, Me.MenuItem13})
        Me.MenuItem2.Text = "&Settings"
        '
        'mnuCOMSettings
        '
        Me.mnuCOMSettings.Index = 0
        Me.mnuCOMSettings.Text = "COM Settings"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 1
        Me.MenuItem10.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuMeasurementEnglish, Me.mnuMeasurementMetric})
        Me.MenuItem10.Text = "Measurement"
        '
        'mnuMeasurementEnglish
        '
        Me.mnuMeasurementEnglish.Checked = True
        Me.mnuMeasurementEnglish.Index = 0
        Me.mnuMeasurementEnglish.Text = "English"
        '
        'mnuMeasurementMetric
        '
        Me.mnuMeasurementMetric.Index = 1
        Me.mnuMeasurementMetric.Text = "Metric"
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 2
        Me.MenuItem13.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem14})
        Me.MenuItem13.Text = "Error Log"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 0
        Me.MenuItem14.Text = "On"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 2
        Me.MenuItem4.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuOpenConnection})
        Me.MenuItem4.Text = "&Connection"
        '
        'mnuOpenConnection
        '
        Me.mnuOpenConnection.Index = 0
        Me.mnuOpenConnection.Text = "&Open"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 3
        Me.MenuItem8.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem9})
        Me.MenuItem8.Text = "&Data Logging"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 0
        Me.MenuItem9.Text = "On"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 4
        Me.MenuItem5.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuInterfaceElm, Me.mnuInterfacemOByDic})
        Me.MenuItem5.Text = "&Interface"
        '
        'mnuInterfaceElm
        '
        Me.mnuInterfaceElm.Checked = True
        Me.mnuInterfaceElm.Index = 0
        Me.mnuInterfaceElm.Text = "ELM"
        '
        'mnuInterfacemOByDic
        '
        Me.mnuInterfacemOByDic.Index = 1
        Me.mnuInterfacemOByDic.Text = "mOByDic"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 5
        Me.MenuItem6.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem7})
        Me.MenuItem6.Text = "&Help"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 0
        Me.MenuItem7.Text = "&About"
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tabMain)
        Me.TabControl1.Controls.Add(Me.tabQuarterMile)
        Me.TabControl1.Controls.Add(Me.tabErrorCodes)
        Me.TabControl1.Controls.Add(Me.tabSerialInterface)
        Me.TabControl1.Controls.Add(Me.tabDataLog)
        Me.TabControl1.Controls.Add(Me.tabFreezeFrame)
        Me.TabControl1.Controls.Add(Me.tabGauges)
        Me.TabControl1.Controls.Add(Me.tabCharts)
        Me.TabControl1.Controls.Add(Me.tabDyno)
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(808, 456)
        Me.TabControl1.TabIndex = 37
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.GroupBox2)
        Me.tabMain.Location = New System.Drawing.Point(4, 22)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.Size = New System.Drawing.Size(800, 430)
        Me.tabMain.TabIndex = 0
        Me.tabMain.Text = "Main"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.GroupBox5)
        Me.GroupBox2.Controls.Add(Me.chkAll)
        Me.GroupBox2.Controls.Add(Me.lbl011B)
        Me.GroupBox2.Controls.Add(Me.lbl011A)
        Me.GroupBox2.Controls.Add(Me.lbl0119)
        Me.GroupBox2.Controls.Add(Me.lbl0118)
        Me.GroupBox2.Controls.Add(Me.lbl0117)
        Me.GroupBox2.Controls.Add(Me.lbl0116)
        Me.GroupBox2.Controls.Add(Me.lbl010B)
        Me.GroupBox2.Controls.Add(Me.lbl010A)
        Me.GroupBox2.Controls.Add(Me.lbl0109)
        Me.GroupBox2.Controls.Add(Me.lbl0108)
        Me.GroupBox2.Controls.Add(Me.lbl0107)
        Me.GroupBox2.Controls.Add(Me.lbl0106)
        Me.GroupBox2.Controls.Add(Me.lbl0105)
        Me.GroupBox2.Controls.Add(Me.lbl0104)
        Me.GroupBox2.Controls.Add(Me.lbl0115)
        Me.GroupBox2.Controls.Add(Me.lbl0114)
        Me.GroupBox2.Controls.Add(Me.lbl0111)
        Me.GroupBox2.Controls.Add(Me.lbl0110)
        Me.GroupBox2.Controls.Add(Me.lbl010F)
        Me.GroupBox2.Controls.Add(Me.lbl010E)
        Me.GroupBox2.Controls.Add(Me.lbl010C)
        Me.GroupBox2.Controls.Add(Me.chk010C)
        Me.GroupBox2.Controls.Add(Me.lbl010D)
        Me.GroupBox2.Controls.Add(Me.chk010D)
        Me.GroupBox2.Controls.Add(Me.chk011B)
        Me.GroupBox2.Controls.Add(Me.chk011A)
        Me.GroupBox2.Controls.Add(Me.chk0119)
        Me.GroupBox2.Controls.Add(Me.chk0118)
        Me.GroupBox2.Controls.Add(Me.chk0117)
        Me.GroupBox2.Controls.Add(Me.chk0116)
        Me.GroupBox2.Controls.Add(Me.chk0115)
        Me.GroupBox2.Controls.Add(Me.chk0114)
        Me.GroupBox2.Controls.Add(Me.chk0111)
        Me.GroupBox2.Controls.Add(Me.chk0110)
        Me.GroupBox2.Controls.Add(Me.chk010F)
        Me.GroupBox2.Controls.Add(Me.chk010E)
        Me.GroupBox2.Controls.Add(Me.chk010B)
        Me.GroupBox2.Controls.Add(Me.chk010A)
        Me.GroupBox2.Controls.Add(Me.chk0109)
        Me.GroupBox2.Controls.Add(Me.chk0108)
        Me.GroupBox2.Controls.Add(Me.chk0107)
        Me.GroupBox2.Controls.Add(Me.chk0106)
        Me.GroupBox2.Controls.Add(Me.chk0105)
        Me.GroupBox2.Controls.Add(Me.chk0104)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(784, 416)
        Me.GroupBox2.TabIndex = 42
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Sensors"
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.Controls.Add(Me.lstTestNonContinuous)
        Me.GroupBox5.Controls.Add(Me.lstTestContinuous)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.Label1)
        Me.GroupBox5.Controls.Add(Me.chk0101)
        Me.GroupBox5.Location = New System.Drawing.Point(304, 16)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(472, 388)
        Me.GroupBox5.TabIndex = 105
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Test Results"
        '
        'lstTestNonContinuous
        '
        Me.lstTestNonContinuous.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lstTestNonContinuous.Location = New System.Drawing.Point(8, 128)
        Me.lstTestNonContinuous.Name = "lstTestNonContinuous"
        Me.lstTestNonContinuous.Size = New System.Drawing.Size(456, 238)
        Me.lstTestNonContinuous.TabIndex = 6
        '
        'lstTestContinuous
        '
        Me.lstTestContinuous.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstTestContinuous.Location = New System.Drawing.Point(8, 64)
        Me.lstTestContinuous.Name = "lstTestContinuous"
        Me.lstTestContinuous.Size = New System.Drawing.Size(456, 43)
        Me.lstTestContinuous.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 112)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(248, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Non Continuously Monitored Systems"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(256, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Continuously Monitored Systems"
        '
        'chk0101
        '
        Me.chk0101.Location = New System.Drawing.Point(16, 24)
        Me.chk0101.Name = "chk0101"
        Me.chk0101.Size = New System.Drawing.Size(224, 16)
        Me.chk0101.TabIndex = 1
        Me.chk0101.Text = "Monitored Systems"
        '
        'chkAll
        '
        Me.chkAll.Location = New System.Drawing.Point(56, 16)
        Me.chkAll.Name = "chkAll"
        Me.chkAll.Size = New System.Drawing.Size(168, 16)
        Me.chkAll.TabIndex = 100
        Me.chkAll.Text = "Check/Uncheck All"
        '
        'lbl011B
        '
        Me.lbl011B.ForeColor = System.Drawing.Color.Red
        Me.lbl011B.Location = New System.Drawing.Point(216, 376)
        Me.lbl011B.Name = "lbl011B"
        Me.lbl011B.Size = New System.Drawing.Size(80, 13)
        Me.lbl011B.TabIndex = 103
        Me.lbl011B.Text = "0"
        '
        'lbl011A
        '
        Me.lbl011A.ForeColor = System.Drawing.Color.Red
        Me.lbl011A.Location = New System.Drawing.Point(216, 360)
        Me.lbl011A.Name = "lbl011A"
        Me.lbl011A.Size = New System.Drawing.Size(80, 16)
        Me.lbl011A.TabIndex = 102
        Me.lbl011A.Text = "0"
        '
        'lbl0119
        '
        Me.lbl0119.ForeColor = System.Drawing.Color.Red
        Me.lbl0119.Location = New System.Drawing.Point(216, 344)
        Me.lbl0119.Name = "lbl0119"
        Me.lbl0119.Size = New System.Drawing.Size(80, 13)
        Me.lbl0119.TabIndex = 101
        Me.lbl0119.Text = "0"
        '
        'lbl0118
        '
        Me.lbl0118.ForeColor = System.Drawing.Color.Red
        Me.lbl0118.Location = New System.Drawing.Point(216, 328)
        Me.lbl0118.Name = "lbl0118"
        Me.lbl0118.Size = New System.Drawing.Size(80, 16)
        Me.lbl0118.TabIndex = 100
        Me.lbl0118.Text = "0"
        '
        'lbl0117
        '
        Me.lbl0117.ForeColor = System.Drawing.Color.Red
        Me.lbl0117.Location = New System.Drawing.Point(216, 312)
        Me.lbl0117.Name = "lbl0117"
        Me.lbl0117.Size = New System.Drawing.Size(80, 13)
        Me.lbl0117.TabIndex = 99
        Me.lbl0117.Text = "0"
        '
        'lbl0116
        '
        Me.lbl0116.ForeColor = System.Drawing.Color.Red
        Me.lbl0116.Location = New System.Drawing.Point(216, 296)
        Me.lbl0116.Name = "lbl0116"
        Me.lbl0116.Size = New System.Drawing.Size(80, 16)
        Me.lbl0116.TabIndex = 98
        Me.lbl0116.Text = "0"
        '
        'lbl010B
        '
        Me.lbl010B.ForeColor = System.Drawing.Color.Red
        Me.lbl010B.Location = New System.Drawing.Point(216, 152)
        Me.lbl010B.Name = "lbl010B"
        Me.lbl010B.Size = New System.Drawing.Size(80, 13)
        Me.lbl010B.TabIndex = 97
        Me.lbl010B.Text = "0"
        '
        'lbl010A
        '
        Me.lbl010A.ForeColor = System.Drawing.Color.Red
        Me.lbl010A.Location = New System.Drawing.Point(216, 136)
        Me.lbl010A.Name = "lbl010A"
        Me.lbl010A.Size = New System.Drawing.Size(80, 16)
        Me.lbl010A.TabIndex = 96
        Me.lbl010A.Text = "0"
        '
        'lbl0109
        '
        Me.lbl0109.ForeColor = System.Drawing.Color.Red
        Me.lbl0109.Location = New System.Drawing.Point(216, 120)
        Me.lbl0109.Name = "lbl0109"
        Me.lbl0109.Size = New System.Drawing.Size(80, 13)
        Me.lbl0109.TabIndex = 95
        Me.lbl0109.Text = "0"
        '
        'lbl0108
        '
        Me.lbl0108.ForeColor = System.Drawing.Color.Red
        Me.lbl0108.Location = New System.Drawing.Point(216, 104)
        Me.lbl0108.Name = "lbl0108"
        Me.lbl0108.Size = New System.Drawing.Size(80, 16)
        Me.lbl0108.TabIndex = 94
        Me.lbl0108.Text = "0"
        '
        'lbl0107
        '
        Me.lbl0107.ForeColor = System.Drawing.Color.Red
        Me.lbl0107.Location = New System.Drawing.Point(216, 88)
        Me.lbl0107.Name = "lbl0107"
        Me.lbl0107.Size = New System.Drawing.Size(80, 13)
        Me.lbl0107.TabIndex = 93
        Me.lbl0107.Text = "0"
        '
        'lbl0106
        '
        Me.lbl0106.ForeColor = System.Drawing.Color.Red
        Me.lbl0106.Location = New System.Drawing.Point(216, 72)
        Me.lbl0106.Name = "lbl0106"
        Me.lbl0106.Size = New System.Drawing.Size(80, 16)
        Me.lbl0106.TabIndex = 92
        Me.lbl0106.Text = "0"
        '
        'lbl0105
        '
        Me.lbl0105.ForeColor = System.Drawing.Color.Red
        Me.lbl0105.Location = New System.Drawing.Point(216, 56)
        Me.lbl0105.Name = "lbl0105"
        Me.lbl0105.Size = New System.Drawing.Size(80, 13)
        Me.lbl0105.TabIndex = 91
        Me.lbl0105.Text = "0"
        '
        'lbl0104
        '
        Me.lbl0104.ForeColor = System.Drawing.Color.Red
        Me.lbl0104.Location = New System.Drawing.Point(216, 40)
        Me.lbl0104.Name = "lbl0104"
        Me.lbl0104.Size = New System.Drawing.Size(80, 16)
        Me.lbl0104.TabIndex = 90
        Me.lbl0104.Text = "0"
        '
        'lbl0115
        '
        Me.lbl0115.ForeColor = System.Drawing.Color.Red
        Me.lbl0115.Location = New System.Drawing.Point(216, 280)
        Me.lbl0115.Name = "lbl0115"
        Me.lbl0115.Size = New System.Drawing.Size(80, 13)
        Me.lbl0115.TabIndex = 89
        Me.lbl0115.Text = "0"
        '
        'lbl0114
        '
        Me.lbl0114.ForeColor = System.Drawing.Color.Red
        Me.lbl0114.Location = New System.Drawing.Point(216, 264)
        Me.lbl0114.Name = "lbl0114"
        Me.lbl0114.Size = New System.Drawing.Size(80, 16)
        Me.lbl0114.TabIndex = 88
        Me.lbl0114.Text = "0"
        '
        'lbl0111
        '
        Me.lbl0111.ForeColor = System.Drawing.Color.Red
        Me.lbl0111.Location = New System.Drawing.Point(216, 248)
        Me.lbl0111.Name = "lbl0111"
        Me.lbl0111.Size = New System.Drawing.Size(80, 13)
        Me.lbl0111.TabIndex = 87
        Me.lbl0111.Text = "0"
        '
        'lbl0110
        '
        Me.lbl0110.ForeColor = System.Drawing.Color.Red
        Me.lbl0110.Location = New System.Drawing.Point(216, 232)
        Me.lbl0110.Name = "lbl0110"
        Me.lbl0110.Size = New System.Drawing.Size(80, 16)
        Me.lbl0110.TabIndex = 86
        Me.lbl0110.Text = "0"
        '
        'lbl010F
        '
        Me.lbl010F.ForeColor = System.Drawing.Color.Red
        Me.lbl010F.Location = New System.Drawing.Point(216, 216)
        Me.lbl010F.Name = "lbl010F"
        Me.lbl010F.Size = New System.Drawing.Size(80, 13)
        Me.lbl010F.TabIndex = 85
        Me.lbl010F.Text = "0"
        '
        'lbl010E
        '
        Me.lbl010E.ForeColor = System.Drawing.Color.Red
        Me.lbl010E.Location = New System.Drawing.Point(216, 200)
        Me.lbl010E.Name = "lbl010E"
        Me.lbl010E.Size = New System.Drawing.Size(80, 16)
        Me.lbl010E.TabIndex = 84
        Me.lbl010E.Text = "0"
        '
        'lbl010C
        '
        Me.lbl010C.ForeColor = System.Drawing.Color.Red
        Me.lbl010C.Location = New System.Drawing.Point(216, 168)
        Me.lbl010C.Name = "lbl010C"
        Me.lbl010C.Size = New System.Drawing.Size(80, 13)
        Me.lbl010C.TabIndex = 83
        Me.lbl010C.Text = "0"
        '
        'chk010C
        '
        Me.chk010C.Location = New System.Drawing.Point(16, 168)
        Me.chk010C.Name = "chk010C"
        Me.chk010C.Size = New System.Drawing.Size(128, 16)
        Me.chk010C.TabIndex = 109
        Me.chk010C.Text = "RPM"
        '
        'lbl010D
        '
        Me.lbl010D.ForeColor = System.Drawing.Color.Red
        Me.lbl010D.Location = New System.Drawing.Point(216, 184)
        Me.lbl010D.Name = "lbl010D"
        Me.lbl010D.Size = New System.Drawing.Size(80, 16)
        Me.lbl010D.TabIndex = 81
        Me.lbl010D.Text = "0"
        '
        'chk010D
        '
        Me.chk010D.Location = New System.Drawing.Point(16, 184)
        Me.chk010D.Name = "chk010D"
        Me.chk010D.Size = New System.Drawing.Size(128, 16)
        Me.chk010D.TabIndex = 110
        Me.chk010D.Text = "Speed"
        '
        'chk011B
        '
        Me.chk011B.Location = New System.Drawing.Point(16, 376)
        Me.chk011B.Name = "chk011B"
        Me.chk011B.Size = New System.Drawing.Size(200, 16)
        Me.chk011B.TabIndex = 122
        Me.chk011B.Text = "O2 Voltage Bank Two Sensor Four"
        '
        'chk011A
        '
        Me.chk011A.Location = New System.Drawing.Point(16, 360)
        Me.chk011A.Name = "chk011A"
        Me.chk011A.Size = New System.Drawing.Size(208, 16)
        Me.chk011A.TabIndex = 121
        Me.chk011A.Text = "O2 Voltage Bank Two Sensor Three"
        '
        'chk0119
        '
        Me.chk0119.Location = New System.Drawing.Point(16, 344)
        Me.chk0119.Name = "chk0119"
        Me.chk0119.Size = New System.Drawing.Size(200, 16)
        Me.chk0119.TabIndex = 120
        Me.chk0119.Text = "O2 Voltage Bank Two Sensor Two"
        '
        'chk0118
        '
        Me.chk0118.Location = New System.Drawing.Point(16, 328)
        Me.chk0118.Name = "chk0118"
        Me.chk0118.Size = New System.Drawing.Size(200, 16)
        Me.chk0118.TabIndex = 119
        Me.chk0118.Text = "O2 Voltage Bank Two Sensor One"
        '
        'chk0117
        '
        Me.chk0117.Location = New System.Drawing.Point(16, 312)
        Me.chk0117.Name = "chk0117"
        Me.chk0117.Size = New System.Drawing.Size(200, 16)
        Me.chk0117.TabIndex = 118
        Me.chk0117.Text = "O2 Voltage Bank One Sensor Four"
        '
        'chk0116
        '
        Me.chk0116.Location = New System.Drawing.Point(16, 296)
        Me.chk0116.Name = "chk0116"
        Me.chk0116.Size = New System.Drawing.Size(208, 16)
        Me.chk0116.TabIndex = 117
        Me.chk0116.Text = "O2 Voltage Bank One Sensor Three"
        '
        'chk0115
        '
        Me.chk0115.Location = New System.Drawing.Point(16, 280)
        Me.chk0115.Name = "chk0115"
        Me.chk0115.Size = New System.Drawing.Size(200, 16)
        Me.chk0115.TabIndex = 116
        Me.chk0115.Text = "O2 Voltage Bank One Sensor Two"
        '
        'chk0114
        '
        Me.chk0114.Location = New System.Drawing.Point(16, 264)
        Me.chk0114.Name = "chk0114"
        Me.chk0114.Size = New System.Drawing.Size(200, 16)
        Me.chk0114.TabIndex = 115
        Me.chk0114.Text = "O2 Voltage Bank One Sensor One"
        '
        'chk0111
        '
        Me.chk0111.Location = New System.Drawing.Point(16, 248)
        Me.chk0111.Name = "chk0111"
        Me.chk0111.Size = New System.Drawing.Size(168, 16)
        Me.chk0111.TabIndex = 114
        Me.chk0111.Text = "Absolute Throttle Position"
        '
        'chk0110
        '
        Me.chk0110.Location = New System.Drawing.Point(16, 232)
        Me.chk0110.Name = "chk0110"
        Me.chk0110.Size = New System.Drawing.Size(168, 16)
        Me.chk0110.TabIndex = 113
        Me.chk0110.Text = "MAF Air Flow Rate"
        '
        'chk010F
        '
        Me.chk010F.Location = New System.Drawing.Point(16, 216)
        Me.chk010F.Name = "chk010F"
        Me.chk010F.Size = New System.Drawing.Size(168, 16)
        Me.chk010F.TabIndex = 112
        Me.chk010F.Text = "Intake Air Temperature"
        '
        'chk010E
        '
        Me.chk010E.Location = New System.Drawing.Point(16, 200)
        Me.chk010E.Name = "chk010E"
        Me.chk010E.Size = New System.Drawing.Size(168, 16)
        Me.chk010E.TabIndex = 111
        Me.chk010E.Text = "Ignition Timing Advance"
        '
        'chk010B
        '
        Me.chk010B.Location = New System.Drawing.Point(16, 152)
        Me.chk010B.Name = "chk010B"
        Me.chk010B.Size = New System.Drawing.Size(168, 16)
        Me.chk010B.TabIndex = 108
        Me.chk010B.Text = "Intake Manifold Pressure"
        '
        'chk010A
        '
        Me.chk010A.Location = New System.Drawing.Point(16, 136)
        Me.chk010A.Name = "chk010A"
        Me.chk010A.Size = New System.Drawing.Size(168, 16)
        Me.chk010A.TabIndex = 107
        Me.chk010A.Text = "Fuel Pressure"
        '
        'chk0109
        '
        Me.chk0109.Location = New System.Drawing.Point(16, 120)
        Me.chk0109.Name = "chk0109"
        Me.chk0109.Size = New System.Drawing.Size(200, 16)
        Me.chk0109.TabIndex = 106
        Me.chk0109.Text = "Long Term Fuel % Trim Bank Two"
        '
        'chk0108
        '
        Me.chk0108.Location = New System.Drawing.Point(16, 104)
        Me.chk0108.Name = "chk0108"
        Me.chk0108.Size = New System.Drawing.Size(200, 16)
        Me.chk0108.TabIndex = 105
        Me.chk0108.Text = "Short Term Fuel % Trim Bank Two"
        '
        'chk0107
        '
        Me.chk0107.Location = New System.Drawing.Point(16, 88)
        Me.chk0107.Name = "chk0107"
        Me.chk0107.Size = New System.Drawing.Size(200, 16)
        Me.chk0107.TabIndex = 104
        Me.chk0107.Text = "Long Term Fuel % Trim Bank One"
        '
        'chk0106
        '
        Me.chk0106.Location = New System.Drawing.Point(16, 72)
        Me.chk0106.Name = "chk0106"
        Me.chk0106.Size = New System.Drawing.Size(200, 16)
        Me.chk0106.TabIndex = 103
        Me.chk0106.Text = "Short Term Fuel % Trim Bank One"
        '
        'chk0105
        '
        Me.chk0105.Location = New System.Drawing.Point(16, 56)
        Me.chk0105.Name = "chk0105"
        Me.chk0105.Size = New System.Drawing.Size(168, 16)
        Me.chk0105.TabIndex = 102
        Me.chk0105.Text = "Coolant Temp"
        '
        'chk0104
        '
        Me.chk0104.Location = New System.Drawing.Point(16, 40)
        Me.chk0104.Name = "chk0104"
        Me.chk0104.Size = New System.Drawing.Size(168, 16)
        Me.chk0104.TabIndex = 101
        Me.chk0104.Text = "Calculated Load Value"
        '
        'tabQuarterMile
        '
        Me.tabQuarterMile.Controls.Add(Me.lblQTSpeed)
        Me.tabQuarterMile.Controls.Add(Me.Label9)
        Me.tabQuarterMile.Controls.Add(Me.lblQT4MS)
        Me.tabQuarterMile.Controls.Add(Me.lblQT4MT)
        Me.tabQuarterMile.Controls.Add(Me.lblQT8MS)
        Me.tabQuarterMile.Controls.Add(Me.lblQT8MT)
        Me.tabQuarterMile.Controls.Add(Me.lblQT60)
        Me.tabQuarterMile.Controls.Add(Me.Label8)
        Me.tabQuarterMile.Controls.Add(Me.Label7)
        Me.tabQuarterMile.Controls.Add(Me.Label6)
        Me.tabQuarterMile.Controls.Add(Me.Label5)
        Me.tabQuarterMile.Controls.Add(Me.Label4)
        Me.tabQuarterMile.Controls.Add(Me.btnStartQuarterMile)
        Me.tabQuarterMile.Controls.Add(Me.picQS5)
        Me.InitializeQuarterMileToFreezeFrameTabs()
        Me.InitializeGaugesAndChartSelectors()
        Me.InitializeChartsAndDynoTabs()

    End Sub

#End Region

End Class
