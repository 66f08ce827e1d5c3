Imports System.Collections.Concurrent
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Microsoft.Win32
Imports CloudStandIn
Imports Jalnorex.Pap05.Tools.ePAPCloudConnectChecker
Imports Checker = Jalnorex.Pap05.Tools.ePAPCloudConnectChecker

''' <summary>
''' Starts the checker through its Main, with the settings pointed at the stand-ins on free loopback ports;
''' closes each message box it shows and keeps the texts. Every start runs on one UI thread, as Mono's
''' WindowsFormsSynchronizationContext posts the WebClient events to the first thread that had one.
''' </summary>
Public NotInheritable Class ProgramRunner
    Implements IDisposable

    Private Const SystemInfoKey As String = "SOFTWARE\JalnorexSoftware\ePapCloud\SystemInfo"

    ''' <summary>The stand-ins' data: its SQL Server stand-in first in DbServers, then a port where nothing listens.</summary>
    Public ReadOnly Data As StandInData = StandInData.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "standin.json"))
    Public ReadOnly Messages As New List(Of String)
    Public Form As frmMain
    Public Api As CloudApi
    Private m_Sql As SqlServerStandIn
    Private ReadOnly m_Ended As New ManualResetEventSlim
    Private ReadOnly m_Closing As New Dictionary(Of Form, String)
    Private Shared ReadOnly s_Starts As New BlockingCollection(Of Action)

    Public Sub New()
        Data.CloudPrefix = String.Format("http://127.0.0.1:{0}/", FreePort())
        Data.SqlPort = FreePort()
        Data.DbServers = New List(Of String) From {"127.0.0.1," & Data.SqlPort, "127.0.0.1," & FreePort()}
        Checker.My.MySettings.Default("MaximumCheckTime") = 60
    End Sub

    Shared Sub New()
        Dim ui As New Thread(Sub()
                                 For Each run As Action In s_Starts.GetConsumingEnumerable()
                                     run()
                                 Next
                             End Sub) With {.IsBackground = True}
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
    End Sub

    Private Shared Function FreePort() As Integer
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port As Integer = DirectCast(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        Return port
    End Function

    ''' <summary>
    ''' Starts the stand-ins (unless <paramref name="withCloud"/> is False) and the program, and waits for its window;
    ''' with the stand-ins, until it has the server information and its buttons are enabled.
    ''' </summary>
    Public Sub Start(ByVal installed As Boolean, Optional ByVal withCloud As Boolean = True)
        Checker.My.MySettings.Default("cloudAPIUrl") = Data.CloudPrefix
        Checker.My.MySettings.Default("connectCheckUrl") = Data.CloudPrefix
        Registry.CurrentUser.DeleteSubKeyTree("SOFTWARE\JalnorexSoftware", False)
        If installed Then Registry.CurrentUser.CreateSubKey(SystemInfoKey).Close()
        If withCloud Then
            Api = New CloudApi(Data)
            Api.Start()
            m_Sql = New SqlServerStandIn(Data)
            m_Sql.Start()
        End If
        s_Starts.Add(Sub()
                         Try
                             Checker.My.MyApplication.Main(New String() {})
                         Finally
                             m_Ended.Set()
                         End Try
                     End Sub)
        WaitFor(Function()
                    Form = Application.OpenForms.OfType(Of frmMain)().FirstOrDefault()
                    Return Form IsNot Nothing AndAlso Form.IsHandleCreated
                End Function)
        Dim closer As New Thread(AddressOf CloseMessageBoxes) With {.IsBackground = True}
        closer.Start()
        If withCloud Then WaitFor(Function() Ui(Function(f) f.btnEnd.Enabled))
    End Sub

    Public ReadOnly Property HasEnded As Boolean
        Get
            Return m_Ended.IsSet
        End Get
    End Property

    ''' <summary>
    ''' Closes each message box whose modal loop runs and keeps its text once that loop has ended: a window closed
    ''' while the loop still runs would post its quit to the message box, and Mono's main loop would wait on.
    ''' </summary>
    Private Sub CloseMessageBoxes()
        Do
            Try
                Form.Invoke(Sub()
                                For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso f.Modal).ToList()
                                    If Not m_Closing.ContainsKey(box) Then m_Closing.Add(box, CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                                    box.Close()
                                Next
                            End Sub)
            Catch ex As Exception
                ' the window is gone
            End Try
            Thread.Sleep(100)
            For Each box As Form In m_Closing.Keys.Where(Function(f) Not f.Modal).ToList()
                SyncLock Messages
                    Messages.Add(m_Closing(box))
                End SyncLock
                m_Closing.Remove(box)
            Next
        Loop Until HasEnded
    End Sub

    Public Function LastMessage() As String
        SyncLock Messages
            Return Messages.LastOrDefault()
        End SyncLock
    End Function

    ''' <summary>Runs <paramref name="read"/> on the program's UI thread.</summary>
    Public Function Ui(Of T)(ByVal read As Func(Of frmMain, T)) As T
        Return CType(Form.Invoke(Function() read(Form)), T)
    End Function

    ''' <summary>Clicks an enabled, visible control as a user does, without waiting for what the click opens.</summary>
    Public Sub Click(ByVal target As Func(Of frmMain, Control))
        Form.BeginInvoke(Sub()
                             Dim control As Control = target(Form)
                             Assert.True(control.Enabled AndAlso control.Visible, control.Name & " can't be clicked")
                             GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
                         End Sub)
    End Sub

    Public Sub WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 60)
        Dim deadline As DateTime = DateTime.Now.AddSeconds(seconds)
        While Not condition()
            If DateTime.Now > deadline Then Throw New TimeoutException("the program did not get there in time")
            Thread.Sleep(100)
        End While
    End Sub

    ''' <summary>Waits until a check has ended with its closing message.</summary>
    Public Sub WaitForCheckEnd()
        WaitFor(Function() Ui(Function(f) f.btnEnd.Enabled) AndAlso LastMessage() IsNot Nothing)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Form IsNot Nothing AndAlso Not HasEnded Then
            WaitFor(Function() HasEnded OrElse m_Closing.Count = 0 AndAlso Ui(Function(f) Not Application.OpenForms.Cast(Of Form)().Any(Function(box) box.Modal)))
            Form.BeginInvoke(Sub() Form.Close())
            m_Ended.Wait(10000)
        End If
        If Api IsNot Nothing Then Api.Stop()
        If m_Sql IsNot Nothing Then m_Sql.Stop()
        Registry.CurrentUser.DeleteSubKeyTree("SOFTWARE\JalnorexSoftware", False)
    End Sub
End Class
