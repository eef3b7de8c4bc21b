Partial Public Class frmMain
Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Arms a new quarter-mile run. It clears the result labels, sets the timing baselines, sets
    ''' the started flag and clears the eighth-mile and 0-60 completion flags so those milestones
    ''' can be recorded again.
    ''' </summary>
    Private Sub btnStartQuarterMile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartQuarterMile.Click

        Me.lblQT4MS.Text = ""
        Me.lblQT4MT.Text = ""
        Me.lblQT60.Text = ""
        Me.lblQT8MS.Text = ""
        Me.lblQT8MT.Text = ""

        ' Baseline for the run: the click moment becomes time zero, and distance, milliseconds and
        ' accumulated time all restart from zero.
        LastQuarterTime = Now
        LastQuarterDistance = 0
        LastQuarterMS = 0
        TotalQuarterTime = 0

        booQuarterMileStarted = True
        ' Disabled while a run is active so a second click cannot reset the baselines partway
        ' through.
        btnStartQuarterMile.Enabled = False

        booEightComplete = False
        booZeroTo60Complete = False

        ' Required because the digit setters leave a picture box untouched for a suppressed or
        ' leading zero, so digits from the previous run would otherwise stay visible.
        ResetQuarterMileImages()

    End Sub


    ''' <summary>
    ''' Draws a time string as five digit images, reading character positions 1, 2, 4, 5 and 6 and
    ''' skipping position 3 as the separator. For example, "12.345" shows 1, 2, 3, 4, 5. Val turns a
    ''' missing or non-digit character into 0.
    ''' </summary>
    Private Sub SetQuartMileTimeImages(ByVal iDisplayString As String)

        Dim dblDigit1, dblDigit2, dblDigit3, dblDigit4, dblDigit5 As Double

        ' The leading digit has no 0 branch, so a leading zero or a non-digit leaves picQT1 as it
        ' was, which is blank after ResetQuarterMileImages.
        dblDigit1 = Val(Microsoft.VisualBasic.Left(iDisplayString, _
            1))

        If dblDigit1 = 1 Then
            Me.picQT1.Image = LoadImage("quartermile1.jpg")
        ElseIf dblDigit1 = 2 Then
            Me.picQT1.Image = LoadImage("quartermile2.jpg")
        ElseIf dblDigit1 = 3 Then
            Me.picQT1.Image = LoadImage("quartermile3.jpg")
        ElseIf dblDigit1 = 4 Then
            Me.picQT1.Image = LoadImage("quartermile4.jpg")
        ElseIf dblDigit1 = 5 Then
            Me.picQT1.Image = LoadImage("quartermile5.jpg")
        ElseIf dblDigit1 = 6 Then
            Me.picQT1.Image = LoadImage("quartermile6.jpg")
        ElseIf dblDigit1 = 7 Then
            Me.picQT1.Image = LoadImage("quartermile7.jpg")
        ElseIf dblDigit1 = 8 Then
            Me.picQT1.Image = LoadImage("quartermile8.jpg")
        ElseIf dblDigit1 = 9 Then
            Me.picQT1.Image = LoadImage("quartermile9.jpg")
        End If

        ' From here on, a 0 loads the zero image, so inner zeros are drawn.
        dblDigit2 = Val(Microsoft.VisualBasic.Mid(iDisplayString, _
            2, 1))

        If dblDigit2 = 0 Then
            Me.picQT2.Image = LoadImage("quartermile0.jpg")
        ElseIf dblDigit2 = 1 Then
            Me.picQT2.Image = LoadImage("quartermile1.jpg")
        ElseIf dblDigit2 = 2 Then
            Me.picQT2.Image = LoadImage("quartermile2.jpg")
        ElseIf dblDigit2 = 3 Then
            Me.picQT2.Image = LoadImage("quartermile3.jpg")
        ElseIf dblDigit2 = 4 Then
            Me.picQT2.Image = LoadImage("quartermile4.jpg")
        ElseIf dblDigit2 = 5 Then
            Me.picQT2.Image = LoadImage("quartermile5.jpg")
        ElseIf dblDigit2 = 6 Then
            Me.picQT2.Image = LoadImage("quartermile6.jpg")
        ElseIf dblDigit2 = 7 Then
            Me.picQT2.Image = LoadImage("quartermile7.jpg")
        ElseIf dblDigit2 = 8 Then
            Me.picQT2.Image = LoadImage("quartermile8.jpg")
        ElseIf dblDigit2 = 9 Then
            Me.picQT2.Image = LoadImage("quartermile9.jpg")
        End If

        ' Position 3 is skipped, so the third image comes from the fourth character.
        dblDigit3 = Val(Microsoft.VisualBasic.Mid(iDisplayString, 4, _
            1))

        If dblDigit3 = 0 Then
            Me.picQT3.Image = LoadImage("quartermile0.jpg")
        ElseIf dblDigit3 = 1 Then
            Me.picQT3.Image = LoadImage("quartermile1.jpg")
        ElseIf dblDigit3 = 2 Then
            Me.picQT3.Image = LoadImage("quartermile2.jpg")
        ElseIf dblDigit3 = 3 Then
            Me.picQT3.Image = LoadImage("quartermile3.jpg")
        ElseIf dblDigit3 = 4 Then
            Me.picQT3.Image = LoadImage("quartermile4.jpg")
        ElseIf dblDigit3 = 5 Then
            Me.picQT3.Image = LoadImage("quartermile5.jpg")
        ElseIf dblDigit3 = 6 Then
            Me.picQT3.Image = LoadImage("quartermile6.jpg")
        ElseIf dblDigit3 = 7 Then
            Me.picQT3.Image = LoadImage("quartermile7.jpg")
        ElseIf dblDigit3 = 8 Then
            Me.picQT3.Image = LoadImage("quartermile8.jpg")
        ElseIf dblDigit3 = 9 Then
            Me.picQT3.Image = LoadImage("quartermile9.jpg")
        End If

        dblDigit4 = Val(Microsoft.VisualBasic.Mid(iDisplayString, 5, _
            1))

        If dblDigit4 = 0 Then
            Me.picQT4.Image = LoadImage("quartermile0.jpg")
        ElseIf dblDigit4 = 1 Then
            Me.picQT4.Image = LoadImage("quartermile1.jpg")
        ElseIf dblDigit4 = 2 Then
            Me.picQT4.Image = LoadImage("quartermile2.jpg")
        ElseIf dblDigit4 = 3 Then
            Me.picQT4.Image = LoadImage("quartermile3.jpg")
        ElseIf dblDigit4 = 4 Then
            Me.picQT4.Image = LoadImage("quartermile4.jpg")
        ElseIf dblDigit4 = 5 Then
            Me.picQT4.Image = LoadImage("quartermile5.jpg")
        ElseIf dblDigit4 = 6 Then
            Me.picQT4.Image = LoadImage("quartermile6.jpg")
        ElseIf dblDigit4 = 7 Then
            Me.picQT4.Image = LoadImage("quartermile7.jpg")
        ElseIf dblDigit4 = 8 Then
            Me.picQT4.Image = LoadImage("quartermile8.jpg")
        ElseIf dblDigit4 = 9 Then
            Me.picQT4.Image = LoadImage("quartermile9.jpg")
        End If

        dblDigit5 = Val(Microsoft.VisualBasic.Mid(iDisplayString, 6, _
            1))

        If dblDigit5 = 0 Then
            Me.picQT5.Image = LoadImage("quartermile0.jpg")
        ElseIf dblDigit5 = 1 Then
            Me.picQT5.Image = LoadImage("quartermile1.jpg")
        ElseIf dblDigit5 = 2 Then
            Me.picQT5.Image = LoadImage("quartermile2.jpg")
        ElseIf dblDigit5 = 3 Then
            Me.picQT5.Image = LoadImage("quartermile3.jpg")
        ElseIf dblDigit5 = 4 Then
            Me.picQT5.Image = LoadImage("quartermile4.jpg")
        ElseIf dblDigit5 = 5 Then
            Me.picQT5.Image = LoadImage("quartermile5.jpg")
        ElseIf dblDigit5 = 6 Then
            Me.picQT5.Image = LoadImage("quartermile6.jpg")
        ElseIf dblDigit5 = 7 Then
            Me.picQT5.Image = LoadImage("quartermile7.jpg")
        ElseIf dblDigit5 = 8 Then
            Me.picQT5.Image = LoadImage("quartermile8.jpg")
        ElseIf dblDigit5 = 9 Then
            Me.picQT5.Image = LoadImage("quartermile9.jpg")
        End If

    End Sub


    ''' <summary>
    ''' Draws a speed string as five digit images from positions 1, 2, 3, 5 and 6, which assumes
    ''' three whole digits, a separator at position 4 and two decimals. For example, "123.45" shows
    ''' 1, 2, 3, 4, 5. A right-aligned string such as "  7.50" has spaces that Val reads as 0.
    ''' </summary>
    Private Sub SetQuartMileSpeedImages(ByVal iDisplayString As String)

        Dim dblDigit1, dblDigit2, dblDigit3, dblDigit4, dblDigit5 As Double

        ' As with the time display, a leading 0 or space draws nothing in picQS1.
        dblDigit1 = Val(Microsoft.VisualBasic.Left(iDisplayString, _
            1))

        If dblDigit1 = 1 Then
            Me.picQS1.Image = LoadImage("quartermile1.jpg")
        ElseIf dblDigit1 = 2 Then
            Me.picQS1.Image = LoadImage("quartermile2.jpg")
        ElseIf dblDigit1 = 3 Then
            Me.picQS1.Image = LoadImage("quartermile3.jpg")
        ElseIf dblDigit1 = 4 Then
            Me.picQS1.Image = LoadImage("quartermile4.jpg")
        ElseIf dblDigit1 = 5 Then
            Me.picQS1.Image = LoadImage("quartermile5.jpg")
        ElseIf dblDigit1 = 6 Then
            Me.picQS1.Image = LoadImage("quartermile6.jpg")
        ElseIf dblDigit1 = 7 Then
            Me.picQS1.Image = LoadImage("quartermile7.jpg")
        ElseIf dblDigit1 = 8 Then
            Me.picQS1.Image = LoadImage("quartermile8.jpg")
        ElseIf dblDigit1 = 9 Then
            Me.picQS1.Image = LoadImage("quartermile9.jpg")
        End If

        dblDigit2 = Val(Microsoft.VisualBasic.Mid(iDisplayString, _
            2, 1))

        If dblDigit2 = 0 Then
            ' A zero in the second position is drawn only when the whole value is at least 100.
            ' For example, "105.20" draws the 0 because 105.2 >= 100, while "  7.50" has a space
            ' there, Val gives 0, 7.5 < 100, and picQS2 stays blank.
            If Val(iDisplayString) >= 100 Then
                Me.picQS2.Image = LoadImage("quartermile0.jpg")
            End If
        ElseIf dblDigit2 = 1 Then
            Me.picQS2.Image = LoadImage("quartermile1.jpg")
        ElseIf dblDigit2 = 2 Then
            Me.picQS2.Image = LoadImage("quartermile2.jpg")
        ElseIf dblDigit2 = 3 Then
            Me.picQS2.Image = LoadImage("quartermile3.jpg")
        ElseIf dblDigit2 = 4 Then
            Me.picQS2.Image = LoadImage("quartermile4.jpg")
        ElseIf dblDigit2 = 5 Then
            Me.picQS2.Image = LoadImage("quartermile5.jpg")
        ElseIf dblDigit2 = 6 Then
            Me.picQS2.Image = LoadImage("quartermile6.jpg")
        ElseIf dblDigit2 = 7 Then
            Me.picQS2.Image = LoadImage("quartermile7.jpg")
        ElseIf dblDigit2 = 8 Then
            Me.picQS2.Image = LoadImage("quartermile8.jpg")
        ElseIf dblDigit2 = 9 Then
            Me.picQS2.Image = LoadImage("quartermile9.jpg")
        End If

        dblDigit3 = Val(Microsoft.VisualBasic.Mid(iDisplayString, 3, _
            1))

        If dblDigit3 = 0 Then
            ' Same leading-zero suppression one place lower. For example, "110.00" draws the 0 in
            ' the third position because 110 >= 10.
            If Val(iDisplayString) >= 10 Then
                Me.picQS3.Image = LoadImage("quartermile0.jpg")
            End If
        ElseIf dblDigit3 = 1 Then
            Me.picQS3.Image = LoadImage("quartermile1.jpg")
        ElseIf dblDigit3 = 2 Then
            Me.picQS3.Image = LoadImage("quartermile2.jpg")
        ElseIf dblDigit3 = 3 Then
            Me.picQS3.Image = LoadImage("quartermile3.jpg")
        ElseIf dblDigit3 = 4 Then
            Me.picQS3.Image = LoadImage("quartermile4.jpg")
        ElseIf dblDigit3 = 5 Then
            Me.picQS3.Image = LoadImage("quartermile5.jpg")
        ElseIf dblDigit3 = 6 Then
            Me.picQS3.Image = LoadImage("quartermile6.jpg")
        ElseIf dblDigit3 = 7 Then
            Me.picQS3.Image = LoadImage("quartermile7.jpg")
        ElseIf dblDigit3 = 8 Then
            Me.picQS3.Image = LoadImage("quartermile8.jpg")
        ElseIf dblDigit3 = 9 Then
            Me.picQS3.Image = LoadImage("quartermile9.jpg")
        End If

        ' Decimal digits skip the separator at position 4 and always draw a 0.
        dblDigit4 = Val(Microsoft.VisualBasic.Mid(iDisplayString, 5, _
            1))

        If dblDigit4 = 0 Then
            Me.picQS4.Image = LoadImage("quartermile0.jpg")
        ElseIf dblDigit4 = 1 Then
            Me.picQS4.Image = LoadImage("quartermile1.jpg")
        ElseIf dblDigit4 = 2 Then
            Me.picQS4.Image = LoadImage("quartermile2.jpg")
        ElseIf dblDigit4 = 3 Then
            Me.picQS4.Image = LoadImage("quartermile3.jpg")
        ElseIf dblDigit4 = 4 Then
            Me.picQS4.Image = LoadImage("quartermile4.jpg")
        ElseIf dblDigit4 = 5 Then
            Me.picQS4.Image = LoadImage("quartermile5.jpg")
        ElseIf dblDigit4 = 6 Then
            Me.picQS4.Image = LoadImage("quartermile6.jpg")
        ElseIf dblDigit4 = 7 Then
            Me.picQS4.Image = LoadImage("quartermile7.jpg")
        ElseIf dblDigit4 = 8 Then
            Me.picQS4.Image = LoadImage("quartermile8.jpg")
        ElseIf dblDigit4 = 9 Then
            Me.picQS4.Image = LoadImage("quartermile9.jpg")
        End If

        dblDigit5 = Val(Microsoft.VisualBasic.Mid(iDisplayString, 6, _
            1))

        If dblDigit5 = 0 Then
            Me.picQS5.Image = LoadImage("quartermile0.jpg")
        ElseIf dblDigit5 = 1 Then
            Me.picQS5.Image = LoadImage("quartermile1.jpg")
        ElseIf dblDigit5 = 2 Then
            Me.picQS5.Image = LoadImage("quartermile2.jpg")
        ElseIf dblDigit5 = 3 Then
            Me.picQS5.Image = LoadImage("quartermile3.jpg")
        ElseIf dblDigit5 = 4 Then
            Me.picQS5.Image = LoadImage("quartermile4.jpg")
        ElseIf dblDigit5 = 5 Then
            Me.picQS5.Image = LoadImage("quartermile5.jpg")
        ElseIf dblDigit5 = 6 Then
            Me.picQS5.Image = LoadImage("quartermile6.jpg")
        ElseIf dblDigit5 = 7 Then
            Me.picQS5.Image = LoadImage("quartermile7.jpg")
        ElseIf dblDigit5 = 8 Then
            Me.picQS5.Image = LoadImage("quartermile8.jpg")
        ElseIf dblDigit5 = 9 Then
            Me.picQS5.Image = LoadImage("quartermile9.jpg")
        End If

    End Sub


    ''' <summary>
    ''' Blanks all ten digit boxes, five for speed and five for time, so that suppressed positions
    ''' show nothing instead of an old digit.
    ''' </summary>
    Private Sub ResetQuarterMileImages()

        Me.picQS1.Image = Nothing
        Me.picQS2.Image = Nothing
        Me.picQS3.Image = Nothing
        Me.picQS4.Image = Nothing
        Me.picQS5.Image = Nothing

        Me.picQT1.Image = Nothing
        Me.picQT2.Image = Nothing
        Me.picQT3.Image = Nothing
        Me.picQT4.Image = Nothing
        Me.picQT5.Image = Nothing

    End Sub


    ''' <summary>
    ''' Estimates wheel horsepower and engine torque from one sample of distance over time. Constant
    ''' acceleration is solved from d = a*t^2/2, force is mass times acceleration with weight/32.2
    ''' as mass, and that force is taken at the tire radius. Worked example: 66 ft in 2 s gives 33
    ''' ft/s^2, and 3220 weight gives mass 100 and force 3300. A 205/55 tire on a 16 wheel has
    ''' radius 1.0366 ft, so wheel torque is 3420.8. At 45 mph, wheel speed is 608 RPM, giving HP
    ''' 396 and torque 693 at 3000 engine RPM.
    ''' </summary>
    Private Function GetHorsepower(ByVal distance As Double, ByVal time As Double, ByVal weight As Double, ByVal tirewidth As Double, ByVal aspectratio As Double, ByVal wheeldiameter As Double, ByVal speed As Double, ByVal EngineRPM As Double) As DynoResults

        Dim FtSec2 As Double
        Dim Force As Double
        Dim TireCircumference, WheelTorque As Double

        ' From d = a*t^2/2, so a = 2d/t^2, which assumes the interval starts from rest. All values
        ' are Doubles, so a zero time gives Infinity or NaN instead of an exception.
        FtSec2 = distance * 2 / (time * time)

        ' 32.2 ft/s^2 is standard gravity, so weight divided by it gives mass and the product with
        ' acceleration is force.
        Force = (weight / 32.2) * FtSec2

        ' The aspect ratio arrives as a percentage, for example 55 becomes 0.55. The width is
        ' divided by 25.4 below, which treats it as millimetres.
        aspectratio = aspectratio / 100

        Dim TireRadius As Double
        Dim TireDiameter As Double
        Dim WheelRPM As Double

        'again, all measurements are in inches here 
        TireRadius = ((tirewidth * aspectratio) / 25.4) + (wheeldiameter / 2)


        'we're using feet, so, change inches to feet 
        TireRadius = TireRadius / 12

        ' The diameter is used only for the circumference below. Torque uses the radius.
        TireDiameter = TireRadius * 2

        ' Torque at the contact patch is force times the radius in feet, which gives foot-pound
        ' units to match the 5252 constant.
        WheelTorque = Force * TireRadius

        'now, to get the velocity from speed.  We figure that the tire is traveling a distance... 
        'the circumference... in that time to get that speed... revolutions per minute! 
        'so, to get the circumference, multiply by pi... 
        TireCircumference = TireDiameter * Math.PI

        ' Miles per hour becomes feet per minute (times 5280, divided by 60), then revolutions per
        ' minute by dividing by the feet covered per turn. For example, 45 mph is 3960 ft/min, and
        ' 3960 / 6.513 gives about 608 RPM.
        WheelRPM = speed * 5280 / 60 / (TireCircumference)

        ' HP = torque * RPM / 5252 with torque in foot-pounds. The fields are set on the
        ' function's implicit return variable.
        GetHorsepower.HP = (WheelTorque * WheelRPM) / 5252
        ' Inverts the same relation at engine speed, so a zero EngineRPM gives Infinity or NaN.
        GetHorsepower.Torque = (5252 * GetHorsepower.HP) / EngineRPM

    End Function


    ''' <summary>
    ''' Adds one point per call with RPM on X: horsepower goes into series 1 and torque into series
    ''' 0. The series indices must match those cleared in btnDynoStart_Click.
    ''' </summary>
    Private Sub UpdateDynoChart(ByVal NewHP As Double, ByVal NewTorque As Double, ByVal RPM As Double)

        Chart5.Series(1).Points.AddXY(RPM, NewHP)
        Chart5.Series(0).Points.AddXY(RPM, NewTorque)

        ' Recomputes the automatic axis ranges so the new point is in view, then forces a repaint.
        Chart5.ResetAutoValues()
        Chart5.Invalidate()

    End Sub


    ''' <summary>
    ''' Resets the chart and dyno tallies, then checks the four vehicle fields before arming the
    ''' dyno. All resets run before validation, so a refused start still leaves the chart cleared
    ''' and the tallies zeroed.
    ''' </summary>
    Private Sub btnDynoStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDynoStart.Click

        Chart5.Series(0).Points.Clear()
        Chart5.Series(1).Points.Clear()

        Chart5.Invalidate()

        Me.lblMaxHP.Text = "0 @ 0 RPM"
        Me.lblMaxTorqueValue.Text = "0 @ 0 RPM"

        LastDynoKMH = 0
        LastDynoMPH = 0
        LastDynoMS = 0
        LastDynoDistance = 0
        LastDynoMaxRPM = 0
        LastDynoPlot = False

        ' The running maxima restart at zero, which matches the "0 @ 0 RPM" labels just set.
        MaxDynoHP = 0
        MaxDynoTorque = 0

        ' Set before validation, so it remains True even when a missing field stops the start.
        booQueryOnRPM = True

        Dim strWeight, strAspectRatio, strTireWidth, strWheelDiameter As String

        strWeight = Me.txtDynoWeight.Text
        ' Each check compares against exactly the text "0", so only that literal string stops the
        ' start. Checks run in order, and only the first failing field is reported.
        If strWeight = "0" Then
            MsgBox("Vehicle weight required.", MsgBoxStyle.Exclamation, "Dyno data required")
            Exit Sub
        End If

        strTireWidth = Me.txtDynoTireWidth.Text
        If strTireWidth = "0" Then
            MsgBox("Vehicle tire width required.", MsgBoxStyle.Exclamation, "Dyno data required")
            Exit Sub
        End If

        strAspectRatio = Me.txtDynoAspectRatio.Text
        If strAspectRatio = "0" Then
            MsgBox("Tire aspect ration required.", MsgBoxStyle.Exclamation, "Dyno data required")
            Exit Sub
        End If

        strWheelDiameter = Me.txtDynoWheelDiameter.Text
        If strWheelDiameter = "0" Then
            MsgBox("Tire diameter required.", MsgBoxStyle.Exclamation, "Dyno data required")
            Exit Sub
        End If

        ' Reached only when none of the four fields is "0".
        booDynoStarted = True

    End Sub

    ''' <summary>
    ''' The explicit values run from 1 to 10 with no 0 member, so an AppStatus variable left at its
    ''' default value of 0 matches no named state.
    ''' </summary>
    Private Enum AppStatus As Integer
        main = 1
        gauges = 2
        charts = 3
        datalog = 4
        freezeframe = 5
        errorcodes = 6
        initialization = 7
        serialinterface = 8
        quartermile = 9
        dyno = 10
    End Enum

End Class
