Imports System.Net
Imports System.ComponentModel
Imports Infragistics.Win.UltraWinGauge
Imports Infragistics.UltraGauge
Imports Infragistics.UltraGauge.Resources
Imports System.IO
Imports System.Threading
Imports System.Text
Imports Jalnorex.EpapCloud.EpapWebapi.Model
Imports System.Security.Cryptography
Imports Newtonsoft.Json

''' <summary>
''' Runs a network check for a cloud service: it fetches server information as JSON, tests a SQL
''' connection to each listed database server, then measures download and upload throughput and
''' shows a verdict. Loading and the blocking server-info request happen on the UI thread, while
''' "チェック開始" resets state in Init and starts Check on a worker thread. That thread marshals each
''' port result to the UI with Invoke and finally invokes DownLoadFile. Each download and upload
''' completion handler starts the next transfer, up to five per phase, and two timers sample
''' progress into the gauges. Both phases share one stopwatch and the same byte and time fields, so
''' the download phase must finish and reset them before the upload phase starts.
''' </summary>
Public Class frmMain

#Region "Fields"
    ''' <summary>
    ''' Treated as the size of every completed transfer (5,242,880 bytes) when computing throughput,
    ''' and used as the byte count past which an upload is cut short and counted as done.
    ''' </summary>
    Private Const FileSize As Long = 5 * 1024 * 1024
    ''' <summary>
    ''' Divisor (1,048,576) that turns the bit totals in SetMarker and SetMarkerupload into the
    ''' megabit figure shown on the gauges.
    ''' </summary>
    Private Const OneMegaByte As Long = 1 * 1024 * 1024
    ''' <summary>
    ''' NoCheck is assigned by Init before the worker runs; SetPortCheckReslt has no case for it, so
    ''' a control keeps its "チェック中" state for that value.
    ''' </summary>
    Private Enum PortCheckResult
        NoCheck = 0
        DisConnect = 1
        Connect = 2
    End Enum

    ''' <summary>
    ''' Ordered from worst to best; the upload result can only move the judgement down this scale,
    ''' never up.
    ''' </summary>
    Private Enum Speed
        Disconnection = 0
        Low = 1
        Middle = 2
        High = 3
    End Enum

    ''' <summary>
    ''' Status images loaded from embedded resources in frmMain_Load: the arrow marks work in
    ''' progress, Check a pass, Close a failure, and NoCheck the idle state.
    ''' </summary>
    Private m_ArrowImage As Bitmap
    Private m_NoCheckImage As Bitmap
    Private m_CheckImage As Bitmap
    Private m_CloseImage As Bitmap


    ''' <summary>
    ''' Needle markers of the two linear gauges; SetMarker and SetMarkerupload keep their values
    ''' between 0 and 100.
    ''' </summary>
    Private m_Marker As LinearGaugeMarker
    Private m_MarkerUpload As LinearGaugeMarker

    Private m_CheckThread As Thread

    ''' <summary>
    ''' A new client is made for each transfer; the completed handler disposes it and clears this
    ''' field before the next one is created.
    ''' </summary>
    Private m_DownLoadClient As WebClient

    Private m_UploadClient As WebClient

    Private m_DownLoadFileUrl As String

    Private m_DownLoadDir As String

    ''' <summary>
    ''' Number of finished transfers in the current phase; it names the target file, feeds the
    ''' throughput formula and stops the chain at five.
    ''' </summary>
    Private m_DownLoadCount As Integer = 0

    Private m_UploadCount As Integer = 0


    ''' <summary>
    ''' Bytes moved by the transfer in progress only, shared by both phases; each completed handler
    ''' sets it back to 0 so totals come from the count of finished files.
    ''' </summary>
    Private m_ResivedSize As Long

    ''' <summary>
    ''' Byte count and elapsed time as they stood when progress last changed; a tick that sees no
    ''' new bytes compares against this time to detect a stall.
    ''' </summary>
    Private m_TmpSize As Long

    ''' <summary>
    ''' Seconds elapsed since the phase began, refreshed by every timer tick and used as the divisor
    ''' for the speed figures.
    ''' </summary>
    Private m_TotalTime As Decimal

    Private m_TmpTotalTime As Decimal

    ''' <summary>
    ''' Set when a download stalls or fails; SetSpeedTestReslt and the completed handler read it to
    ''' report a disconnection instead of a speed.
    ''' </summary>
    Private m_IsDownLoadCanceled As Boolean

    Private m_IsUploadCanceled As Boolean

    ''' <summary>
    ''' Set when progress is still being made but the total time passed MaximumCheckTime; the
    ''' transfer is cancelled, yet the result counts as a completed check.
    ''' </summary>
    Private m_IsMaximumTimeOver As Boolean

    Private m_Stopwatch As New System.Diagnostics.Stopwatch

    ''' <summary>
    ''' Set from the download speed, then possibly lowered by the upload speed;
    ''' SetSpeedTestResltupload turns it into the overall verdict.
    ''' </summary>
    Private SpeedTestJudge As Speed

    ''' <summary>
    ''' Marks an upload cancelled only because it passed FileSize bytes, so its completed handler
    ''' treats the cancel as a finished transfer and continues the chain.
    ''' </summary>
    Private m_IsNextUpload As Boolean

    ''' <summary>
    ''' True when the SystemInfo registry key exists; decides whether each server gets its own
    ''' visible row or only one combined result is shown.
    ''' </summary>
    Private m_IsEpapCloudInstalled As Boolean

    Private m_ServerInfo As ConnectTestAllModel

    ''' <summary>
    ''' Filled in frmMain_Shown with one entry per database server, in server order; entry 0 always
    ''' wraps the designer control uclSqlPortResult0.
    ''' </summary>
    Private m_SqlPortCheckItems As List(Of SqlPortCheckItem) = New List(Of SqlPortCheckItem)

    ''' <summary>
    ''' Used with Invoke so the worker thread in Check can update controls on the UI thread.
    ''' </summary>
    Private Delegate Sub SqlPortDelegate(ByVal sqlPortItem As SqlPortCheckItem)
    Private Delegate Sub SubDelegate()
#End Region

#Region "Private classes"
    ''' <summary>
    ''' Pairs a server name with its check result and the row control that shows it. ConnectServer
    ''' is copied from the control at construction, so the control's server must be set first.
    ''' </summary>
    Private Class SqlPortCheckItem
        Property ConnectServer() As String
        Property SqlPortResult() As PortCheckResult
        Property SqlPortCheckControl() As uclSqlPortCheckItem
        Public Sub New(ByVal checkControl As uclSqlPortCheckItem)
            Me.SqlPortCheckControl = checkControl
            Me.ConnectServer = checkControl.ConnectServer
        End Sub
    End Class
#End Region

#Region "Form_Load"
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each image is read from a manifest resource stream under the application's resource
        ' namespace; a missing name would make the Bitmap constructor fail and stop the load.
        m_ArrowImage = New Bitmap(Me.GetType().Assembly.GetManifestResourceStream("Jalnorex.Pap05.Tools.ePAPCloudConnectChecker.arrow45-001.gif"))
        m_NoCheckImage = New Bitmap(Me.GetType().Assembly.GetManifestResourceStream("Jalnorex.Pap05.Tools.ePAPCloudConnectChecker.NoCheck.gif"))
        m_CheckImage = New Bitmap(Me.GetType().Assembly.GetManifestResourceStream("Jalnorex.Pap05.Tools.ePAPCloudConnectChecker.Check.gif"))
        m_CloseImage = New Bitmap(Me.GetType().Assembly.GetManifestResourceStream("Jalnorex.Pap05.Tools.ePAPCloudConnectChecker.Close.png"))
        ' Plain concatenation, so the connectCheckUrl setting must already end with a path
        ' separator.
        m_DownLoadFileUrl = My.Settings.connectCheckUrl + "testfile.txt"
        m_DownLoadDir = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DownLoad")

        uclSqlPortResult0.SetState(m_NoCheckImage, PictureBoxSizeMode.Normal, "サーバー情報取得中...", False, Color.Black)


        picSpeedTestStatus.Image = m_NoCheckImage
        picSpeedTestStatusUpload.Image = m_NoCheckImage
        picSpeedTestStatusTotal.Image = m_NoCheckImage


        m_Marker = CType(CType(prgSpeedTest.Gauges(0), LinearGauge).Scales(1), LinearGaugeScale).Markers(0)
        m_MarkerUpload = CType(CType(prgSpeedTestUpload.Gauges(0), LinearGauge).Scales(1), LinearGaugeScale).Markers(0)

        ' Clears files left by an earlier run; Init deletes and recreates the folder again before
        ' each check.
        If Directory.Exists(m_DownLoadDir) Then
            Directory.Delete(m_DownLoadDir, True)
        End If

        Dim epapSystemKey As Microsoft.Win32.RegistryKey
        ' Opened read-only and used only to test that the key exists; no values are read from it.
        epapSystemKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\JalnorexSoftware\ePapCloud\SystemInfo", False)

        If epapSystemKey Is Nothing Then
            m_IsEpapCloudInstalled = False
            ' Shrinks the form by the extra panel height so only one row remains; for example, a
            ' 120-pixel panel with 30-pixel rows makes the form 90 pixels shorter.
            Me.Height = Me.Height - (pnlSqlPort.Height - uclSqlPortResult0.Height)
            pnlSqlPort.Height = uclSqlPortResult0.Height
            btnServerInformation.Visible = False
        Else
            m_IsEpapCloudInstalled = True
        End If

        ' The buttons stay disabled until frmMain_Shown has received the server information that
        ' the check depends on.
        Me.btnCheckStart.Enabled = False
        Me.btnServerInformation.Enabled = False
        Me.btnEnd.Enabled = False
    End Sub

    Private Sub frmMain_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Paints the form first, because the request below blocks the UI thread until it returns
        ' or times out.
        Me.Refresh()
        Dim errorMsg As String = "サーバーに接続できませんでした。" + vbNewLine + "インターネット接続状態を確認した後に再度実行してください。"
        Try
            ' Any exception from the request, including a timeout or a bad response, shows the
            ' message and closes the form.
            m_ServerInfo = GetConnectInfo()
        Catch ex As Exception
            MessageBox.Show(errorMsg, "情報", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Close()
            Return
        End Try

        Me.btnCheckStart.Enabled = True
        Me.btnCheckStart.Focus()
        Me.btnServerInformation.Enabled = True
        Me.btnEnd.Enabled = True
        For i As Integer = 0 To m_ServerInfo.DbServers.Count - 1
            Dim checkControl As uclSqlPortCheckItem
            If i = 0 Then
                checkControl = uclSqlPortResult0
            Else
                Dim controlName As String = "uclSqlPortResult" & i.ToString()
                checkControl = New uclSqlPortCheckItem()
                checkControl.Name = controlName
                checkControl.Size = uclSqlPortResult0.Size
                ' Rows are stacked by index, so row 2 sits at twice the row height. When the cloud
                ' software is not installed, the controls are made but never added, yet every
                ' server is still tested.
                checkControl.Location = New Point(uclSqlPortResult0.Left, i * uclSqlPortResult0.Height)
                checkControl.TabStop = False
                If m_IsEpapCloudInstalled Then
                    pnlSqlPort.Controls.Add(checkControl)
                End If
            End If
            checkControl.IsEpapCloudInstalled = m_IsEpapCloudInstalled
            checkControl.ConnectServer = m_ServerInfo.DbServers(i)
            checkControl.SetState(m_NoCheckImage, PictureBoxSizeMode.Normal, "", False, Color.Black)
            ' The SqlPortCheckItem constructor reads ConnectServer from the control, which is why
            ' it was assigned just above.
            m_SqlPortCheckItems.Add(New SqlPortCheckItem(checkControl))
        Next
    End Sub
#End Region

    Private Sub btnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnd.Click
        Close()
    End Sub

    Private Sub btnCheckStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckStart.Click
        ' Init runs on the UI thread before the worker starts, so every shared counter and flag is
        ' reset before Check reads them.
        Init()
        m_CheckThread = New Thread(AddressOf Check)
        m_CheckThread.Start()
    End Sub

    Private Sub btnServerInformation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnServerInformation.Click
        Using dlg As New frmServerInformation
            dlg.SetInformationText(m_ServerInfo.ServerInformation)
            dlg.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Samples download progress. The stopwatch is paused while it is read; for example, 1 minute
    ''' 5.250 seconds becomes 65.25. If no new bytes arrived and more than DownloadTimeout seconds
    ''' have passed since the last change, the download is cancelled as a disconnection. The
    ''' maximum-time limit is checked only on ticks where bytes did arrive.
    ''' </summary>
    Private Sub DownloadCheckTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DownloadCheckTimer.Tick
        m_Stopwatch.Stop()
        m_TotalTime = CDec(m_Stopwatch.Elapsed.Minutes * 60 + m_Stopwatch.Elapsed.Seconds + (m_Stopwatch.Elapsed.Milliseconds / 1000))
        m_Stopwatch.Start()
        If m_ResivedSize = m_TmpSize Then
            If m_TmpTotalTime + My.Settings.DownloadTimeout < m_TotalTime Then
                m_IsDownLoadCanceled = True
                m_DownLoadClient.CancelAsync()
            End If
        Else
            m_TmpSize = m_ResivedSize
            m_TmpTotalTime = m_TotalTime
            If m_TotalTime > My.Settings.MaximumCheckTime Then
                m_IsMaximumTimeOver = True
                m_DownLoadClient.CancelAsync()
            End If
        End If
        SetMarker()
    End Sub

    Private Sub downloadClient_DownloadProgressChanged(ByVal sender As System.Object, ByVal e As System.Net.DownloadProgressChangedEventArgs)
        ' Bytes of the current file only; SetMarker adds the finished files separately.
        m_ResivedSize = e.BytesReceived
    End Sub

    ''' <summary>
    ''' Runs once for each downloaded file. An error without a cancel is recorded as a
    ''' disconnection. A cancel ends the chain, whether it came from a stall or from the time limit,
    ''' and so does a fifth completed file. Only a disconnection stops the upload phase from
    ''' starting.
    ''' </summary>
    Private Sub downloadClient_DownloadFileCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
        'ダウンロードが完了したとき
        '成功したときはe.Cancelled=False、e.Error=Nothing
        '失敗したときはe.Cancelled=False、e.Error!=Nothing
        '中止したときはe.Cancelled=True、e.Error=Nothing

        m_DownLoadCount += 1
        ' Reset so the next tick does not count this file twice, since m_DownLoadCount now
        ' includes it.
        m_ResivedSize = 0
        If e.Cancelled = False AndAlso e.Error IsNot Nothing Then
            m_IsDownLoadCanceled = True
        End If
        m_DownLoadClient.Dispose()
        m_DownLoadClient = Nothing
        ' A count of 1 through 4 starts the next file; a count of 5 ends the phase.
        If e.Cancelled = False AndAlso m_DownLoadCount < 5 Then
            DownLoadFile()
        Else
            DownloadCheckTimer.Stop()
            m_Stopwatch.Stop()
            ' Reads the gauge marker, so the verdict reflects the last speed computed by the timer
            ' tick.
            SetSpeedTestReslt()

            If Directory.Exists(m_DownLoadDir) Then
                Directory.Delete(m_DownLoadDir, True)
            End If
            If m_IsDownLoadCanceled Then
                MessageBox.Show("回線が切断されました。" + vbNewLine + "再度「チェック開始」ボタンを押してチェックをおこなってください。", "e-PAPクラウド接続チェックツール")
                btnCheckStart.Enabled = True
                btnEnd.Enabled = True
                btnServerInformation.Enabled = True

            Else
                ' The upload phase reuses the same time, byte and flag fields, so they are cleared
                ' before UpLoadFile starts; the download count is kept.
                m_TotalTime = 0
                m_TmpTotalTime = 0
                m_Stopwatch.Reset()
                m_MarkerUpload.Value = 0D
                m_ResivedSize = 0
                m_TmpSize = 0
                m_IsDownLoadCanceled = False
                m_IsMaximumTimeOver = False
                Invoke(New SubDelegate(AddressOf UpLoadFile))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same sampling as the download tick, with one extra rule: once more than FileSize bytes are
    ''' sent, the upload is cancelled and flagged as a finished transfer rather than a stall.
    ''' UploadTimeout sets the stall limit and MaximumCheckTime the overall limit.
    ''' </summary>
    Private Sub UploadCheckTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UploadCheckTimer.Tick
        m_Stopwatch.Stop()
        m_TotalTime = CDec(m_Stopwatch.Elapsed.Minutes * 60 + m_Stopwatch.Elapsed.Seconds + (m_Stopwatch.Elapsed.Milliseconds / 1000))
        If m_ResivedSize > FileSize Then
            m_IsNextUpload = True
            m_UploadClient.CancelAsync()
        Else
            m_Stopwatch.Start()
            If m_ResivedSize = m_TmpSize Then
                If m_TmpTotalTime + My.Settings.UploadTimeout < m_TotalTime Then
                    m_IsUploadCanceled = True
                    m_UploadClient.CancelAsync()
                End If
            Else
                m_TmpSize = m_ResivedSize
                m_TmpTotalTime = m_TotalTime
                If m_TotalTime > My.Settings.MaximumCheckTime Then
                    m_IsMaximumTimeOver = True
                    m_UploadClient.CancelAsync()
                End If
            End If
        End If
        SetMarkerupload()
    End Sub

    Private Sub UploadClient_UploadProgressChanged(ByVal sender As System.Object, ByVal e As System.Net.UploadProgressChangedEventArgs)
        ' Counts bytes sent, which is what the upload speed is based on.
        m_ResivedSize = e.BytesSent
    End Sub

    ''' <summary>
    ''' Continues the chain after a normal finish or after a cancel caused by passing FileSize, up
    ''' to five uploads. An error or a stall ends it, and so does the time limit. A cancel reports
    ''' success only when it came from the time limit or the size cut-off; any other cancel or error
    ''' reports a disconnection.
    ''' </summary>
    Private Sub UploadClient_UploadFileCompleted(ByVal sender As System.Object, ByVal e As System.Net.UploadFileCompletedEventArgs)
        'アップロードが完了したとき
        '成功したときはe.Cancelled=False、e.Error=Nothing
        '失敗したときはe.Cancelled=False、e.Error!=Nothing
        '中止したときはe.Cancelled=True、e.Error=Nothing

        m_UploadCount += 1
        m_ResivedSize = 0
        ' Recorded so SetSpeedTestResltupload reports a disconnection for this upload.
        If e.Cancelled = False AndAlso e.Error IsNot Nothing Then
            m_IsUploadCanceled = True
        End If
        m_UploadClient.Dispose()
        m_UploadClient = Nothing
        ' For example, a cancel from the size cut-off with m_UploadCount at 3 starts a fourth
        ' upload, while a stall cancel with the same count ends the phase.
        If (e.Cancelled = False OrElse Me.m_IsNextUpload) AndAlso m_UploadCount < 5 Then
            UpLoadFile()
        Else
            UploadCheckTimer.Stop()
            m_Stopwatch.Stop()
            SetSpeedTestResltupload()
            btnCheckStart.Enabled = True
            btnEnd.Enabled = True
            btnServerInformation.Enabled = True
            ' Cancels are handled apart from errors because a cancel never carries an error here,
            ' and some cancels mean the check is complete.
            If e.Cancelled Then
                If m_IsMaximumTimeOver OrElse m_IsNextUpload Then
                    MessageBox.Show("チェックが完了しました。", "e-PAPクラウド接続チェックツール")
                Else
                    MessageBox.Show("回線が切断されました。" + vbNewLine + "再度「チェック開始」ボタンを押してチェックをおこなってください。", "e-PAPクラウド接続チェックツール")
                End If
                Return
            End If
            If e.Error Is Nothing Then
                MessageBox.Show("チェックが完了しました。", "e-PAPクラウド接続チェックツール")
            Else
                MessageBox.Show("回線が切断されました。" + vbNewLine + "再度「チェック開始」ボタンを押してチェックをおこなってください。", "e-PAPクラウド接続チェックツール")
            End If
        End If
    End Sub

    Private Sub lblHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblHelp.Click
        Try
            Process.Start(My.Settings.ePAPUrlInfo)
        Catch ex As Exception
            MessageBox.Show("ページの表示処理でエラーが発生しました。", "e-PAPクラウド接続チェックツール")
        End Try
    End Sub

    Private Sub Init()
        ' Every row switches to the arrow and "チェック中" before the worker starts testing servers.
        For Each portCheckitem As SqlPortCheckItem In m_SqlPortCheckItems
            portCheckitem.SqlPortResult = PortCheckResult.NoCheck
            portCheckitem.SqlPortCheckControl.SetState(m_ArrowImage, PictureBoxSizeMode.Zoom, "チェック中", False, Color.Black)
        Next

        picSpeedTestStatus.SizeMode = PictureBoxSizeMode.Zoom
        picSpeedTestStatus.Image = m_ArrowImage
        picSpeedTestStatusUpload.SizeMode = PictureBoxSizeMode.Zoom
        picSpeedTestStatusUpload.Image = m_ArrowImage
        picSpeedTestStatusTotal.SizeMode = PictureBoxSizeMode.Zoom
        picSpeedTestStatusTotal.Image = m_ArrowImage

        With Me.lblSpeedTestResult3
            .Text = "チェック中"
            .Font = New Font("MS UI Gothic", 9.75!, FontStyle.Regular, GraphicsUnit.Point, CType(128, Byte))
            .ForeColor = Color.Black
        End With
        With Me.lblSpeedTestResult3Upload
            .Text = "チェック中"
            .Font = New Font("MS UI Gothic", 9.75!, FontStyle.Regular, GraphicsUnit.Point, CType(128, Byte))
            .ForeColor = Color.Black
        End With
        With Me.lblSpeedTestResultTotal
            .Text = "チェック中"
            .Font = New Font("MS UI Gothic", 9.75!, FontStyle.Regular, GraphicsUnit.Point, CType(128, Byte))
            .ForeColor = Color.Black
        End With

        lblViewHelp.Visible = False
        btnCheckStart.Enabled = False
        btnEnd.Enabled = False
        btnServerInformation.Enabled = False

        lblSpeedValue.Text = "0.00"
        lblSpeedValueUpload.Text = "0.00"

        m_Marker.Value = 0D
        m_MarkerUpload.Value = 0D
        ' Counts, times and flags for both phases are cleared here, because a previous run may
        ' have stopped partway through either phase.
        m_DownLoadCount = 0
        m_UploadCount = 0

        m_TotalTime = 0
        m_TmpTotalTime = 0
        m_Stopwatch.Reset()

        m_ResivedSize = 0
        m_TmpSize = 0
        m_IsNextUpload = False
        m_IsDownLoadCanceled = False
        m_IsMaximumTimeOver = False
        m_IsUploadCanceled = False

        If Directory.Exists(m_DownLoadDir) Then
            Directory.Delete(m_DownLoadDir, True)
        End If
        ' Recreated empty so each DownloadFileAsync call writes into a fresh folder.
        Directory.CreateDirectory(m_DownLoadDir)

    End Sub

