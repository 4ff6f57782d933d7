''' <summary>
''' Opens the Networks and Connections screens from the main menu through their default instances,
''' so repeated clicks show the same window.
''' </summary>
Public Class frmMain

    Private Sub mnuNetworks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNetworks.Click
        frmNetworks.Show()
    End Sub

    Private Sub mnuConnections_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConnections.Click
        frmConnections.Show()
    End Sub
End Class
