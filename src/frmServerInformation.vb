''' <summary>Shows the cloud's server information read-only.</summary>
Public Class frmServerInformation
    ''' <summary>
    ''' Replaces any earlier text in full, so each call shows only the latest information.
    ''' </summary>
    Public Sub SetInformationText(ByVal text As String)
        txtInformation.Text = text
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub
End Class
