''' <summary>
''' Each job of the main window as a user runs it: frmMain created directly (behind the licence
''' check), its menus and buttons used, against the stand-in adapter on a socat pair.
''' </summary>
<Collection("Serial")>
Public Class JobTests

    ''' <summary>
    ''' Shows the main window as Main does (modal) with a fresh start's settings and the driver for
    ''' the adapter on COM1, shows the tab named, connects as a user would (Connection > Open)
    ''' unless told not to, runs the job, then closes the window and waits for its polling thread
    ''' to end.
    ''' </summary>
    Private Shared Sub WithMainWindow(ByVal Kind As String, ByVal Job As Action(Of frmMain, Bench), Optional ByVal Connect As Boolean = True, Optional ByVal Tab As String = "tabMain")
        Using Line As New Bench(Kind)
            ' Garleno.Run keeps one shared domain across tests, so these globals would otherwise
            ' carry a previous test's port, interface or units. Replacing them gives each window a
            ' fresh start's settings.
            COMSettings = New COM.COMCLass
            ' Only "mobydic" selects the mOByDic driver; "elm" and any other string select ELM.
            GarlenoSettings = New AppSettings With {.InterfaceType = If(Kind = "mobydic", eInterfaceType.mOByDic, eInterfaceType.ELM)}
            ' Created directly rather than through Main, so the licence check (already cancelled
            ' when the domain started) stays behind it.
            Dim Window As New frmMain
            ' Set inside Shown and read after ShowDialog returns, so it is declared out here.
            Dim Polling As Thread = Nothing
            ' Carries the job's exception out of the Shown handler, where a throw would not reach
            ' the test running outside the modal loop.
            Dim Failure As Exception = Nothing
            ' Shown fires once the window is on screen, inside ShowDialog's message loop. The job
            ' therefore runs on the window's thread, and Garleno.WaitFor can pump that same loop.
            AddHandler Window.Shown, Sub()
                                         Try
                                             ' Read through reflection as soon as the window is
                                             ' shown, so the thread can be awaited after Close.
                                             ' This relies on the window having started
                                             ' WorkingThread by then; otherwise Polling stays
                                             ' Nothing and the wait after ShowDialog throws.
                                             Polling = CType(Field(Window, "WorkingThread"), Thread)
                                             ' Tab is a page's Name in TabPages, such as
                                             ' "tabGauges"; the default "tabMain" keeps the main
                                             ' page.
                                             Window.TabControl1.SelectedTab = Window.TabControl1.TabPages(Tab)
                                             If Connect Then
                                                 ' The same menu item opens when closed and closes
                                                 ' when open (see OpenAndClose), so one click opens
                                                 ' here.
                                                 Window.mnuOpenConnection.PerformClick()
                                                 ' The hardware ID panel changes only once the driver
                                                 ' has heard the adapter. A failed open leaves it
                                                 ' unchanged, so the assertion fails after 10 seconds
                                                 ' and the catch below records it.
                                                 Assert.True(Garleno.WaitFor(Function() Window.pnlHardwareID.Text <> "Interface Unknown"))
                                             End If
                                             ' The job also gets the bench, so it can hold the
                                             ' car's clock, add codes or end the line.
                                             Job(Window, Line)
                                         Catch ex As Exception
                                             ' Catching keeps Close reachable. Without it an
                                             ' exception would skip Close and ShowDialog would
                                             ' never return.
                                             Failure = ex
                                         End Try
                                         ' Close ends the modal loop, so ShowDialog returns on the
                                         ' line below.
                                         Window.Close()
                                     End Sub
            ' Blocks in a modal message loop until Close; everything in the Shown handler, the job
            ' included, happens during this call.
            Window.ShowDialog()
            ' The window's polling thread must stop within 10 seconds of Close. Waiting here keeps
            ' it from touching the port, or the shared globals, after the bench kills socat or
            ' once the next test starts.
            Assert.True(Garleno.WaitFor(Function() Not Polling.IsAlive))
            Window.Dispose()
            ' Rethrown only after the window is disposed, and with its original stack trace, so
            ' the test reports the job's own failure; Garleno.RunBody then sends it back across
            ' the domain as text.
            If Failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(Failure).Throw()
        End Using
    End Sub

    ''' <summary>
    ''' Kept as a named method so DataLog can queue a tab change through BeginInvoke and have it
    ''' handled whenever the window next pumps messages.
    ''' </summary>
    Private Shared Sub ShowTab(ByVal Window As frmMain, ByVal Page As TabPage)
        Window.TabControl1.SelectedTab = Page
    End Sub

    ''' <summary>
    ''' A private field of the window (a WithEvents one is _Name) or of a driver.
    ''' </summary>
    Private Shared Function Field(ByVal Owner As Object, ByVal Name As String) As Object
        ' Looks only at fields declared on the object's own runtime type. A name that isn't found
        ' there makes GetField return Nothing, and GetValue then throws NullReferenceException.
        Return Owner.GetType().GetField(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Owner)
    End Function

    <Theory, InlineData("elm", "ELM327v1.5"), InlineData("mobydic", "mOByDic CAN 11")>
    Public Sub OpenConnectsAndCloseDisconnects(ByVal Kind As String, ByVal HardwareID As String)
        ' The body runs in garleno's own domain, so the theory's parameters travel with
        ' Garleno.Run and are read back there through Garleno.Argument.
        Garleno.Run(AddressOf OpenAndClose, Kind, HardwareID)
    End Sub

    ''' <summary>
    ''' Argument(0) is the driver kind and Argument(1) the expected hardware ID.
    ''' </summary>
    Private Shared Sub OpenAndClose()
        WithMainWindow(Garleno.Argument(0), Sub(Window, Line)
                                                ' WithMainWindow has already opened the connection;
                                                ' the Main and Dyno tabs are enabled only while it
                                                ' is open.
                                                Assert.Equal("Connected", Window.pnlConnectionStatus.Text)
                                                Assert.Equal(Garleno.Argument(1), Window.pnlHardwareID.Text)
                                                Assert.True(Window.tabMain.Enabled AndAlso Window.tabDyno.Enabled)

                                                ' The second click closes the connection. The checks
                                                ' that follow use no wait, so the status, caption
                                                ' and tab changes happen within the click.
                                                Window.mnuOpenConnection.PerformClick()
                                                Assert.Equal("Not Connected", Window.pnlConnectionStatus.Text)
                                                Assert.Equal("&Open", Window.mnuOpenConnection.Text)
                                                Assert.False(Window.tabMain.Enabled OrElse Window.tabDyno.Enabled)

                                                ' Open again reopens the port the reader is watching.
                                                Window.mnuOpenConnection.PerformClick()
                                                ' Reopening needs a wait, because the hardware ID
                                                ' returns only after the driver has heard the
                                                ' adapter.
                                                Assert.True(Garleno.WaitFor(Function() Window.pnlHardwareID.Text = Garleno.Argument(1)))
                                                Assert.Equal("Connected", Window.pnlConnectionStatus.Text)
                                            End Sub)
    End Sub

    ''' <summary>
    ''' Picked while polling, from inside a pass (as a click handled in a driver's wait is), the
    ''' other interface is set up once that pass is over: ticked, in use, not connected, the old
    ''' driver's thread ended, and the adapter left ready for the next Open.
    ''' </summary>
    <Fact>
    Public Sub InterfacePickedWhilePollingTakesOverAfterThePass()
        ' Starts connected with mOByDic, so picking ELM changes the interface while polling is
        ' running.
        Garleno.Run(Sub() WithMainWindow("mobydic", Sub(Window, Line)
                                                        ' The mOByDic driver's own reader thread, taken
                                                        ' before the switch so the test can check later that
                                                        ' it ended.
                                                        Dim OldReader = CType(Field(Field(Window, "_OBDInterface"), "WorkingThread"), Thread)
                                                        Dim Picked, InsidePass As Boolean
                                                        ' Every main-tab PID is polled, so each pass
                                                        ' rewrites lbl010C and fires its TextChanged from
                                                        ' within the pass.
                                                        Window.chkAll.Checked = True
                                                        ' Runs on the first change only, because Picked
                                                        ' turns every later change into a no-op. The click
                                                        ' is queued with BeginInvoke, so it is handled when
                                                        ' the window next pumps messages, as a real click
                                                        ' would be during a driver's wait.
                                                        AddHandler Window.lbl010C.TextChanged, Sub()
                                                                                                 If Picked Then Exit Sub
                                                                                                 Picked = True
                                                                                                 Window.BeginInvoke(Sub()
                                                                                                                        ' Records whether a pass was in progress when the
                                                                                                                        ' click was handled; the assertion on InsidePass
                                                                                                                        ' shows the test really covered the mid-pass case.
                                                                                                                        InsidePass = CBool(Field(Window, "booTimerWorking"))
                                                                                                                        Window.mnuInterfaceElm.PerformClick()
                                                                                                                    End Sub)
                                                                                             End Sub
                                                        ' The ELM item becomes ticked only once the
                                                        ' interrupted pass is over, so this also waits for
                                                        ' the deferred switch.
                                                        Assert.True(Garleno.WaitFor(Function() Window.mnuInterfaceElm.Checked))
                                                        Assert.True(InsidePass)
                                                        Assert.False(Window.mnuInterfacemOByDic.Checked)
                                                        ' _OBDInterface now holds an ELM driver object, not
                                                        ' just a ticked menu item.
                                                        Assert.IsType(Of ELM.ELMInterface)(Field(Window, "_OBDInterface"))
                                                        ' Switching interface leaves the connection closed;
                                                        ' it does not reopen it.
                                                        Assert.Equal("Not Connected", Window.pnlConnectionStatus.Text)
                                                        ' The old driver's reader must end, or it would keep
                                                        ' reading COM1 alongside the new driver.
                                                        Assert.True(Garleno.WaitFor(Function() Not OldReader.IsAlive))

                                                        ' Switching back and opening again shows that the
                                                        ' mOByDic adapter was left able to answer: its ID
                                                        ' comes back.
                                                        Window.mnuInterfacemOByDic.PerformClick()
                                                        Window.mnuOpenConnection.PerformClick()
                                                        Assert.True(Garleno.WaitFor(Function() Window.pnlHardwareID.Text = "mOByDic CAN 11"))
                                                        ' Blanking the label and waiting for new text proves
                                                        ' that polling resumed after the reopen.
                                                        Window.lbl010C.Text = ""
                                                        Assert.True(Garleno.WaitFor(Function() Window.lbl010C.Text <> ""))
                                                    End Sub))
    End Sub

    <Fact>
    Public Sub ChosenInterfaceTalksToItsAdapter()
        ' The trailing False skips the automatic Open, so both picks happen before any connection.
        Garleno.Run(Sub() WithMainWindow("mobydic", Sub(Window, Line)
                                                        Window.mnuInterfaceElm.PerformClick()
                                                        Assert.True(Window.mnuInterfaceElm.Checked)
                                                        Window.mnuInterfacemOByDic.PerformClick()
                                                        ' The two items act as a pair: ticking one unticks
                                                        ' the other.
                                                        Assert.True(Window.mnuInterfacemOByDic.Checked And Not Window.mnuInterfaceElm.Checked)
                                                        ' The pick is stored in GarlenoSettings, which the
                                                        ' next Open reads.
                                                        Assert.Equal(eInterfaceType.mOByDic, GarlenoSettings.InterfaceType)

                                                        ' Only the adapter behind the last pick answers with
                                                        ' this ID, so a matching ID shows the chosen driver
                                                        ' was the one used.
                                                        Window.mnuOpenConnection.PerformClick()
                                                        Assert.True(Garleno.WaitFor(Function() Window.pnlHardwareID.Text = "mOByDic CAN 11"))
                                                    End Sub, False))
    End Sub

    ''' <summary>
    ''' OK keeps a changed port and baud rate, Cancel drops them, and the next Open uses the port.
    ''' </summary>
    <Fact>
    Public Sub COMSettingsAreUsedByTheNextOpen()
        ' No automatic Open, so the port can be changed before the first connection.
        Garleno.Run(Sub() WithMainWindow("elm", Sub(Window, Line)
                                                    ' frmCOM is shown modally and PerformClick blocks
                                                    ' until it closes. The answer must therefore be
                                                    ' registered first, and a watcher's thread answers
                                                    ' it on the dialog's own thread.
                                                    Garleno.WhenShown(Of frmCOM)(Sub(Dialog)
                                                                                     Dialog.numPort.Value = 2
                                                                                     Dialog.cboBaudRate.Text = "38400"
                                                                                     Dialog.btnOK.PerformClick()
                                                                                 End Sub)
                                                    ' Returns only after the first dialog has closed, so
                                                    ' the second watcher, registered next, cannot find
                                                    ' that dialog; each watcher answers one window and
                                                    ' stops.
                                                    Window.mnuCOMSettings.PerformClick()
                                                    Garleno.WhenShown(Of frmCOM)(Sub(Dialog)
                                                                                     Dialog.numPort.Value = 5
                                                                                     Dialog.btnCancel.PerformClick()
                                                                                 End Sub)
                                                    Window.mnuCOMSettings.PerformClick()
                                                    ' The OK dialog's port 2 and 38400 baud stay in the
                                                    ' global settings, while the cancelled port 5 does
                                                    ' not.
                                                    Assert.Equal({2, 38400}, {COMSettings.Port, COMSettings.BaudRate})

                                                    ' The bench only provides COM1, so opening COM2
                                                    ' fails with a frmError popup, answered here.
                                                    Dim Message As String = Nothing
                                                    Garleno.WhenShown(Of frmError)(Sub(Popup)
                                                                                       Message = Popup.lblMessage.Text
                                                                                       Popup.btnOK.PerformClick()
                                                                                   End Sub)
                                                    ' The popup is modal, so by the time this click
                                                    ' returns the watcher has recorded its message and
                                                    ' pressed OK.
                                                    Window.mnuOpenConnection.PerformClick()
                                                    ' The message names COM2, which proves Open used the
                                                    ' port kept by OK; the connection stays closed.
                                                    Assert.Contains("COM2", Message)
                                                    Assert.Equal("Not Connected", Window.pnlConnectionStatus.Text)
                                                End Sub, False))
    End Sub

    <Fact>
    Public Sub MeasurementUnitsFollowTheMenu()
        Garleno.Run(Sub() WithMainWindow("elm", Sub(Window, Line)
                                                    ' Speed (010D) and coolant temperature (0105) are
                                                    ' polled, so their labels carry units.
                                                    Window.chk010D.Checked = True
                                                    Window.chk0105.Checked = True
                                                    ' The unit change shows on the panel and in the
                                                    ' settings at once, but the labels change only on
                                                    ' the next polling pass, hence the wait.
                                                    Window.mnuMeasurementMetric.PerformClick()
                                                    Assert.Equal("Measurement: Metric", Window.pnlMeasurement.Text)
                                                    Assert.Equal(eMeasurementType.Metric, GarlenoSettings.MeasurementType)
                                                    Assert.True(Garleno.WaitFor(Function() Window.lbl010D.Text.EndsWith(" KMH") And Window.lbl0105.Text.EndsWith(" °C")))

                                                    ' Switching back to English turns the same labels to
                                                    ' MPH and °F.
                                                    Window.mnuMeasurementEnglish.PerformClick()
                                                    Assert.Equal("Measurement: English", Window.pnlMeasurement.Text)
                                                    Assert.True(Garleno.WaitFor(Function() Window.lbl010D.Text.EndsWith(" MPH") And Window.lbl0105.Text.EndsWith(" °F")))
                                                End Sub))
    End Sub

    ''' <summary>
    ''' With the car held mid-acceleration, every label shows its value; the car has no O2 sensor
    ''' 3 or 4, so those read NO DATA. 0101 fills the readiness lists.
    ''' </summary>
    <Fact>
    Public Sub MainTabShowsTheCarsValues()
        ' Holds the car at 15 seconds into its cycle, the same hard-acceleration moment
        ' DriverTests uses, so every label can be compared with one fixed state.
        Garleno.Run(Sub() WithMainWindow("elm", Sub(Window, Line)
                                                    Dim Car = Line.HoldAt(15)
                                                    ' chkAll covers the live PIDs; 0101 is ticked on its
                                                    ' own and fills the readiness lists.
                                                    Window.chkAll.Checked = True
                                                    Window.chk0101.Checked = True
                                                    ' The expected label is built the program's way:
                                                    ' speed rounded to whole km/h, then converted by its
                                                    ' own Conversion into the English units a fresh
                                                    ' start uses. Getting MPH here confirms the default
                                                    ' is English.
                                                    Dim Speed As String = New Conversion().ConvertValue(Math.Round(Car.SpeedKmh), Conversion.ConversionType.Speed) & " MPH"
                                                    ' 011B is a sensor the car doesn't have, so once it
                                                    ' reads NO DATA the pass has reached it and the
                                                    ' other labels can be checked.
                                                    Assert.True(Garleno.WaitFor(Function() Window.lbl011B.Text = "NO DATA"))
                                                    Assert.Equal(Speed, Window.lbl010D.Text)
                                                    ' RPM is allowed one unit either side of the car's
                                                    ' exact value.
                                                    Assert.InRange(CDbl(Window.lbl010C.Text), Car.Rpm - 1, Car.Rpm + 1)
                                                    Assert.EndsWith(" °F", Window.lbl010F.Text)
                                                    Assert.EndsWith(" PSI", Window.lbl010A.Text)
                                                    Assert.EndsWith(" g/s", Window.lbl0110.Text)
                                                    ' 0116 is the other missing sensor and also reads NO
                                                    ' DATA.
                                                    Assert.Equal("NO DATA", Window.lbl0116.Text)
                                                    ' The first entries of both readiness lists follow
                                                    ' the car's monitors: misfire complete, catalyst
                                                    ' incomplete, heated catalyst unsupported.
                                                    Assert.Equal("Misfire Monitoring Complete", Window.lstTestContinuous.Items(0))
                                                    Assert.Equal("Catalyst Monitoring Incomplete", Window.lstTestNonContinuous.Items(0))
                                                    Assert.Equal("Heated Catalyst Monitoring Not Supported", Window.lstTestNonContinuous.Items(1))
                                                End Sub))
    End Sub

    <Fact>
    Public Sub GaugesFollowTheCar()
        ' Uses the tabGauges page (see the Tab argument at the end); gauges 1, 2 and 7 are
        ' switched on.
        Garleno.Run(Sub() WithMainWindow("elm", Sub(Window, Line)
                                                    Dim Car = Line.HoldAt(15)
                                                    Window.chkGauge1.Checked = True
                                                    Window.chkGauge2.Checked = True
                                                    Window.chkGauge7.Checked = True
                                                    ' The tachometer pointer is checked against rpm
                                                    ' divided by 1000, while its numeric indicator is
                                                    ' checked against the full rpm.
                                                    Dim Tachometer = Window.GaugeContainer1.CircularGauges("Default").Pointers("Default")
                                                    Dim Speedometer = Window.GaugeContainer2.CircularGauges("Default").Pointers("Default")
                                                    ' The speedometer's first nonzero value shows a
                                                    ' polling pass has updated the gauges.
                                                    Assert.True(Garleno.WaitFor(Function() Speedometer.Value > 0))
                                                    Assert.InRange(Tachometer.Value, (Car.Rpm - 1) / 1000, (Car.Rpm + 1) / 1000)
                                                    Assert.InRange(Window.GaugeContainer1.NumericIndicators(0).Value, Car.Rpm - 1, Car.Rpm + 1)
                                                    ' The speedometer holds the same converted, rounded
                                                    ' speed as the main tab's label, without a unit.
                                                    Assert.Equal(New Conversion().ConvertValue(Math.Round(Car.SpeedKmh), Conversion.ConversionType.Speed), Speedometer.Value)
                                                    ' The air flow gauge reads lb/min (the ELM driver gives whole g/s).
                                                    Dim AirFlow = Window.GaugeContainer7.LinearGauges("Default").Pointers("Default")
                                                    Assert.True(Garleno.WaitFor(Function() AirFlow.Value > 0))
                                                    ' Whole grams per second times 60 seconds, divided
                                                    ' by 453.59237 grams per pound, rounded to 2 places.
                                                    ' For example, 20 g/s gives 1200 / 453.59237 =
                                                    ' 2.6456, which rounds to 2.65.
                                                    Assert.Equal(Math.Round(Math.Round(Car.MafGs) * 60 / 453.59237, 2), AirFlow.Value)
                                                End Sub, Tab:="tabGauges"))
    End Sub

    ''' <summary>
    ''' A rolling window of 30 ticks, the Y axis following the largest value in it.
    ''' </summary>
    <Fact>
    Public Sub ChartPlotsItsPIDInARollingWindow()
        Garleno.Run(Sub() WithMainWindow("elm", Sub(Window, Line)
                                                    ' The chart plots the entry at index 8 of cboChart1;
                                                    ' each point must fall within 700 to 7000.
                                                    Window.cboChart1.SelectedIndex = 8
                                                    Window.chkChart1.Checked = True
                                                    Dim Points = Window.Chart1.Series(0).Points
                                                    Dim Area = Window.Chart1.ChartAreas(0)
                                                    ' With a span of 30, a minimum of 10 means the
                                                    ' maximum has reached 40, so the window has already
                                                    ' rolled. The wait allows up to 30 seconds.
                                                    Assert.True(Garleno.WaitFor(Function() Area.AxisX.Minimum >= 10, 30))
                                                    ' Moves off the chart tab, then pumps for half a
                                                    ' second. WaitFor with a condition that never holds
                                                    ' just pumps for the time given, and its False
                                                    ' result is ignored.
                                                    ShowTab(Window, Window.tabMain)
                                                    Garleno.WaitFor(Function() False, 0.5)
                                                    ' 30 ticks fit the window, and one more point is
                                                    ' tolerated.
                                                    Assert.InRange(Points.Count, 30, 31)
                                                    ' The Y axis maximum is exactly the largest value
                                                    ' still in the window.
                                                    Assert.Equal(Points.Max(Function(Point) Point.YValues(0)), Area.AxisY.Maximum)
                                                    Assert.All(Points, Sub(Point) Assert.InRange(Point.YValues(0), 700, 7000))
                                                    ' The X axis spans exactly 30 ticks.
                                                    Assert.Equal(Area.AxisX.Maximum - 30, Area.AxisX.Minimum)
                                                End Sub, Tab:="tabCharts"))
    End Sub

    <Theory, InlineData("elm"), InlineData("mobydic")>
    Public Sub ErrorCodesListedAndCleared(ByVal Kind As String)
        ' The driver kind reaches the body as Argument(0).
        Garleno.Run(AddressOf ErrorCodes, Kind)
    End Sub

    Private Shared Sub ErrorCodes()
        WithMainWindow(Garleno.Argument(0), Sub(Window, Line)
                                                ' The car starts with two stored codes, so the list
                                                ' must settle at two entries, each with its
                                                ' description.
                                                Assert.True(Garleno.WaitFor(Function() Window.lstErrorCodes.Items.Count = 2))
                                                Assert.Equal("2 Error Code(s)", Window.lblErrorCodeCount.Text)
                                                ' The lamp picture is set while codes are present.
                                                Assert.NotNull(Window.picMIL.Image)
                                                Assert.Equal({"P0133 O2 Sensor Circuit Slow Response (Bank 1 Sensor 1)", "P0301 Cylinder 1 Misfire Detected"}, Window.lstErrorCodes.Items.Cast(Of String))

                                                ' The clear reaches the car within the click: its
                                                ' code list and the window's list are both empty
                                                ' without waiting.
                                                Window.btnClearMIL.PerformClick()
                                                Assert.Empty(Line.Car.Codes)
                                                Assert.Equal(0, Window.lstErrorCodes.Items.Count)
                                                Assert.Equal("0 Error Code(s)", Window.lblErrorCodeCount.Text)

                                                ' A code added straight to the car appears only
                                                ' after Refresh reads it back, with its description.
                                                Line.Car.AddCode("P0420")
                                                Window.btnRefresh.PerformClick()
                                                Assert.Equal("P0420 Catalyst System Efficiency Below Threshold (Bank 1)", Window.lstErrorCodes.Items(0))
                                                Assert.Equal("1 Error Code(s)", Window.lblErrorCodeCount.Text)
                                            End Sub, Tab:="tabErrorCodes")
    End Sub

    <Fact>
    Public Sub FreezeFrameShowsTheStoredState()
        Garleno.Run(Sub() WithMainWindow("elm", Sub(Window, Line)
                                                    ' The car's stored freeze-frame state, which the
                                                    ' freeze-frame labels must show instead of the live
                                                    ' values.
                                                    Dim Frozen = Line.Car.FreezeFrame
                                                    Window.chkFFAll.Checked = True
                                                    ' 021B is unsupported and reads NO DATA, so once it
                                                    ' does the freeze-frame pass has reached it.
                                                    Assert.True(Garleno.WaitFor(Function() Window.lbl021B.Text = "NO DATA"))
                                                    Assert.InRange(CDbl(Window.lbl020C.Text), Frozen.Rpm - 1, Frozen.Rpm + 1)
                                                    ' Frozen speed goes through the same rounding and
                                                    ' conversion as the live speed on the main tab.
                                                    Assert.Equal(New Conversion().ConvertValue(Math.Round(Frozen.SpeedKmh), Conversion.ConversionType.Speed) & " MPH", Window.lbl020D.Text)
                                                End Sub, Tab:="tabFreezeFrame"))
    End Sub

    ''' <summary>
    ''' Polling goes on, with the data log on, while every tab is shown (each click handled as the
    ''' window gets to it, mostly inside a pass) and the log is cleared; File > Exit then ends the
    ''' polling thread and the driver's.
    ''' </summary>
    <Theory, InlineData("elm"), InlineData("mobydic")>
    Public Sub DataLogRecordsAcrossTabsAndClearsAndExitEndsThreads(ByVal Kind As String)
        ' The driver kind reaches the body as Argument(0).
        Garleno.Run(AddressOf DataLog, Kind)
    End Sub

    Private Shared Sub DataLog()
        WithMainWindow(Garleno.Argument(0), Sub(Window, Line)
                                                ' Switches the data log on, as the status panel
                                                ' confirms.
                                                Window.MenuItem9.PerformClick()
                                                Assert.Equal("Data Log: On", Window.pnlDataLogStatus.Text)
                                                ' One main PID, one gauge and one freeze-frame PID,
                                                ' so every kind of polling feeds the log.
                                                Window.chk010C.Checked = True
                                                Window.chkGauge1.Checked = True
                                                Window.chk020C.Checked = True
                                                Assert.True(Garleno.WaitFor(Function() Window.txtDataLog.Lines.Length > 3))
                                                ' Each log line is comma-separated; the first one
                                                ' starts with 010C, and its second field is a value
                                                ' within the car's rpm range.
                                                Dim Entry = Window.txtDataLog.Lines(0).Split(","c)
                                                Assert.Equal({"010C", "False"}, {Entry(0), Entry(2)})
                                                Assert.InRange(CDbl(Entry(1)), 700, 7000)

                                                For Each Page As TabPage In Window.TabControl1.TabPages
                                                    ' Queued with BeginInvoke so the switch is handled
                                                    ' whenever the window next pumps, often in the
                                                    ' middle of a pass. WaitFor pumps until the tab is
                                                    ' selected, then half a second more, so a pass runs
                                                    ' with that tab shown.
                                                    Window.BeginInvoke(Sub() ShowTab(Window, Page))
                                                    Assert.True(Garleno.WaitFor(Function() Window.TabControl1.SelectedTab Is Page))
                                                    Garleno.WaitFor(Function() False, 0.5)
                                                Next
                                                ' Set directly on the window's thread, so the data
                                                ' log tab is already shown when Clear empties the
                                                ' text box.
                                                ShowTab(Window, Window.tabDataLog)
                                                Window.btnDataLogClear.PerformClick()
                                                Assert.Equal("", Window.txtDataLog.Text)
                                                ' Logging continues after a clear: new lines appear
                                                ' once the main tab is back.
                                                Window.BeginInvoke(Sub() ShowTab(Window, Window.tabMain))
                                                Assert.True(Garleno.WaitFor(Function() Window.txtDataLog.Lines.Length > 3))

                                                ' Both threads are taken before Exit, which closes
                                                ' the window and stops polling.
                                                Dim Polling = CType(Field(Window, "WorkingThread"), Thread)
                                                Dim Reader = CType(Field(Field(Window, "_OBDInterface"), "WorkingThread"), Thread)
                                                ' The menu item is File > Exit, and both the
                                                ' window's polling thread and the driver's reader
                                                ' must end within 10 seconds.
                                                Window.MenuItem3.PerformClick()
                                                Assert.True(Garleno.WaitFor(Function() Not Polling.IsAlive And Not Reader.IsAlive))
                                            End Sub)
    End Sub

    <Theory, InlineData("elm", "ATZ", "ELM327 v1.5"), InlineData("mobydic", "05", "mOByDic > 00 40")>
    Public Sub SerialInterfaceSendsTypedCommand(ByVal Kind As String, ByVal Command As String, ByVal Reply As String)
        ' The three arguments are the driver kind, the raw command and the reply line expected.
        Garleno.Run(AddressOf SerialInterface, Kind, Command, Reply)
    End Sub

    Private Shared Sub SerialInterface()
        WithMainWindow(Garleno.Argument(0), Sub(Window, Line)
                                                Window.txtInput.Text = Garleno.Argument(1)
                                                ' Sending empties the input box at once, while the
                                                ' reply arrives later in txtOutput.
                                                Window.btnSendInput.PerformClick()
                                                Assert.Equal("", Window.txtInput.Text)
                                                ' The reply must appear as a whole line of
                                                ' txtOutput; a failure shows the output text.
                                                Assert.True(Garleno.WaitFor(Function() Window.txtOutput.Lines.Contains(Garleno.Argument(2))), Window.txtOutput.Text)
                                            End Sub, Tab:="tabSerialInterface")
    End Sub

    ''' <summary>
    ''' Started while the car is at rest, the timer runs through its hard acceleration.
    ''' </summary>
    <Fact>
    Public Sub QuarterMileTimesTheRun()
        Garleno.Run(Sub() WithMainWindow("elm", Sub(Window, Line)
                                                    ' The start button stays disabled while the timed
                                                    ' run is in progress, and becomes enabled again when
                                                    ' it ends (within 40 seconds here).
                                                    Window.btnStartQuarterMile.PerformClick()
                                                    Assert.False(Window.btnStartQuarterMile.Enabled)
                                                    Assert.True(Garleno.WaitFor(Function() Window.btnStartQuarterMile.Enabled, 40))
                                                    ' The timer starts when the car leaves rest, so the
                                                    ' expected time is the car's quarter-mile time minus
                                                    ' IdleEnd, within one second either way.
                                                    Dim Quarter As Double = ObdSim.SimCar.QuarterMileTime() - ObdSim.SimCar.IdleEnd
                                                    Assert.InRange(CDbl(Window.lblQT4MT.Text), Quarter - 1, Quarter + 1)
                                                    ' lblQT8MT's reading must lie between 5 seconds and
                                                    ' two seconds under the quarter time, and lblQT60's
                                                    ' between 3 seconds and lblQT8MT's reading.
                                                    Assert.InRange(CDbl(Window.lblQT8MT.Text), 5, Quarter - 2)
                                                    Assert.InRange(CDbl(Window.lblQT60.Text), 3, CDbl(Window.lblQT8MT.Text))
                                                    Assert.EndsWith(" MPH", Window.lblQT4MS.Text)
                                                End Sub, Tab:="tabQuarterMile"))
    End Sub

    <Fact>
    Public Sub DynoPlotsPowerAgainstRpm()
        Garleno.Run(Sub() WithMainWindow("elm", Sub(Window, Line)
                                                    ' All four inputs are filled in; the next test shows
                                                    ' that starting with one left unset is refused.
                                                    Window.txtDynoWeight.Text = "3200"
                                                    Window.txtDynoTireWidth.Text = "225"
                                                    Window.txtDynoAspectRatio.Text = "45"
                                                    Window.txtDynoWheelDiameter.Text = "17"
                                                    ' Each new peak's power against the car's own: force (mass times
                                                    ' the run's mean acceleration, 2d/t^2) times speed; 33000 ft lb/min
                                                    ' is 1 HP.
                                                    Dim Car = Line.Car
                                                    Dim HP, Expected As Double
                                                    AddHandler Window.lblMaxHP.TextChanged, Sub()
                                                                                                ' Each new peak is checked against the car at the
                                                                                                ' moment it shows. LastDynoMS is taken as the run's
                                                                                                ' duration in milliseconds, and the distance covered
                                                                                                ' over it comes from the car's own states, in feet.
                                                                                                Dim Sampled = Now, Seconds = Window.LastDynoMS / 1000
                                                                                                Dim Feet = (Car.StateAt(Sampled).DistanceM - Car.StateAt(Sampled.AddSeconds(-Seconds)).DistanceM) * 3.2808399
                                                                                                ' Weight / 32.2 gives mass in slugs; speed goes from
                                                                                                ' km/h to mph, then to ft/min (× 88). For example,
                                                                                                ' 100 ft in 5 s is 8 ft/s²; with 99.38 slugs that is
                                                                                                ' 795 lb of force, and at 50 mph (4400 ft/min) 795 ×
                                                                                                ' 4400 / 33000 ≈ 106 HP.
                                                                                                Expected = 3200 / 32.2 * (2 * Feet / Seconds ^ 2) * Car.StateAt(Sampled).SpeedKmh * 0.621371192 * 88 / 33000
                                                                                                HP = CDbl(Window.lblMaxHP.Text.Split(" "c)(0))
                                                                                            End Sub
                                                    ' The run needs at least five power points and more
                                                    ' than 5 seconds of run time within 40 seconds; the
                                                    ' last peak must be within 5% of the car's power.
                                                    Window.btnDynoStart.PerformClick()
                                                    Dim Power = Window.Chart5.Series(1).Points
                                                    Assert.True(Garleno.WaitFor(Function() Power.Count >= 5 And Window.LastDynoMS > 5000, 40))
                                                    Assert.InRange(HP, Expected * 0.95, Expected * 1.05)
                                                    ' Power points are plotted against rising rpm.
                                                    Assert.True(Power(Power.Count - 1).XValue > Power(0).XValue)
                                                    ' For each caption:series pair, the label directly
                                                    ' beneath the caption in the same column must read
                                                    ' the series' peak, rounded by Convert.ToInt64, then
                                                    ' its rpm.
                                                    For Each Caption In {"Horsepower:HP", "Torque:Torque"}
                                                        Dim Title = Window.tabDyno.Controls.OfType(Of Label).Single(Function(Shown) Shown.Text = Caption.Split(":"c)(0))
                                                        Dim Under = Window.tabDyno.Controls.OfType(Of Label).Where(Function(Shown) Shown.Left = Title.Left And Shown.Top > Title.Top).OrderBy(Function(Shown) Shown.Top).First()
                                                        Dim Peak = Window.Chart5.Series(Caption.Split(":"c)(1)).Points.FindMaxValue()
                                                        Assert.Equal(Convert.ToInt64(Peak.YValues(0)) & " @ " & Peak.XValue & " RPM", Under.Text)
                                                    Next

                                                    ' A field emptied during the run: its samples are skipped, and the
                                                    ' run goes on and plots again once the field is filled in.
                                                    Window.txtDynoWeight.Text = ""
                                                    ' After the weight is emptied, more than a second of
                                                    ' run time must pass; refilling it must then add new
                                                    ' power points.
                                                    Dim Points = Power.Count, Time = Window.LastDynoMS
                                                    Assert.True(Garleno.WaitFor(Function() Window.LastDynoMS > Time + 1000))
                                                    Window.txtDynoWeight.Text = "3200"
                                                    Assert.True(Garleno.WaitFor(Function() Power.Count > Points))
                                                End Sub, Tab:="tabDyno"))
    End Sub

    <Fact>
    Public Sub DynoRefusesAFieldLeftAtZero()
        Garleno.Run(Sub() WithMainWindow("elm", Sub(Window, Line)
                                                    ' Only the weight is filled in; the tyre and wheel
                                                    ' fields keep the values the window starts with.
                                                    Window.txtDynoWeight.Text = "3200"
                                                    Dim Shown As Boolean
                                                    ' Watching any Form would match the main window too,
                                                    ' so the title narrows the watch to the warning box.
                                                    Garleno.WhenShown(Of Form)(Sub(Box)
                                                                                   Shown = True
                                                                                   Box.Close()
                                                                               End Sub, "Dyno data required")
                                                    ' The box is modal, so this click returns only after
                                                    ' the watcher has closed it, and Shown is already
                                                    ' set.
                                                    Window.btnDynoStart.PerformClick()
                                                    Assert.True(Shown)
                                                    ' Refused: the dyno never starts.
                                                    Assert.False(Window.booDynoStarted)
                                                End Sub, Tab:="tabDyno"))
    End Sub

    ''' <summary>
    ''' Nothing on the port: Open reports the error in a popup and, with the error log on, appends
    ''' it to the error.dig that ships in the program's folder (its working folder, as start.sh
    ''' runs it); the program goes on.
    ''' </summary>
    <Fact>
    Public Sub OpenWithoutAdapterReportsTheErrorAndLogsIt()
        ' No automatic Open; the test opens by hand against a port the bench doesn't provide.
        Garleno.Run(Sub() WithMainWindow("elm", Sub(Window, Line)
                                                    COMSettings.Port = 9
                                                    ' error.dig is opened by a relative name, so the
                                                    ' working folder moves to the program's folder; the
                                                    ' bench's Dispose restores the earlier folder
                                                    ' afterwards.
                                                    Environment.CurrentDirectory = Application.StartupPath
                                                    Assert.True(File.Exists("error.dig"))
                                                    Dim Logged As Integer = File.ReadAllLines("error.dig").Length
                                                    ' Switches the error log on before the failing Open.
                                                    Window.MenuItem14.PerformClick()
                                                    Dim Message As String = Nothing
                                                    Garleno.WhenShown(Of frmError)(Sub(Popup)
                                                                                       Message = Popup.lblMessage.Text
                                                                                       Popup.btnOK.PerformClick()
                                                                                   End Sub)
                                                    Window.mnuOpenConnection.PerformClick()
                                                    ' Exactly one line is appended, ending with the
                                                    ' error's source and message; the part up to "]" is
                                                    ' not checked.
                                                    Assert.Contains("COM9", Message)
                                                    Dim Lines As String() = File.ReadAllLines("error.dig")
                                                    Assert.Equal(Logged + 1, Lines.Length)
                                                    Assert.EndsWith("]Garleno,UpdateCOMSettings,The port COM9 does not exist.", Lines.Last())
                                                    Assert.Equal("Not Connected", Window.pnlConnectionStatus.Text)
                                                End Sub, False))
    End Sub

    <Fact>
    Public Sub AboutShowsNameAndVersionAndExitCloses()
        Garleno.Run(Sub() WithMainWindow("elm", Sub(Window, Line)
                                                    Dim About As String = Nothing
                                                    Garleno.WhenShown(Of frmAbout)(Sub(Box)
                                                                                       About = Box.lblAbout.Text
                                                                                       Box.btnOK.PerformClick()
                                                                                   End Sub)
                                                    ' Opens the About box, which the watcher reads and
                                                    ' closes with OK.
                                                    Window.MenuItem7.PerformClick()
                                                    Assert.StartsWith("Garleno v4.03", About)

                                                    ' Exit hides the main window.
                                                    Window.MenuItem3.PerformClick()
                                                    Assert.False(Window.Visible)
                                                End Sub))
    End Sub

End Class
