' Event handlers and helpers for the main diagnostic window. They turn vehicle readings raised by
' OBDInterface into data-log lines, converting them to English units when the form is not in
' metric mode, and they drive the error-code tab, the monitor-test lists and the layout of the
' four charts. Menu toggles flip the shared flags booDataLogOn and booErrorLogOn, which AddDataLog
' and HandleError read on every call. Failures from the handlers and from the interface's
' ErrorReceived event all go through HandleError. HandleError shows a modal popup and then, if
' error logging is on, appends one line through WriteToErrorLog. The chart combos, the check boxes
' and GetQueryByComboIndex share one ordering of 22 query codes.
Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Data Logging "

    Private Sub btnSaveLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveLog.Click
        'save the datalog to a text file
        Try
            ' The filter limits the dialog to .txt names; File.CreateText then replaces any file
            ' already at the chosen path rather than appending to it.
            Me.SaveFileDialog1.Filter = "txt files (*.txt)|*.txt"
            If Me.SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                ' Using closes the file also when the write fails.
                Using oStream As StreamWriter = File.CreateText(Me.SaveFileDialog1.FileName)
                    ' The whole box text is written as shown, so the file holds the same
                    ' comma-separated lines AddDataLog produced, one per reading.
                    oStream.Write(Me.txtDataLog.Text)
                End Using
            End If
        Catch ex As Exception
            ' Any failure, whether opening the dialog, creating the file or writing it, ends here
            ' and is reported through the shared popup and optional error log.
            HandleError("Garleno", "btnSaveLog_Click", ex)
        End Try
    End Sub

    Private Sub btnDataLogClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDataLogClear.Click
        ' This empties only the on-screen log; nothing else in this code keeps a copy of the
        ' lines, so unsaved readings are gone.
        Me.txtDataLog.Text = ""
    End Sub

    ''' <summary>
    ''' Swaps the traffic-light icon on the status panel: green with the query name while a query
    ''' runs, red when it stops.
    ''' </summary>
    Private Sub OBDInterface_QueryStatusChanged(ByVal Started As Boolean, ByVal Value As String) Handles OBDInterface.QueryStatusChanged
        ' Raised on the driver's reading thread too: the window's own thread does the work.
        If InvokeRequired Then BeginInvoke(New Action(Of Boolean, String)(AddressOf OBDInterface_QueryStatusChanged), Started, Value) : Exit Sub
        'handle status change
        ' The icon replaced is disposed, as each query makes a new one.
        Dim OldIcon As System.Drawing.Icon = Me.pnlCurrentFunction.Icon
        If Not Started Then
            ' On stop the panel text is left alone, so it still names the last query that ran
            ' beside the red icon.
            Me.pnlCurrentFunction.Icon = New System.Drawing.Icon(LoadIcon("trafficlight_red.ico"))
        ElseIf Started = True Then
            Me.pnlCurrentFunction.Icon = New System.Drawing.Icon(LoadIcon("trafficlight_green.ico"))
            Me.pnlCurrentFunction.Text = "Current Query [ " & Value & " ]"
        End If
        ' The old icon is disposed only after the new one is assigned, so the panel never points
        ' at a disposed icon.
        If OldIcon IsNot Nothing Then OldIcon.Dispose()
    End Sub

    ''' <summary>
    ''' Appends one line per reading as Query,Value,IsMetric,Time, for example "010D,60,True,"
    ''' followed by Now in the current culture's format, but only while the data-log menu toggle is
    ''' on.
    ''' </summary>
    Private Sub AddDataLog(ByVal Query As String, ByVal Value As String, ByVal IsMetric As Boolean)
        If Me.booDataLogOn Then
            'add to data log
            With Me.txtDataLog
                ' Concatenating the Boolean gives the text "True" or "False", so the third field
                ' records whether the value was logged in metric units.
                .AppendText(Query & "," & Value & "," & IsMetric & "," & Now & vbNewLine)
                ' The box scrolls to the end so the newest line stays visible.
                SendMessage(.Handle, WM_VSCROLL, SB_BOTTOM, 0)
            End With
        End If
    End Sub

    ''' <summary>
    ''' The check mark, the booDataLogOn flag and the status-bar text are changed together, so all
    ''' three always agree after a click.
    ''' </summary>
    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        'datalog on/off
        Select Case Me.MenuItem9.Checked
            Case False
                Me.MenuItem9.Checked = True
                booDataLogOn = True
                pnlDataLogStatus.Text = "Data Log: On"
            Case True
                Me.MenuItem9.Checked = False
                booDataLogOn = False
                pnlDataLogStatus.Text = "Data Log: Off"
        End Select
    End Sub

    Private Sub mnuMeasurementEnglish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMeasurementEnglish.Click
        'english
        SetupMeasurementUI(eMeasurementType.English)
    End Sub

    Private Sub mnuMeasurementMetric_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMeasurementMetric.Click
        'metric
        SetupMeasurementUI(eMeasurementType.Metric)
    End Sub

    ''' <summary>
    ''' Receives each query result from the interface and logs it. The third AddDataLog argument
    ''' records whether the logged value is metric.
    ''' </summary>
    Private Sub OBDInterface_GetPIDCompleted(ByVal iPIDAddress As String, ByVal oValue As String) Handles OBDInterface.GetPIDCompleted
        ' This exact string from the interface is logged as "NO DATA" with the metric flag set,
        ' and it skips unit conversion entirely.
        If oValue = "-54545454" Then
            oValue = "NO DATA"
            Me.AddDataLog(iPIDAddress, oValue, True)
        ElseIf Not booMetric Then
            'convert metric values to english ones
            Select Case iPIDAddress
                ' In English mode only the codes listed here are converted; every other code is
                ' logged unchanged but still flagged as non-metric. The 01xx codes are live
                ' readings and the matching 02xx codes are their freeze-frame copies, so each pair
                ' uses the same conversion type.
                Case "0105" 'engine coolant temp °C
                    oValue = DoConversion.ConvertValue(oValue, Conversion.ConversionType.Temp)
                Case "0205" 'engine coolant temp (freeze frame)
                    oValue = DoConversion.ConvertValue(oValue, Conversion.ConversionType.Temp)
                Case "010A" 'fuel pressure
                    oValue = DoConversion.ConvertValue(oValue, Conversion.ConversionType.Pressure)
                Case "020A" 'fuel pressure (freeze frame)
                    oValue = DoConversion.ConvertValue(oValue, Conversion.ConversionType.Pressure)
                Case "010B" 'intake manifold pressure
                    oValue = DoConversion.ConvertValue(oValue, Conversion.ConversionType.Pressure)
                Case "020B" 'intake manifold pressure (freeze frame)
                    oValue = DoConversion.ConvertValue(oValue, Conversion.ConversionType.Pressure)
                Case "010D" 'vehicle speed
                    oValue = DoConversion.ConvertValue(oValue, Conversion.ConversionType.Speed)
                Case "020D" 'vehicle speed (freeze frame)
                    oValue = DoConversion.ConvertValue(oValue, Conversion.ConversionType.Speed)
                Case "010F" 'intake air temperature
                    oValue = DoConversion.ConvertValue(oValue, Conversion.ConversionType.Temp)
                Case "020F" 'intake air temperature (freeze frame)
                    oValue = DoConversion.ConvertValue(oValue, Conversion.ConversionType.Temp)
            End Select
            ' Reached for every code in English mode, converted or not, so the log marks them all
            ' with False.
            Me.AddDataLog(iPIDAddress, oValue, False)
        Else
            'value
            Me.AddDataLog(iPIDAddress, oValue, True)
        End If
    End Sub

#End Region

#Region " Options "

    ''' <summary>
    ''' Mirrors the master check box onto all 22 live-data boxes. The set skips 0112 and 0113,
    ''' matching the 22 entries of the chart combos and GetQueryByComboIndex.
    ''' </summary>
    Private Sub chkAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAll.CheckedChanged
        Select Case Me.chkAll.Checked
            Case False
                Me.chk0104.Checked = False
                Me.chk0105.Checked = False
                Me.chk0106.Checked = False
                Me.chk0107.Checked = False
                Me.chk0108.Checked = False
                Me.chk0109.Checked = False
                Me.chk010A.Checked = False
                Me.chk010B.Checked = False
                Me.chk010C.Checked = False
                Me.chk010D.Checked = False
                Me.chk010E.Checked = False
                Me.chk010F.Checked = False
                Me.chk0110.Checked = False
                Me.chk0111.Checked = False
                Me.chk0114.Checked = False
                Me.chk0115.Checked = False
                Me.chk0116.Checked = False
                Me.chk0117.Checked = False
                Me.chk0118.Checked = False
                Me.chk0119.Checked = False
                Me.chk011A.Checked = False
                Me.chk011B.Checked = False
            Case True
                Me.chk0104.Checked = True
                Me.chk0105.Checked = True
                Me.chk0106.Checked = True
                Me.chk0107.Checked = True
                Me.chk0108.Checked = True
                Me.chk0109.Checked = True
                Me.chk010A.Checked = True
                Me.chk010B.Checked = True
                Me.chk010C.Checked = True
                Me.chk010D.Checked = True
                Me.chk010E.Checked = True
                Me.chk010F.Checked = True
                Me.chk0110.Checked = True
                Me.chk0111.Checked = True
                Me.chk0114.Checked = True
                Me.chk0115.Checked = True
                Me.chk0116.Checked = True
                Me.chk0117.Checked = True
                Me.chk0118.Checked = True
                Me.chk0119.Checked = True
                Me.chk011A.Checked = True
                Me.chk011B.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' Same pattern as chkAll_CheckedChanged for the freeze-frame boxes: the 02xx codes with the
    ''' same gaps as the 01xx list.
    ''' </summary>
    Private Sub chkFFAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFFAll.CheckedChanged
        Select Case Me.chkFFAll.Checked
            Case False
                Me.chk0204.Checked = False
                Me.chk0205.Checked = False
                Me.chk0206.Checked = False
                Me.chk0207.Checked = False
                Me.chk0208.Checked = False
                Me.chk0209.Checked = False
                Me.chk020A.Checked = False
                Me.chk020B.Checked = False
                Me.chk020C.Checked = False
                Me.chk020D.Checked = False
                Me.chk020E.Checked = False
                Me.chk020F.Checked = False
                Me.chk0210.Checked = False
                Me.chk0211.Checked = False
                Me.chk0214.Checked = False
                Me.chk0215.Checked = False
                Me.chk0216.Checked = False
                Me.chk0217.Checked = False
                Me.chk0218.Checked = False
                Me.chk0219.Checked = False
                Me.chk021A.Checked = False
                Me.chk021B.Checked = False
            Case True
                Me.chk0204.Checked = True
                Me.chk0205.Checked = True
                Me.chk0206.Checked = True
                Me.chk0207.Checked = True
                Me.chk0208.Checked = True
                Me.chk0209.Checked = True
                Me.chk020A.Checked = True
                Me.chk020B.Checked = True
                Me.chk020C.Checked = True
                Me.chk020D.Checked = True
                Me.chk020E.Checked = True
                Me.chk020F.Checked = True
                Me.chk0210.Checked = True
                Me.chk0211.Checked = True
                Me.chk0214.Checked = True
                Me.chk0215.Checked = True
                Me.chk0216.Checked = True
                Me.chk0217.Checked = True
                Me.chk0218.Checked = True
                Me.chk0219.Checked = True
                Me.chk021A.Checked = True
                Me.chk021B.Checked = True
        End Select
    End Sub

#End Region

#Region " Serial Interface "

    ''' <summary>
    ''' The button and the Enter key in txtInput both call SendInput, so the two ways of sending
    ''' behave the same.
    ''' </summary>
    Private Sub btnSendInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendInput.Click
        'send input to the obd interface
        SendInput()
    End Sub

    Private Sub txtInput_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInput.KeyDown
        'detect enter key so that query can be sent
        Select Case e.KeyCode
            Case Keys.Enter
                ' Only Enter is acted on; every other key reaches the text box as usual.
                SendInput()
        End Select
    End Sub

#End Region

#Region " Error Codes "

    ''' <summary>
    ''' Both MIL buttons are disabled before the reset call, so they cannot be clicked again while
    ''' it runs, and are enabled again afterwards.
    ''' </summary>
    Private Sub btnClearMIL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearMIL.Click
        'clear mil and codes
        ActivateMILButtons(False)
        Try
            Me.OBDInterface.ResetMIL()
        Catch ex As Exception
            ' A failed reset is reported but does not stop the method; the code list is still
            ' refreshed and the buttons are still re-enabled.
            HandleError("Garleno", "btnClearMIL_Click", ex)
        End Try
        ResetErrorCodeTab()
        ActivateMILButtons(True)
    End Sub

    ''' <summary>
    ''' Each tab change re-points CurrentAppStatus and raises booRunErrorCodeRefresh, marking that
    ''' an error-code refresh is due.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Me.SetLoopToTab()
        Me.booRunErrorCodeRefresh = True
    End Sub

    ''' <summary>
    ''' The mapping rests on the tab order: index 3 must stay the error-codes tab, and so on. Moving
    ''' a tab page in the designer silently changes which status it selects. An index above 8 leaves
    ''' CurrentAppStatus as it was.
    ''' </summary>
    Private Sub SetLoopToTab()
        'set the enter key (and thread) to the appropriate loop
        Select Case Me.TabControl1.SelectedIndex
            Case 0 'main
                CurrentAppStatus = AppStatus.main
            Case 1 'gauges
                CurrentAppStatus = AppStatus.gauges
            Case 2 'charts
                CurrentAppStatus = AppStatus.charts
            Case 3 'error codes
                CurrentAppStatus = AppStatus.errorcodes
            Case 4 'freezeframe
                CurrentAppStatus = AppStatus.freezeframe
            Case 5 'datalog
                CurrentAppStatus = AppStatus.datalog
            Case 6 'serialinterface
                CurrentAppStatus = AppStatus.serialinterface
            Case 7 'quarter mile
                CurrentAppStatus = AppStatus.quartermile
            Case 8 'dyno
                CurrentAppStatus = AppStatus.dyno
        End Select
    End Sub

    ''' <summary>
    ''' Asks the interface for the MIL state on every call, then, only when the error-code tab is
    ''' showing, rebuilds the list with one row per code followed by its description from
    ''' GetTroubleCodeInfo.
    ''' </summary>
    Private Sub ResetErrorCodeTab()
        'refresh the error code list
        Dim strCodes As String
        Dim strArray() As String
        Dim intLoop As Integer

        Try
            ' This runs before the tab check, so the MIL query reaches the interface even when
            ' another tab is selected.
            Me.OBDInterface.GetIsMILOn(False)
        Catch ex As Exception
            HandleError("Garleno", "ResetErrorCodeTab", ex)
        End Try

        'only run when on tab
        If Not Me.TabControl1.SelectedTab.Name = "tabErrorCodes" Then Exit Sub

        intLoop = 0
        ' The list is cleared before the codes are fetched, so a failed fetch leaves it empty
        ' rather than showing stale codes.
        Me.lstErrorCodes.Items.Clear()
        'get the error codes
        Try
            strCodes = Me.OBDInterface.GetErrorCodes(False)
            ' An empty reply adds no rows. A reply such as "A,B" gives two rows, "A info" and "B
            ' info", and a reply with no comma gives one row.
            If strCodes <> "" Then
                If InStr(strCodes, ",") > 0 Then
                    'seperate the codes
                    strArray = Split(strCodes, ",")
                    For intLoop = 0 To UBound(strArray)
                        Me.lstErrorCodes.Items.Add(strArray(intLoop) & " " & GetTroubleCodeInfo(strArray(intLoop)))
                    Next
                Else
                    Me.lstErrorCodes.Items.Add(strCodes & " " & GetTroubleCodeInfo(strCodes))
                End If
            End If
        Catch ex As System.Exception
            HandleError("Garleno", "ResetErrorCodeTab", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same disable, refresh, enable order as btnClearMIL_Click, without the reset.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        'refresh
        ActivateMILButtons(False)
        ResetErrorCodeTab()
        ActivateMILButtons(True)
    End Sub

    ''' <summary>
    ''' Refresh and clear are always enabled or disabled as a pair.
    ''' </summary>
    Private Sub ActivateMILButtons(ByVal iActive As Boolean)
        btnRefresh.Enabled = iActive
        btnClearMIL.Enabled = iActive
    End Sub

#End Region

#Region " Public Functions "

    ''' <summary>
    ''' Central error path. iShowPopup defaults to True, so every caller here gets a modal frmError
    ''' owned by this form. The error log line is "class,method,message", which WriteToErrorLog then
    ''' prefixes with a time stamp.
    ''' </summary>
    Private Sub HandleError(ByVal iClass As String, ByVal iMethod As String, ByVal iException As Exception, Optional ByVal iShowPopup As Boolean = True)
        If iShowPopup Then
            Dim oFrmError As New frmError(iClass & ": " & iMethod & vbNewLine & iException.Message)
            ' ShowDialog blocks until the user closes the popup, so the log line is written only
            ' after that.
            oFrmError.ShowDialog(Me)
        End If
        If Me.booErrorLogOn Then
            Me.WriteToErrorLog(iClass & "," & iMethod & "," & iException.Message)
        End If
    End Sub

    ''' <summary>
    ''' Enables or disables pages 0 to 8 together; the control must have at least nine tab pages,
    ''' the same count SetLoopToTab maps.
    ''' </summary>
    Private Sub EnableTabs(ByVal TabsEnabled As Boolean)
        Me.TabControl1.TabPages(0).Enabled = TabsEnabled
        Me.TabControl1.TabPages(1).Enabled = TabsEnabled
        Me.TabControl1.TabPages(2).Enabled = TabsEnabled
        Me.TabControl1.TabPages(3).Enabled = TabsEnabled
        Me.TabControl1.TabPages(4).Enabled = TabsEnabled
        Me.TabControl1.TabPages(5).Enabled = TabsEnabled
        Me.TabControl1.TabPages(6).Enabled = TabsEnabled
        Me.TabControl1.TabPages(7).Enabled = TabsEnabled
        Me.TabControl1.TabPages(8).Enabled = TabsEnabled
    End Sub

#End Region

#Region " Error Logging "

    ''' <summary>
    ''' The check mark and booErrorLogOn change together; HandleError reads the flag on every error.
    ''' </summary>
    Private Sub MenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem14.Click
        'error logging on/off
        Select Case Me.MenuItem14.Checked
            Case False
                Me.MenuItem14.Checked = True
                Me.booErrorLogOn = True
            Case True
                Me.MenuItem14.Checked = False
                Me.booErrorLogOn = False
        End Select
    End Sub

    ''' <summary>
    ''' Errors raised by the interface reach the same popup and log as the form's own errors.
    ''' </summary>
    Private Sub OBDInterface_ErrorReceived(ByVal iClass As String, ByVal iMethod As String, ByVal iException As System.Exception) Handles OBDInterface.ErrorReceived
        HandleError(iClass, iMethod, iException)
    End Sub

    ''' <summary>
    ''' Appends a line only when "error.dig" already exists. The relative name resolves against the
    ''' current working directory, so the file must exist there for logging to happen.
    ''' </summary>
    Private Sub WriteToErrorLog(ByVal iErrorLine As String)
        'saves a single line to the log
        Dim oFileStream As System.IO.StreamWriter
        Try
            'write
            If System.IO.File.Exists("error.dig") Then
                oFileStream = System.IO.File.AppendText("error.dig")
                ' Example line: "[" plus the time from Now plus "]" plus
                ' "Garleno,btnRefresh_Click," and the exception message.
                oFileStream.Write("[" & Now & "]" & iErrorLine & vbNewLine)
                oFileStream.Close()
            End If
        Catch ex As Exception
            'ignore errors here
        End Try
        ' Any failure to open or write the file is swallowed, so writing the log never raises a
        ' second error from inside HandleError.
        oFileStream = Nothing
    End Sub

#End Region

#Region " Serial Port & Files "

    ''' <summary>
    ''' The menu caption itself serves as the connection state: the action depends on whether it
    ''' reads "&amp;Open" or "&amp;Close". Any code that renames this item must keep these exact
    ''' captions, ampersand included, or clicks do nothing.
    ''' </summary>
    Private Sub mnuOpenConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpenConnection.Click
        Select Case mnuOpenConnection.Text
            Case "&Open"
                Try
                    Me.OBDInterface.Connect()
                Catch ex As Exception
                    ' Errors from Connect are reported under the method name "UpdateCOMSettings",
                    ' so log entries from this menu carry that name.
                    HandleError("Garleno", "UpdateCOMSettings", ex)
                End Try
            Case "&Close"
                AppConnected(False)
        End Select
    End Sub

    ''' <summary>
    ''' Called once with no argument to create the rows, and later with a comma-separated status
    ''' list to relabel them. The first call must come first, because the indexed assignments in the
    ''' second branch need the rows to exist.
    ''' </summary>
    Private Sub SetupTestLists(Optional ByVal iList As String = "")
        If iList = "" Then
            Me.lstTestContinuous.Items.Add("Misfire Monitoring")
            Me.lstTestContinuous.Items.Add("Fuel System Monitoring")
            Me.lstTestContinuous.Items.Add("Components Monitoring")
            Me.lstTestNonContinuous.Items.Add("Catalyst Monitoring")
            Me.lstTestNonContinuous.Items.Add("Heated Catalyst Monitoring")
            Me.lstTestNonContinuous.Items.Add("Evaporative System Monitoring")
            Me.lstTestNonContinuous.Items.Add("Secondary Air System Monitoring")
            Me.lstTestNonContinuous.Items.Add("A/C Refrigerant Monitoring")
            Me.lstTestNonContinuous.Items.Add("Oxygen Sensor Monitoring")
            Me.lstTestNonContinuous.Items.Add("Oxygen Sensor Heater Monitoring")
            Me.lstTestNonContinuous.Items.Add("EGR System Monitoring")
        Else
            ' Each digit is replaced in turn, so "0,1,2" becomes "Complete,Incomplete,Not
            ' Supported". None of the replacement words contain digits, so a later pass does not
            ' alter an earlier one.
            iList = Replace(iList, "0", "Complete")
            iList = Replace(iList, "1", "Incomplete")
            iList = Replace(iList, "2", "Not Supported")
            Dim strResults() As String
            ' A list with fewer than 12 fields throws on the indexed reads below.
            strResults = Split(iList, ",")
            Me.lstTestContinuous.Items(0) = ("Misfire Monitoring " & strResults(0))
            Me.lstTestContinuous.Items(1) = ("Fuel System Monitoring " & strResults(1))
            Me.lstTestContinuous.Items(2) = ("Components Monitoring " & strResults(2))
            ' Field 3 is not shown: the continuous list uses fields 0 to 2 and the non-continuous
            ' list uses fields 4 to 11.
            Me.lstTestNonContinuous.Items(0) = ("Catalyst Monitoring " & strResults(4))
            Me.lstTestNonContinuous.Items(1) = ("Heated Catalyst Monitoring " & strResults(5))
            Me.lstTestNonContinuous.Items(2) = ("Evaporative System Monitoring " & strResults(6))
            Me.lstTestNonContinuous.Items(3) = ("Secondary Air System Monitoring " & strResults(7))
            Me.lstTestNonContinuous.Items(4) = ("A/C Refrigerant Monitoring " & strResults(8))
            Me.lstTestNonContinuous.Items(5) = ("Oxygen Sensor Monitoring " & strResults(9))
            Me.lstTestNonContinuous.Items(6) = ("Oxygen Sensor Heater Monitoring " & strResults(10))
            Me.lstTestNonContinuous.Items(7) = ("EGR System Monitoring " & strResults(11))
        End If
    End Sub

    ''' <summary>
    ''' Both interface menu items go through SetupInterface with the matching eInterfaceType value.
    ''' </summary>
    Private Sub mnuInterfaceElm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInterfaceElm.Click
        'elm
        SetupInterface(eInterfaceType.ELM)
    End Sub

    Private Sub mnuInterfacemOByDic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInterfacemOByDic.Click
        'mobydic
        SetupInterface(eInterfaceType.mOByDic)
    End Sub

#End Region

#Region " Charts "

    ''' <summary>
    ''' Lays the four charts out in a two-by-two grid that follows the form size. Chart1 keeps its
    ''' position, and the other charts, check boxes and combos are placed relative to it.
    ''' </summary>
    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        'resize the charts on form resize
        Dim intw As Integer, inth As Integer
        Dim intLeft As Integer, intTop As Integer
        ' Example: a width of 852 gives (852 - 52) / 2 = 400. For 853 the quotient is 400.5, and
        ' CInt rounds halves to even, so the width is also 400.
        intw = CInt((Me.Width - 52) / 2)
        ' Example: a height of 768 gives (768 - 168) / 2 = 300 for each chart.
        inth = CInt((Me.Height - 168) / 2)
        Me.Chart1.Width = intw
        Me.Chart1.Height = inth
        Me.Chart2.Width = intw
        Me.Chart2.Height = inth
        Me.Chart3.Width = intw
        Me.Chart3.Height = inth
        Me.Chart4.Width = intw
        Me.Chart4.Height = inth
        ' With a width of 400, Chart2 and Chart4 start 402 pixels right of Chart1's left edge, and
        ' the bottom row starts 326 pixels below Chart1's top, leaving 26 pixels for the check
        ' boxes and combos above it.
        intLeft = Me.Chart1.Left + Me.Chart1.Width + 2
        intTop = Me.Chart1.Top + Me.Chart1.Height + 26
        Me.Chart2.Left = intLeft
        Me.Chart3.Top = intTop
        Me.Chart4.Left = intLeft
        Me.Chart4.Top = intTop
        Me.chkChart2.Left = Me.Chart2.Left
        Me.chkChart4.Left = Me.Chart4.Left
        Me.chkChart3.Top = Me.Chart3.Top - 22
        Me.chkChart4.Top = Me.Chart4.Top - 22
        ' Each combo sits 104 pixels right of its chart's left edge and 24 pixels above its top,
        ' beside the check box placed 22 pixels above.
        Me.cboChart2.Left = Me.Chart2.Left + 104
        Me.cboChart4.Left = Me.Chart4.Left + 104
        Me.cboChart3.Top = Me.Chart3.Top - 24
        Me.cboChart4.Top = Me.Chart4.Top - 24
    End Sub

    ''' <summary>
    ''' Item order in each combo must match GetQueryByComboIndex, which turns the selected index
    ''' into a query code; adding or moving an entry here without changing that function sends the
    ''' wrong query.
    ''' </summary>
    Private Sub PopulateChartCombos()
        'populate combos
        Me.cboChart1.Items.Add("Calculated Load Value")
        Me.cboChart1.Items.Add("Coolant Temp")
        Me.cboChart1.Items.Add("Short Term Fuel % Trim Bank One")
        Me.cboChart1.Items.Add("Long Term Fuel % Trim Bank One")
        Me.cboChart1.Items.Add("Short Term Fuel % Trim Bank Two")
        Me.cboChart1.Items.Add("Long Term Fuel % Trim Bank Two")
        Me.cboChart1.Items.Add("Fuel Pressure")
        Me.cboChart1.Items.Add("Intake Manifold Pressure")
        Me.cboChart1.Items.Add("RPM")
        Me.cboChart1.Items.Add("Speed")
        Me.cboChart1.Items.Add("Ignition Timing Advance")
        Me.cboChart1.Items.Add("Intake Air Temperature")
        Me.cboChart1.Items.Add("MAF Air Flow Rate")
        Me.cboChart1.Items.Add("Absolute Throttle Position")
        Me.cboChart1.Items.Add("02 Voltage Bank One Sensor One")
        Me.cboChart1.Items.Add("02 Voltage Bank One Sensor Two")
        Me.cboChart1.Items.Add("02 Voltage Bank One Sensor Three")
        Me.cboChart1.Items.Add("02 Voltage Bank One Sensor Four")
        Me.cboChart1.Items.Add("02 Voltage Bank Two Sensor One")
        Me.cboChart1.Items.Add("02 Voltage Bank Two Sensor Two")
        Me.cboChart1.Items.Add("02 Voltage Bank Two Sensor Three")
        Me.cboChart1.Items.Add("02 Voltage Bank Two Sensor Four")
        Me.cboChart2.Items.Add("Calculated Load Value")
        Me.cboChart2.Items.Add("Coolant Temp")
        Me.cboChart2.Items.Add("Short Term Fuel % Trim Bank One")
        Me.cboChart2.Items.Add("Long Term Fuel % Trim Bank One")
        Me.cboChart2.Items.Add("Short Term Fuel % Trim Bank Two")
        Me.cboChart2.Items.Add("Long Term Fuel % Trim Bank Two")
        Me.cboChart2.Items.Add("Fuel Pressure")
        Me.cboChart2.Items.Add("Intake Manifold Pressure")
        Me.cboChart2.Items.Add("RPM")
        Me.cboChart2.Items.Add("Speed")
        Me.cboChart2.Items.Add("Ignition Timing Advance")
        Me.cboChart2.Items.Add("Intake Air Temperature")
        Me.cboChart2.Items.Add("MAF Air Flow Rate")
        Me.cboChart2.Items.Add("Absolute Throttle Position")
        Me.cboChart2.Items.Add("02 Voltage Bank One Sensor One")
        Me.cboChart2.Items.Add("02 Voltage Bank One Sensor Two")
        Me.cboChart2.Items.Add("02 Voltage Bank One Sensor Three")
        Me.cboChart2.Items.Add("02 Voltage Bank One Sensor Four")
        Me.cboChart2.Items.Add("02 Voltage Bank Two Sensor One")
        Me.cboChart2.Items.Add("02 Voltage Bank Two Sensor Two")
        Me.cboChart2.Items.Add("02 Voltage Bank Two Sensor Three")
        Me.cboChart2.Items.Add("02 Voltage Bank Two Sensor Four")
        Me.cboChart3.Items.Add("Calculated Load Value")
        Me.cboChart3.Items.Add("Coolant Temp")
        Me.cboChart3.Items.Add("Short Term Fuel % Trim Bank One")
        Me.cboChart3.Items.Add("Long Term Fuel % Trim Bank One")
        Me.cboChart3.Items.Add("Short Term Fuel % Trim Bank Two")
        Me.cboChart3.Items.Add("Long Term Fuel % Trim Bank Two")
        Me.cboChart3.Items.Add("Fuel Pressure")
        Me.cboChart3.Items.Add("Intake Manifold Pressure")
        Me.cboChart3.Items.Add("RPM")
        Me.cboChart3.Items.Add("Speed")
        Me.cboChart3.Items.Add("Ignition Timing Advance")
        Me.cboChart3.Items.Add("Intake Air Temperature")
        Me.cboChart3.Items.Add("MAF Air Flow Rate")
        Me.cboChart3.Items.Add("Absolute Throttle Position")
        Me.cboChart3.Items.Add("02 Voltage Bank One Sensor One")
        Me.cboChart3.Items.Add("02 Voltage Bank One Sensor Two")
        Me.cboChart3.Items.Add("02 Voltage Bank One Sensor Three")
        Me.cboChart3.Items.Add("02 Voltage Bank One Sensor Four")
        Me.cboChart3.Items.Add("02 Voltage Bank Two Sensor One")
        Me.cboChart3.Items.Add("02 Voltage Bank Two Sensor Two")
        Me.cboChart3.Items.Add("02 Voltage Bank Two Sensor Three")
        Me.cboChart3.Items.Add("02 Voltage Bank Two Sensor Four")
        Me.cboChart4.Items.Add("Calculated Load Value")
        Me.cboChart4.Items.Add("Coolant Temp")
        Me.cboChart4.Items.Add("Short Term Fuel % Trim Bank One")
        Me.cboChart4.Items.Add("Long Term Fuel % Trim Bank One")
        Me.cboChart4.Items.Add("Short Term Fuel % Trim Bank Two")
        Me.cboChart4.Items.Add("Long Term Fuel % Trim Bank Two")
        Me.cboChart4.Items.Add("Fuel Pressure")
        Me.cboChart4.Items.Add("Intake Manifold Pressure")
        Me.cboChart4.Items.Add("RPM")
        Me.cboChart4.Items.Add("Speed")
        Me.cboChart4.Items.Add("Ignition Timing Advance")
        Me.cboChart4.Items.Add("Intake Air Temperature")
        Me.cboChart4.Items.Add("MAF Air Flow Rate")
        Me.cboChart4.Items.Add("Absolute Throttle Position")
        Me.cboChart4.Items.Add("02 Voltage Bank One Sensor One")
        Me.cboChart4.Items.Add("02 Voltage Bank One Sensor Two")
        Me.cboChart4.Items.Add("02 Voltage Bank One Sensor Three")
        Me.cboChart4.Items.Add("02 Voltage Bank One Sensor Four")
        Me.cboChart4.Items.Add("02 Voltage Bank Two Sensor One")
        Me.cboChart4.Items.Add("02 Voltage Bank Two Sensor Two")
        Me.cboChart4.Items.Add("02 Voltage Bank Two Sensor Three")
        Me.cboChart4.Items.Add("02 Voltage Bank Two Sensor Four")
        'set a chart
        Me.cboChart1.SelectedIndex = 0
        Me.cboChart2.SelectedIndex = 0
        Me.cboChart3.SelectedIndex = 0
        Me.cboChart4.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Maps combo positions 0 to 21 to query codes in the same order as the combo items. Any other
    ''' index matches no case, and the function returns Nothing.
    ''' </summary>
    Private Function GetQueryByComboIndex(ByVal iComboIndex As Integer) As String
        'use this function to keep the queries matched up with the appropriate index
        Select Case iComboIndex
            Case 0 'engine load
                Return "0104"
            Case 1 'coolant temp
                Return "0105"
            Case 2 'short term fuel trim 1
                Return "0106"
            Case 3 'long term fuel trim 1
                Return "0107"
            Case 4 'short term fuel trim 2
                Return "0108"
            Case 5 'long term fuel trim 2
                Return "0109"
            Case 6 'fuel pressure
                Return "010A"
            Case 7 'intake manifold pressure
                Return "010B"
            Case 8 'engine speed
                Return "010C"
            Case 9 'vehicle speed
                Return "010D"
            Case 10 'ignition timing
                Return "010E"
            Case 11 'intake air temp
                Return "010F"
            Case 12 'mass air flow rate
                Return "0110"
            Case 13 'absolute throttle
                Return "0111"
            Case 14 'o2 1-1
                Return "0114"
            Case 15 'o2 1-2
                Return "0115"
            Case 16 'o2 1-3
                Return "0116"
            Case 17 'o2 1-4
                Return "0117"
            Case 18 'o2 2-1
                Return "0118"
            Case 19 'o2 2-2
                Return "0119"
            Case 20 'o2 2-3
                Return "011A"
            Case 21 'o2 2-4
                Return "011B"
        End Select
    End Function

    ''' <summary>
    ''' Takes speed in km/h and time in seconds and returns feet. Example: 100 km/h is 328083.99 ft
    ''' per hour, divided by 3600 gives about 91.13 ft/s, so 2 seconds gives about 182.27 ft.
    ''' </summary>
    Public Function GetDistance(ByVal speed As Double, ByVal time As Double) As Double
        'returns distance traveled
        speed *= 3280.8399 'convert kilometres to feet
        speed /= 3600 'convert per hour to per second
        Return (time * speed)
    End Function

#End Region

End Class
