Imports System.IO

''' <summary>Appends timestamped lines to a log file beside the program; safe to call from any thread.</summary>
Public Class Logger
    Public Shared ReadOnly Property Instance As New Logger

    Private ReadOnly m_LogPath As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ePAPCloudConnectChecker.log")

    Public Sub WriteLine(ByVal text As String)
        SyncLock Me
            File.AppendAllText(m_LogPath, String.Format("{0:yyyy/MM/dd HH:mm:ss.fff} {1}", DateTime.Now, text) & Environment.NewLine)
        End SyncLock
    End Sub
End Class
