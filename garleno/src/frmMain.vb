Option Strict Off
Option Explicit On



Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "

    ''' <summary>
    ''' Friend WithEvents lets a method with a Handles clause on one of these fields receive that
    ''' control's events. Assigning another control to the field moves those handlers over to it.
    ''' Friend makes each field reachable from anywhere in this assembly. A MainMenu shows on the
    ''' form only once it is set as the form's Menu.
    ''' </summary>
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents chkGauge2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkGauge7 As System.Windows.Forms.CheckBox
    Friend WithEvents chkGauge5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkGauge6 As System.Windows.Forms.CheckBox
    Friend WithEvents mnuMeasurementMetric As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMeasurementEnglish As System.Windows.Forms.MenuItem
    Friend WithEvents mnuInterfacemOByDic As System.Windows.Forms.MenuItem
    Friend WithEvents mnuInterfaceElm As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A ListBox shows each item's ToString. Adding items one at a time repaints after each
    ''' addition unless the additions sit between BeginUpdate and EndUpdate.
    ''' </summary>
    Friend WithEvents lstTestContinuous As System.Windows.Forms.ListBox
    Friend WithEvents lstTestNonContinuous As System.Windows.Forms.ListBox
    ''' <summary>
    ''' chk0101 lies outside the 04 to 1B suffix run that the other chk01 boxes follow.
    ''' </summary>
    Friend WithEvents chk0101 As System.Windows.Forms.CheckBox
    Friend WithEvents pnlDataLogStatus As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlMeasurement As System.Windows.Forms.StatusBarPanel
    Friend WithEvents mnuOpenConnection As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents lblErrorCodeCount As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents picMIL As System.Windows.Forms.PictureBox
    Friend WithEvents lstErrorCodes As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnClearMIL As System.Windows.Forms.Button
    Friend WithEvents tabErrorCodes As System.Windows.Forms.TabPage
    Friend WithEvents txtOutput As System.Windows.Forms.RichTextBox
    Friend WithEvents btnSendInput As System.Windows.Forms.Button
    Friend WithEvents txtInput As System.Windows.Forms.TextBox
    Friend WithEvents tabSerialInterface As System.Windows.Forms.TabPage
    Friend WithEvents tabFreezeFrame As System.Windows.Forms.TabPage
    Friend WithEvents tabGauges As System.Windows.Forms.TabPage
    Friend WithEvents tabDataLog As System.Windows.Forms.TabPage
    Friend WithEvents tabMain As System.Windows.Forms.TabPage
    Friend WithEvents chkFFAll As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Setting Checked from code raises CheckedChanged just as a click does, but only when the
    ''' value actually changes. So code that sets many boxes at once runs each changed box's handler
    ''' in turn.
    ''' </summary>
    Friend WithEvents chkAll As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' From here each chk02 box has a label with the same suffix, such as chk0204 and lbl0204.
    ''' </summary>
    Friend WithEvents chk0204 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The chk02 boxes cover suffixes 04 to 1B, counting through 0A to 0F, with 12 and 13 absent.
    ''' That makes 22 boxes, each with its lbl02 label, though they are declared out of suffix
    ''' order.
    ''' </summary>
    Friend WithEvents chk0205 As System.Windows.Forms.CheckBox
    Friend WithEvents chk0206 As System.Windows.Forms.CheckBox
    Friend WithEvents chk0207 As System.Windows.Forms.CheckBox
    Friend WithEvents chk0208 As System.Windows.Forms.CheckBox
    Friend WithEvents chk0209 As System.Windows.Forms.CheckBox
    Friend WithEvents chk020A As System.Windows.Forms.CheckBox
    Friend WithEvents chk020B As System.Windows.Forms.CheckBox
    Friend WithEvents chk020E As System.Windows.Forms.CheckBox
    Friend WithEvents chk020F As System.Windows.Forms.CheckBox
    Friend WithEvents chk0210 As System.Windows.Forms.CheckBox
    Friend WithEvents chk0211 As System.Windows.Forms.CheckBox
    Friend WithEvents chk0214 As System.Windows.Forms.CheckBox
    Friend WithEvents chk0215 As System.Windows.Forms.CheckBox
    Friend WithEvents chk0216 As System.Windows.Forms.CheckBox
    Friend WithEvents chk0217 As System.Windows.Forms.CheckBox
    Friend WithEvents chk0218 As System.Windows.Forms.CheckBox
    Friend WithEvents chk0219 As System.Windows.Forms.CheckBox
    Friend WithEvents chk021A As System.Windows.Forms.CheckBox
    Friend WithEvents chk021B As System.Windows.Forms.CheckBox
    Friend WithEvents chk020D As System.Windows.Forms.CheckBox
    Friend WithEvents lbl020D As System.Windows.Forms.Label
    Friend WithEvents chk020C As System.Windows.Forms.CheckBox
    Friend WithEvents lbl020C As System.Windows.Forms.Label
    Friend WithEvents lbl020E As System.Windows.Forms.Label
    Friend WithEvents lbl020F As System.Windows.Forms.Label
    Friend WithEvents lbl0210 As System.Windows.Forms.Label
    Friend WithEvents lbl0211 As System.Windows.Forms.Label
    Friend WithEvents lbl0214 As System.Windows.Forms.Label
    Friend WithEvents lbl0215 As System.Windows.Forms.Label
    Friend WithEvents lbl0204 As System.Windows.Forms.Label
    Friend WithEvents lbl0205 As System.Windows.Forms.Label
    Friend WithEvents lbl0206 As System.Windows.Forms.Label
    Friend WithEvents lbl0207 As System.Windows.Forms.Label
    Friend WithEvents lbl0208 As System.Windows.Forms.Label
    Friend WithEvents lbl0209 As System.Windows.Forms.Label
    Friend WithEvents lbl020A As System.Windows.Forms.Label
    Friend WithEvents lbl020B As System.Windows.Forms.Label
    Friend WithEvents lbl0216 As System.Windows.Forms.Label
    Friend WithEvents lbl0217 As System.Windows.Forms.Label
    Friend WithEvents lbl0218 As System.Windows.Forms.Label
    Friend WithEvents lbl0219 As System.Windows.Forms.Label
    Friend WithEvents lbl021A As System.Windows.Forms.Label
    Friend WithEvents lbl021B As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lbl010E As System.Windows.Forms.Label
    Friend WithEvents lbl010F As System.Windows.Forms.Label
    Friend WithEvents lbl0110 As System.Windows.Forms.Label
    Friend WithEvents lbl0111 As System.Windows.Forms.Label
    Friend WithEvents lbl0114 As System.Windows.Forms.Label
    Friend WithEvents lbl0115 As System.Windows.Forms.Label
    Friend WithEvents lbl0104 As System.Windows.Forms.Label
    Friend WithEvents lbl0105 As System.Windows.Forms.Label
    Friend WithEvents lbl0106 As System.Windows.Forms.Label
    Friend WithEvents lbl0107 As System.Windows.Forms.Label
    Friend WithEvents lbl0108 As System.Windows.Forms.Label
    Friend WithEvents lbl0109 As System.Windows.Forms.Label
    Friend WithEvents lbl010A As System.Windows.Forms.Label
    Friend WithEvents lbl010B As System.Windows.Forms.Label
    Friend WithEvents lbl0116 As System.Windows.Forms.Label
    Friend WithEvents lbl0117 As System.Windows.Forms.Label
    Friend WithEvents lbl0118 As System.Windows.Forms.Label
    Friend WithEvents lbl0119 As System.Windows.Forms.Label
    Friend WithEvents lbl011A As System.Windows.Forms.Label
    Friend WithEvents lbl011B As System.Windows.Forms.Label
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents chk010D As System.Windows.Forms.CheckBox
    Friend WithEvents lbl010D As System.Windows.Forms.Label
    Friend WithEvents chk010C As System.Windows.Forms.CheckBox
    Friend WithEvents lbl010C As System.Windows.Forms.Label
    Friend WithEvents chk011B As System.Windows.Forms.CheckBox
    Friend WithEvents chk011A As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chk0119 As System.Windows.Forms.CheckBox
    Friend WithEvents chk0118 As System.Windows.Forms.CheckBox
    Friend WithEvents chk0117 As System.Windows.Forms.CheckBox
    Friend WithEvents chk0116 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A StatusBarPanel is seen only when it is in a StatusBar's Panels collection and that
    ''' StatusBar's ShowPanels is True. Otherwise the bar shows its single Text.
    ''' </summary>
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCOMSettings As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents pnlConnectionStatus As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlHardwareID As System.Windows.Forms.StatusBarPanel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A RichTextBox keeps line breaks in Text as a bare line feed. Its SaveFile writes RTF unless
    ''' RichTextBoxStreamType.PlainText is passed.
    ''' </summary>
    Friend WithEvents txtDataLog As System.Windows.Forms.RichTextBox
    ''' <summary>
    ''' ShowDialog returns DialogResult.OK only when the user confirms a file name, which FileName
    ''' then holds. OverwritePrompt is on by default, so choosing an existing file asks first.
    ''' </summary>
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btnSaveLog As System.Windows.Forms.Button
    Friend WithEvents btnDataLogClear As System.Windows.Forms.Button
    Friend WithEvents pnlCurrentFunction As System.Windows.Forms.StatusBarPanel
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Each chk01 box has a label with the same suffix, such as chk0104 and lbl0104; chk0101 has no
    ''' such label.
    ''' </summary>
    Friend WithEvents chk0104 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' As with chk02, there are 22 boxes with suffixes 04 to 1B, 12 and 13 missing, each matched by
    ''' a lbl01 label. A name built from 0112 or 0113 matches no field here.
    ''' </summary>
    Friend WithEvents chk0105 As System.Windows.Forms.CheckBox
    Friend WithEvents chk0106 As System.Windows.Forms.CheckBox
    Friend WithEvents chk0107 As System.Windows.Forms.CheckBox
    Friend WithEvents chk0108 As System.Windows.Forms.CheckBox
    Friend WithEvents chk0109 As System.Windows.Forms.CheckBox
    Friend WithEvents chk010A As System.Windows.Forms.CheckBox
    Friend WithEvents chk010B As System.Windows.Forms.CheckBox
    Friend WithEvents chk010E As System.Windows.Forms.CheckBox
    Friend WithEvents chk010F As System.Windows.Forms.CheckBox
    Friend WithEvents chk0110 As System.Windows.Forms.CheckBox
    Friend WithEvents chk0111 As System.Windows.Forms.CheckBox
    Friend WithEvents chk0114 As System.Windows.Forms.CheckBox
    Friend WithEvents chk0115 As System.Windows.Forms.CheckBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
