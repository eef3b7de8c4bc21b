Option Strict Off
Option Explicit On
Imports System
Imports System.IO.Ports
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports Microsoft
Imports Microsoft.Win32
Imports Microsoft.VisualBasic
Imports System.Threading
Imports Dundas.Charting.WinControl
Imports Dundas.Gauges.WinControl



Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ThreadLoop runs on a thread other than the window's own. If it ran on the window's thread,
    ''' its wait would block the very pass it is waiting for. It posts one pass, waits for that pass
    ''' to finish or for closing to begin, and only then posts the next. It returns only after the
    ''' closing flag is seen or the window handle is gone. It then disconnects OBDInterface and
    ''' drops the reference.
    ''' </summary>
    Public Sub ThreadLoop()

        ' The flag is read once per iteration. A close that starts during a pass is acted on only
        ' after the wait below returns and the one-millisecond sleep ends.
        Do While booGarlenoClosing = False

            ' Set True at the top of each iteration, before the next pass is posted. This method
            ' and ThreadPass only ever write True to it.
            LastQueryCompleted = True

            ' Each pass runs on the window's thread, the only one that may change its controls and
            ' pump its messages (the drivers' waits do). A pass sent as the window closes may never
            ' run, so the wait ends on closing unless a pass is under way; once the window is gone,
            ' BeginInvoke throws and the loop ends. An interface picked during the pass is set up
            ' after it, unless the window is closing.
            Try
                ' BeginInvoke queues ThreadPass on the window's thread and returns at once. The
                ' wait handle of the returned IAsyncResult is signalled when ThreadPass has
                ' finished there. If the window has no handle any more, BeginInvoke throws
                ' InvalidOperationException, which is the exit path caught below.
                Dim Pass As IAsyncResult = BeginInvoke(New MethodInvoker(AddressOf ThreadPass))
                ' The wait polls in 10 ms slices, so the closing test is checked again between
                ' slices. VB's Or does not short-circuit, so both sides are evaluated every slice;
                ' neither has side effects. If the window is closing while booTimerWorking is
                ' True, the wait goes on until that pass finishes. This keeps the Disconnect after
                ' the loop from running while a query is still in progress on the window's thread.
                Do Until Pass.AsyncWaitHandle.WaitOne(10) Or (booGarlenoClosing And Not booTimerWorking)
                Loop
                ' In this single-line If, both the BeginInvoke and the reset to 0 run only when
                ' the condition holds, so a pending interface is kept rather than cleared while
                ' closing. The window runs posted calls in the order they were sent, so
                ' SetupInterface runs before the ThreadPass posted on the next iteration.
                If PendingInterface <> 0 And Not booGarlenoClosing Then BeginInvoke(New Action(Of eInterfaceType)(AddressOf SetupInterface), PendingInterface) : PendingInterface = 0
            Catch ex As InvalidOperationException
                ' Exit Do leaves only the loop, so the Disconnect below still runs when the window
                ' handle has already gone.
                Exit Do
            End Try

            ' Sleep(1) gives up the CPU briefly, so passes with nothing to poll do not spin at full
            ' speed, and the window handles its own messages between passes.
            Thread.Sleep(1)
        Loop

        ' Runs once, after booGarlenoClosing ends the loop. OBDInterface is Nothing afterwards,
        ' so nothing may use it past this point.
        OBDInterface.Disconnect()
        ' Disconnect is called on this loop's thread, not the window's. If Disconnect throws, the
        ' method is left before this line and OBDInterface still holds its reference.
        OBDInterface = Nothing

    End Sub

    ''' <summary>
    ''' One pass of the polling loop, for the screen shown. A pass that starts once the window is
    ''' closing does nothing.
    ''' </summary>
    Private Sub ThreadPass()

            ' A pass can be queued just before closing begins and run just after it. The flag is
            ' therefore tested again here, on the window's thread, instead of relying only on the
            ' loop's check.
            If booGarlenoClosing Then Exit Sub

            ' Only the case for the screen in CurrentAppStatus runs on each pass. Every case that
            ' polls first requires booConnected and a clear booTimerWorking. A pass that fails
            ' either test returns without querying, and ThreadLoop simply posts another one.
            Select Case CurrentAppStatus
                Case frmMain.AppStatus.initialization
                    'We are turning on initial connection with OBD
                    If booConnected = True Then
                        ' Setup runs only once connected. Until CurrentAppStatus changes, it
                        ' repeats on every pass.
                        If booTimerWorking = False Then
                            ' The flag is held around the setup calls, so ThreadLoop's closing
                            ' wait treats them as a pass in progress and does not disconnect
                            ' underneath them.
                            booTimerWorking = True
                            ' Both setup calls share one Try. If UpdateUIForOBDInterface throws,
                            ' SetLoopToTab is skipped for this pass, and both are tried again on
                            ' the next pass because CurrentAppStatus is unchanged.
                            Try
                                UpdateUIForOBDInterface()
                                SetLoopToTab()
                            Catch ex As Exception
                                ' Every failure in this method is reported under the same two
                                ' names, "Garleno" and "ThreadLoop", whichever screen or reading
                                ' raised it. Only the exception itself tells which query failed.
                                HandleError("Garleno", "ThreadLoop", ex, False)
                            End Try
                            ' Sits after the Try rather than inside it, so the flag is released
                            ' whether or not setup threw.
                            booTimerWorking = False 'Reset flag
                        End If
                    End If

                ' Main screen: reads the monitor test results first, then each ticked 01xx reading
                ' in a fixed order, writing each one to its own label. Unticked readings cost no
                ' query.
                Case frmMain.AppStatus.main
                    If booConnected = True Then
                        If booTimerWorking = False Then
                            ' Value is reused for every reading in the pass. Each reading assigns
                            ' it fresh from GetPID before use, so a converted figure never carries
                            ' into the next label.
                            Dim Value As Double
                            Dim Data As String

                            ' booTimerWorking keeps a pass from starting while another is still
                            ' running, and all screens share it. Any path that sets it True must
                            ' set it back to False before leaving the Select. If one path skips
                            ' that, no screen is polled again.
                            booTimerWorking = True

                            'Check MIL code (otherwise known as "Check Engine Light" or "CEL").
                            'If it is lit we get fancy :)
                            If chk0101.Checked = True Then
                                ' Each reading has its own Try. A failed query is reported through
                                ' HandleError and the remaining readings still run. The first
                                ' reading on each screen runs without the tab check.
                                Try
                                    ' GetTestResults returns text. The whole string is compared
                                    ' against LastTestResults, the copy kept from the last time
                                    ' the lists were rebuilt.
                                    Data = OBDInterface.GetTestResults
                                    ' A result of "0", or one equal to the last result, skips
                                    ' SetupTestLists. The lists are rebuilt only when the results
                                    ' change.
                                    If Data <> "0" And LastTestResults <> Data Then
                                        ' LastTestResults is updated only after SetupTestLists
                                        ' returns. If SetupTestLists throws, the old value stays,
                                        ' and the same data triggers another rebuild attempt on
                                        ' the next pass.
                                        SetupTestLists(Data)
                                        LastTestResults = Data
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Get Engine Load
                            If TabControl1.SelectedTab.Name <> "tabMain" Or booConnected = False Then booTimerWorking = False : Exit Select
                            ' The tab check just above runs before every reading after the first,
                            ' so switching tabs or losing the link mid-pass stops further queries
                            ' within one reading. The page is matched by its exact name. If the
                            ' page were renamed from "tabMain", every pass would stop after the
                            ' test results.
                            If chk0104.Checked = True Then
                                Try
                                    ' CType to Double turns whatever GetPID returns into a number.
                                    ' If it cannot be converted, CType throws, the Catch reports
                                    ' it, and lbl0104 keeps the text it already had.
                                    Value = CType(OBDInterface.GetPID("0104"), Double)
                                    ' When GetPID returns -54545454, this code shows "NO DATA"
                                    ' instead of a number. The check must come before any unit
                                    ' conversion, because a converted copy would no longer match.
                                    If Value = -54545454 Then
                                        lbl0104.Text = "NO DATA"
                                    Else
                                        ' CType(Value, String) formats with the current culture,
                                        ' so the decimal separator follows the machine's regional
                                        ' settings. For example, 37.6 shows as "37.6 %" where the
                                        ' separator is a point.
                                        lbl0104.Text = CType(Value, String) & " %"
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Get Coolant Temp
                            If TabControl1.SelectedTab.Name <> "tabMain" Or booConnected = False Then booTimerWorking = False : Exit Select
                            ' Coolant temperature is the first reading on this screen whose unit
                            ' depends on booMetric. Percentages and bare numbers above and below
                            ' it are never converted.
                            If chk0105.Checked = True Then
                                Try
                                    Value = CType(OBDInterface.GetPID("0105"), Double)
                                    If Value = -54545454 Then
                                        lbl0105.Text = "NO DATA"
                                    Else
                                        ' Raw readings are shown as metric (°C, kPa, KMH). Only
                                        ' the imperial branch converts before labelling, which is
                                        ' why the conversion sits after the NO DATA check.
                                        Select Case booMetric
                                            Case False
                                                ' Value is overwritten with the converted figure.
                                                ' Nothing reads the raw value after this, and the
                                                ' next reading takes a new value from GetPID.
                                                Value = DoConversion.ConvertValue(Value, Conversion.ConversionType.Temp)
                                                ' The & operator turns the Double into text the same
                                                ' way CType(Value, String) does. Metric and imperial
                                                ' labels therefore format alike apart from the unit
                                                ' suffix.
                                                lbl0105.Text = Value & " °F"
                                            Case True
                                                lbl0105.Text = Value & " °C"
                                        End Select
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Short Term Fuel Trim Bank One
                            If TabControl1.SelectedTab.Name <> "tabMain" Or booConnected = False Then booTimerWorking = False : Exit Select
                            ' Fuel trims are shown raw with a % suffix in both unit modes. A
                            ' negative trim prints with its minus sign, for example "-3.1 %".
                            If chk0106.Checked = True Then
                                Try
                                    Value = CType(OBDInterface.GetPID("0106"), Double)
                                    If Value = -54545454 Then
                                        lbl0106.Text = "NO DATA"
                                    Else
                                        lbl0106.Text = CType(Value, String) & " %"
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Long Term Fuel Trim Bank One
                            If TabControl1.SelectedTab.Name <> "tabMain" Or booConnected = False Then booTimerWorking = False : Exit Select
                            ' Each trim has its own tick box and label, so unticking one skips
                            ' only that query and leaves the others running.
                            If chk0107.Checked = True Then
                                Try
                                    Value = CType(OBDInterface.GetPID("0107"), Double)
                                    If Value = -54545454 Then
                                        lbl0107.Text = "NO DATA"
                                    Else
                                        lbl0107.Text = CType(Value, String) & " %"
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Short Term Fuel Trim Bank Two
                            If TabControl1.SelectedTab.Name <> "tabMain" Or booConnected = False Then booTimerWorking = False : Exit Select
                            ' The bank two trims follow the bank one pattern exactly, using codes
                            ' 0108 and 0109 and their matching labels.
                            If chk0108.Checked = True Then
                                Try
                                    Value = CType(OBDInterface.GetPID("0108"), Double)
                                    If Value = -54545454 Then
                                        lbl0108.Text = "NO DATA"
                                    Else
                                        lbl0108.Text = CType(Value, String) & " %"
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Long Term Fuel Trim Bank Two
                            If TabControl1.SelectedTab.Name <> "tabMain" Or booConnected = False Then booTimerWorking = False : Exit Select
                            ' Like every reading after the first, this one is skipped if the tab
                            ' changed or the link dropped while the earlier readings were being
                            ' queried.
                            If chk0109.Checked = True Then
                                Try
                                    Value = CType(OBDInterface.GetPID("0109"), Double)
                                    If Value = -54545454 Then
                                        lbl0109.Text = "NO DATA"
                                    Else
                                        lbl0109.Text = CType(Value, String) & " %"
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Get Fuel Pressure
                            If TabControl1.SelectedTab.Name <> "tabMain" Or booConnected = False Then booTimerWorking = False : Exit Select
                            ' Fuel pressure goes through the Pressure conversion and gets a PSI
                            ' label only when booMetric is False. In metric mode the raw figure is
                            ' labelled kPa.
                            If chk010A.Checked = True Then
                                Try
                                    Value = CType(OBDInterface.GetPID("010A"), Double)
                                    If Value = -54545454 Then
                                        lbl010A.Text = "NO DATA"
                                    Else
                                        Select Case booMetric
                                            Case False
                                                ' The conversion runs only after the NO DATA test
                                                ' has ruled out the marker value, so the marker is
                                                ' never converted into a plausible-looking pressure.
                                                Value = DoConversion.ConvertValue(Value, Conversion.ConversionType.Pressure)
                                                lbl010A.Text = Value & " PSI"
                                            Case True
                                                lbl010A.Text = Value & " kPa"
                                        End Select
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Get Intake Pressure
                            If TabControl1.SelectedTab.Name <> "tabMain" Or booConnected = False Then booTimerWorking = False : Exit Select
                            ' Intake pressure uses the same Pressure conversion and the same PSI
                            ' and kPa labels as fuel pressure above.
                            If chk010B.Checked = True Then
                                Try
                                    Value = CType(OBDInterface.GetPID("010B"), Double)
                                    If Value = -54545454 Then
                                        lbl010B.Text = "NO DATA"
                                    Else
                                        Select Case booMetric
                                            Case False
                                                Value = DoConversion.ConvertValue(Value, Conversion.ConversionType.Pressure)
                                                lbl010B.Text = Value & " PSI"
                                            Case True
                                                lbl010B.Text = Value & " kPa"
                                        End Select
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Get RMP
                            If TabControl1.SelectedTab.Name <> "tabMain" Or booConnected = False Then booTimerWorking = False : Exit Select
                            ' RPM is shown as a bare number with no unit and no conversion in
                            ' either mode.
                            If chk010C.Checked = True Then
                                Try
                                    Value = CType(OBDInterface.GetPID("010C"), Double)
                                    If Value = -54545454 Then
                                        lbl010C.Text = "NO DATA"
                                    Else
                                        lbl010C.Text = CType(Value, String)
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Get Speed
                            If TabControl1.SelectedTab.Name <> "tabMain" Or booConnected = False Then booTimerWorking = False : Exit Select
                            ' Speed goes through the Speed conversion and gets the MPH label only
                            ' when booMetric is False. Otherwise the raw figure is labelled KMH.
                            If chk010D.Checked = True Then
                                Try
                                    Value = CType(OBDInterface.GetPID("010D"), Double)
                                    If Value = -54545454 Then
                                        lbl010D.Text = "NO DATA"
                                    Else
                                        Select Case booMetric
                                            Case False
                                                Value = DoConversion.ConvertValue(Value, Conversion.ConversionType.Speed)
                                                lbl010D.Text = Value & " MPH"
                                            Case True
                                                lbl010D.Text = Value & " KMH"
                                        End Select
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Get Timing Advance
                            If TabControl1.SelectedTab.Name <> "tabMain" Or booConnected = False Then booTimerWorking = False : Exit Select
                            ' Timing advance is shown raw with a degree sign in both unit modes.
                            If chk010E.Checked = True Then
                                Try
                                    Value = CType(OBDInterface.GetPID("010E"), Double)
                                    If Value = -54545454 Then
                                        lbl010E.Text = "NO DATA"
                                    Else
                                        lbl010E.Text = CType(Value, String) & " °"
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Get Intake Air Temp
                            If TabControl1.SelectedTab.Name <> "tabMain" Or booConnected = False Then booTimerWorking = False : Exit Select
                            ' Intake air temperature follows the same Temp conversion and °F or °C
                            ' labels as coolant temperature.
                            If chk010F.Checked = True Then
                                Try
                                    Value = CType(OBDInterface.GetPID("010F"), Double)
                                    If Value = -54545454 Then
                                        lbl010F.Text = "NO DATA"
                                    Else
                                        Select Case booMetric
                                            Case False
                                                Value = DoConversion.ConvertValue(Value, Conversion.ConversionType.Temp)
                                                lbl010F.Text = Value & " °F"
                                            Case True
                                                lbl010F.Text = Value & " °C"
                                        End Select
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Get MAF
                            If TabControl1.SelectedTab.Name <> "tabMain" Or booConnected = False Then booTimerWorking = False : Exit Select
                            ' MAF is always shown raw in g/s here, whatever booMetric says. Only
                            ' gauge 7 on the gauges screen converts this PID, and it uses
                            ' MassFlow.
                            If chk0110.Checked = True Then
                                Try
                                    Value = CType(OBDInterface.GetPID("0110"), Double)
                                    If Value = -54545454 Then
                                        lbl0110.Text = "NO DATA"
                                    Else
                                        lbl0110.Text = CType(Value, String) & " g/s"
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Get Throttle Pos
                            If TabControl1.SelectedTab.Name <> "tabMain" Or booConnected = False Then booTimerWorking = False : Exit Select
                            ' Throttle position is shown raw with a % suffix in both unit modes.
                            If chk0111.Checked = True Then
                                Try
                                    Value = CType(OBDInterface.GetPID("0111"), Double)
                                    If Value = -54545454 Then
                                        lbl0111.Text = "NO DATA"
                                    Else
                                        lbl0111.Text = CType(Value, String) & " %"
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Get Oxygen Sensor Voltage
                            If TabControl1.SelectedTab.Name <> "tabMain" Or booConnected = False Then booTimerWorking = False : Exit Select
                            ' Eight readings follow, 0114 through 011B. Each is shown as a bare
                            ' number with no unit, and each has its own tick box, label and tab
                            ' check.
                            If chk0114.Checked = True Then
                                Try
                                    Value = CType(OBDInterface.GetPID("0114"), Double)
                                    If Value = -54545454 Then
                                        lbl0114.Text = "NO DATA"
                                    Else
                                        lbl0114.Text = CType(Value, String)
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Get Oxygen Sensor Voltage
                            If TabControl1.SelectedTab.Name <> "tabMain" Or booConnected = False Then booTimerWorking = False : Exit Select
                            ' Same handling as 0114. A failed query here is reported and the pass
                            ' carries on to 0116.
                            If chk0115.Checked = True Then
                                Try
                                    Value = CType(OBDInterface.GetPID("0115"), Double)
                                    If Value = -54545454 Then
                                        lbl0115.Text = "NO DATA"
                                    Else
                                        lbl0115.Text = CType(Value, String)
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Get Oxygen Sensor Voltage
                            If TabControl1.SelectedTab.Name <> "tabMain" Or booConnected = False Then booTimerWorking = False : Exit Select
                            ' Same handling as 0114, on code 0116 and lbl0116.
                            If chk0116.Checked = True Then
                                Try
                                    Value = CType(OBDInterface.GetPID("0116"), Double)
                                    If Value = -54545454 Then
                                        lbl0116.Text = "NO DATA"
                                    Else
                                        lbl0116.Text = CType(Value, String)
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Get Oxygen Sensor Voltage
                            If TabControl1.SelectedTab.Name <> "tabMain" Or booConnected = False Then booTimerWorking = False : Exit Select
                            ' Same handling as 0114, on code 0117 and lbl0117.
                            If chk0117.Checked = True Then
                                Try
                                    Value = CType(OBDInterface.GetPID("0117"), Double)
                                    If Value = -54545454 Then
                                        lbl0117.Text = "NO DATA"
                                    Else
                                        lbl0117.Text = CType(Value, String)
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Get Oxygen Sensor Voltage
                            If TabControl1.SelectedTab.Name <> "tabMain" Or booConnected = False Then booTimerWorking = False : Exit Select
                            ' Same handling as 0114, on code 0118 and lbl0118.
                            If chk0118.Checked = True Then
                                Try
                                    Value = CType(OBDInterface.GetPID("0118"), Double)
                                    If Value = -54545454 Then
                                        lbl0118.Text = "NO DATA"
                                    Else
                                        lbl0118.Text = CType(Value, String)
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Get Oxygen Sensor Voltage
                            If TabControl1.SelectedTab.Name <> "tabMain" Or booConnected = False Then booTimerWorking = False : Exit Select
                            ' Same handling as 0114, on code 0119 and lbl0119.
                            If chk0119.Checked = True Then
                                Try
                                    Value = CType(OBDInterface.GetPID("0119"), Double)
                                    If Value = -54545454 Then
                                        lbl0119.Text = "NO DATA"
                                    Else
                                        lbl0119.Text = CType(Value, String)
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Get Oxygen Sensor Voltage
                            If TabControl1.SelectedTab.Name <> "tabMain" Or booConnected = False Then booTimerWorking = False : Exit Select
                            ' Same handling as 0114, on code 011A and lbl011A.
                            If chk011A.Checked = True Then
                                Try
                                    Value = CType(OBDInterface.GetPID("011A"), Double)
                                    If Value = -54545454 Then
                                        lbl011A.Text = "NO DATA"
                                    Else
                                        lbl011A.Text = CType(Value, String)
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Get Oxygen Sensor Voltage
                            If TabControl1.SelectedTab.Name <> "tabMain" Or booConnected = False Then booTimerWorking = False : Exit Select
                            ' Last reading of the main screen. If it fails, the Catch still falls
                            ' through to the flag reset below.
                            If chk011B.Checked = True Then
                                Try
                                    Value = CType(OBDInterface.GetPID("011B"), Double)
                                    If Value = -54545454 Then
                                        lbl011B.Text = "NO DATA"
                                    Else
                                        lbl011B.Text = CType(Value, String)
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            ' Reached only when every tab check passed. Each early Exit Select
                            ' above clears the flag on its own line before leaving.
                            booTimerWorking = False 'Reset flag
                        End If
                    End If

                ' Gauges screen: each ticked gauge gets one reading per pass. Gauges 2 to 7
                ' convert their reading on every pass regardless of booMetric, so those dials are
                ' always in the converted units.
                Case frmMain.AppStatus.gauges
                    If booConnected = True Then
                        If booTimerWorking = False Then
                            ' One Value is shared by all seven gauges. Each gauge assigns it from
                            ' GetPID before use, so the RPM division or a conversion never carries
                            ' over.
                            Dim Value As Double

                            ' Like every screen, the flag stays set for the whole pass and is
                            ' cleared either at the end or by the tab check that ends the pass
                            ' early.
                            booTimerWorking = True

                            'Update Gauge
                            If chkGauge1.Checked = True Then
                                ' Gauge 1 is read before any tab check, like the first reading on
                                ' every screen.
                                Try
                                    'Scaling Values And Offsets For Engine RPM
                                    Value = CType(OBDInterface.GetPID("010C"), Double)
                                    ' On the gauges a missing reading is drawn as 0, so the
                                    ' pointer drops to the bottom of the scale instead of holding
                                    ' its last position.
                                    If Value = -54545454 Then
                                        Value = 0
                                    End If
                                    ' The dial is scaled in thousands, while the numeric readout
                                    ' shows full RPM. For example, 3500 RPM puts the pointer at
                                    ' 3.5 and the indicator at 3500.
                                    GaugeContainer1.CircularGauges("Default").Pointers("Default").Value = Value / 1000
                                    ' NumericIndicators(0) is the container's first indicator. It
                                    ' gets the unscaled RPM, while the pointer above gets the
                                    ' value divided by 1000.
                                    GaugeContainer1.NumericIndicators(0).Value = Value
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Update Gauge
                            If TabControl1.SelectedTab.Name <> "tabGauges" Or booConnected = False Then booTimerWorking = False : Exit Select
                            If chkGauge2.Checked = True Then
                                Try
                                    ' Speed for gauge 2. A missing reading is set to 0 before
                                    ' conversion, not after.
                                    Value = CType(OBDInterface.GetPID("010D"), Double)
                                    If Value = -54545454 Then
                                        Value = 0
                                    End If
                                    ' Because the 0 for a missing reading also goes through
                                    ' ConvertValue, the pointer shows whatever ConvertValue
                                    ' returns for 0.
                                    Value = DoConversion.ConvertValue(Value, Conversion.ConversionType.Speed)
                                    ' The pointer and the numeric indicator get the same converted
                                    ' speed, with no scaling, unlike gauge 1's division by 1000.
                                    GaugeContainer2.CircularGauges("Default").Pointers("Default").Value = Value
                                    GaugeContainer2.NumericIndicators(0).Value = Value
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Update Gauge
                            If TabControl1.SelectedTab.Name <> "tabGauges" Or booConnected = False Then booTimerWorking = False : Exit Select
                            If chkGauge3.Checked = True Then
                                Try
                                    ' Fuel pressure gauge. Only the pointer is updated, because
                                    ' this container has no numeric indicator written to here.
                                    Value = CType(OBDInterface.GetPID("010A"), Double)
                                    If Value = -54545454 Then
                                        Value = 0
                                    End If
                                    Value = DoConversion.ConvertValue(Value, Conversion.ConversionType.Pressure)
                                    GaugeContainer3.CircularGauges("Default").Pointers("Default").Value = Value
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Update Gauge
                            If TabControl1.SelectedTab.Name <> "tabGauges" Or booConnected = False Then booTimerWorking = False : Exit Select
                            If chkGauge4.Checked = True Then
                                Try
                                    ' Coolant temperature gauge, converted with Temp on every
                                    ' pass.
                                    Value = CType(OBDInterface.GetPID("0105"), Double)
                                    If Value = -54545454 Then
                                        Value = 0
                                    End If
                                    Value = DoConversion.ConvertValue(Value, Conversion.ConversionType.Temp)
                                    GaugeContainer4.CircularGauges("Default").Pointers("Default").Value = Value
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Update Gauge
                            If TabControl1.SelectedTab.Name <> "tabGauges" Or booConnected = False Then booTimerWorking = False : Exit Select
                            If chkGauge5.Checked = True Then
                                Try
                                    ' Intake pressure gauge, converted with Pressure like gauge 3.
                                    Value = CType(OBDInterface.GetPID("010B"), Double)
                                    If Value = -54545454 Then
                                        Value = 0
                                    End If
                                    Value = DoConversion.ConvertValue(Value, Conversion.ConversionType.Pressure)
                                    GaugeContainer5.CircularGauges("Default").Pointers("Default").Value = Value
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Update Gauge
                            If TabControl1.SelectedTab.Name <> "tabGauges" Or booConnected = False Then booTimerWorking = False : Exit Select
                            If chkGauge6.Checked = True Then
                                Try
                                    ' Intake air temperature gauge, converted with Temp like gauge
                                    ' 4.
                                    Value = CType(OBDInterface.GetPID("010F"), Double)
                                    If Value = -54545454 Then
                                        Value = 0
                                    End If
                                    Value = DoConversion.ConvertValue(Value, Conversion.ConversionType.Temp)
                                    GaugeContainer6.CircularGauges("Default").Pointers("Default").Value = Value
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Update Gauge
                            If TabControl1.SelectedTab.Name <> "tabGauges" Or booConnected = False Then booTimerWorking = False : Exit Select
                            If chkGauge7.Checked = True Then
                                Try
                                    ' MAF gauge. The same raw g/s reading that the main screen
                                    ' shows unconverted goes through MassFlow here.
                                    Value = CType(OBDInterface.GetPID("0110"), Double)
                                    If Value = -54545454 Then
                                        Value = 0
                                    End If
                                    ' The gauge reads lb/min.
                                    Value = DoConversion.ConvertValue(Value, Conversion.ConversionType.MassFlow)
                                    ' Gauge 7 is a linear gauge, so its pointer is reached through
                                    ' LinearGauges rather than CircularGauges.
                                    GaugeContainer7.LinearGauges("Default").Pointers("Default").Value = Value
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            ' Reached only when every tab check on this screen passed.
                            booTimerWorking = False
                        End If
                    End If

                ' Charts screen: each ticked chart plots one point per pass, from the PID picked
                ' in its combo box. The X axis slides once that chart's counter passes 30.
                Case frmMain.AppStatus.charts
                    If booConnected = True Then
                        If booTimerWorking = False Then
                            Dim Data As String
                            Dim Value As Double
                            ' NewMax holds the point that FindMaxValue returns, the one with the
                            ' largest first Y value. The same variable is reused for each chart in
                            ' the pass.
                            Dim NewMax As DataPoint

                            booTimerWorking = True

                            'Update Chart
                            If chkChart1.Checked = True Then
                                Try
                                    ' The charted PID comes from the combo selection, so the
                                    ' conversion below picks its unit by PID code. PIDs outside
                                    ' these cases are plotted unconverted in either unit mode.
                                    Data = GetQueryByComboIndex(cboChart1.SelectedIndex)
                                    Value = CType(OBDInterface.GetPID(Data), Double)
                                    ' A missing reading is plotted as 0, so every tick still gets
                                    ' a point.
                                    If Value = -54545454 Then
                                        Value = 0
                                    Else
                                        Select Case booMetric
                                            Case False
                                                ' Only exact matches on these five codes are
                                                ' converted, and only in imperial mode. Any other
                                                ' charted PID keeps its raw value.
                                                Select Case Data
                                                    Case "0105", "010F"
                                                        Value = DoConversion.ConvertValue(Value, Conversion.ConversionType.Temp)
                                                    Case "010A", "010B"
                                                        Value = DoConversion.ConvertValue(Value, Conversion.ConversionType.Pressure)
                                                    Case "010D"
                                                        Value = DoConversion.ConvertValue(Value, Conversion.ConversionType.Speed)
                                                End Select
                                        End Select
                                    End If
                                    ' Chart1 is disabled only around the AddXY call and is enabled
                                    ' again before the window and axis updates below.
                                    Chart1.Enabled = False
                                    ' The X value is ChartTick, which belongs to this chart alone.
                                    ' Charts 2 to 4 use ChartTick2 to ChartTick4, so each chart's
                                    ' X values count only its own successful points.
                                    Chart1.Series(0).Points.AddXY(ChartTick, Value)
                                    Chart1.Enabled = True
                                    ' Once ChartTick passes 30, each new point pushes out the
                                    ' oldest, which keeps a sliding window on the X axis. For
                                    ' example, at ChartTick 45 the axis runs from 15 to 45.
                                    If ChartTick > 30 Then
                                        ' Points are always appended at the end, so index 0 is the
                                        ' oldest. From here on each add is matched by one removal,
                                        ' and the series length stays fixed.
                                        Chart1.Series(0).Points.RemoveAt(0)
                                        ' This code pins the X range only once the counter is past
                                        ' 30. Before that it leaves the range as it was.
                                        Chart1.ChartAreas(0).AxisX.Minimum = ChartTick - 30
                                        Chart1.ChartAreas(0).AxisX.Maximum = ChartTick
                                    End If
                                    ' The Y axis maximum follows the largest point still in the
                                    ' window, so it shrinks again after a peak scrolls out.
                                    NewMax = Chart1.Series(0).Points.FindMaxValue
                                    ' For example, with points 12, 48 and 30 in the window,
                                    ' FindMaxValue returns the 48 point and the Y axis tops out at
                                    ' 48.
                                    Chart1.ChartAreas(0).AxisY.Maximum = NewMax.YValues(0)
                                    ' Invalidate asks for a repaint, so the new point and axis
                                    ' limits are drawn on the window's next paint.
                                    Chart1.Invalidate()
                                    ' ChartTick advances only after a point has been added. A
                                    ' failed query leaves it unchanged, so the X values stay
                                    ' gap-free.
                                    ChartTick += 1
                                Catch ex As Exception
                                    ' Unlike the other screens, an error on one chart ends the
                                    ' whole pass. Charts after it are not updated until the next
                                    ' pass, and the flag is cleared first so that next pass can
                                    ' run.
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                    booTimerWorking = False
                                    Exit Select
                                End Try
                            End If

                            'Update Chart
                            If TabControl1.SelectedTab.Name <> "tabCharts" Or booConnected = False Then booTimerWorking = False : Exit Select
                            If chkChart2.Checked = True Then
                                Try
                                    ' Chart 2 repeats chart 1's steps with cboChart2, Chart2 and
                                    ' ChartTick2.
                                    Data = GetQueryByComboIndex(cboChart2.SelectedIndex)
                                    Value = CType(OBDInterface.GetPID(Data), Double)
                                    If Value = -54545454 Then
                                        Value = 0
                                    Else
                                        Select Case booMetric
                                            Case False
                                                Select Case Data
                                                    Case "0105", "010F"
                                                        Value = DoConversion.ConvertValue(Value, Conversion.ConversionType.Temp)
                                                    Case "010A", "010B"
                                                        Value = DoConversion.ConvertValue(Value, Conversion.ConversionType.Pressure)
                                                    Case "010D"
                                                        Value = DoConversion.ConvertValue(Value, Conversion.ConversionType.Speed)
                                                End Select
                                        End Select
                                    End If
                                    Chart2.Enabled = False
                                    Chart2.Series(0).Points.AddXY(ChartTick2, Value)
                                    Chart2.Enabled = True
                                    If ChartTick2 > 30 Then
                                        Chart2.Series(0).Points.RemoveAt(0)
                                        Chart2.ChartAreas(0).AxisX.Minimum = ChartTick2 - 30
                                        Chart2.ChartAreas(0).AxisX.Maximum = ChartTick2
                                    End If
                                    NewMax = Chart2.Series(0).Points.FindMaxValue
                                    ' Chart 2's Y maximum is taken only from its own points, so
                                    ' each chart scales independently.
                                    Chart2.ChartAreas(0).AxisY.Maximum = NewMax.YValues(0)
                                    Chart2.Invalidate()
                                    ChartTick2 += 1
                                Catch ex As Exception
                                    ' An error here also skips charts 3 and 4 for this pass, and
                                    ' ChartTick2 stays where it was.
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                    booTimerWorking = False
                                    Exit Select
                                End Try
                            End If

                            'Update Chart
                            If TabControl1.SelectedTab.Name <> "tabCharts" Or booConnected = False Then booTimerWorking = False : Exit Select
                            If chkChart3.Checked = True Then
                                Try
                                    ' Chart 3 repeats chart 1's steps with cboChart3, Chart3 and
                                    ' ChartTick3.
                                    Data = GetQueryByComboIndex(cboChart3.SelectedIndex)
                                    Value = CType(OBDInterface.GetPID(Data), Double)
                                    If Value = -54545454 Then
                                        Value = 0
                                    Else
                                        Select Case booMetric
                                            Case False
                                                Select Case Data
                                                    Case "0105", "010F"
                                                        Value = DoConversion.ConvertValue(Value, Conversion.ConversionType.Temp)
                                                    Case "010A", "010B"
                                                        Value = DoConversion.ConvertValue(Value, Conversion.ConversionType.Pressure)
                                                    Case "010D"
                                                        Value = DoConversion.ConvertValue(Value, Conversion.ConversionType.Speed)
                                                End Select
                                        End Select
                                    End If
                                    Chart3.Enabled = False
                                    Chart3.Series(0).Points.AddXY(ChartTick3, Value)
                                    Chart3.Enabled = True
                                    If ChartTick3 > 30 Then
                                        Chart3.Series(0).Points.RemoveAt(0)
                                        Chart3.ChartAreas(0).AxisX.Minimum = ChartTick3 - 30
                                        Chart3.ChartAreas(0).AxisX.Maximum = ChartTick3
                                    End If
                                    NewMax = Chart3.Series(0).Points.FindMaxValue
                                    Chart3.ChartAreas(0).AxisY.Maximum = NewMax.YValues(0)
                                    Chart3.Invalidate()
                                    ChartTick3 += 1
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                    ' An error here also skips chart 4 for this pass, and
                                    ' ChartTick3 stays where it was.
                                    booTimerWorking = False
                                    Exit Select
                                End Try
                            End If

                            'Update Chart
                            If TabControl1.SelectedTab.Name <> "tabCharts" Or booConnected = False Then booTimerWorking = False : Exit Select
                            If chkChart4.Checked = True Then
                                Try
                                    ' Chart 4 repeats chart 1's steps with cboChart4, Chart4 and
                                    ' ChartTick4.
                                    Data = GetQueryByComboIndex(cboChart4.SelectedIndex)
                                    Value = CType(OBDInterface.GetPID(Data), Double)
                                    If Value = -54545454 Then
                                        Value = 0
                                    Else
                                        Select Case booMetric
                                            Case False
                                                Select Case Data
                                                    Case "0105", "010F"
                                                        Value = DoConversion.ConvertValue(Value, Conversion.ConversionType.Temp)
                                                    Case "010A", "010B"
                                                        Value = DoConversion.ConvertValue(Value, Conversion.ConversionType.Pressure)
                                                    Case "010D"
                                                        Value = DoConversion.ConvertValue(Value, Conversion.ConversionType.Speed)
                                                End Select
                                        End Select
                                    End If
                                    Chart4.Enabled = False
                                    Chart4.Series(0).Points.AddXY(ChartTick4, Value)
                                    Chart4.Enabled = True
                                    If ChartTick4 > 30 Then
                                        Chart4.Series(0).Points.RemoveAt(0)
                                        Chart4.ChartAreas(0).AxisX.Minimum = ChartTick4 - 30
                                        Chart4.ChartAreas(0).AxisX.Maximum = ChartTick4
                                    End If
                                    NewMax = Chart4.Series(0).Points.FindMaxValue
                                    Chart4.ChartAreas(0).AxisY.Maximum = NewMax.YValues(0)
                                    Chart4.Invalidate()
                                    ChartTick4 += 1
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                    ' The last chart's error path. The flag is cleared here
                                    ' because Exit Select skips the reset below.
                                    booTimerWorking = False
                                    Exit Select
                                End Try
                            End If

                            ' Reached only if no chart threw and every tab check passed.
                            booTimerWorking = False 'Reset flag
                        End If
                    End If

                ' Nothing is polled in the datalog state.
                Case frmMain.AppStatus.datalog
                Case frmMain.AppStatus.freezeframe
                    ' This uses the same per-reading pattern as the main screen, on the 02xx
                    ' codes.
                    If booConnected = True Then
                        If booTimerWorking = False Then
                            ' One Value is reused for every freeze frame reading in the pass, the
                            ' same way as on the main screen.
                            Dim Value As Double

                            ' Set before the first query and cleared by the reset at the end of
                            ' this case or by any tab check that ends the pass early.
                            booTimerWorking = True

                            'Get Calculated Load Value
                            If chk0204.Checked = True Then
                                Try

                                    ' Freeze frame codes are the 02 forms of the main screen's 01
                                    ' codes. Labels and units follow the same rules, and this
                                    ' first reading runs before any tab check.
                                    Value = CType(OBDInterface.GetPID("0204"), Double)
                                    If Value = -54545454 Then
                                        lbl0204.Text = "NO DATA"
                                    Else
                                        lbl0204.Text = CType(Value, String) & " %"
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Get Coolant Temp
                            If TabControl1.SelectedTab.Name <> "tabFreezeFrame" Or booConnected = False Then booTimerWorking = False : Exit Select
                            If chk0205.Checked = True Then
                                Try
                                    ' Freeze frame coolant temperature is converted with Temp only
                                    ' in imperial mode, like 0105.
                                    Value = CType(OBDInterface.GetPID("0205"), Double)
                                    If Value = -54545454 Then
                                        lbl0205.Text = "NO DATA"
                                    Else
                                        Select Case booMetric
                                            Case False
                                                ' Converted only after the NO DATA test, so the
                                                ' marker never reaches ConvertValue.
                                                Value = DoConversion.ConvertValue(Value, Conversion.ConversionType.Temp)
                                                lbl0205.Text = Value & " °F"
                                            Case True
                                                lbl0205.Text = Value & " °C"
                                        End Select
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Short Term Fuel Trim Bank One
                            If TabControl1.SelectedTab.Name <> "tabFreezeFrame" Or booConnected = False Then booTimerWorking = False : Exit Select
                            If chk0206.Checked = True Then
                                Try
                                    ' Trims 0206 to 0209 are shown raw with a % suffix in both
                                    ' unit modes.
                                    Value = CType(OBDInterface.GetPID("0206"), Double)
                                    If Value = -54545454 Then
                                        lbl0206.Text = "NO DATA"
                                    Else
                                        lbl0206.Text = CType(Value, String) & " %"
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Long Term Fuel Trim Bank One
                            If TabControl1.SelectedTab.Name <> "tabFreezeFrame" Or booConnected = False Then booTimerWorking = False : Exit Select
                            If chk0207.Checked = True Then
                                Try
                                    Value = CType(OBDInterface.GetPID("0207"), Double)
                                    If Value = -54545454 Then
                                        lbl0207.Text = "NO DATA"
                                    Else
                                        lbl0207.Text = CType(Value, String) & " %"
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Short Term Fuel Trim Bank Two
                            If TabControl1.SelectedTab.Name <> "tabFreezeFrame" Or booConnected = False Then booTimerWorking = False : Exit Select
                            If chk0208.Checked = True Then
                                Try
                                    Value = CType(OBDInterface.GetPID("0208"), Double)
                                    If Value = -54545454 Then
                                        lbl0208.Text = "NO DATA"
                                    Else
                                        lbl0208.Text = CType(Value, String) & " %"
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Long Term Fuel Trim Bank Two
                            If TabControl1.SelectedTab.Name <> "tabFreezeFrame" Or booConnected = False Then booTimerWorking = False : Exit Select
                            If chk0209.Checked = True Then
                                Try
                                    Value = CType(OBDInterface.GetPID("0209"), Double)
                                    If Value = -54545454 Then
                                        lbl0209.Text = "NO DATA"
                                    Else
                                        lbl0209.Text = CType(Value, String) & " %"
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Get Fuel Pressure
                            If TabControl1.SelectedTab.Name <> "tabFreezeFrame" Or booConnected = False Then booTimerWorking = False : Exit Select
                            If chk020A.Checked = True Then
                                Try
                                    ' Freeze frame fuel pressure: Pressure conversion and PSI in
                                    ' imperial mode, raw kPa otherwise.
                                    Value = CType(OBDInterface.GetPID("020A"), Double)
                                    If Value = -54545454 Then
                                        lbl020A.Text = "NO DATA"
                                    Else
                                        Select Case booMetric
                                            Case False
                                                Value = DoConversion.ConvertValue(Value, Conversion.ConversionType.Pressure)
                                                lbl020A.Text = Value & " PSI"
                                            Case True
                                                lbl020A.Text = Value & " kPa"
                                        End Select
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Get Intake Pressure
                            If TabControl1.SelectedTab.Name <> "tabFreezeFrame" Or booConnected = False Then booTimerWorking = False : Exit Select
                            If chk020B.Checked = True Then
                                Try
                                    ' Freeze frame intake pressure, handled like 020A.
                                    Value = CType(OBDInterface.GetPID("020B"), Double)
                                    If Value = -54545454 Then
                                        lbl020B.Text = "NO DATA"
                                    Else
                                        Select Case booMetric
                                            Case False
                                                Value = DoConversion.ConvertValue(Value, Conversion.ConversionType.Pressure)
                                                lbl020B.Text = Value & " PSI"
                                            Case True
                                                lbl020B.Text = Value & " kPa"
                                        End Select
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Get RMP
                            If TabControl1.SelectedTab.Name <> "tabFreezeFrame" Or booConnected = False Then booTimerWorking = False : Exit Select
                            If chk020C.Checked = True Then
                                Try
                                    ' Freeze frame RPM, shown as a bare number.
                                    Value = CType(OBDInterface.GetPID("020C"), Double)
                                    If Value = -54545454 Then
                                        lbl020C.Text = "NO DATA"
                                    Else
                                        lbl020C.Text = CType(Value, String)
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Get Speed
                            If TabControl1.SelectedTab.Name <> "tabFreezeFrame" Or booConnected = False Then booTimerWorking = False : Exit Select
                            If chk020D.Checked = True Then
                                Try
                                    ' Freeze frame speed: Speed conversion and MPH in imperial
                                    ' mode, raw KMH otherwise.
                                    Value = CType(OBDInterface.GetPID("020D"), Double)
                                    If Value = -54545454 Then
                                        lbl020D.Text = "NO DATA"
                                    Else
                                        Select Case booMetric
                                            Case False
                                                Value = DoConversion.ConvertValue(Value, Conversion.ConversionType.Speed)
                                                lbl020D.Text = Value & " MPH"
                                            Case True
                                                lbl020D.Text = Value & " KMH"
                                        End Select
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Get Timing Advance
                            If TabControl1.SelectedTab.Name <> "tabFreezeFrame" Or booConnected = False Then booTimerWorking = False : Exit Select
                            If chk020E.Checked = True Then
                                Try
                                    ' Freeze frame timing advance, raw with a degree sign.
                                    Value = CType(OBDInterface.GetPID("020E"), Double)
                                    If Value = -54545454 Then
                                        lbl020E.Text = "NO DATA"
                                    Else
                                        lbl020E.Text = CType(Value, String) & " °"
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Get Intake Air Temp
                            If TabControl1.SelectedTab.Name <> "tabFreezeFrame" Or booConnected = False Then booTimerWorking = False : Exit Select
                            If chk020F.Checked = True Then
                                Try
                                    ' Freeze frame intake air temperature, handled like 0205.
                                    Value = CType(OBDInterface.GetPID("020F"), Double)
                                    If Value = -54545454 Then
                                        lbl020F.Text = "NO DATA"
                                    Else
                                        Select Case booMetric
                                            Case False
                                                Value = DoConversion.ConvertValue(Value, Conversion.ConversionType.Temp)
                                                lbl020F.Text = Value & " °F"
                                            Case True
                                                lbl020F.Text = Value & " °C"
                                        End Select
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Get MAF
                            If TabControl1.SelectedTab.Name <> "tabFreezeFrame" Or booConnected = False Then booTimerWorking = False : Exit Select
                            If chk0210.Checked = True Then
                                Try
                                    ' Freeze frame MAF, always raw g/s.
                                    Value = CType(OBDInterface.GetPID("0210"), Double)
                                    If Value = -54545454 Then
                                        lbl0210.Text = "NO DATA"
                                    Else
                                        lbl0210.Text = CType(Value, String) & " g/s"
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Get Throttle Pos
                            If TabControl1.SelectedTab.Name <> "tabFreezeFrame" Or booConnected = False Then booTimerWorking = False : Exit Select
                            If chk0211.Checked = True Then
                                Try
                                    ' Freeze frame throttle position, raw with a % suffix.
                                    Value = CType(OBDInterface.GetPID("0211"), Double)
                                    If Value = -54545454 Then
                                        lbl0211.Text = "NO DATA"
                                    Else
                                        lbl0211.Text = CType(Value, String) & " %"
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Get Oxygen Sensor Voltage
                            If TabControl1.SelectedTab.Name <> "tabFreezeFrame" Or booConnected = False Then booTimerWorking = False : Exit Select
                            If chk0214.Checked = True Then
                                Try
                                    ' Codes 0214 to 021B are shown as bare numbers, each behind
                                    ' its own tick box and tab check.
                                    Value = CType(OBDInterface.GetPID("0214"), Double)
                                    If Value = -54545454 Then
                                        lbl0214.Text = "NO DATA"
                                    Else
                                        lbl0214.Text = CType(Value, String)
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Get Oxygen Sensor Voltage
                            If TabControl1.SelectedTab.Name <> "tabFreezeFrame" Or booConnected = False Then booTimerWorking = False : Exit Select
                            If chk0215.Checked = True Then
                                Try
                                    Value = CType(OBDInterface.GetPID("0215"), Double)
                                    If Value = -54545454 Then
                                        lbl0215.Text = "NO DATA"
                                    Else
                                        lbl0215.Text = CType(Value, String)
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Get Oxygen Sensor Voltage
                            If TabControl1.SelectedTab.Name <> "tabFreezeFrame" Or booConnected = False Then booTimerWorking = False : Exit Select
                            If chk0216.Checked = True Then
                                Try
                                    Value = CType(OBDInterface.GetPID("0216"), Double)
                                    If Value = -54545454 Then
                                        lbl0216.Text = "NO DATA"
                                    Else
                                        lbl0216.Text = CType(Value, String)
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Get Oxygen Sensor Voltage
                            If TabControl1.SelectedTab.Name <> "tabFreezeFrame" Or booConnected = False Then booTimerWorking = False : Exit Select
                            If chk0217.Checked = True Then
                                Try
                                    Value = CType(OBDInterface.GetPID("0217"), Double)
                                    If Value = -54545454 Then
                                        lbl0217.Text = "NO DATA"
                                    Else
                                        lbl0217.Text = CType(Value, String)
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Get Oxygen Sensor Voltage
                            If TabControl1.SelectedTab.Name <> "tabFreezeFrame" Or booConnected = False Then booTimerWorking = False : Exit Select
                            If chk0218.Checked = True Then
                                Try
                                    Value = CType(OBDInterface.GetPID("0218"), Double)
                                    If Value = -54545454 Then
                                        lbl0218.Text = "NO DATA"
                                    Else
                                        lbl0218.Text = CType(Value, String)
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Get Oxygen Sensor Voltage
                            If TabControl1.SelectedTab.Name <> "tabFreezeFrame" Or booConnected = False Then booTimerWorking = False : Exit Select
                            If chk0219.Checked = True Then
                                Try
                                    ' Each of these readings reports its own failure and lets the
                                    ' pass continue to the next code.
                                    Value = CType(OBDInterface.GetPID("0219"), Double)
                                    If Value = -54545454 Then
                                        lbl0219.Text = "NO DATA"
                                    Else
                                        lbl0219.Text = CType(Value, String)
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Get Oxygen Sensor Voltage
                            If TabControl1.SelectedTab.Name <> "tabFreezeFrame" Or booConnected = False Then booTimerWorking = False : Exit Select
                            If chk021A.Checked = True Then
                                Try
                                    Value = CType(OBDInterface.GetPID("021A"), Double)
                                    If Value = -54545454 Then
                                        lbl021A.Text = "NO DATA"
                                    Else
                                        lbl021A.Text = CType(Value, String)
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            'Get Oxygen Sensor Voltage
                            If TabControl1.SelectedTab.Name <> "tabFreezeFrame" Or booConnected = False Then booTimerWorking = False : Exit Select
                            If chk021B.Checked = True Then
                                Try
                                    Value = CType(OBDInterface.GetPID("021B"), Double)
                                    If Value = -54545454 Then
                                        lbl021B.Text = "NO DATA"
                                    Else
                                        lbl021B.Text = CType(Value, String)
                                    End If
                                Catch ex As Exception
                                    HandleError("Garleno", "ThreadLoop", ex, False)
                                End Try
                            End If

                            ' Reached only when every freeze frame tab check passed.
                            booTimerWorking = False 'Reset flag
                        End If
                    End If

                ' Dyno screen: while a run is active, each pass reads only one value, speed or RPM
                ' in turn. Speed passes add distance and time to the run and compute power and
                ' torque. RPM passes track the peak RPM that tags each chart point.
                Case frmMain.AppStatus.dyno
                    If booConnected = True Then
                        If booTimerWorking = False Then
                            Dim Distance As Double
                            Dim Value As Double
                            Dim AvgKMH, AvgMPH As Double
                            Dim Ticks As Double
                            ' Dyno holds the HP and Torque returned by GetHorsepower for the
                            ' current speed pass.
                            Dim Dyno As modShared.DynoResults
                            Dim MyTime As DateTime

                            ' The flag is taken even when no run is active and is released at the
                            ' end of the case either way.
                            booTimerWorking = True

                            ' With no run started, nothing is queried and LastDynoTime is not
                            ' touched, so the next run starts timing from whatever LastDynoTime
                            ' already holds.
                            If booDynoStarted = True Then
                                ' The timestamp is taken before the query. Each interval runs from
                                ' one sample's timestamp to the next.
                                MyTime = Now()
                                ' Speed and RPM are queried on alternate passes, one PID per pass.
                                ' booQueryOnRPM flips at the end of each branch, so the speed pass
                                ' always follows an RPM pass.
                                Select Case booQueryOnRPM
                                    Case False
                                        ' Speed pass. A missing reading becomes 0 and then resets
                                        ' the run below, the same as a real stop.
                                        Value = CType(OBDInterface.GetPID("010D"), Double)
                                        If Value = -54545454 Then
                                            Value = 0
                                        End If

                                        ' A zero speed resets the run. Distance, elapsed time and
                                        ' the peak figures go back to 0, and LastDynoTime moves to
                                        ' now. Timing for the next run starts from the last
                                        ' stopped poll.
                                        If Value <> 0 Then

                                            ' Ticks is the time since the previous speed sample,
                                            ' in milliseconds. It is divided by 1000 for
                                            ' GetDistance, so 250 ms becomes 0.25 s.
                                            Ticks = MyTime.Subtract(LastDynoTime).TotalMilliseconds
                                            ' The interval uses the mean of the stored previous
                                            ' speed and this reading. For example, 40 and 60 give
                                            ' 50. AvgMPH is the same mean in MPH.
                                            AvgKMH = (LastDynoKMH + Value) / 2
                                            AvgMPH = (LastDynoMPH + DoConversion.ConvertValue(Value, Conversion.ConversionType.Speed)) / 2

                                            ' The interval's distance comes from the averaged KMH
                                            ' speed and the interval in seconds. For readings of
                                            ' 40 and 60 KMH polled 250 ms apart, this is
                                            ' GetDistance(50, 0.25).
                                            Distance = GetDistance(AvgKMH, Ticks / 1000)

                                            ' LastDynoDistance accumulates across every moving
                                            ' interval since the last stop.
                                            LastDynoDistance = LastDynoDistance + Distance
                                            ' LastDynoMS is the running total of elapsed
                                            ' milliseconds for the run. It is passed to
                                            ' GetHorsepower in seconds.
                                            LastDynoMS = LastDynoMS + Ticks

                                            ' The dyno text boxes must hold numbers, because CType
                                            ' throws on empty or non-numeric text. Such a sample is
                                            ' reported and skipped, and the run goes on.
                                            Try
                                                ' Power and torque come from the whole run so far,
                                                ' not just this interval: total distance, total
                                                ' seconds, the four figures typed into the dyno
                                                ' boxes, this interval's average MPH and the peak
                                                ' RPM. The boxes are read again on every speed pass,
                                                ' so an edit takes effect mid-run.
                                                Dyno = GetHorsepower(LastDynoDistance, LastDynoMS / 1000, CType(txtDynoWeight.Text, Double), _
                                                                                                          CType(txtDynoTireWidth.Text, Double), _
                                                                                                          CType(txtDynoAspectRatio.Text, Double), _
                                                                                                          CType(txtDynoWheelDiameter.Text, Double), AvgMPH, LastDynoMaxRPM)

                                                ' LastDynoPlot is only set by an RPM pass that saw a
                                                ' new maximum. The chart therefore gets a point only
                                                ' when RPM climbs past its previous peak, and each
                                                ' point is tagged with that peak RPM.
                                                If LastDynoPlot = True Then
                                                    ' The chart gets this speed pass's HP and torque,
                                                    ' placed at LastDynoMaxRPM.
                                                    UpdateDynoChart(Dyno.HP, Dyno.Torque, LastDynoMaxRPM)

                                                    ' MaxDynoHP goes back to 0 whenever the car stops,
                                                    ' so the first HP above 0 after a stop is always
                                                    ' shown.
                                                    If Dyno.HP > MaxDynoHP Then
                                                        ' Convert.ToInt64 rounds to the nearest whole
                                                        ' number, with ties going to even. For example,
                                                        ' 152.5 HP shows as 152 and 153.5 as 154.
                                                        lblMaxHP.Text = Convert.ToInt64(Dyno.HP).ToString & " @ " & LastDynoMaxRPM & " RPM"
                                                        ' Stores the unrounded HP, so later comparisons use
                                                        ' the full value rather than the rounded label.
                                                        MaxDynoHP = Dyno.HP
                                                    End If

                                                    ' HP and torque peaks are tracked separately, so
                                                    ' each label can name a different RPM.
                                                    If Dyno.Torque > MaxDynoTorque Then
                                                        lblMaxTorqueValue.Text = Convert.ToInt64(Dyno.Torque).ToString & " @ " & LastDynoMaxRPM & " RPM"
                                                        MaxDynoTorque = Dyno.Torque
                                                    End If

                                                End If
                                            Catch ex As Exception
                                                ' If the calculation throws, distance and time have
                                                ' already been added above, and LastDynoTime still
                                                ' moves on below. The run continues without this
                                                ' sample's power figures.
                                                HandleError("Garleno", "ThreadLoop", ex, False)
                                            End Try

                                            ' LastDynoTime moves forward only after the sample has
                                            ' been used, so each interval is counted exactly once.
                                            LastDynoTime = MyTime
                                        Else
                                            ' A stop clears distance, time and both peak values.
                                            ' This branch leaves LastDynoMaxRPM and LastDynoPlot
                                            ' as they are.
                                            LastDynoDistance = 0
                                            LastDynoMS = 0
                                            ' Set from a fresh Now() rather than MyTime, so it is
                                            ' slightly later than this sample's timestamp.
                                            LastDynoTime = Now()
                                            MaxDynoTorque = 0
                                            MaxDynoHP = 0
                                        End If
                                        ' This reading is the previous speed of the next interval.
                                        LastDynoKMH = Value
                                        ' LastDynoMPH is stored already converted, so AvgMPH on
                                        ' the next speed pass averages two MPH figures.
                                        LastDynoMPH = DoConversion.ConvertValue(Value, Conversion.ConversionType.Speed)

                                        ' Runs after both the moving and the stopped paths, so a
                                        ' speed pass is always followed by an RPM pass.
                                        booQueryOnRPM = True
                                    Case True
                                        ' RPM pass. A missing reading becomes 0 and is then
                                        ' ignored by the test below.
                                        Value = CType(OBDInterface.GetPID("010C"), Double)
                                        If Value = -54545454 Then
                                            Value = 0
                                        End If

                                        ' Cleared on every RPM pass, so a plot happens only on the
                                        ' speed pass straight after a new peak.
                                        LastDynoPlot = False

                                        If Value <> 0 Then
                                            ' LastDynoMaxRPM only rises here. Zero and lower
                                            ' readings leave it unchanged, so plotted RPM never
                                            ' goes backwards within a run.
                                            If Value > LastDynoMaxRPM Then
                                                ' For example, readings of 3000, 2800 and 3200 leave
                                                ' the peak at 3000 after the second and raise it to
                                                ' 3200 on the third.
                                                LastDynoMaxRPM = Value
                                                ' Set only when a new peak is seen, so the next
                                                ' speed pass plots one point for it.
                                                LastDynoPlot = True
                                            End If
                                        End If

                                        ' Flips back so the next pass reads speed.
                                        booQueryOnRPM = False
                                End Select

                            End If

                            ' Reached whether or not a dyno run is active, so the flag is always
                            ' released.
                            booTimerWorking = False 'Reset flag
                        End If
                    End If

                ' Quarter-mile screen: while a run is active, each pass reads speed once and adds
                ' the distance covered since the last poll. It records the 0-60 time, then the
                ' eighth-mile and quarter-mile figures as LastQuarterDistance crosses each mark.
                Case frmMain.AppStatus.quartermile
                    If booConnected = True Then
                        If booTimerWorking = False Then
                            Dim Distance As Double
                            ' Value is the raw speed from GetPID, and SpeedMPH is its converted
                            ' form. Labels pick one of them by booMetric.
                            Dim Value, SpeedMPH As Double
                            Dim strValue As String
                            Dim Ticks As Double
                            Dim MyTime As DateTime

                            ' The flag is taken only once a run has started. With no run started,
                            ' the pass does nothing.
                            If booQuarterMileStarted = True Then
                                booTimerWorking = True
                                ' The timestamp is taken before the query, as on the dyno screen,
                                ' so each interval is measured between query starts.
                                MyTime = Now()
                                Value = CType(OBDInterface.GetPID("010D"), Double)
                                If Value = -54545454 Then
                                    Value = 0
                                End If

                                ' SpeedMPH stays 0 when the car is stopped.
                                SpeedMPH = 0
                                ' Only non-zero speeds are converted, so a stopped car keeps
                                ' SpeedMPH at exactly 0 without a ConvertValue call.
                                If Value <> 0 Then
                                    SpeedMPH = DoConversion.ConvertValue(Value, Conversion.ConversionType.Speed)
                                End If

                                ' The live speed label shows the converted figure in imperial mode
                                ' and the raw figure in metric mode.
                                Select Case booMetric
                                    Case False
                                        lblQTSpeed.Text = SpeedMPH & " MPH"
                                    Case True
                                        lblQTSpeed.Text = Value & " KMH"
                                End Select

                                ' Any speed of 0 or below counts as stopped and resets the run in
                                ' the Else branch. A missing reading has already become 0 above.
                                If Value > 0 Then
                                    ' Ticks is the gap since the previous poll in milliseconds.
                                    ' For example, polls 250 ms apart add 250 to LastQuarterMS
                                    ' each time.
                                    Ticks = MyTime.Subtract(LastQuarterTime).TotalMilliseconds

                                    ' This uses the raw, unconverted speed, as the dyno screen
                                    ' does.
                                    Distance = GetDistance(Value, Ticks / 1000)

                                    ' Distance accumulates only on moving passes, and both totals
                                    ' are cleared whenever a stop is seen.
                                    LastQuarterDistance = LastQuarterDistance + Distance
                                    LastQuarterMS = LastQuarterMS + Ticks

                                    ' The 60 threshold is tested on the converted speed SpeedMPH in
                                    ' both unit modes. This time is the one at which the
                                    ' MPH-labelled speed reaches 60, even when speeds are shown in
                                    ' KMH. booZeroTo60Complete keeps it to one recording per run.
                                    If SpeedMPH >= 60 Then
                                        ' The 0-60 time is the total elapsed time of the run,
                                        ' taken at the first pass whose converted speed is 60 or
                                        ' more.
                                        If booZeroTo60Complete = False Then
                                            ' "##.###" drops leading zeros, so 6234 ms gives
                                            ' "6.234".
                                            lblQT60.Text = Format((LastQuarterMS / 1000), "##.###")
                                            ' Stays set for the rest of the run, so later passes
                                            ' above 60 leave lblQT60 alone.
                                            booZeroTo60Complete = True
                                        End If
                                    End If

                                    ' The quarter-mile case is tested first, so a pass past 1320
                                    ' never enters the eighth-mile case. Taking
                                    ' LastQuarterDistance in feet, 1320 is a quarter mile and 660
                                    ' an eighth (5280 ft per mile).
                                    Select Case LastQuarterDistance
                                        ' Is > 1320 is strict, so a run that reaches exactly 1320
                                        ' finishes on a later pass.
                                        Case Is > 1320
                                            Select Case booMetric
                                                Case False
                                                    lblQT4MS.Text = SpeedMPH & " MPH"
                                                    ' "000.00" pads the speed to a fixed width for
                                                    ' SetQuartMileSpeedImages. For example, 98.5 becomes
                                                    ' "098.50".
                                                    strValue = Format(SpeedMPH, "000.00")
                                                    SetQuartMileSpeedImages(strValue)
                                                Case True
                                                    lblQT4MS.Text = Value & " KMH"
                                                    strValue = Format(Value, "000.00")
                                                    SetQuartMileSpeedImages(strValue)
                                            End Select

                                            ' "##.###" also rounds to three decimals. For example,
                                            ' 13.4567 s shows as "13.457".
                                            lblQT4MT.Text = Format((LastQuarterMS / 1000), "##.###")
                                            ' The time is padded to a fixed width for the time
                                            ' images. For example, 9.87 s becomes "09.870".
                                            strValue = Format((LastQuarterMS / 1000), "00.000")
                                            ' The same elapsed time as lblQT4MT, padded so each
                                            ' digit image has a fixed position.
                                            SetQuartMileTimeImages(strValue)

                                            ' Clearing booQuarterMileStarted ends the run, so this
                                            ' case fills the quarter-mile figures once per run.
                                            btnStartQuarterMile.Enabled = True
                                            ' With the run flag cleared, later passes skip the
                                            ' whole run block until Start is pressed again.
                                            booQuarterMileStarted = False
                                        ' Is > 660 is also strict, and it is reached only when the
                                        ' quarter-mile case did not match.
                                        Case Is > 660
                                            ' booEightComplete keeps the eighth-mile figures from
                                            ' being overwritten on the later passes between 660
                                            ' and 1320.
                                            If booEightComplete = False Then
                                                Select Case booMetric
                                                    Case False
                                                        lblQT8MS.Text = SpeedMPH & " MPH"
                                                    Case True
                                                        lblQT8MS.Text = Value & " KMH"
                                                End Select
                                                ' The eighth-mile time is the run's total elapsed
                                                ' time on the first pass past 660.
                                                lblQT8MT.Text = Format((LastQuarterMS / 1000), "##.###")
                                                ' Stays set for the rest of the run, so passes
                                                ' between 660 and 1320 leave the eighth-mile labels
                                                ' alone.
                                                booEightComplete = True
                                            End If
                                    End Select

                                    ' LastQuarterTime moves to this sample's timestamp only on
                                    ' moving passes. Stopped passes set it in the Else branch
                                    ' instead.
                                    LastQuarterTime = MyTime
                                Else
                                    ' While stopped, the run's counters stay at zero and
                                    ' LastQuarterTime keeps moving. The clock starts at the last
                                    ' stopped poll, not when Start was pressed.
                                    TotalQuarterTime = 0
                                    ' This branch leaves booZeroTo60Complete and booEightComplete
                                    ' untouched, so stopping mid-run does not re-arm the 0-60 or
                                    ' eighth-mile figures.
                                    LastQuarterDistance = 0
                                    LastQuarterMS = 0
                                    LastQuarterTime = Now()
                                End If
                                ' This reset sits inside the run check, so the flag is released
                                ' only by a pass that set it.
                                booTimerWorking = False 'Reset flag
                            End If
                        End If
                    End If

                ' Error codes screen: no PID is polled here. A pass acts only when a refresh has
                ' been requested through booRunErrorCodeRefresh.
                Case frmMain.AppStatus.errorcodes
                    If booConnected = True Then
                        If booTimerWorking = False Then
                            ' Taken even when no refresh is pending, and released at the end of
                            ' the case.
                            booTimerWorking = True

                            ' The refresh runs once per request, because the flag is cleared after
                            ' ResetErrorCodeTab. The MIL buttons are disabled while it runs.
                            If booRunErrorCodeRefresh = True Then
                                ActivateMILButtons(False)
                                ResetErrorCodeTab()
                                booRunErrorCodeRefresh = False
                                ActivateMILButtons(True)
                            End If

                            ' Reached on every pass through this case once the refresh steps above
                            ' have run.
                            booTimerWorking = False
                        End If
                    End If
            End Select

    End Sub
End Class
