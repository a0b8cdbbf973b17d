' The tests drive the program's own forms. My.Forms keeps its default instances per thread, so each
' test runs on a thread of its own and gets a fresh Login, overview and debug window.
Public Class LoginTests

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
        If failure IsNot Nothing Then Throw New Exception(failure.ToString())
    End Sub

    Private Shared Sub LogIn(ByVal forms As Global.CPUinfo.My.MyProject.MyForms, ByVal server As String)
        forms.Login.Show()
        forms.Login.VCSERVER.Text = server
        forms.Login.LoginButton.PerformClick()
    End Sub

    <Fact>
    Public Sub StartShowsPortVersionAndGridColumns()
        OnOwnThread(Sub(forms)
                        forms.Login.Show()
                        Assert.Equal("443", forms.Login.VCPort.Text)
                        Assert.Equal("Version 2.01 (29/11/2008)", forms.Login.Version.Text)
                        Assert.Equal(17, forms.overview.DataGrid.Columns.Count)
                    End Sub)
    End Sub

    <Fact>
    Public Sub EmptyServerCannotConnect()
        OnOwnThread(Sub(forms)
                        LogIn(forms, "")
                        Assert.Equal("Error! Can not connect to Virtual Center, is your VC Server running?", forms.Login.LoginStatus1.Text)
                        Assert.True(forms.Login.LoginButton.Enabled)
                    End Sub)
    End Sub

End Class
