''' <summary>
''' The program's start, behind the licence check, and its main window created directly.
''' </summary>
<Collection("Serial")>
Public Class ProgramTests

    ''' <summary>
    ''' The lambda checks that, once Garleno.Run has started the program, formLicense has been set
    ''' and booRegistered is still False.
    ''' </summary>
    <Fact>
    Public Sub FreshStartAsksForRegistrationAndStaysUnregistered()
        Garleno.Run(Sub()
                        Assert.NotNull(formLicense)
                        Assert.False(booRegistered)
                    End Sub)
    End Sub

    <Fact>
    Public Sub MainWindowLoadsNineTabsDisabledUntilConnected()
        Garleno.Run(AddressOf MainWindowLoads)
    End Sub

    Private Shared Sub MainWindowLoads()
        Dim Window As New frmMain
        Window.Show()
        Try
            ' WaitFor must return True, with the status panel reading "Not Connected", before the
            ' tab checks run.
            Assert.True(Garleno.WaitFor(Function() Window.pnlConnectionStatus.Text = "Not Connected"))
            Assert.Equal({"tabMain", "tabGauges", "tabCharts", "tabErrorCodes", "tabFreezeFrame", "tabDataLog", "tabSerialInterface", "tabQuarterMile", "tabDyno"},
                         Window.TabControl1.TabPages.Cast(Of TabPage).Select(Function(Page) Page.Name).ToArray())
            Assert.All(Window.TabControl1.TabPages.Cast(Of TabPage), Sub(Page) Assert.False(Page.Enabled))
            Assert.Equal(22, Window.cboChart1.Items.Count)
        Finally
            ' Closing in Finally keeps a failed assertion from leaving the window open for the
            ' next serial test.
            Window.Close()
        End Try
    End Sub

End Class
