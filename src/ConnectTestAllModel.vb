Namespace Global.Jalnorex.EpapCloud.EpapWebapi.Model
    ''' <summary>The cloud web API's answer to ConnectTest/GetConnectInfoAll.</summary>
    Public Class ConnectTestAllModel
        ''' <summary>Database servers as "host,port".</summary>
        Public Property DbServers As List(Of String)
        Public Property DbUserID As String
        ''' <summary>Base64 of the DES-encrypted password, as frmMain.DecryptString reads it.</summary>
        Public Property DbPassword As String
        ''' <summary>Text for the server-information dialog.</summary>
        Public Property ServerInformation As String
    End Class
End Namespace
