<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.tmrProcess = New System.Windows.Forms.Timer(Me.components)
        Me.pbox_Frame = New System.Windows.Forms.PictureBox()
        Me.txtMsg = New System.Windows.Forms.TextBox()
        Me.pbox_Face1 = New System.Windows.Forms.PictureBox()
        Me.pbox_Face2 = New System.Windows.Forms.PictureBox()
        Me.pbox_Face3 = New System.Windows.Forms.PictureBox()
        Me.pbox_Face4 = New System.Windows.Forms.PictureBox()
        Me.pbox_Logo = New System.Windows.Forms.PictureBox()
        Me.txt_Face1 = New System.Windows.Forms.TextBox()
        Me.txt_Face2 = New System.Windows.Forms.TextBox()
        Me.txt_Face3 = New System.Windows.Forms.TextBox()
        Me.txt_Face4 = New System.Windows.Forms.TextBox()
        Me.txt_Face8 = New System.Windows.Forms.TextBox()
        Me.txt_Face7 = New System.Windows.Forms.TextBox()
        Me.txt_Face6 = New System.Windows.Forms.TextBox()
        Me.txt_Face5 = New System.Windows.Forms.TextBox()
        Me.pbox_Face8 = New System.Windows.Forms.PictureBox()
        Me.pbox_Face7 = New System.Windows.Forms.PictureBox()
        Me.pbox_Face6 = New System.Windows.Forms.PictureBox()
        Me.pbox_Face5 = New System.Windows.Forms.PictureBox()
        CType(Me.pbox_Frame, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbox_Face1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbox_Face2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbox_Face3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbox_Face4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbox_Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbox_Face8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbox_Face7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbox_Face6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbox_Face5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tmrProcess
        '
        Me.tmrProcess.Interval = 1
        '
        'pbox_Frame
        '
        Me.pbox_Frame.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbox_Frame.Location = New System.Drawing.Point(442, 267)
        Me.pbox_Frame.Name = "pbox_Frame"
        Me.pbox_Frame.Size = New System.Drawing.Size(355, 200)
        Me.pbox_Frame.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbox_Frame.TabIndex = 0
        Me.pbox_Frame.TabStop = False
        '
        'txtMsg
        '
        Me.txtMsg.Location = New System.Drawing.Point(12, 676)
        Me.txtMsg.Multiline = True
        Me.txtMsg.Name = "txtMsg"
        Me.txtMsg.ReadOnly = True
        Me.txtMsg.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMsg.Size = New System.Drawing.Size(1127, 71)
        Me.txtMsg.TabIndex = 1
        '
        'pbox_Face1
        '
        Me.pbox_Face1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbox_Face1.Location = New System.Drawing.Point(12, 87)
        Me.pbox_Face1.Name = "pbox_Face1"
        Me.pbox_Face1.Size = New System.Drawing.Size(185, 232)
        Me.pbox_Face1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbox_Face1.TabIndex = 2
        Me.pbox_Face1.TabStop = False
        '
        'pbox_Face2
        '
        Me.pbox_Face2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbox_Face2.Location = New System.Drawing.Point(207, 87)
        Me.pbox_Face2.Name = "pbox_Face2"
        Me.pbox_Face2.Size = New System.Drawing.Size(185, 232)
        Me.pbox_Face2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbox_Face2.TabIndex = 3
        Me.pbox_Face2.TabStop = False
        '
        'pbox_Face3
        '
        Me.pbox_Face3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbox_Face3.Location = New System.Drawing.Point(12, 379)
        Me.pbox_Face3.Name = "pbox_Face3"
        Me.pbox_Face3.Size = New System.Drawing.Size(185, 232)
        Me.pbox_Face3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbox_Face3.TabIndex = 4
        Me.pbox_Face3.TabStop = False
        '
        'pbox_Face4
        '
        Me.pbox_Face4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbox_Face4.Location = New System.Drawing.Point(207, 379)
        Me.pbox_Face4.Name = "pbox_Face4"
        Me.pbox_Face4.Size = New System.Drawing.Size(185, 232)
        Me.pbox_Face4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbox_Face4.TabIndex = 5
        Me.pbox_Face4.TabStop = False
        '
        'pbox_Logo
        '
        Me.pbox_Logo.Image = CType(resources.GetObject("pbox_Logo.Image"), System.Drawing.Image)
        Me.pbox_Logo.Location = New System.Drawing.Point(439, 12)
        Me.pbox_Logo.Name = "pbox_Logo"
        Me.pbox_Logo.Size = New System.Drawing.Size(377, 65)
        Me.pbox_Logo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbox_Logo.TabIndex = 6
        Me.pbox_Logo.TabStop = False
        '
        'txt_Face1
        '
        Me.txt_Face1.Location = New System.Drawing.Point(12, 334)
        Me.txt_Face1.Name = "txt_Face1"
        Me.txt_Face1.ReadOnly = True
        Me.txt_Face1.Size = New System.Drawing.Size(185, 20)
        Me.txt_Face1.TabIndex = 7
        Me.txt_Face1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_Face2
        '
        Me.txt_Face2.Location = New System.Drawing.Point(207, 334)
        Me.txt_Face2.Name = "txt_Face2"
        Me.txt_Face2.ReadOnly = True
        Me.txt_Face2.Size = New System.Drawing.Size(185, 20)
        Me.txt_Face2.TabIndex = 8
        Me.txt_Face2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_Face3
        '
        Me.txt_Face3.Location = New System.Drawing.Point(12, 617)
        Me.txt_Face3.Name = "txt_Face3"
        Me.txt_Face3.ReadOnly = True
        Me.txt_Face3.Size = New System.Drawing.Size(185, 20)
        Me.txt_Face3.TabIndex = 9
        Me.txt_Face3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_Face4
        '
        Me.txt_Face4.Location = New System.Drawing.Point(207, 617)
        Me.txt_Face4.Name = "txt_Face4"
        Me.txt_Face4.ReadOnly = True
        Me.txt_Face4.Size = New System.Drawing.Size(185, 20)
        Me.txt_Face4.TabIndex = 10
        Me.txt_Face4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_Face8
        '
        Me.txt_Face8.Location = New System.Drawing.Point(1038, 617)
        Me.txt_Face8.Name = "txt_Face8"
        Me.txt_Face8.ReadOnly = True
        Me.txt_Face8.Size = New System.Drawing.Size(185, 20)
        Me.txt_Face8.TabIndex = 18
        Me.txt_Face8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_Face7
        '
        Me.txt_Face7.Location = New System.Drawing.Point(845, 617)
        Me.txt_Face7.Name = "txt_Face7"
        Me.txt_Face7.ReadOnly = True
        Me.txt_Face7.Size = New System.Drawing.Size(185, 20)
        Me.txt_Face7.TabIndex = 17
        Me.txt_Face7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_Face6
        '
        Me.txt_Face6.Location = New System.Drawing.Point(1038, 334)
        Me.txt_Face6.Name = "txt_Face6"
        Me.txt_Face6.ReadOnly = True
        Me.txt_Face6.Size = New System.Drawing.Size(185, 20)
        Me.txt_Face6.TabIndex = 16
        Me.txt_Face6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_Face5
        '
        Me.txt_Face5.Location = New System.Drawing.Point(845, 334)
        Me.txt_Face5.Name = "txt_Face5"
        Me.txt_Face5.ReadOnly = True
        Me.txt_Face5.Size = New System.Drawing.Size(185, 20)
        Me.txt_Face5.TabIndex = 15
        Me.txt_Face5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'pbox_Face8
        '
        Me.pbox_Face8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbox_Face8.Location = New System.Drawing.Point(1038, 379)
        Me.pbox_Face8.Name = "pbox_Face8"
        Me.pbox_Face8.Size = New System.Drawing.Size(185, 232)
        Me.pbox_Face8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbox_Face8.TabIndex = 14
        Me.pbox_Face8.TabStop = False
        '
        'pbox_Face7
        '
        Me.pbox_Face7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbox_Face7.Location = New System.Drawing.Point(845, 379)
        Me.pbox_Face7.Name = "pbox_Face7"
        Me.pbox_Face7.Size = New System.Drawing.Size(185, 232)
        Me.pbox_Face7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbox_Face7.TabIndex = 13
        Me.pbox_Face7.TabStop = False
        '
        'pbox_Face6
        '
        Me.pbox_Face6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbox_Face6.Location = New System.Drawing.Point(1038, 87)
        Me.pbox_Face6.Name = "pbox_Face6"
        Me.pbox_Face6.Size = New System.Drawing.Size(185, 232)
        Me.pbox_Face6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbox_Face6.TabIndex = 12
        Me.pbox_Face6.TabStop = False
        '
        'pbox_Face5
        '
        Me.pbox_Face5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbox_Face5.Location = New System.Drawing.Point(845, 87)
        Me.pbox_Face5.Name = "pbox_Face5"
        Me.pbox_Face5.Size = New System.Drawing.Size(185, 232)
        Me.pbox_Face5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbox_Face5.TabIndex = 11
        Me.pbox_Face5.TabStop = False
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.ClientSize = New System.Drawing.Size(1159, 759)
        Me.Controls.Add(Me.txt_Face8)
        Me.Controls.Add(Me.txt_Face7)
        Me.Controls.Add(Me.txt_Face6)
        Me.Controls.Add(Me.txt_Face5)
        Me.Controls.Add(Me.pbox_Face8)
        Me.Controls.Add(Me.pbox_Face7)
        Me.Controls.Add(Me.pbox_Face6)
        Me.Controls.Add(Me.pbox_Face5)
        Me.Controls.Add(Me.txt_Face4)
        Me.Controls.Add(Me.txt_Face3)
        Me.Controls.Add(Me.txt_Face2)
        Me.Controls.Add(Me.txt_Face1)
        Me.Controls.Add(Me.pbox_Logo)
        Me.Controls.Add(Me.pbox_Face4)
        Me.Controls.Add(Me.pbox_Face3)
        Me.Controls.Add(Me.pbox_Face2)
        Me.Controls.Add(Me.pbox_Face1)
        Me.Controls.Add(Me.txtMsg)
        Me.Controls.Add(Me.pbox_Frame)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Main"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Webcam Face Finder"
        CType(Me.pbox_Frame, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbox_Face1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbox_Face2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbox_Face3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbox_Face4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbox_Logo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbox_Face8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbox_Face7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbox_Face6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbox_Face5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tmrProcess As System.Windows.Forms.Timer
    Friend WithEvents pbox_Frame As System.Windows.Forms.PictureBox
    Friend WithEvents txtMsg As System.Windows.Forms.TextBox
    Friend WithEvents pbox_Face1 As System.Windows.Forms.PictureBox
    Friend WithEvents pbox_Face2 As System.Windows.Forms.PictureBox
    Friend WithEvents pbox_Face3 As System.Windows.Forms.PictureBox
    Friend WithEvents pbox_Face4 As System.Windows.Forms.PictureBox
    Friend WithEvents pbox_Logo As System.Windows.Forms.PictureBox
    Friend WithEvents txt_Face1 As System.Windows.Forms.TextBox
    Friend WithEvents txt_Face2 As System.Windows.Forms.TextBox
    Friend WithEvents txt_Face3 As System.Windows.Forms.TextBox
    Friend WithEvents txt_Face4 As System.Windows.Forms.TextBox
    Friend WithEvents txt_Face8 As System.Windows.Forms.TextBox
    Friend WithEvents txt_Face7 As System.Windows.Forms.TextBox
    Friend WithEvents txt_Face6 As System.Windows.Forms.TextBox
    Friend WithEvents txt_Face5 As System.Windows.Forms.TextBox
    Friend WithEvents pbox_Face8 As System.Windows.Forms.PictureBox
    Friend WithEvents pbox_Face7 As System.Windows.Forms.PictureBox
    Friend WithEvents pbox_Face6 As System.Windows.Forms.PictureBox
    Friend WithEvents pbox_Face5 As System.Windows.Forms.PictureBox

End Class
