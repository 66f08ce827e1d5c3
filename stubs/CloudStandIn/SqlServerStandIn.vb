' Stand-in for SQL Server: as much TDS as the checker's SqlClient needs to log in and run "select @@version".
' PRELOGIN is answered with encryption not supported; LOGIN7 is accepted only for the SQL login of the data.
Imports System.Net.Sockets

Public Class SqlServerStandIn
    Private Const VersionText As String = "SQL Server stand-in (CloudStandIn) 1.0"
    ''' <summary>The name LOGINACK and ERROR give for the server.</summary>
    Private Const ServerName As String = "CloudStandIn"
    Private Const PacketPreLogin As Byte = &H12
    Private Const PacketLogin7 As Byte = &H10
    Private Const PacketSqlBatch As Byte = &H1
    Private Const PacketReply As Byte = &H4
    ''' <summary>TDS 7.2, from which DONE counts rows in 8 bytes, ERROR's line number has 4 and a batch starts with ALL_HEADERS.</summary>
    Private Const Tds72 As UInteger = &H72000000UI

    Private ReadOnly m_Data As StandInData
    Private ReadOnly m_Listener As TcpListener

    Public Sub New(ByVal data As StandInData)
        m_Data = data
        m_Listener = New TcpListener(IPAddress.Loopback, data.SqlPort)
    End Sub

    Public Sub Start()
        m_Listener.Start()
        Dim acceptThread As New Thread(AddressOf Accept) With {.IsBackground = True}
        acceptThread.Start()
    End Sub

    Public Sub [Stop]()
        m_Listener.Stop()
    End Sub

    Private Sub Accept()
        Try
            While True
                Dim client As TcpClient = m_Listener.AcceptTcpClient()
                Dim sessionThread As New Thread(Sub() Serve(client)) With {.IsBackground = True}
                sessionThread.Start()
            End While
        Catch ex As SocketException
            ' stopped
        End Try
    End Sub

    Private Sub Serve(ByVal client As TcpClient)
        Dim tdsVersion As UInteger = 0
        Using client
            Try
                Dim stream As NetworkStream = client.GetStream()
                Dim packetType As Byte
                Dim payload As Byte() = ReadMessage(stream, packetType)
                While payload IsNot Nothing
                    Select Case packetType
                        Case PacketPreLogin
                            WriteMessage(stream, PreLoginReply())
                        Case PacketLogin7
                            ' The client's TDS version is kept as sent and echoed back in
                            ' LOGINACK, whereas SQL Server answers with the version it supports
                            ' when that is lower than the client's.
                            tdsVersion = BitConverter.ToUInt32(payload, 4)
                            Dim user As String = ReadLoginString(payload, 40, False)
                            Dim password As String = ReadLoginString(payload, 44, True)
                            If user = m_Data.SqlUserID AndAlso password = m_Data.SqlPassword Then
                                WriteMessage(stream, LoginAck(tdsVersion))
                            Else
                                WriteMessage(stream, ErrorReply(tdsVersion, 18456, String.Format("Login failed for user '{0}'.", user)))
                                Return
                            End If
                        Case PacketSqlBatch
                            Dim start As Integer = If(tdsVersion >= Tds72, BitConverter.ToInt32(payload, 0), 0)
                            Dim sql As String = Encoding.Unicode.GetString(payload, start, payload.Length - start).Trim()
                            If String.Equals(sql, "select @@version", StringComparison.OrdinalIgnoreCase) Then
                                WriteMessage(stream, VersionRow(tdsVersion))
                            Else
                                ' Any batch other than select @@version gets error 102 with this
                                ' stub's own text, whereas SQL Server would run the batch and uses
                                ' 102 only for a syntax error.
                                WriteMessage(stream, ErrorReply(tdsVersion, 102, "The stand-in answers only select @@version."))
                            End If
                        ' Any other packet type, such as an RPC request (type 3) or an attention
                        ' (6), ends the session here, whereas SQL Server would answer it.
                        Case Else
                            Return
                    End Select
                    payload = ReadMessage(stream, packetType)
                End While
            Catch ex As IOException
                ' the client went away
            End Try
        End Using
    End Sub

    ''' <summary>Reads the packets of one message up to the one marked end of message; Nothing when the client closed.</summary>
    Private Shared Function ReadMessage(ByVal stream As Stream, ByRef packetType As Byte) As Byte()
        Dim message As New MemoryStream
        Dim header(7) As Byte
        Do
            If Not ReadFully(stream, header, 8) Then Return Nothing
            packetType = header(0)
            Dim body((header(2) * 256 + header(3)) - 9) As Byte
            If Not ReadFully(stream, body, body.Length) Then Return Nothing
            message.Write(body, 0, body.Length)
        Loop Until (header(1) And 1) = 1
        Return message.ToArray()
    End Function

    Private Shared Function ReadFully(ByVal stream As Stream, ByVal buffer As Byte(), ByVal count As Integer) As Boolean
        Dim done As Integer = 0
        While done < count
            Dim n As Integer = stream.Read(buffer, done, count - done)
            If n = 0 Then Return False
            done += n
        End While
        Return True
    End Function

    Private Shared Sub WriteMessage(ByVal stream As Stream, ByVal body As Byte())
        Dim length As Integer = body.Length + 8
        ' Every reply goes out as a single packet with SPID 0 and packet number 1, whereas SQL
        ' Server puts the session's SPID in the header and splits long replies at the negotiated
        ' packet size.
        Dim header As Byte() = {PacketReply, 1, CByte(length >> 8), CByte(length And &HFF), 0, 0, 1, 0}
        stream.Write(header, 0, header.Length)
        stream.Write(body, 0, body.Length)
    End Sub

    ''' <summary>A LOGIN7 string from its offset and length pair at <paramref name="position"/>; the password's bytes are unscrambled (XOR A5, nibbles swapped).</summary>
    Private Shared Function ReadLoginString(ByVal login As Byte(), ByVal position As Integer, ByVal isPassword As Boolean) As String
        Dim offset As Integer = BitConverter.ToUInt16(login, position)
        Dim bytes(BitConverter.ToUInt16(login, position + 2) * 2 - 1) As Byte
        Array.Copy(login, offset, bytes, 0, bytes.Length)
        If isPassword Then
            For i As Integer = 0 To bytes.Length - 1
                Dim b As Integer = bytes(i) Xor &HA5
                bytes(i) = CByte(((b << 4) Or (b >> 4)) And &HFF)
            Next
        End If
        Return Encoding.Unicode.GetString(bytes)
    End Function

    Private Shared Function PreLoginReply() As Byte()
        ' VERSION (6 bytes), ENCRYPTION = not supported, INSTOPT = 0, MARS = off, then the data
        Return {0, 0, 21, 0, 6, 1, 0, 27, 0, 1, 2, 0, 28, 0, 1, 4, 0, 29, 0, 1, &HFF,
                1, 0, 0, 0, 0, 0, 2, 0, 0}
    End Function

    ''' <summary>LOGINACK, whose TDS version is big-endian where LOGIN7's is little-endian, then DONE.</summary>
    Private Shared Function LoginAck(ByVal tdsVersion As UInteger) As Byte()
        ' Only LOGINACK and DONE are sent, whereas SQL Server sends ENVCHANGE tokens for the
        ' database, language, collation and packet size around its LOGINACK, so a client sees none
        ' of those changes from this stub.
        Dim token As New MemoryStream
        Dim w As New BinaryWriter(token)
        Dim name As Byte() = Encoding.Unicode.GetBytes(ServerName)
        w.Write(CByte(&HAD))
        w.Write(CUShort(1 + 4 + 1 + name.Length + 4))
        w.Write(CByte(1))
        Dim version As Byte() = BitConverter.GetBytes(tdsVersion)
        Array.Reverse(version)
        w.Write(version)
        w.Write(CByte(name.Length \ 2))
        w.Write(name)
        w.Write(New Byte() {1, 0, 0, 0})
        WriteDone(w, tdsVersion, 0, 0, 0)
        Return token.ToArray()
    End Function

    Private Shared Function ErrorReply(ByVal tdsVersion As UInteger, ByVal number As Integer, ByVal message As String) As Byte()
        Dim token As New MemoryStream
        Dim w As New BinaryWriter(token)
        Dim text As Byte() = Encoding.Unicode.GetBytes(message)
        Dim server As Byte() = Encoding.Unicode.GetBytes(ServerName)
        Dim lineSize As Integer = If(tdsVersion >= Tds72, 4, 2)
        w.Write(CByte(&HAA))
        w.Write(CUShort(4 + 1 + 1 + 2 + text.Length + 1 + server.Length + 1 + lineSize))
        w.Write(number)
        w.Write(CByte(1))
        w.Write(CByte(14))
        w.Write(CUShort(text.Length \ 2))
        w.Write(text)
        w.Write(CByte(server.Length \ 2))
        w.Write(server)
        w.Write(CByte(0))
        w.Write(New Byte(lineSize - 1) {})
        WriteDone(w, tdsVersion, 2, 0, 0)
        Return token.ToArray()
    End Function

    ''' <summary>COLMETADATA of one unnamed nvarchar column, one ROW holding the version text, DONE.</summary>
    Private Shared Function VersionRow(ByVal tdsVersion As UInteger) As Byte()
        Dim token As New MemoryStream
        Dim w As New BinaryWriter(token)
        Dim text As Byte() = Encoding.Unicode.GetBytes(VersionText)
        w.Write(CByte(&H81))
        w.Write(CUShort(1))
        If tdsVersion >= Tds72 Then w.Write(0UI) Else w.Write(CUShort(0))
        w.Write(CUShort(0))
        w.Write(CByte(&HE7))
        w.Write(CUShort(600))
        w.Write(New Byte() {9, 4, &HD0, 0, &H34})
        w.Write(CByte(0))
        w.Write(CByte(&HD1))
        w.Write(CUShort(text.Length))
        w.Write(text)
        WriteDone(w, tdsVersion, &H10, &HC1, 1)
        Return token.ToArray()
    End Function

    Private Shared Sub WriteDone(ByVal w As BinaryWriter, ByVal tdsVersion As UInteger, ByVal status As UShort, ByVal command As UShort, ByVal rows As Integer)
        w.Write(CByte(&HFD))
        w.Write(status)
        w.Write(command)
        If tdsVersion >= Tds72 Then w.Write(CLng(rows)) Else w.Write(rows)
    End Sub
End Class
