<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.notifymnu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ShowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SelectConnectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.KeepOnTopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ResetCountersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImportStatisticsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExportStatisticsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CheckForUpdateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WebsiteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Label5 = New System.Windows.Forms.Label
        Me.lbCS = New System.Windows.Forms.Label
        Me.lbCR = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lbAS = New System.Windows.Forms.Label
        Me.lbAR = New System.Windows.Forms.Label
        Me.lbCounter = New System.Windows.Forms.Label
        Me.lbDateDiff = New System.Windows.Forms.Label
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lbmin = New System.Windows.Forms.Label
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.notifymnu.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 1500
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.notifymnu
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "Bandwidth Monitor"
        '
        'notifymnu
        '
        Me.notifymnu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowToolStripMenuItem, Me.SettingsToolStripMenuItem, Me.ToolStripSeparator1, Me.AboutToolStripMenuItem, Me.CheckForUpdateToolStripMenuItem, Me.WebsiteToolStripMenuItem, Me.ToolStripSeparator3, Me.ExitToolStripMenuItem})
        Me.notifymnu.Name = "notifymnu"
        Me.notifymnu.Size = New System.Drawing.Size(167, 148)
        '
        'ShowToolStripMenuItem
        '
        Me.ShowToolStripMenuItem.Name = "ShowToolStripMenuItem"
        Me.ShowToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.ShowToolStripMenuItem.Text = "Show"
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelectConnectionToolStripMenuItem, Me.KeepOnTopToolStripMenuItem, Me.ToolStripSeparator2, Me.ResetCountersToolStripMenuItem, Me.ImportStatisticsToolStripMenuItem, Me.ExportStatisticsToolStripMenuItem})
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.SettingsToolStripMenuItem.Text = "Settings"
        '
        'SelectConnectionToolStripMenuItem
        '
        Me.SelectConnectionToolStripMenuItem.Name = "SelectConnectionToolStripMenuItem"
        Me.SelectConnectionToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.SelectConnectionToolStripMenuItem.Text = "Select Connection"
        '
        'KeepOnTopToolStripMenuItem
        '
        Me.KeepOnTopToolStripMenuItem.Name = "KeepOnTopToolStripMenuItem"
        Me.KeepOnTopToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.KeepOnTopToolStripMenuItem.Text = "Keep on Top"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(167, 6)
        '
        'ResetCountersToolStripMenuItem
        '
        Me.ResetCountersToolStripMenuItem.Name = "ResetCountersToolStripMenuItem"
        Me.ResetCountersToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.ResetCountersToolStripMenuItem.Text = "Reset Counters"
        '
        'ImportStatisticsToolStripMenuItem
        '
        Me.ImportStatisticsToolStripMenuItem.Name = "ImportStatisticsToolStripMenuItem"
        Me.ImportStatisticsToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.ImportStatisticsToolStripMenuItem.Text = "Import Statistics"
        '
        'ExportStatisticsToolStripMenuItem
        '
        Me.ExportStatisticsToolStripMenuItem.Name = "ExportStatisticsToolStripMenuItem"
        Me.ExportStatisticsToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.ExportStatisticsToolStripMenuItem.Text = "Export Statistics"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(163, 6)
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'CheckForUpdateToolStripMenuItem
        '
        Me.CheckForUpdateToolStripMenuItem.Name = "CheckForUpdateToolStripMenuItem"
        Me.CheckForUpdateToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.CheckForUpdateToolStripMenuItem.Text = "Check for Update"
        '
        'WebsiteToolStripMenuItem
        '
        Me.WebsiteToolStripMenuItem.Name = "WebsiteToolStripMenuItem"
        Me.WebsiteToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.WebsiteToolStripMenuItem.Text = "Ixtadex.com"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(163, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(2, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(152, 13)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Current Session Statistics"
        '
        'lbCS
        '
        Me.lbCS.AutoSize = True
        Me.lbCS.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbCS.Location = New System.Drawing.Point(27, 59)
        Me.lbCS.Name = "lbCS"
        Me.lbCS.Size = New System.Drawing.Size(43, 13)
        Me.lbCS.TabIndex = 8
        Me.lbCS.Text = "0 bytes"
        '
        'lbCR
        '
        Me.lbCR.AutoSize = True
        Me.lbCR.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbCR.Location = New System.Drawing.Point(27, 81)
        Me.lbCR.Name = "lbCR"
        Me.lbCR.Size = New System.Drawing.Size(43, 13)
        Me.lbCR.TabIndex = 9
        Me.lbCR.Text = "0 bytes"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(3, 106)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(165, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "All Time Recorded Statistics"
        '
        'lbAS
        '
        Me.lbAS.AutoSize = True
        Me.lbAS.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbAS.Location = New System.Drawing.Point(28, 125)
        Me.lbAS.Name = "lbAS"
        Me.lbAS.Size = New System.Drawing.Size(43, 13)
        Me.lbAS.TabIndex = 11
        Me.lbAS.Text = "0 bytes"
        '
        'lbAR
        '
        Me.lbAR.AutoSize = True
        Me.lbAR.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbAR.Location = New System.Drawing.Point(28, 147)
        Me.lbAR.Name = "lbAR"
        Me.lbAR.Size = New System.Drawing.Size(43, 13)
        Me.lbAR.TabIndex = 12
        Me.lbAR.Text = "0 bytes"
        '
        'lbCounter
        '
        Me.lbCounter.AutoSize = True
        Me.lbCounter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbCounter.Location = New System.Drawing.Point(40, 5)
        Me.lbCounter.Name = "lbCounter"
        Me.lbCounter.Size = New System.Drawing.Size(140, 13)
        Me.lbCounter.TabIndex = 13
        Me.lbCounter.Text = "Counting since: 12/12/2008"
        '
        'lbDateDiff
        '
        Me.lbDateDiff.AutoSize = True
        Me.lbDateDiff.Location = New System.Drawing.Point(40, 24)
        Me.lbDateDiff.Name = "lbDateDiff"
        Me.lbDateDiff.Size = New System.Drawing.Size(68, 13)
        Me.lbDateDiff.TabIndex = 19
        Me.lbDateDiff.Text = "Total: 0 days"
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = My.Resources.Resources.uploads_16
        Me.PictureBox5.Location = New System.Drawing.Point(6, 122)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox5.TabIndex = 18
        Me.PictureBox5.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = My.Resources.Resources.uploads_16
        Me.PictureBox4.Location = New System.Drawing.Point(5, 56)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox4.TabIndex = 17
        Me.PictureBox4.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = My.Resources.Resources.downloads_16
        Me.PictureBox3.Location = New System.Drawing.Point(6, 144)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox3.TabIndex = 16
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.downloads_16
        Me.PictureBox2.Location = New System.Drawing.Point(5, 78)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.TabIndex = 15
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.bmico
        Me.PictureBox1.Location = New System.Drawing.Point(5, 5)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.TabIndex = 14
        Me.PictureBox1.TabStop = False
        '
        'lbmin
        '
        Me.lbmin.AutoSize = True
        Me.lbmin.Location = New System.Drawing.Point(506, 5)
        Me.lbmin.Name = "lbmin"
        Me.lbmin.Size = New System.Drawing.Size(13, 13)
        Me.lbmin.TabIndex = 20
        Me.lbmin.Text = "0"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        Me.OpenFileDialog1.Filter = "XML|*.xml"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.Filter = "XML|*.xml"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(242, 169)
        Me.Controls.Add(Me.lbmin)
        Me.Controls.Add(Me.lbCounter)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox5)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lbDateDiff)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lbCR)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.lbCS)
        Me.Controls.Add(Me.lbAR)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lbAS)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(10, 10)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Bandwidth Monitor"
        Me.notifymnu.ResumeLayout(False)
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents notifymnu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ShowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lbCS As System.Windows.Forms.Label
    Friend WithEvents lbCR As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lbAS As System.Windows.Forms.Label
    Friend WithEvents lbAR As System.Windows.Forms.Label
    Friend WithEvents SettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResetCountersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lbCounter As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents lbDateDiff As System.Windows.Forms.Label
    Friend WithEvents SelectConnectionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents WebsiteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lbmin As System.Windows.Forms.Label
    Friend WithEvents KeepOnTopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ImportStatisticsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportStatisticsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents CheckForUpdateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
