Imports System.ComponentModel
Imports System.Threading
Imports iInterface

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Declarations "

    WithEvents OBDInterface As iOBDInterface




#End Region

#Region " Form Loading / Setup "

    ''' <summary>
    ''' Setup the display.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Icon = New System.Drawing.Icon(LoadIcon("digi2.ico"))

        Me.TabControl1.TabPages.Clear()
        Me.TabControl1.TabPages.AddRange(New TabPage() {Me.tabMain, Me.tabGauges, Me.tabCharts, Me.tabErrorCodes, Me.tabFreezeFrame, Me.tabDataLog, Me.tabSerialInterface, Me.tabQuarterMile, Me.tabDyno})

        ' Selecting the serial tab once makes that page and its controls get created at load time,
        ' and returning to index 0 means the user still starts on the main tab.
        Me.TabControl1.SelectedIndex = 6
        Me.TabControl1.SelectedIndex = 0

        SetupTestLists("")

        ' setup status bar + info
        InitialUpdateConnectionStatusBarInfo()
        ' This runs after the status bar setup, so the saved measurement type overrides the
        ' English default written there.
        SetupAppSettings()

        ' setup com ports
        UpdateCOMSettings()

        PopulateChartCombos()

        ' Started last, after the interface exists. It is a foreground thread by default, so the
        ' process keeps running until ThreadLoop returns.
        WorkingThread = New Thread(AddressOf ThreadLoop)
        WorkingThread.Start()

    End Sub

    Private Sub SetupAppSettings()

        SwapInterface(GarlenoSettings.InterfaceType)
        SetupMeasurementUI(GarlenoSettings.MeasurementType)

    End Sub

#End Region

