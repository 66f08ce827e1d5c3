Imports Jalnorex.Pap05.Tools.ePAPCloudConnectChecker
Imports Checker = Jalnorex.Pap05.Tools.ePAPCloudConnectChecker

''' <summary>The checker's jobs, run through its Main against the stand-ins, one window at a time.</summary>
Public Class CheckerTests
    ''' <summary>
    ''' A server row's text is the "host,port", two spaces, then one of these, as
    ''' uclSqlPortCheckItem.SetState joins them when IsEpapCloudInstalled is True; the summary row
    ''' has the text alone.
    ''' </summary>
    Private Const Allowed As String = "接続が許可されています。"
    Private Const Refused As String = "接続が許可されていません。"
    Private Const Disconnected As String = "回線が切断されました。"

    ''' <summary>
    ''' Sorting by Top makes the list follow the rows' on-screen order rather than the order of the
    ''' panel's Controls collection.
    ''' </summary>
    Private Shared Function RowTexts(ByVal run As ProgramRunner) As List(Of String)
        Return run.Ui(Function(f) f.pnlSqlPort.Controls.OfType(Of uclSqlPortCheckItem)().OrderBy(Function(r) r.Top).Select(Function(r) r.lblState.Text).ToList())
    End Function

    <Fact>
    Public Sub StartWithoutCloudShowsTheMessageAndCloses()
        Using run As New ProgramRunner()
            run.Start(installed:=False, withCloud:=False)
            ' The program must both have ended and have left a message, so the check below sees
            ' the message shown before it closed.
            run.WaitFor(Function() run.HasEnded AndAlso run.LastMessage() IsNot Nothing)
            Assert.StartsWith("サーバーに接続できませんでした。", run.LastMessage())
        End Using
    End Sub

    <Fact>
    Public Sub InstalledCheckShowsEachServerThenSpeedsAndVerdict()
        Dim logPath As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ePAPCloudConnectChecker.log")
        ' The file is deleted first so the lines asserted below can only come from this run, since
        ' Logger appends to this same path beside the program.
        File.Delete(logPath)
        Using run As New ProgramRunner()
            run.Start(installed:=True)
            ' Before any check, each row holds only its server and the two spaces, in DbServers
            ' order.
            Assert.Equal(run.Data.DbServers.Select(Function(s) s & "  "), RowTexts(run))
            Assert.True(run.Ui(Function(f) f.btnServerInformation.Visible))

            run.Click(Function(f) f.btnCheckStart)
            run.WaitForCheckEnd()

            ' For the data the runner loads, the first server is expected to accept the login and
            ' the second to refuse it.
            Assert.Equal({run.Data.DbServers(0) & "  " & Allowed, run.Data.DbServers(1) & "  " & Refused}, RowTexts(run))
            Assert.True(run.Ui(Function(f) f.lblViewHelp.Visible))
            Assert.Equal("下り回線速度は高速です。", run.Ui(Function(f) f.lblSpeedTestResult3.Text))
            Assert.Equal("上り回線速度は高速です。", run.Ui(Function(f) f.lblSpeedTestResult3Upload.Text))
            Assert.Equal("e-PAPクラウドを快適にご利用頂けます。", run.Ui(Function(f) f.lblSpeedTestResultTotal.Text))
            Assert.Equal("チェックが完了しました。", run.LastMessage())
            Dim log As String = File.ReadAllText(logPath)
            For Each line As String In {"接続チェック処理開始", run.Data.DbServers(0) & " の接続は成功しました。", run.Data.DbServers(1) & " の接続は失敗しました。", "接続チェック処理終了"}
                Assert.Contains(line, log)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub NotInstalledShowsOneSummaryRowRefusedWhenAnyServerIs()
        Using run As New ProgramRunner()
            run.Start(installed:=False)
            Assert.False(run.Ui(Function(f) f.btnServerInformation.Visible))

            run.Click(Function(f) f.btnCheckStart)
            run.WaitForCheckEnd()

            ' Not installed gives one row without a server prefix, and it reads Refused because
            ' the second server refuses even though the first accepts.
            Assert.Equal({Refused}, RowTexts(run))
        End Using
    End Sub

    <Fact>
    Public Sub WrongPasswordFromTheCloudIsRefused()
        Using run As New ProgramRunner()
            run.Data.DbServers.RemoveAt(1)
            run.Data.DbPassword = run.Data.SqlPassword & "x"
            run.Start(installed:=True)

            run.Click(Function(f) f.btnCheckStart)
            run.WaitForCheckEnd()

            Assert.Equal({run.Data.DbServers(0) & "  " & Refused}, RowTexts(run))
        End Using
    End Sub

    ''' <summary>
    ''' Pace caps the rate at rateMbps·2^20 bits per second, so the 5 MiB test file needs 40 Mibit /
    ''' 20 = 2 s at 20 Mbit/s and 8 s at 5 Mbit/s.
    ''' </summary>
    <Theory>
    <InlineData(20, "下り回線速度は中速です。", "e-PAPクラウドをご利用頂けます。")>
    <InlineData(5, "下り回線速度は低速です。", "e-PAPクラウドをご利用頂けない場合があります。")>
    Public Sub SlowerLinesGetLowerResultsAndVerdict(ByVal rateMbps As Double, ByVal downloadResult As String, ByVal verdict As String)
        Using run As New ProgramRunner()
            run.Data.DbServers.RemoveAt(1)
            run.Data.RateLimitMbps = rateMbps
            ' Changed before Start, so the check that follows runs under it.
            Checker.My.MySettings.Default("MaximumCheckTime") = 2
            run.Start(installed:=False)

            run.Click(Function(f) f.btnCheckStart)
            run.WaitForCheckEnd()

            Assert.Equal(downloadResult, run.Ui(Function(f) f.lblSpeedTestResult3.Text))
            Assert.Equal(verdict, run.Ui(Function(f) f.lblSpeedTestResultTotal.Text))
            Assert.Equal("チェックが完了しました。", run.LastMessage())
        End Using
    End Sub

    <Fact>
    Public Sub CloudStoppedDuringTheDownloadShowsDisconnection()
        Using run As New ProgramRunner()
            run.Data.DbServers.RemoveAt(1)
            ' At 5 Mbit/s the 5 MiB download lasts about 8 s, leaving time to stop the cloud after
            ' lblSpeedValue first moves off 0.00, while testfile.txt is still being sent.
            run.Data.RateLimitMbps = 5
            run.Start(installed:=False)

            run.Click(Function(f) f.btnCheckStart)
            run.WaitFor(Function() run.Ui(Function(f) f.lblSpeedValue.Text <> "0.00"))
            ' Closing the listener cuts the running transfer, so the checker meets a broken line
            ' rather than a refused connection.
            run.Api.Stop()
            run.WaitForCheckEnd()

            Assert.StartsWith(Disconnected, run.LastMessage())
            Assert.Equal({Disconnected, Disconnected, Disconnected}, run.Ui(Function(f) {f.lblSpeedTestResult3.Text, f.lblSpeedTestResult3Upload.Text, f.lblSpeedTestResultTotal.Text}))
            ' After the disconnection, both buttons must be usable again so another check can be
            ' started.
            Assert.True(run.Ui(Function(f) f.btnCheckStart.Enabled AndAlso f.btnServerInformation.Enabled))
        End Using
    End Sub

    <Fact>
    Public Sub ServerInformationButtonShowsTheCloudsText()
        Using run As New ProgramRunner()
            run.Start(installed:=True)

            run.Click(Function(f) f.btnServerInformation)
            Dim dialog As frmServerInformation = Nothing
            run.WaitFor(Function()
                            ' The dialog is found through Application.OpenForms and polled until
                            ' it appears, because the click only starts its display.
                            dialog = run.Ui(Function(f) Application.OpenForms.OfType(Of frmServerInformation)().FirstOrDefault())
                            Return dialog IsNot Nothing
                        End Function)
            Assert.Equal(run.Data.ServerInformation, run.Ui(Function(f) dialog.txtInformation.Text))
            run.Ui(Function(f) dialog.btnClose).PerformClick()
            run.WaitFor(Function() dialog.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub HelpWithoutABrowserShowsTheError()
        Using run As New ProgramRunner()
            run.Start(installed:=False)

            ' Relies on the test machine having no browser to open the help page with, so the
            ' checker reaches its error message.
            run.Click(Function(f) f.lblHelp)
            run.WaitFor(Function() run.LastMessage() IsNot Nothing)

            Assert.Equal("ページの表示処理でエラーが発生しました。", run.LastMessage())
        End Using
    End Sub

    <Fact>
    Public Sub EndButtonClosesTheProgram()
        Using run As New ProgramRunner()
            run.Start(installed:=False)

            run.Click(Function(f) f.btnEnd)
            run.WaitFor(Function() run.HasEnded)
        End Using
    End Sub
End Class
