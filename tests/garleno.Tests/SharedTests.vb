''' <summary>
''' The rules the jobs rest on: the licence check, unit conversion, trouble code descriptions and
''' the saved settings.
''' </summary>
<Collection("Serial")>
Public Class SharedTests

    <Fact>
    Public Sub StoredWrongLicenseIsRefusedAndRegistrationAsked()
        ' Loads a customer number and key pair that the check must reject into the shared licence
        ' document that ValidateLicense reads.
        xmlLicenseDoc.LoadXml("<License><LicenseInfo><CustomerNumber>1234</CustomerNumber><LicenseKey>abcdef</LicenseKey></LicenseInfo></License>")
        ' Both shared values are reset so the assertions reflect only this ValidateLicense call,
        ' not an earlier test.
        formLicense = Nothing
        booRegistered = False
        ' Cancels the licence window as soon as it is shown, so the test does not wait on input.
        Garleno.WhenShown(Of frmLicense)(Sub(Window) Window.btnCancel.PerformClick())
        ValidateLicense()
        Assert.NotNull(formLicense)
        Assert.False(booRegistered)
    End Sub

    <Fact>
    Public Sub RegisteringAWrongPairIsRefused()
        booRegistered = False
        Using Window As New frmLicense
            Window.Show()
            Window.txtCustomerNumber.Text = "1234"
            ' A 16-character key that does not match customer 1234.
            Window.txtLicense.Text = "12345678ABCDEFGH"
            Window.btnRegister.PerformClick()
            Assert.Equal("The license is invalid.", Window.lblMessage.Text)
            ' A refused pair leaves the window open for another attempt.
            Assert.True(Window.Visible)
            Assert.False(booRegistered)
        End Using
    End Sub

    ''' <summary>
    ''' 100 degrees Celsius traces to 212 Fahrenheit (100 × 9/5 + 32); Assert.Equal compares the
    ''' Doubles exactly, so ConvertValue must return 14.5 and 62.14 as written.
    ''' </summary>
    <Theory, InlineData(Conversion.ConversionType.Temp, 100, 212), InlineData(Conversion.ConversionType.Pressure, 100, 14.5), InlineData(Conversion.ConversionType.Speed, 100, 62.14)>
    Public Sub ConvertsMetricToEnglish(ByVal Type As Conversion.ConversionType, ByVal Metric As Double, ByVal English As Double)
        Assert.Equal(English, New Conversion().ConvertValue(Metric, Type))
    End Sub

    <Fact>
    Public Sub TroubleCodeDescriptionComesFromDtcXml()
        Garleno.Run(Sub()
                        Assert.Equal("O2 Sensor Circuit Slow Response (Bank 1 Sensor 1)", GetTroubleCodeInfo("P0133"))
                        Assert.Equal("Cylinder 1 Misfire Detected", GetTroubleCodeInfo("P0301"))
                        ' A code not found in the descriptions yields an empty string, not an
                        ' exception.
                        Assert.Equal("", GetTroubleCodeInfo("P1999"))
                    End Sub)
    End Sub

    <Fact>
    Public Sub SettingsAreSavedAndLoadedBack()
        Using New Bench(Nothing)
            ' With nothing saved yet inside the Bench scope, loading gives port 1 and English
            ' units.
            Assert.Equal(1, LoadCOMSettings().Port)
            Assert.Equal(eMeasurementType.English, LoadAppSettings().MeasurementType)

            SaveCOMSettings(New COM.COMCLass With {.Port = 3, .BaudRate = 38400, .Timeout = 250})
            SaveAppSettings(New AppSettings With {.MeasurementType = eMeasurementType.Metric, .InterfaceType = eInterfaceType.mOByDic})
            ' Loading straight after saving must return every field that was written.
            Dim Port = LoadCOMSettings(), App = LoadAppSettings()
            Assert.Equal({3, 38400, 250}, {Port.Port, Port.BaudRate, Port.Timeout})
            Assert.Equal(eMeasurementType.Metric, App.MeasurementType)
            Assert.Equal(eInterfaceType.mOByDic, App.InterfaceType)
        End Using
    End Sub

End Class
