' Stand-in data: what the cloud web API stand-in serves and what the SQL Server stand-in accepts.
Imports Jalnorex.EpapCloud.EpapWebapi.Model
Imports Newtonsoft.Json

''' <summary>The cloud's server information with a plain DbPassword, the stand-ins' addresses and the SQL login they accept.</summary>
Public Class StandInData
    Inherits ConnectTestAllModel

    ''' <summary>HttpListener prefix of the cloud web API, such as "http://127.0.0.1:18080/".</summary>
    Public Property CloudPrefix As String
    Public Property SqlPort As Integer
    Public Property SqlUserID As String
    Public Property SqlPassword As String
    ''' <summary>Transfer rate limit for downloads and uploads in Mbit/s as the checker counts them (2^20 bits); 0 for none.</summary>
    Public Property RateLimitMbps As Double

    Public Shared Function Load(ByVal path As String) As StandInData
        Return JsonConvert.DeserializeObject(Of StandInData)(File.ReadAllText(path))
    End Function
End Class
