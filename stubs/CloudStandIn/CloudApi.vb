' Stand-in for the cloud web API and its file server: GetConnectInfoAll, testfile.txt, Upload and the help page.
Imports System.Security.Cryptography
Imports Jalnorex.EpapCloud.EpapWebapi.Model
Imports Newtonsoft.Json

Public Class CloudApi
    ''' <summary>The size of testfile.txt, as the checker counts it (FileSize).</summary>
    Private Const TestFileSize As Integer = 5 * 1024 * 1024
    ''' <summary>The key as frmMain.DecryptString is called with it.</summary>
    Private Const DesKey As String = "<des-key>"

    Private ReadOnly m_Data As StandInData
    Private ReadOnly m_Listener As New HttpListener

    Public Sub New(ByVal data As StandInData)
        m_Data = data
        m_Listener.Prefixes.Add(data.CloudPrefix)
    End Sub

    Public Sub Start()
        m_Listener.Start()
        Dim loopThread As New Thread(AddressOf Listen) With {.IsBackground = True}
        loopThread.Start()
    End Sub

    Public Sub [Stop]()
        m_Listener.Close()
    End Sub

    Private Sub Listen()
        While m_Listener.IsListening
            Dim context As HttpListenerContext
            Try
                context = m_Listener.GetContext()
            Catch ex As Exception
                Return
            End Try
            ThreadPool.QueueUserWorkItem(Sub() Serve(context))
        End While
    End Sub

    Private Sub Serve(ByVal context As HttpListenerContext)
        Dim request As HttpListenerRequest = context.Request
        Dim response As HttpListenerResponse = context.Response
        Try
            Select Case request.HttpMethod & " " & request.Url.AbsolutePath
                Case "GET /ConnectTest/GetConnectInfoAll"
                    Dim model As New ConnectTestAllModel With {
                        .DbServers = m_Data.DbServers,
                        .DbUserID = m_Data.DbUserID,
                        .DbPassword = EncryptString(m_Data.DbPassword, DesKey),
                        .ServerInformation = m_Data.ServerInformation}
                    WriteText(response, "application/json", JsonConvert.SerializeObject(model))
                Case "GET /testfile.txt"
                    response.ContentType = "text/plain"
                    response.ContentLength64 = TestFileSize
                    Dim chunk(65535) As Byte
                    Dim watch As Stopwatch = Stopwatch.StartNew()
                    Dim sent As Long = 0
                    While sent < TestFileSize
                        Dim count As Integer = CInt(Math.Min(chunk.Length, TestFileSize - sent))
                        response.OutputStream.Write(chunk, 0, count)
                        sent += count
                        Pace(sent, watch)
                    End While
                Case "POST /ConnectTest/Upload"
                    Dim chunk(65535) As Byte
                    Dim watch As Stopwatch = Stopwatch.StartNew()
                    Dim received As Long = 0
                    Dim count As Integer = request.InputStream.Read(chunk, 0, chunk.Length)
                    While count > 0
                        received += count
                        Pace(received, watch)
                        count = request.InputStream.Read(chunk, 0, chunk.Length)
                    End While
                    response.StatusCode = 200
                Case "GET /help"
                    WriteText(response, "text/html", "<!DOCTYPE html><html><head><meta charset=""utf-8""><title>ヘルプ</title></head>" &
                        "<body><p>このページはヘルプページの代わりです (stand-in for the help page).</p></body></html>")
                Case Else
                    response.StatusCode = 404
            End Select
            response.Close()
        Catch ex As Exception
            response.Abort()
        End Try
    End Sub

    Private Shared Sub WriteText(ByVal response As HttpListenerResponse, ByVal mediaType As String, ByVal text As String)
        Dim body As Byte() = Encoding.UTF8.GetBytes(text)
        response.ContentType = mediaType & "; charset=utf-8"
        response.ContentLength64 = body.Length
        response.OutputStream.Write(body, 0, body.Length)
    End Sub

    ''' <summary>Waits until <paramref name="bytes"/> fit the rate limit since <paramref name="watch"/> started.</summary>
    Private Sub Pace(ByVal bytes As Long, ByVal watch As Stopwatch)
        If m_Data.RateLimitMbps <= 0 Then Return
        Dim due As Double = bytes * 8 / (m_Data.RateLimitMbps * 1024 * 1024) * 1000
        Dim wait As Double = due - watch.ElapsedMilliseconds
        If wait > 0 Then Thread.Sleep(CInt(wait))
    End Sub

    ''' <summary>DES over UTF-8 and Base64, the key folded to 8 bytes and used as the IV too: the encoding the cloud API's DbPassword has.</summary>
    Public Shared Function EncryptString(ByVal str As String, ByVal key As String) As String
        Dim keyBytes(7) As Byte
        Dim raw As Byte() = Encoding.UTF8.GetBytes(key)
        For i As Integer = 0 To raw.Length - 1
            keyBytes(i Mod keyBytes.Length) = keyBytes(i Mod keyBytes.Length) Xor raw(i)
        Next
        Using des As New DESCryptoServiceProvider With {.Key = keyBytes, .IV = keyBytes}
            Dim plain As Byte() = Encoding.UTF8.GetBytes(str)
            Return Convert.ToBase64String(des.CreateEncryptor().TransformFinalBlock(plain, 0, plain.Length))
        End Using
    End Function
End Class
