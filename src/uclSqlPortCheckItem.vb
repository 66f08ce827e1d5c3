''' <summary>One row of the SQL Server port check: a state picture and a result text.</summary>
Public Class uclSqlPortCheckItem
    ''' <summary>The database server ("host,port") this row checks.</summary>
    Public Property ConnectServer As String

    ''' <summary>True: the row is one server's and names it; False: the single summary row.</summary>
    Public Property IsEpapCloudInstalled As Boolean

    Public Sub SetState(ByVal image As Image, ByVal sizeMode As PictureBoxSizeMode, ByVal text As String, ByVal isBold As Boolean, ByVal color As Color)
        picState.Image = image
        picState.SizeMode = sizeMode
        lblState.Text = If(IsEpapCloudInstalled, ConnectServer & "  " & text, text)
        lblState.Font = New Font(lblState.Font, If(isBold, FontStyle.Bold, FontStyle.Regular))
        lblState.ForeColor = color
    End Sub
End Class
