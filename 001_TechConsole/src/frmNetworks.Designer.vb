<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNetworks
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
        Me.mainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnuTimer = New System.Windows.Forms.MenuItem
        Me.mnuOff = New System.Windows.Forms.MenuItem
        Me.mnuOn = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.txtAS = New System.Windows.Forms.TextBox
        Me.txtGPRS = New System.Windows.Forms.TextBox
        Me.txtWifi = New System.Windows.Forms.TextBox
        Me.txtBT = New System.Windows.Forms.TextBox
        Me.txt4Port = New System.Windows.Forms.TextBox
        Me.txtDCHP = New System.Windows.Forms.TextBox
        Me.txtConnectionCount = New System.Windows.Forms.TextBox
        Me.Timer1 = New System.Windows.Forms.Timer
        Me.txtwifidchp = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'mainMenu1
        '
        Me.mainMenu1.MenuItems.Add(Me.mnuTimer)
        '
        'mnuTimer
        '
        Me.mnuTimer.MenuItems.Add(Me.mnuOff)
        Me.mnuTimer.MenuItems.Add(Me.mnuOn)
        Me.mnuTimer.MenuItems.Add(Me.mnuExit)
        Me.mnuTimer.Text = "Timer Setting"
        '
        'mnuOff
        '
        Me.mnuOff.Text = "Turn Of&f"
        '
        'mnuOn
        '
        Me.mnuOn.Text = "Turn O&n"
        '
        'mnuExit
        '
        Me.mnuExit.Text = "E&xit"
        '
        'txtAS
        '
        Me.txtAS.Location = New System.Drawing.Point(21, 72)
        Me.txtAS.Name = "txtAS"
        Me.txtAS.Size = New System.Drawing.Size(201, 21)
        Me.txtAS.TabIndex = 0
        '
        'txtGPRS
        '
        Me.txtGPRS.Location = New System.Drawing.Point(21, 99)
        Me.txtGPRS.Name = "txtGPRS"
        Me.txtGPRS.Size = New System.Drawing.Size(201, 21)
        Me.txtGPRS.TabIndex = 1
        '
        'txtWifi
        '
        Me.txtWifi.Location = New System.Drawing.Point(21, 126)
        Me.txtWifi.Name = "txtWifi"
        Me.txtWifi.Size = New System.Drawing.Size(201, 21)
        Me.txtWifi.TabIndex = 2
        '
        'txtBT
        '
        Me.txtBT.Location = New System.Drawing.Point(21, 154)
        Me.txtBT.Name = "txtBT"
        Me.txtBT.Size = New System.Drawing.Size(201, 21)
        Me.txtBT.TabIndex = 3
        '
        'txt4Port
        '
        Me.txt4Port.Location = New System.Drawing.Point(21, 181)
        Me.txt4Port.Name = "txt4Port"
        Me.txt4Port.Size = New System.Drawing.Size(201, 21)
        Me.txt4Port.TabIndex = 4
        '
        'txtDCHP
        '
        Me.txtDCHP.Location = New System.Drawing.Point(21, 208)
        Me.txtDCHP.Name = "txtDCHP"
        Me.txtDCHP.Size = New System.Drawing.Size(201, 21)
        Me.txtDCHP.TabIndex = 5
        '
        'txtConnectionCount
        '
        Me.txtConnectionCount.Location = New System.Drawing.Point(21, 3)
        Me.txtConnectionCount.Name = "txtConnectionCount"
        Me.txtConnectionCount.Size = New System.Drawing.Size(201, 21)
        Me.txtConnectionCount.TabIndex = 6
        '
        'Timer1
        '
        '
        'txtwifidchp
        '
        Me.txtwifidchp.Location = New System.Drawing.Point(21, 235)
        Me.txtwifidchp.Name = "txtwifidchp"
        Me.txtwifidchp.Size = New System.Drawing.Size(201, 21)
        Me.txtwifidchp.TabIndex = 7
        '
        'frmNetworks
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtwifidchp)
        Me.Controls.Add(Me.txtConnectionCount)
        Me.Controls.Add(Me.txtDCHP)
        Me.Controls.Add(Me.txt4Port)
        Me.Controls.Add(Me.txtBT)
        Me.Controls.Add(Me.txtWifi)
        Me.Controls.Add(Me.txtGPRS)
        Me.Controls.Add(Me.txtAS)
        Me.Menu = Me.mainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmNetworks"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtAS As System.Windows.Forms.TextBox
    Friend WithEvents txtGPRS As System.Windows.Forms.TextBox
    Private mainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuTimer As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOff As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOn As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents txtWifi As System.Windows.Forms.TextBox
    Friend WithEvents txtBT As System.Windows.Forms.TextBox
    Friend WithEvents txt4Port As System.Windows.Forms.TextBox
    Friend WithEvents txtDCHP As System.Windows.Forms.TextBox
    Friend WithEvents txtConnectionCount As System.Windows.Forms.TextBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents txtwifidchp As System.Windows.Forms.TextBox

End Class