#Region "Check"
    ''' <summary>
    ''' Runs on the worker thread, and each PortCheck blocks until it connects or fails. If the form
    ''' was closed in the meantime, the loop returns before using Invoke. When the software is not
    ''' installed, only row 0 is updated, with DisConnect if any server failed.
    ''' </summary>
    Private Sub Check()
        Logger.Instance.WriteLine("接続チェック処理開始")
        Dim resultConnect As PortCheckResult = PortCheckResult.Connect
        For Each portCheckitem As SqlPortCheckItem In m_SqlPortCheckItems
            portCheckitem.SqlPortResult = PortCheck(portCheckitem.ConnectServer)
            If portCheckitem.SqlPortResult = PortCheckResult.DisConnect Then
                resultConnect = PortCheckResult.DisConnect
                Logger.Instance.WriteLine(String.Format("{0} の接続は失敗しました。", portCheckitem.ConnectServer))
            Else
                Logger.Instance.WriteLine(String.Format("{0} の接続は成功しました。", portCheckitem.ConnectServer))
            End If
            ' Invoke on a disposed form would throw, so the thread stops here once the user has
            ' closed the window.
            If Me.IsDisposed Then
                Return
            End If
            If Me.m_IsEpapCloudInstalled Then
                Invoke(New SqlPortDelegate(AddressOf SetPortCheckReslt), portCheckitem)
            End If
        Next
        If Me.m_IsEpapCloudInstalled = False Then
            ' Gives the single visible row the combined result rather than only the first server's
            ' result.
            m_SqlPortCheckItems(0).SqlPortResult = resultConnect
            Me.Invoke(New SqlPortDelegate(AddressOf SetPortCheckReslt), m_SqlPortCheckItems(0))
        End If
        ' Starts the download on the UI thread, so the WebClient events are raised there and their
        ' handlers can update controls directly.
        Invoke(New SubDelegate(AddressOf DownLoadFile))

        Logger.Instance.WriteLine("接続チェック処理終了")
    End Sub

    ''' <summary>
    ''' Stays DisConnect unless the connection opens and the query fills the DataSet. Every
    ''' exception is swallowed, so the caller only ever sees Connect or DisConnect.
    ''' </summary>
    Private Function PortCheck(ByVal dbserver As String) As PortCheckResult
        Dim cn As System.Data.SqlClient.SqlConnection = Nothing
        Dim da As System.Data.SqlClient.SqlDataAdapter = Nothing
        Dim TestData As New System.Data.DataSet
        Dim result As PortCheckResult = PortCheckResult.DisConnect
        Try
            Dim builder As New System.Data.SqlClient.SqlConnectionStringBuilder()
            builder.DataSource = dbserver
            ' The password arrives encrypted in the server information and is decrypted with
            ' DecryptString before it goes into the connection string.
            builder.Password = DecryptString(Me.m_ServerInfo.DbPassword, "<des-key>")
            builder.UserID = Me.m_ServerInfo.DbUserID
            cn = New System.Data.SqlClient.SqlConnection(builder.ConnectionString)
            cn.Open()

            'ポート開放チェッククエリ実行
            Try
                da = New System.Data.SqlClient.SqlDataAdapter
                da.SelectCommand = New System.Data.SqlClient.SqlCommand()
                With da.SelectCommand
                    .CommandType = CommandType.Text
                    ' Any successful round trip is enough to prove the server is reachable. A
                    ' CommandTimeout of 0 lets the query wait without a limit.
                    .CommandText = "select @@version"
                    .CommandTimeout = 0
                    .Connection = cn
                End With
                da.Fill(TestData)
                result = PortCheckResult.Connect
            Catch ex As Exception
            Finally
                da.Dispose()
            End Try
            cn.Close()
        Catch ex As Exception
        Finally
            If Not cn Is Nothing Then
                cn.Dispose()
            End If

        End Try
        Return result
    End Function
    ''' <summary>
    ''' Runs on the UI thread through Invoke. A failed server also shows lblViewHelp, which Init
    ''' hides again on the next check.
    ''' </summary>
    Private Sub SetPortCheckReslt(ByVal portCheckitem As SqlPortCheckItem)
        Select Case portCheckitem.SqlPortResult
            Case PortCheckResult.DisConnect
                portCheckitem.SqlPortCheckControl.SetState(m_CloseImage, PictureBoxSizeMode.Zoom, "接続が許可されていません。", True, Color.Red)
                lblViewHelp.Visible = True
            Case PortCheckResult.Connect
                portCheckitem.SqlPortCheckControl.SetState(m_CheckImage, PictureBoxSizeMode.Normal, "接続が許可されています。", True, Color.Blue)
        End Select
    End Sub
#End Region

#Region "DownLoad"

    ''' <summary>
    ''' The timer and stopwatch start only for the first file, so elapsed time adds up across all
    ''' five downloads. Files are saved as testfile1.txt to testfile5.txt in the download folder.
    ''' </summary>
    Private Sub DownLoadFile()
        m_DownLoadClient = New WebClient()
        AddHandler m_DownLoadClient.DownloadProgressChanged, AddressOf downloadClient_DownloadProgressChanged
        AddHandler m_DownLoadClient.DownloadFileCompleted, AddressOf downloadClient_DownloadFileCompleted
        m_DownLoadClient.Credentials = New System.Net.NetworkCredential("<user>", "<password>")
        If m_DownLoadCount = 0 Then
            DownloadCheckTimer.Start()
            m_Stopwatch.Start()
        End If
        m_DownLoadClient.DownloadFileAsync(New Uri(m_DownLoadFileUrl), Path.Combine(m_DownLoadDir, String.Format("testfile{0}.txt", m_DownLoadCount + 1)))
    End Sub

    ''' <summary>
    ''' Uploads uploadfile.txt from the application folder each time. m_IsNextUpload is cleared
    ''' first so only a size cut-off in this transfer can set it again.
    ''' </summary>
    Private Sub UpLoadFile()
        m_UploadClient = New WebClient()
        AddHandler m_UploadClient.UploadProgressChanged, AddressOf UploadClient_UploadProgressChanged
        AddHandler m_UploadClient.UploadFileCompleted, AddressOf UploadClient_UploadFileCompleted
        m_UploadClient.Credentials = New System.Net.NetworkCredential("<user>", "<password>")
        If m_UploadCount = 0 Then
            UploadCheckTimer.Start()
            m_Stopwatch.Start()
        End If
        '送信データ
        Dim apiUrl As String = My.Settings.cloudAPIUrl + "ConnectTest/Upload"
        Dim uploadFilePath As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "uploadfile.txt")
        Me.m_IsNextUpload = False
        '非同期的なアップロードを開始する
        m_UploadClient.UploadFileAsync(New Uri(apiUrl), uploadFilePath)

    End Sub

    ''' <summary>
    ''' Assumes every finished file was FileSize bytes. For example, 2 finished files plus 1,048,576
    ''' bytes of the current one gives (2 × 5,242,880 + 1,048,576) × 8 = 92,274,688 bits. Dividing
    ''' by 1,048,576 gives 88, and over 8 seconds that is 11.00. The label shows the unclamped
    ''' value, while the marker stops at 100.
    ''' </summary>
    Private Sub SetMarker()
        'P 5 MB をbitに変換
        Dim DownLoadSize As Long = (m_DownLoadCount * FileSize + m_ResivedSize) * 8
        'bit を Mbit に変換

        Dim mBitSize As Decimal = Math.Round(CDec(DownLoadSize / OneMegaByte) / m_TotalTime, 2)
        lblSpeedValue.Text = String.Format("{0:0.00}", mBitSize)

        If mBitSize > 100 Then
            m_Marker.Value = 100D
        Else
            m_Marker.Value = mBitSize
        End If
    End Sub

    ''' <summary>
    ''' Same formula as SetMarker, using the upload count; for example, 1 finished upload plus
    ''' 2,621,440 bytes sent over 4 seconds gives 62,914,560 bits, which is 60 divided by 4, or
    ''' 15.00.
    ''' </summary>
    Private Sub SetMarkerupload()
        'P 5 MB をbitに変換
        Dim uploadSize As Long = (m_UploadCount * FileSize + m_ResivedSize) * 8
        'bit を Mbit に変換

        Dim mBitSize As Decimal = Math.Round(CDec(uploadSize / OneMegaByte) / m_TotalTime, 2)
        lblSpeedValueUpload.Text = String.Format("{0:0.00}", mBitSize)

        If mBitSize > 100 Then
            m_MarkerUpload.Value = 100D
        Else
            m_MarkerUpload.Value = mBitSize
        End If
    End Sub

    ''' <summary>
    ''' Uses the gauge value, which is capped at 100. A value of 30 or more is High, 10 or more is
    ''' Middle, and anything lower is Low; for example, 11.00 is Middle. A disconnection also marks
    ''' the upload and total rows, because the upload phase does not run in that case.
    ''' </summary>
    Private Sub SetSpeedTestReslt()
        With Me.lblSpeedTestResult3
            .Font = New Font("MS UI Gothic", 9.75!, FontStyle.Bold, GraphicsUnit.Point, CType(128, Byte))
            If Not m_IsDownLoadCanceled Then
                Dim downLoadSpeed As Decimal = CDec(m_Marker.Value)

                If downLoadSpeed >= 30 Then
                    .Text = "下り回線速度は高速です。"
                    .ForeColor = Color.Blue
                    picSpeedTestStatus.SizeMode = PictureBoxSizeMode.Normal
                    picSpeedTestStatus.Image = m_CheckImage
                    SpeedTestJudge = Speed.High
                ElseIf downLoadSpeed >= 10 Then
                    .Text = "下り回線速度は中速です。"
                    .ForeColor = Color.Blue
                    picSpeedTestStatus.SizeMode = PictureBoxSizeMode.Normal
                    picSpeedTestStatus.Image = m_CheckImage
                    SpeedTestJudge = Speed.Middle
                Else
                    .Text = "下り回線速度は低速です。"
                    .ForeColor = Color.Red
                    picSpeedTestStatus.Image = m_CloseImage
                    picSpeedTestStatus.SizeMode = PictureBoxSizeMode.Zoom
                    SpeedTestJudge = Speed.Low
                End If
            Else
                .Text = "回線が切断されました。"
                .ForeColor = Color.Red
                picSpeedTestStatus.Image = m_CloseImage
                picSpeedTestStatus.SizeMode = PictureBoxSizeMode.Zoom

                '追加開始
                SpeedTestJudge = Speed.Disconnection

                lblSpeedTestResult3Upload.Font = New Font("MS UI Gothic", 9.75!, FontStyle.Bold, GraphicsUnit.Point, CType(128, Byte))
                lblSpeedTestResult3Upload.Text = "回線が切断されました。"
                lblSpeedTestResult3Upload.ForeColor = Color.Red
                picSpeedTestStatusUpload.Image = m_CloseImage
                picSpeedTestStatusUpload.SizeMode = PictureBoxSizeMode.Zoom

                lblSpeedTestResultTotal.Font = New Font("MS UI Gothic", 9.75!, FontStyle.Bold, GraphicsUnit.Point, CType(128, Byte))
                lblSpeedTestResultTotal.Text = "回線が切断されました。"
                lblSpeedTestResultTotal.ForeColor = Color.Red
                picSpeedTestStatusTotal.Image = m_CloseImage
                picSpeedTestStatusTotal.SizeMode = PictureBoxSizeMode.Zoom
                'end 追加終了
            End If
        End With

    End Sub

    ''' <summary>
    ''' The upload can only lower the judgement. A High download with an upload of 12 becomes
    ''' Middle, and a Low download stays Low even after a fast upload. An upload disconnection
    ''' overrides everything, and the final Select writes the overall verdict.
    ''' </summary>
    Private Sub SetSpeedTestResltupload()
        With Me.lblSpeedTestResult3Upload
            .Font = New Font("MS UI Gothic", 9.75!, FontStyle.Bold, GraphicsUnit.Point, CType(128, Byte))
            If Not m_IsUploadCanceled Then
                Dim uploadSpeed As Decimal = CDec(m_MarkerUpload.Value)

                If uploadSpeed >= 30 Then
                    .Text = "上り回線速度は高速です。"
                    .ForeColor = Color.Blue
                    picSpeedTestStatusUpload.SizeMode = PictureBoxSizeMode.Normal
                    picSpeedTestStatusUpload.Image = m_CheckImage
                ElseIf uploadSpeed >= 10 Then
                    .Text = "上り回線速度は中速です。"
                    .ForeColor = Color.Blue
                    picSpeedTestStatusUpload.SizeMode = PictureBoxSizeMode.Normal
                    picSpeedTestStatusUpload.Image = m_CheckImage
                    If (SpeedTestJudge = Speed.High) Then
                        SpeedTestJudge = Speed.Middle
                    End If
                Else
                    .Text = "上り回線速度は低速です。"
                    .ForeColor = Color.Red
                    picSpeedTestStatusUpload.Image = m_CloseImage
                    picSpeedTestStatusUpload.SizeMode = PictureBoxSizeMode.Zoom
                    If (SpeedTestJudge = Speed.High Or SpeedTestJudge = Speed.Middle) Then
                        SpeedTestJudge = Speed.Low
                    End If


                End If
            Else
                .Text = "回線が切断されました。"
                .ForeColor = Color.Red
                picSpeedTestStatusUpload.Image = m_CloseImage
                picSpeedTestStatusUpload.SizeMode = PictureBoxSizeMode.Zoom
                '追加開始
                SpeedTestJudge = Speed.Disconnection
                'end 追加終了
            End If
        End With

        Me.lblSpeedTestResultTotal.Font = New Font("MS UI Gothic", 9.75!, FontStyle.Bold, GraphicsUnit.Point, CType(128, Byte))
        Select Case SpeedTestJudge
            Case Speed.High
                Me.lblSpeedTestResultTotal.Text = "e-PAPクラウドを快適にご利用頂けます。"
                Me.lblSpeedTestResultTotal.ForeColor = Color.Blue
                picSpeedTestStatusTotal.Image = m_CheckImage
                picSpeedTestStatusTotal.SizeMode = PictureBoxSizeMode.Normal
            Case Speed.Middle
                Me.lblSpeedTestResultTotal.Text = "e-PAPクラウドをご利用頂けます。"
                Me.lblSpeedTestResultTotal.ForeColor = Color.Blue
                picSpeedTestStatusTotal.Image = m_CheckImage
                picSpeedTestStatusTotal.SizeMode = PictureBoxSizeMode.Normal
            Case Speed.Low
                Me.lblSpeedTestResultTotal.Text = "e-PAPクラウドをご利用頂けない場合があります。"
                Me.lblSpeedTestResultTotal.ForeColor = Color.Red
                picSpeedTestStatusTotal.Image = m_CloseImage
                picSpeedTestStatusTotal.SizeMode = PictureBoxSizeMode.Zoom
            Case Speed.Disconnection
                Me.lblSpeedTestResultTotal.Text = "回線が切断されました。"
                Me.lblSpeedTestResultTotal.ForeColor = Color.Red
                picSpeedTestStatusTotal.Image = m_CloseImage
                picSpeedTestStatusTotal.SizeMode = PictureBoxSizeMode.Zoom
        End Select

    End Sub

