''' <summary>
''' Runs test code in an AppDomain whose entry assembly is garleno.exe, as in the running program,
''' so the program finds its own embedded resources. The domain first runs garleno's Main from a
''' fresh working folder: its licence check finds no licence and asks for registration, which is
''' cancelled as a user would, so Main ends without the main window. Tests then create frmMain
''' directly, behind the check.
''' </summary>
Public Class Garleno

    Private Shared Domain As AppDomain

    ''' <summary>
    ''' Runs Body in the program's domain; Arguments reach it through Argument.
    ''' </summary>
    Public Shared Sub Run(ByVal Body As CrossAppDomainDelegate, ByVal ParamArray Arguments As Object())
        If Domain Is Nothing Then
            Dim Folder As String = Environment.CurrentDirectory
            Environment.CurrentDirectory = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "garleno-" & Guid.NewGuid().ToString("N"))).FullName
            Domain = AppDomain.CreateDomain("garleno", Nothing, New AppDomainSetup With {.ApplicationBase = AppDomain.CurrentDomain.BaseDirectory})
            Domain.DoCallBack(AddressOf CancelRegistration)
            Domain.ExecuteAssembly(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "garleno.exe"))
            Environment.CurrentDirectory = Folder
        End If
        Domain.SetData("Arguments", Arguments)
        Domain.SetData("Body", Body)
        Domain.DoCallBack(AddressOf RunBody)
    End Sub

    ''' <summary>
    ''' Assertion failures are not serializable, so a failure crosses back as its text.
    ''' </summary>
    Private Shared Sub RunBody()
        Try
            CType(AppDomain.CurrentDomain.GetData("Body"), CrossAppDomainDelegate)()
        Catch ex As Exception
            Throw New Exception(ex.ToString())
        End Try
    End Sub

    Public Shared Function Argument(ByVal Index As Integer) As Object
        Return CType(AppDomain.CurrentDomain.GetData("Arguments"), Object())(Index)
    End Function

    Private Shared Sub CancelRegistration()
        WhenShown(Of frmLicense)(Sub(Window) Window.btnCancel.PerformClick())
    End Sub

    ''' <summary>
    ''' Answers the next window of type T (with the given title, if one is given) that opens, on
    ''' that window's own thread, as a user would.
    ''' </summary>
    Public Shared Sub WhenShown(Of T As Form)(ByVal Answer As Action(Of T), Optional ByVal Title As String = Nothing)
        Dim Watcher As New Thread(Sub()
                                      Do
                                          Dim Window As T = Nothing
                                          Try
                                              Window = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(Shown) Shown.Visible AndAlso (Title Is Nothing OrElse Shown.Text = Title))
                                          Catch ex As InvalidOperationException
                                          End Try
                                          If Window IsNot Nothing Then
                                              ' A person takes a moment before answering; Mono's dialogs
                                              ' still set themselves up meanwhile.
                                              Thread.Sleep(500)
                                              Window.BeginInvoke(Sub() Answer(Window))
                                              Exit Do
                                          End If
                                          Thread.Sleep(20)
                                      Loop
                                  End Sub) With {.IsBackground = True}
        Watcher.Start()
    End Sub

    ''' <summary>
    ''' Pumps the window's messages until the condition holds or the time runs out.
    ''' </summary>
    Public Shared Function WaitFor(ByVal Condition As Func(Of Boolean), Optional ByVal Seconds As Double = 10) As Boolean
        Dim Until As Date = Now.AddSeconds(Seconds)
        Do Until Condition()
            If Now > Until Then Return False
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
        Return True
    End Function

End Class