#Region " Interface Type "

    ''' <summary>
    ''' Setup the current OBD interface
    ''' </summary>
    ''' <param name="iInterfaceType"></param>
    ''' <remarks>App maintains endless loop of calls to OBD. Once it gets a 
    ''' time-out of some kind (from eg. Powering down OBD device, connection closes)
    ''' haults until reconnection is established. This should fix that.</remarks>
    Private Sub SetupInterface(ByVal iInterfaceType As eInterfaceType)

        ' Picking the interface that is already active does nothing, so the current connection is
        ' not dropped.
        If GarlenoSettings.InterfaceType = iInterfaceType Then

            Exit Sub

        End If

        ' The flag is cleared before waiting so the loop below only ends once the worker thread
        ' sets it back to True after a fresh query. If ThreadLoop never sets it, this method never
        ' returns.
        LastQueryCompleted = False

        ' Marking the app disconnected first disables the tabs, so no new actions start while the
        ' old interface is being torn down.
        AppConnected(False)

        ' A click handled inside a pass (booTimerWorking set: a driver's wait pumps messages) can't
        ' wait for that pass, which only ends once this returns. ThreadLoop sets the interface up
        ' right after the pass instead.
        If booTimerWorking Then PendingInterface = iInterfaceType : Exit Sub

        ' This blocks on the UI thread but pumps messages, so events raised by the interface
        ' during the wait can still update the form.
        While LastQueryCompleted = False

            Thread.Sleep(1)
            System.Windows.Forms.Application.DoEvents()

        End While

        ' disconnect Old interface
        Me.OBDInterface.Disconnect()
        ' Clearing the WithEvents field detaches the old instance's handlers before SwapInterface
        ' attaches the new one.
        Me.OBDInterface = Nothing

        ' Update Interface.
        '  -> We should never reach this call if the user selected the interface already
        '  -> CurrentAppStatus = -Ready- signals all application to resume normal opperations.
        SwapInterface(iInterfaceType)

    End Sub

    Private Sub SwapInterface(ByVal iInterfaceType As eInterfaceType)

        ' An unmatched interface type leaves OBDInterface and the menu checks unchanged.
        Select Case iInterfaceType

            Case eInterfaceType.ELM

                mnuInterfaceElm.Checked = True
                mnuInterfacemOByDic.Checked = False
                GarlenoSettings.InterfaceType = eInterfaceType.ELM
                ' Assigning to the WithEvents field hooks DataReceived, ConnectionStatusChanged
                ' and MILStatusChanged on the new instance.
                OBDInterface = New ELM.ELMInterface()
                ' Each new instance needs the current COM settings pushed to it before it can
                ' connect.
                Me.UpdateCOMSettings()

            Case eInterfaceType.mOByDic

                mnuInterfaceElm.Checked = False
                mnuInterfacemOByDic.Checked = True
                GarlenoSettings.InterfaceType = eInterfaceType.mOByDic
                OBDInterface = New mOByDic.mOByDicInterface
                Me.UpdateCOMSettings()

        End Select

    End Sub

#End Region

#Region " Unit Measurement "

    Private Sub SetupMeasurementUI(ByVal iMeasurementType As eMeasurementType)

        ' An unmatched measurement type leaves booMetric, the menus and the status text unchanged.
        Select Case iMeasurementType

            Case eMeasurementType.English

                mnuMeasurementEnglish.Checked = True
                booMetric = False
                mnuMeasurementMetric.Checked = False
                pnlMeasurement.Text = "Measurement: English"
                GarlenoSettings.MeasurementType = eMeasurementType.English

            Case eMeasurementType.Metric

                mnuMeasurementMetric.Checked = True
                booMetric = True
                mnuMeasurementEnglish.Checked = False
                pnlMeasurement.Text = "Measurement: Metric"
                GarlenoSettings.MeasurementType = eMeasurementType.Metric

        End Select

    End Sub

#End Region

#Region " Serial Communication "

    Private Sub OBDInterface_DataReceived(ByVal Value As String) Handles OBDInterface.DataReceived

        ' Raised on the driver's reading thread: the window's own thread shows it.
        If InvokeRequired Then BeginInvoke(New Action(Of String)(AddressOf OBDInterface_DataReceived), Value) : Exit Sub

        ' ELM lines end with a lone CR, mOByDic's with CR LF; each shows as one line break.
        txtOutput.AppendText(Replace(Replace(Value, vbCrLf, vbCr), vbCr, vbLf))

        ' The box scrolls to show the newest adapter traffic.
        SendMessage(txtOutput.Handle, WM_VSCROLL, SB_BOTTOM, 0)

    End Sub

    Private Sub mnuCOMSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCOMSettings.Click

        Dim formCOM As New frmCOM()

        formCOM.Owner = Me
        formCOM.ShowDialog()

        ' Settings are pushed again however the dialog was closed.
        Call UpdateCOMSettings()

    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click

        Me.Close()

    End Sub

    Private Sub SendInput()

        Try

            OBDInterface.SendInput(txtInput.Text)

        Catch ex As Exception

            HandleError("Garleno", "SendInput", ex, True)

        End Try

        ' The input is cleared even when sending failed.
        txtInput.Text = ""

    End Sub

#End Region

#Region " Connection Status "

    Private Sub OBDInterface_ConnectionStatusChanged(ByVal IsConnectionEnabled As Boolean) _
                Handles OBDInterface.ConnectionStatusChanged

        ' Raised on the driver's reading thread as well as on this one: both go through the
        ' window's queue, so they take effect in the order raised (a reconnect's closed port seen
        ' by the reader comes before the open that follows).
        BeginInvoke(New Action(Of Boolean)(AddressOf AppConnected), IsConnectionEnabled)

    End Sub

    Private Sub AppConnected(ByVal iConnectionEnabled As Boolean)
        ' Makes app visually aware of connection status changes.
        '       -> if loosing connection disable tabs to prevent errosious actions
        '       -> if establishing connection re-allow tab usage

        ' make sure UI is educated of disconnected communications capability
        EnableTabs(iConnectionEnabled)

        Select Case iConnectionEnabled
            Case Is = False

                If booConnected = True Then

                    booConnected = False
                    pnlConnectionStatus.Icon = New System.Drawing.Icon(LoadIcon("delete.ico"))
                    pnlConnectionStatus.Text = "Not Connected"
                    pnlCurrentFunction.Icon = New System.Drawing.Icon(LoadIcon("trafficlight_red.ico"))
                    pnlCurrentFunction.Text = "Current Query [ Awaiting Connection ]"
                    pnlHardwareID.Text = "Interface Unknown"
                    mnuOpenConnection.Text = "&Open"
                    mnuOpenConnection.Enabled = True

                End If

            Case Is = True

                If booConnected = False Then

                    ' Each new connection restarts the app state at initialization.
                    CurrentAppStatus = AppStatus.initialization
                    booConnected = True
                    pnlConnectionStatus.Icon = New System.Drawing.Icon(LoadIcon("check.ico"))
                    pnlConnectionStatus.Text = "Connected"
                    mnuOpenConnection.Text = "&Close"

                End If

        End Select

    End Sub

    Private Sub InitialUpdateConnectionStatusBarInfo()

        ' must happen first
        Call EnableTabs(False)

        ' Update StatusBar connection status
        booConnected = False
        pnlConnectionStatus.Icon = New System.Drawing.Icon(LoadIcon("delete.ico"))
        pnlConnectionStatus.Text = "Not Connected"

        ' interface hardware
        pnlHardwareID.Icon = New System.Drawing.Icon(LoadIcon("cpu.ico"))
        pnlHardwareID.Text = "Interface Unknown"

        ' current app state
        pnlCurrentFunction.Icon = New System.Drawing.Icon(LoadIcon("trafficlight_red.ico"))
        pnlCurrentFunction.Text = "Current Query [ Awaiting Connection ]"

        ' current data log state
        pnlDataLogStatus.Text = "Data Log: Off"

        ' current measurement type
        pnlMeasurement.Text = "Measurement: English"

    End Sub

    Private Sub UpdateUIForOBDInterface()

        ' show/hide menu items for COM configuration
        Me.mnuCOMSettings.Visible = OBDInterface.ShowCOMSettings

        ' update shown interface ID in the UI status bar
        Me.pnlHardwareID.Text = OBDInterface.GetHardwareID

    End Sub

#End Region

#Region " Setup "

    Private Sub UpdateCOMSettings()
        ' Update interface with latest COM settings
        Try

            ' This needs OBDInterface to be set. Any failure is reported through HandleError
            ' rather than thrown.
            OBDInterface.COMClass = COMSettings

        Catch ex As Exception

            HandleError("Garleno", "UpdateCOMSettings", ex, True)

        End Try

    End Sub

    Private Sub InterfaceConnect()

        Try

            ' Settings are re-applied right before connecting so the latest dialog changes are
            ' used.
            OBDInterface.COMClass = COMSettings
            OBDInterface.Connect()

        Catch ex As Exception

            HandleError("Garleno", "InterfaceConnect", ex, False)

        End Try

    End Sub

#End Region

#Region " Closing "

    Private Sub frmMain_Closing(ByVal sender As Object, _
                                ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' This only sets the flag. The close itself is never cancelled here.
        booGarlenoClosing = True

    End Sub

#End Region

#Region " ISO Diagnostic Link Connector (OBD II) "

    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click

        Dim formAbout As New frmAbout()
        formAbout.Owner = Me
        formAbout.ShowDialog()

    End Sub

#End Region

#Region " Diagnostic Trouble Codes "

    Private Sub OBDInterface_MILStatusChanged(ByVal IsLampOn As Boolean, ByVal ErrorCodes As Integer) Handles OBDInterface.MILStatusChanged

        Dim thisAssembly As System.Reflection.Assembly = System.Reflection.Assembly.GetEntryAssembly
        Dim sAssemblyName As String = thisAssembly.GetName.Name

        ' update error count
        lblErrorCodeCount.Text = CType(ErrorCodes, String) & " Error Code(s)"

        ' set MIL state
        Select Case IsLampOn
            Case Is = False

                ' Resources are looked up as embedded names prefixed with the entry assembly name.
                ' A missing name yields Nothing, and Image.FromStream then throws.
                picMIL.Image = Image.FromStream(thisAssembly.GetManifestResourceStream(sAssemblyName & ".lightbulb.png"))

            Case Is = True

                picMIL.Image = Image.FromStream(thisAssembly.GetManifestResourceStream(sAssemblyName & ".lightbulb_on.png"))

        End Select

    End Sub

#End Region

End Class
