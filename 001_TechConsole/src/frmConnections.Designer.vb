<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConnections
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.optDALSALORWiFi = New System.Windows.Forms.RadioButton
        Me.optNonDALSALORWiFi = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblWiFiWarning = New System.Windows.Forms.Label
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnuOK = New System.Windows.Forms.MenuItem
        Me.mnuCancel = New System.Windows.Forms.MenuItem
        Me.SuspendLayout()
        '
        'optDALSALORWiFi
        '
        Me.optDALSALORWiFi.Location = New System.Drawing.Point(36, 103)
        Me.optDALSALORWiFi.Name = "optDALSALORWiFi"
        Me.optDALSALORWiFi.Size = New System.Drawing.Size(175, 20)
        Me.optDALSALORWiFi.TabIndex = 0
        Me.optDALSALORWiFi.Text = "DALSALOR Brown Wi-Fi"
        '
        'optNonDALSALORWiFi
        '
        Me.optNonDALSALORWiFi.Location = New System.Drawing.Point(36, 129)
        Me.optNonDALSALORWiFi.Name = "optNonDALSALORWiFi"
        Me.optNonDALSALORWiFi.Size = New System.Drawing.Size(175, 20)
        Me.optNonDALSALORWiFi.TabIndex = 1
        Me.optNonDALSALORWiFi.Text = "Non DALSALOR Wi-Fi"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(36, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(175, 64)
        Me.Label1.Text = "Please select the type of Wi-Fi Connection you are attempting to connect."
        '
        'lblWiFiWarning
        '
        Me.lblWiFiWarning.Location = New System.Drawing.Point(36, 174)
        Me.lblWiFiWarning.Name = "lblWiFiWarning"
        Me.lblWiFiWarning.Size = New System.Drawing.Size(175, 64)
        Me.lblWiFiWarning.Text = "Please wait, your settings are being applied.  This may take a few minutes."
        Me.lblWiFiWarning.Visible = False
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.Add(Me.mnuOK)
        Me.MainMenu1.MenuItems.Add(Me.mnuCancel)
        '
        'mnuOK
        '
        Me.mnuOK.Text = "OK"
        '
        'mnuCancel
        '
        Me.mnuCancel.Text = "Cancel"
        '
        'frmConnections
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(257, 268)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblWiFiWarning)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.optNonDALSALORWiFi)
        Me.Controls.Add(Me.optDALSALORWiFi)
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmConnections"
        Me.Text = "Connections"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents optDALSALORWiFi As System.Windows.Forms.RadioButton
    Friend WithEvents optNonDALSALORWiFi As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblWiFiWarning As System.Windows.Forms.Label
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuOK As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCancel As System.Windows.Forms.MenuItem
End Class
