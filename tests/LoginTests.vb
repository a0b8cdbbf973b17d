' The tests drive the program's own forms against the stand-in VirtualCenter that run.sh starts with
' tests/inventory.xml. My.Forms keeps its default instances per thread, so each test runs on a thread
' of its own and gets a fresh Login, overview and debug window.
Public Class LoginTests

    ''' <summary>
    ''' Each port falls back to a fixed default when its environment variable is unset; BrokenPort
    ''' is used only by the test that expects the program's information error.
    ''' </summary>
    Private Shared ReadOnly Port As String = If(Environment.GetEnvironmentVariable("VCENTER_PORT"), "8443")
    Private Shared ReadOnly BrokenPort As String = If(Environment.GetEnvironmentVariable("VCENTER_BROKEN_PORT"), "8444")

    ''' <summary>
    ''' WinForms controls need a single-threaded apartment, hence STA. Any exception, including a
    ''' failed assertion, is caught on the worker and rethrown on the test thread after Join as a
    ''' new Exception built from its ToString, so the worker's stack trace survives in the message.
    ''' Without the catch, a failure would never reach the test runner as this test's failure.
    ''' </summary>
    Private Shared Sub OnOwnThread(ByVal body As Action(Of Global.CPUinfo.My.MyProject.MyForms))
        Dim failure As Exception = Nothing
        Dim worker As New Threading.Thread(Sub()
                                               Try
                                                   body(Global.CPUinfo.My.MyProject.Forms)
                                               Catch ex As Exception
                                                   failure = ex
                                               End Try
                                           End Sub)
        worker.SetApartmentState(Threading.ApartmentState.STA)
        worker.Start()
        worker.Join()
        ' Reading failure here is ordered after the worker's write because Join waits for the
        ' thread to end.
        If failure IsNot Nothing Then Throw New Exception(failure.ToString())
    End Sub

    Private Shared Sub LogIn(ByVal forms As Global.CPUinfo.My.MyProject.MyForms, ByVal server As String,
                             Optional ByVal password As String = "right", Optional ByVal vcPort As String = Nothing)
        forms.Login.Show()
        forms.Login.USERNAME.Text = "tester"
        forms.Login.PASSWORD.Text = password
        forms.Login.VCSERVER.Text = server
        forms.Login.VCPort.Text = If(vcPort, Port)
        forms.Login.LoginButton.PerformClick()
    End Sub

    ''' <summary>
    ''' Each grid row becomes its cell values joined by "|", with an empty cell giving an empty
    ''' field because CStr(Nothing) is "". With 17 columns, a row string has 16 separators;
    ''' "esx-a|Vendor A|Model A|1|CPU A|X||X|||X||X|X|X|X|" splits into exactly 17 fields.
    ''' </summary>
    Private Shared Function Rows(ByVal forms As Global.CPUinfo.My.MyProject.MyForms) As String()
        Return forms.overview.DataGrid.Rows.Cast(Of DataGridViewRow).Select(
            Function(row) String.Join("|", row.Cells.Cast(Of DataGridViewCell).Select(Function(cell) CStr(cell.Value)))).ToArray()
    End Function

    <Fact>
    Public Sub StartShowsPortVersionAndGridColumns()
        ' This checks the defaults before any login: port 443, the version label, and the 17 grid
        ' columns that Rows depends on.
        OnOwnThread(Sub(forms)
                        forms.Login.Show()
                        Assert.Equal("443", forms.Login.VCPort.Text)
                        Assert.Equal("Version 2.01 (29/11/2008)", forms.Login.Version.Text)
                        Assert.Equal(17, forms.overview.DataGrid.Columns.Count)
                    End Sub)
    End Sub

    ' An empty server makes the Url invalid; 127.0.0.1 reaches the stand-in, whose certificate names
    ' only localhost, so the certificate check refuses it.
    <Theory>
    <InlineData("", "right", "Error! Can not connect to Virtual Center, is your VC Server running?")>
    <InlineData("127.0.0.1", "right", "Error! Can not connect to Virtual Center, is your VC Server running?")>
    <InlineData("localhost", "wrong", "Error! wrong username or password")>
    Public Sub FailedLoginShowsWhyAndEnablesLoginAgain(ByVal server As String, ByVal password As String, ByVal status As String)
        ' Each failure must leave the Login button enabled so that the user can try again.
        OnOwnThread(Sub(forms)
                        LogIn(forms, server, password)
                        Assert.Equal(status, forms.Login.LoginStatus1.Text)
                        Assert.True(forms.Login.LoginButton.Enabled)
                    End Sub)
    End Sub

    <Fact>
    Public Sub HostWithoutCpuPackagesEndsInGettingInformationError()
        OnOwnThread(Sub(forms)
                        LogIn(forms, "localhost", vcPort:=BrokenPort)
                        Assert.Equal("Error! getting information, please report bug to author@mail.example", forms.Login.LoginStatus1.Text)
                        ' The second status line is checked only by its start, " fase :14",
                        ' because the text after that prefix is not fixed here.
                        Assert.StartsWith(" fase :14", forms.Login.LoginStatus2.Text)
                        Assert.True(forms.Login.LoginButton.Enabled)
                    End Sub)
    End Sub

    <Fact>
    Public Sub LoginFillsOneRowPerHostWithItsFeatureMarks()
        OnOwnThread(Sub(forms)
                        LogIn(forms, "localhost")
                        ' The two hosts give two rows in inventory order. The fourth field is 1
                        ' for esx-a and 2 for esx-b, next to a single description each, and the
                        ' last twelve fields are "X" or empty marks.
                        Assert.Equal({"esx-a|Vendor A|Model A|1|CPU A|X||X|||X||X|X|X|X|",
                                      "esx-b|Vendor B|Model B|2|CPU B1||X||X|X||X|X|X|||"}, Rows(forms))
                        Assert.True(forms.overview.Visible)
                        Assert.False(forms.Login.Visible)
                        ' Button2 on the overview opens the debug window.
                        forms.overview.Button2.PerformClick()
                        Assert.True(forms.debug.Visible)
                    End Sub)
    End Sub

    <Fact>
    Public Sub DebugWindowListsHostsAndSavesItsLog()
        OnOwnThread(Sub(forms)
                        ' Debug is switched on before logging in, so the debug list is filled
                        ' during the login itself.
                        forms.Login.dodebug.Checked = True
                        LogIn(forms, "localhost")
                        Assert.True(forms.debug.Visible)
                        Dim lines = forms.debug.list.Items.Cast(Of String).ToArray()
                        Assert.Equal("HOSTS: 2", lines(0))
                        Assert.Equal("Found host: esx-a", lines(1))
                        Assert.Contains("CPU of HOST are EQUAL :-)", lines)
                        ' The register value appears as eight colon-separated groups of four
                        ' characters.
                        Assert.Contains("  EDX 0000:0100:0000:0000:0000:0000:0000:0000", lines)
                        Assert.Contains("Found host: esx-b", lines)
                        Assert.Contains("CPU of HOST are NOT EQUAL!!", lines)

                        ' The file is deleted first, so the lines read back below come from this
                        ' click and not from an earlier run; the leading backslash puts it at the
                        ' root of the current drive.
                        File.Delete("\cpu_info_debug.txt")
                        forms.debug.SaveDebug.PerformClick()
                        Assert.Equal("SAVED", forms.debug.SaveDebug.Text)
                        Dim saved = File.ReadAllLines("\cpu_info_debug.txt")
                        Assert.Equal("Debug output from CPUinfo version: Version 2.01 (29/11/2008)", saved(0))
                        ' The saved file carries three header lines, and every line after them
                        ' must match the debug list exactly and in order.
                        Assert.Equal(lines, saved.Skip(3))
                    End Sub)
    End Sub

    <Fact>
    Public Sub AddOtherEnvironmentAddsRowsToTheSameGrid()
        OnOwnThread(Sub(forms)
                        LogIn(forms, "localhost")
                        ' Button1 hides the overview and returns to a cleared Login form. Because
                        ' the forms are this thread's default instances, the second login writes
                        ' into the same grid, so the two hosts appear twice: 2 + 2 = 4 rows.
                        forms.overview.Button1.PerformClick()
                        Assert.False(forms.overview.Visible)
                        Assert.True(forms.Login.Visible)
                        Assert.Equal("", forms.Login.VCSERVER.Text)
                        Assert.Equal("", forms.Login.LoginStatus1.Text)
                        Assert.True(forms.Login.LoginButton.Enabled)
                        LogIn(forms, "localhost")
                        Assert.Equal(4, Rows(forms).Length)
                    End Sub)
    End Sub

End Class