#End Region

    'Constant used to move box to last position
    Private Const WM_VSCROLL As Int32 = &H115
    ''' <summary>
    ''' SendMessage with WM_VSCROLL and a wParam of SB_BOTTOM (7) moves a window's vertical scroll
    ''' bar to its end. Both numbers are fixed by the Win32 API, so they must keep these exact
    ''' values.
    ''' </summary>
    Private Const SB_BOTTOM As Int32 = 7

    ' ------------------------------
    'Declare member variables of the class here
    ' -----------------

    'Current application mode
    Private CurrentAppStatus As AppStatus

    'Flag to set to Metric Measurement
    Private booMetric As Boolean

    'Current test results
    Private LastTestResults As String

    'Record of if ErrorLog is on
    Private booErrorLogOn As Boolean

    'Boolean indicator if connected to the interface
    Private booConnected As Boolean

    'To determine if inside this routine before running again
    Private booTimerWorking As Boolean

    'If quitting Application, turn off Timer Code
    Private booGarlenoClosing As Boolean

    'If user started a data log
    Private booDataLogOn As Boolean

    'If Error Codes should be refreshed
    Private booRunErrorCodeRefresh As Boolean

    'Charting Variables
    Private ChartTick As Integer
    Private ChartTick2 As Integer
    Private ChartTick3 As Integer
    Private ChartTick4 As Integer

    'Threading Variable for Charting
    Private WorkingThread As System.Threading.Thread

    'For checking if connection thread still working
    Private LastQueryCompleted As Boolean

    'Interface picked while a pass waited on the adapter, set up once that pass is over (0: none)
    Private PendingInterface As eInterfaceType

    'Quarter Mile Code
    Private booQuarterMileStarted As Boolean
    ''' <summary>
    ''' Until assigned, the Date fields here and below hold Date.MinValue and the Double fields hold
    ''' 0. So a span measured from LastQuarterTime or LastDynoTime before either is set reaches all
    ''' the way back to Date.MinValue.
    ''' </summary>
    Private TotalQuarterTime As Double
    Private LastQuarterDistance As Double
    Private LastQuarterMS As Double
    Private LastQuarterTime As Date
    Private booEightComplete As Boolean
    Private booZeroTo60Complete As Boolean

    'If the Dyno Code is running
    Public LastDynoTime As Date
    ''' <summary>
    ''' Unlike the Private state above, these dyno fields are Public. Code outside frmMain can read
    ''' and change them through the form instance.
    ''' </summary>
    Public LastDynoKMH As Double
    Public LastDynoMPH As Double
    Public LastDynoMS As Double
    Public LastDynoDistance As Double
    Public LastDynoMaxRPM As Double
    Public LastDynoPlot As Boolean
    Public MaxDynoHP As Double
    Public MaxDynoTorque As Double
    Public booQueryOnRPM As Boolean  'If query values are updated
    Public booDynoStarted As Boolean

    ''' <summary>
    ''' Declare Auto binds to the Unicode SendMessageW on current Windows. Passing a box's Handle
    ''' with WM_VSCROLL and SB_BOTTOM scrolls that box to its end. Reading Handle creates the window
    ''' if it has none yet, even for a box on a TabPage never shown.
    ''' </summary>
    Private Declare Auto Function SendMessage Lib "user32.dll" Alias "SendMessage" (ByVal hwnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

End Class
