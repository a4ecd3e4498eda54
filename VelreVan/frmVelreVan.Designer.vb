<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVelreVan
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVelreVan))
        Me.btnClose = New System.Windows.Forms.Button
        Me.lblStatus = New System.Windows.Forms.Label
        Me.TimerDeviceMessage = New System.Windows.Forms.Timer(Me.components)
        Me.TimerProcess = New System.Windows.Forms.Timer(Me.components)
        Me.mnuBlueCheck = New System.Windows.Forms.MenuStrip
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuConfigure = New System.Windows.Forms.ToolStripMenuItem
        Me.BlueCheckPortToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BlueCheckSerialNumberToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FingersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TestModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLogon = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ShowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.nIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.tssStatusLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.tssBlueCheckStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.ssStatus = New System.Windows.Forms.StatusStrip
        Me.tssServerStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.pbFP1 = New System.Windows.Forms.PictureBox
        Me.pbFP2 = New System.Windows.Forms.PictureBox
        Me.Fps1 = New VelreVan.FPS.FPS
        Me.mnuBlueCheck.SuspendLayout()
        Me.cmsMenu.SuspendLayout()
        Me.ssStatus.SuspendLayout()
        CType(Me.pbFP1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbFP2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(469, 468)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(69, 21)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lblStatus
        '
        Me.lblStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStatus.Location = New System.Drawing.Point(12, 48)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(526, 456)
        Me.lblStatus.TabIndex = 4
        '
        'TimerProcess
        '
        Me.TimerProcess.Enabled = True
        Me.TimerProcess.Interval = 1000
        '
        'mnuBlueCheck
        '
        Me.mnuBlueCheck.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuExit, Me.mnuConfigure, Me.mnuLogon})
        Me.mnuBlueCheck.Location = New System.Drawing.Point(0, 0)
        Me.mnuBlueCheck.Name = "mnuBlueCheck"
        Me.mnuBlueCheck.Size = New System.Drawing.Size(790, 24)
        Me.mnuBlueCheck.TabIndex = 5
        Me.mnuBlueCheck.Text = "MenuStrip1"
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(37, 20)
        Me.mnuExit.Text = "Exit"
        '
        'mnuConfigure
        '
        Me.mnuConfigure.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BlueCheckPortToolStripMenuItem, Me.BlueCheckSerialNumberToolStripMenuItem, Me.FingersToolStripMenuItem, Me.TestModeToolStripMenuItem})
        Me.mnuConfigure.Name = "mnuConfigure"
        Me.mnuConfigure.ShowShortcutKeys = False
        Me.mnuConfigure.Size = New System.Drawing.Size(72, 20)
        Me.mnuConfigure.Text = "Configure"
        '
        'BlueCheckPortToolStripMenuItem
        '
        Me.BlueCheckPortToolStripMenuItem.Enabled = False
        Me.BlueCheckPortToolStripMenuItem.Name = "BlueCheckPortToolStripMenuItem"
        Me.BlueCheckPortToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.BlueCheckPortToolStripMenuItem.Text = "Blue Check Port"
        '
        'BlueCheckSerialNumberToolStripMenuItem
        '
        Me.BlueCheckSerialNumberToolStripMenuItem.Enabled = False
        Me.BlueCheckSerialNumberToolStripMenuItem.Name = "BlueCheckSerialNumberToolStripMenuItem"
        Me.BlueCheckSerialNumberToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.BlueCheckSerialNumberToolStripMenuItem.Text = "Blue Check Serial Number"
        '
        'FingersToolStripMenuItem
        '
        Me.FingersToolStripMenuItem.Enabled = False
        Me.FingersToolStripMenuItem.Name = "FingersToolStripMenuItem"
        Me.FingersToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.FingersToolStripMenuItem.Text = "Fingers"
        '
        'TestModeToolStripMenuItem
        '
        Me.TestModeToolStripMenuItem.Enabled = False
        Me.TestModeToolStripMenuItem.Name = "TestModeToolStripMenuItem"
        Me.TestModeToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.TestModeToolStripMenuItem.Text = "Test Mode"
        '
        'mnuLogon
        '
        Me.mnuLogon.Name = "mnuLogon"
        Me.mnuLogon.Size = New System.Drawing.Size(53, 20)
        Me.mnuLogon.Text = "Logon"
        '
        'cmsMenu
        '
        Me.cmsMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.cmsMenu.Name = "cmsMenu"
        Me.cmsMenu.Size = New System.Drawing.Size(104, 48)
        '
        'ShowToolStripMenuItem
        '
        Me.ShowToolStripMenuItem.Name = "ShowToolStripMenuItem"
        Me.ShowToolStripMenuItem.Size = New System.Drawing.Size(103, 22)
        Me.ShowToolStripMenuItem.Text = "Show"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(103, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'nIcon
        '
        Me.nIcon.Icon = CType(resources.GetObject("nIcon.Icon"), System.Drawing.Icon)
        Me.nIcon.Text = "PELLETO Blue Check Monitor"
        Me.nIcon.Visible = True
        '
        'tssStatusLabel
        '
        Me.tssStatusLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tssStatusLabel.Name = "tssStatusLabel"
        Me.tssStatusLabel.Size = New System.Drawing.Size(43, 19)
        Me.tssStatusLabel.Text = "Status"
        '
        'tssBlueCheckStatus
        '
        Me.tssBlueCheckStatus.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tssBlueCheckStatus.Name = "tssBlueCheckStatus"
        Me.tssBlueCheckStatus.Size = New System.Drawing.Size(183, 19)
        Me.tssBlueCheckStatus.Text = "Blue Check Status: Disconnected"
        '
        'ssStatus
        '
        Me.ssStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tssStatusLabel, Me.tssBlueCheckStatus, Me.tssServerStatus})
        Me.ssStatus.Location = New System.Drawing.Point(0, 522)
        Me.ssStatus.Name = "ssStatus"
        Me.ssStatus.Size = New System.Drawing.Size(790, 24)
        Me.ssStatus.TabIndex = 6
        Me.ssStatus.Text = "BlueCheck Status:"
        '
        'tssServerStatus
        '
        Me.tssServerStatus.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tssServerStatus.Name = "tssServerStatus"
        Me.tssServerStatus.Size = New System.Drawing.Size(156, 19)
        Me.tssServerStatus.Text = "Server Status: Disconnected"
        '
        'pbFP1
        '
        Me.pbFP1.Location = New System.Drawing.Point(556, 48)
        Me.pbFP1.Name = "pbFP1"
        Me.pbFP1.Size = New System.Drawing.Size(225, 225)
        Me.pbFP1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbFP1.TabIndex = 7
        Me.pbFP1.TabStop = False
        Me.pbFP1.WaitOnLoad = True
        '
        'pbFP2
        '
        Me.pbFP2.Location = New System.Drawing.Point(556, 279)
        Me.pbFP2.Name = "pbFP2"
        Me.pbFP2.Size = New System.Drawing.Size(225, 225)
        Me.pbFP2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbFP2.TabIndex = 8
        Me.pbFP2.TabStop = False
        Me.pbFP2.WaitOnLoad = True
        '
        'Fps1
        '
        Me.Fps1.Credentials = Nothing
        Me.Fps1.Url = "https://fps-server.example/fps/fps.asmx"
        Me.Fps1.UseDefaultCredentials = False
        '
        'frmVelreVan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(790, 546)
        Me.Controls.Add(Me.pbFP2)
        Me.Controls.Add(Me.pbFP1)
        Me.Controls.Add(Me.ssStatus)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.mnuBlueCheck)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.mnuBlueCheck
        Me.MaximizeBox = False
        Me.Name = "frmVelreVan"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PELLETO Blue Check Monitor (v1.17)"
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.mnuBlueCheck.ResumeLayout(False)
        Me.mnuBlueCheck.PerformLayout()
        Me.cmsMenu.ResumeLayout(False)
        Me.ssStatus.ResumeLayout(False)
        Me.ssStatus.PerformLayout()
        CType(Me.pbFP1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbFP2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents TimerDeviceMessage As System.Windows.Forms.Timer
    Friend WithEvents TimerProcess As System.Windows.Forms.Timer
    Friend WithEvents mnuBlueCheck As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuConfigure As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BlueCheckPortToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FingersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BlueCheckSerialNumberToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ShowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents nIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents tssStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tssBlueCheckStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ssStatus As System.Windows.Forms.StatusStrip
    Friend WithEvents tssServerStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TestModeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pbFP1 As System.Windows.Forms.PictureBox
    Friend WithEvents pbFP2 As System.Windows.Forms.PictureBox
    Friend WithEvents Fps1 As VelreVan.FPS.FPS
    Friend WithEvents mnuLogon As System.Windows.Forms.ToolStripMenuItem

End Class