#End Region

#Region "GetConnectInfo"

    ''' <summary>
    ''' Called synchronously from frmMain_Shown; its exceptions reach that caller.
    ''' </summary>
    Private Function GetConnectInfo() As ConnectTestAllModel
        Dim apiUrl As String = My.Settings.cloudAPIUrl + "ConnectTest/GetConnectInfoAll"
        Return GetRequest(Of ConnectTestAllModel)(apiUrl)
    End Function

    ''' <summary>
    ''' Sends a GET with the fixed credentials and the CloudApiRequestTimeout setting, which
    ''' HttpWebRequest reads in milliseconds. It reads the body as UTF-8 and deserializes it with
    ''' Json.NET. A non-success status or a timeout makes GetResponse throw, and the instance
    ''' created by Activator is replaced by the deserialized object.
    ''' </summary>
    Private Function GetRequest(Of T)(ByVal url As String) As T
        Dim apiResult As T = Activator.CreateInstance(Of T)()
        Dim req As HttpWebRequest = DirectCast(WebRequest.Create(url), HttpWebRequest)
        req.Credentials = New System.Net.NetworkCredential("<user>", "<password>")
        req.Method = "GET"
        req.Timeout = My.Settings.CloudApiRequestTimeout

        Using res As HttpWebResponse = DirectCast(req.GetResponse, HttpWebResponse)
            Using resStream As Stream = res.GetResponseStream, sr As New StreamReader(resStream, System.Text.Encoding.GetEncoding("UTF-8"))

                Dim resData As String = sr.ReadToEnd()
                apiResult = JsonConvert.DeserializeObject(Of T)(resData)

            End Using
        End Using

        Return apiResult
    End Function

#End Region

#Region "Decrypt"
    ''' <summary>
    ''' An empty string, or Nothing under Visual Basic string comparison, returns empty without
    ''' decrypting. Otherwise the input is Base64-decoded and DES-decrypted, and the result is read
    ''' back as UTF-8 text. The same resized key bytes serve as both key and IV.
    ''' </summary>
    Public Shared Function DecryptString(ByVal str As String, ByVal key As String) As String

        '空白のときは、空白を返す
        If str = String.Empty Then
            Return String.Empty
        End If

        'Base64で文字列をbyte型配列に変換する
        Dim bytesEs() As Byte = System.Convert.FromBase64String(str)

        'DESCryptoServiceProviderオブジェクトの作成
        Dim des As New System.Security.Cryptography.DESCryptoServiceProvider()

        'キーをバイト配列にして、長さを調整
        Dim bytesKey() As Byte =
            System.Text.Encoding.UTF8.GetBytes(key)
        ' DES needs an 8-byte key, so the UTF-8 key bytes are fitted to that length by
        ' ResizeBytesArray.
        des.Key = ResizeBytesArray(bytesKey, des.Key.Length)

        'IV（初期化ベクタ）の代わりに、キーをバイト配列にして、長さを調整
        des.IV = ResizeBytesArray(bytesKey, des.IV.Length)

        '復号する
        Dim ms As New System.IO.MemoryStream(bytesEs)
        Dim ct As System.Security.Cryptography.CryptoStream =
            New System.Security.Cryptography.CryptoStream(
                ms,
                des.CreateDecryptor(),
                System.Security.Cryptography.CryptoStreamMode.Read)
        Dim sr As New System.IO.StreamReader(ct, System.Text.Encoding.UTF8)
        Dim result As String = sr.ReadToEnd()

        '閉じる
        sr.Close()
        ct.Close()
        ms.Close()

        Return result

    End Function

    ''' <summary>
    ''' A shorter input is zero-padded. A longer input is folded in by XOR, wrapping around, so in a
    ''' 10-byte to 8-byte resize bytes 8 and 9 are XORed into positions 0 and 1.
    ''' </summary>
    Private Shared Function ResizeBytesArray(ByVal bytes() As Byte, ByVal newSize As Integer) As Byte()
        Dim newBytes(newSize - 1) As Byte

        If bytes.Length <= newSize Then
            '新しい配列のほうが大きい時
            For i As Integer = 0 To bytes.Length - 1
                newBytes(i) = bytes(i)
            Next i
        Else
            '新しい配列のほうが小さい時
            Dim amari_i As Integer = 0
            For i As Integer = 0 To bytes.Length - 1
                ' newBytes starts as all zeros, so the first pass copies the bytes and later
                ' passes XOR into them.
                newBytes(amari_i) = newBytes(amari_i) Xor bytes(i)
                amari_i += 1
                If amari_i >= newBytes.Length Then
                    amari_i = 0
                End If
            Next i
        End If

        Return newBytes
    End Function
#End Region
End Class
