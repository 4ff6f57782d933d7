''' <summary>
''' Lets the user choose a connection option, then runs the NetworkConfig tool and waits for it to
''' exit before hiding the form. Both OK and Cancel clear the password box on frmMain, so it must be
''' entered again after this form closes.
''' </summary>
Public Class frmConnections

    Private Sub mnuOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOK.Click
        If optDALSALORWiFi.Checked = True Then
            lblWiFiWarning.Visible = True
            Me.mnuOK.Enabled = False
            Me.mnuCancel.Enabled = False
            ' DoEvents lets the warning label and the disabled menus repaint before WaitForExit
            ' blocks the UI thread until the tool closes.
            System.Windows.Forms.Application.DoEvents()
            Dim p As New Process
            p.StartInfo.FileName = "\Program Files\DALSALORApps\NetworkConfig\NetworkConfig.exe"
            p.Start()
            p.WaitForExit()
            p.Dispose()
            frmMain.txtPassword.Text = ""
            lblWiFiWarning.Visible = False
            Me.mnuOK.Enabled = True
            Me.mnuCancel.Enabled = True
            Me.Hide()
        Else
            lblWiFiWarning.Visible = True
            Me.mnuOK.Enabled = False
            Me.mnuCancel.Enabled = False
            System.Windows.Forms.Application.DoEvents()
            Dim p As New Process
            p.StartInfo.FileName = "\Program Files\DALSALORApps\NetworkConfig\NetworkConfig.exe"
            ' Only this branch passes -r; when the optDALSALORWiFi option is checked, the tool
            ' runs with no arguments.
            p.StartInfo.Arguments = "-r"
            p.Start()
            p.WaitForExit()
            p.Dispose()
            frmMain.txtPassword.Text = ""
            lblWiFiWarning.Visible = False
            Me.mnuOK.Enabled = True
            Me.mnuCancel.Enabled = True
            Me.Hide()

        End If

    End Sub

    Private Sub mnuCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCancel.Click
        frmMain.txtPassword.Text = ""
        Me.Hide()

    End Sub
End Class
