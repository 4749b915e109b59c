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
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
		Me.Timer_Systlog = New System.Windows.Forms.Timer(Me.components)
		Me.Button_Syslog_Clear = New System.Windows.Forms.Button()
		Me.Button_Syslog_Zwischenablage = New System.Windows.Forms.Button()
		Me.Button_Syslog_Exit = New System.Windows.Forms.Button()
		Me.Label_IP = New System.Windows.Forms.Label()
		Me.ComboBox_IP = New System.Windows.Forms.ComboBox()
		Me.TextBox_Highlight = New System.Windows.Forms.TextBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.DataGridView_Syslog = New System.Windows.Forms.DataGridView()
		Me.TabControl1 = New System.Windows.Forms.TabControl()
		Me.TabPage_Syslog = New System.Windows.Forms.TabPage()
		Me.CheckBox_Autoscroll = New System.Windows.Forms.CheckBox()
		Me.ComboBox_Files = New System.Windows.Forms.ComboBox()
		Me.FileSystemWatcher1 = New System.IO.FileSystemWatcher()
		Me.Timer_Filelog = New System.Windows.Forms.Timer(Me.components)
		Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
		Me.TS_ProgressBar = New System.Windows.Forms.ToolStripProgressBar()
		Me.TS_ProgessBar_Label = New System.Windows.Forms.ToolStripStatusLabel()
		Me.ToolStripStatusLabel_Trenner = New System.Windows.Forms.ToolStripStatusLabel()
		Me.ToolStripStatusLabel_Dienststatus = New System.Windows.Forms.ToolStripStatusLabel()
		Me.Timer_Status = New System.Windows.Forms.Timer(Me.components)
		Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
		Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
		Me.TSB_StartStop = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripButton_Help = New System.Windows.Forms.ToolStripButton()
		Me.TSB_Konfiguration = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
		Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
		Me.TSB_Fileview = New System.Windows.Forms.ToolStripButton()
		CType(Me.DataGridView_Syslog, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TabControl1.SuspendLayout()
		Me.TabPage_Syslog.SuspendLayout()
		CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.StatusStrip1.SuspendLayout()
		Me.ToolStrip1.SuspendLayout()
		Me.SuspendLayout()
		'
		'Timer_Systlog
		'
		Me.Timer_Systlog.Interval = 500
		'
		'Button_Syslog_Clear
		'
		Me.Button_Syslog_Clear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.Button_Syslog_Clear.Location = New System.Drawing.Point(108, 396)
		Me.Button_Syslog_Clear.Name = "Button_Syslog_Clear"
		Me.Button_Syslog_Clear.Size = New System.Drawing.Size(75, 23)
		Me.Button_Syslog_Clear.TabIndex = 1
		Me.Button_Syslog_Clear.Text = "Löschen"
		Me.Button_Syslog_Clear.UseVisualStyleBackColor = True
		'
		'Button_Syslog_Zwischenablage
		'
		Me.Button_Syslog_Zwischenablage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.Button_Syslog_Zwischenablage.Location = New System.Drawing.Point(6, 396)
		Me.Button_Syslog_Zwischenablage.Name = "Button_Syslog_Zwischenablage"
		Me.Button_Syslog_Zwischenablage.Size = New System.Drawing.Size(96, 23)
		Me.Button_Syslog_Zwischenablage.TabIndex = 2
		Me.Button_Syslog_Zwischenablage.Text = "Zwischenablage"
		Me.Button_Syslog_Zwischenablage.UseVisualStyleBackColor = True
		'
		'Button_Syslog_Exit
		'
		Me.Button_Syslog_Exit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Button_Syslog_Exit.Location = New System.Drawing.Point(953, 396)
		Me.Button_Syslog_Exit.Name = "Button_Syslog_Exit"
		Me.Button_Syslog_Exit.Size = New System.Drawing.Size(75, 23)
		Me.Button_Syslog_Exit.TabIndex = 3
		Me.Button_Syslog_Exit.Text = "Beenden"
		Me.Button_Syslog_Exit.UseVisualStyleBackColor = True
		'
		'Label_IP
		'
		Me.Label_IP.AutoSize = True
		Me.Label_IP.Location = New System.Drawing.Point(6, 13)
		Me.Label_IP.Name = "Label_IP"
		Me.Label_IP.Size = New System.Drawing.Size(42, 13)
		Me.Label_IP.TabIndex = 4
		Me.Label_IP.Text = "Filter IP"
		'
		'ComboBox_IP
		'
		Me.ComboBox_IP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox_IP.FormattingEnabled = True
		Me.ComboBox_IP.Items.AddRange(New Object() {"Alle"})
		Me.ComboBox_IP.Location = New System.Drawing.Point(51, 10)
		Me.ComboBox_IP.Name = "ComboBox_IP"
		Me.ComboBox_IP.Size = New System.Drawing.Size(121, 21)
		Me.ComboBox_IP.TabIndex = 5
		'
		'TextBox_Highlight
		'
		Me.TextBox_Highlight.Location = New System.Drawing.Point(246, 10)
		Me.TextBox_Highlight.Name = "TextBox_Highlight"
		Me.TextBox_Highlight.Size = New System.Drawing.Size(411, 20)
		Me.TextBox_Highlight.TabIndex = 7
		Me.TextBox_Highlight.Text = "EVENT"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(192, 13)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(48, 13)
		Me.Label1.TabIndex = 8
		Me.Label1.Text = "Highlight"
		'
		'DataGridView_Syslog
		'
		Me.DataGridView_Syslog.AllowUserToAddRows = False
		Me.DataGridView_Syslog.AllowUserToDeleteRows = False
		Me.DataGridView_Syslog.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.DataGridView_Syslog.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
		Me.DataGridView_Syslog.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.DataGridView_Syslog.Location = New System.Drawing.Point(6, 38)
		Me.DataGridView_Syslog.Name = "DataGridView_Syslog"
		Me.DataGridView_Syslog.ReadOnly = True
		Me.DataGridView_Syslog.RowHeadersVisible = False
		Me.DataGridView_Syslog.ShowEditingIcon = False
		Me.DataGridView_Syslog.Size = New System.Drawing.Size(1022, 352)
		Me.DataGridView_Syslog.TabIndex = 9
		'
		'TabControl1
		'
		Me.TabControl1.Controls.Add(Me.TabPage_Syslog)
		Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TabControl1.Location = New System.Drawing.Point(0, 25)
		Me.TabControl1.Name = "TabControl1"
		Me.TabControl1.SelectedIndex = 0
		Me.TabControl1.Size = New System.Drawing.Size(1044, 453)
		Me.TabControl1.TabIndex = 10
		'
		'TabPage_Syslog
		'
		Me.TabPage_Syslog.Controls.Add(Me.CheckBox_Autoscroll)
		Me.TabPage_Syslog.Controls.Add(Me.ComboBox_Files)
		Me.TabPage_Syslog.Controls.Add(Me.Label_IP)
		Me.TabPage_Syslog.Controls.Add(Me.DataGridView_Syslog)
		Me.TabPage_Syslog.Controls.Add(Me.Button_Syslog_Clear)
		Me.TabPage_Syslog.Controls.Add(Me.Label1)
		Me.TabPage_Syslog.Controls.Add(Me.Button_Syslog_Zwischenablage)
		Me.TabPage_Syslog.Controls.Add(Me.TextBox_Highlight)
		Me.TabPage_Syslog.Controls.Add(Me.Button_Syslog_Exit)
		Me.TabPage_Syslog.Controls.Add(Me.ComboBox_IP)
		Me.TabPage_Syslog.Location = New System.Drawing.Point(4, 22)
		Me.TabPage_Syslog.Name = "TabPage_Syslog"
		Me.TabPage_Syslog.Padding = New System.Windows.Forms.Padding(3)
		Me.TabPage_Syslog.Size = New System.Drawing.Size(1036, 427)
		Me.TabPage_Syslog.TabIndex = 0
		Me.TabPage_Syslog.Text = "Syslog"
		Me.TabPage_Syslog.UseVisualStyleBackColor = True
		'
		'CheckBox_Autoscroll
		'
		Me.CheckBox_Autoscroll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.CheckBox_Autoscroll.AutoSize = True
		Me.CheckBox_Autoscroll.Checked = True
		Me.CheckBox_Autoscroll.CheckState = System.Windows.Forms.CheckState.Checked
		Me.CheckBox_Autoscroll.Location = New System.Drawing.Point(190, 401)
		Me.CheckBox_Autoscroll.Name = "CheckBox_Autoscroll"
		Me.CheckBox_Autoscroll.Size = New System.Drawing.Size(72, 17)
		Me.CheckBox_Autoscroll.TabIndex = 11
		Me.CheckBox_Autoscroll.Text = "Autoscroll"
		Me.CheckBox_Autoscroll.UseVisualStyleBackColor = True
		'
		'ComboBox_Files
		'
		Me.ComboBox_Files.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox_Files.FormattingEnabled = True
		Me.ComboBox_Files.Items.AddRange(New Object() {"_Alle Daten"})
		Me.ComboBox_Files.Location = New System.Drawing.Point(663, 9)
		Me.ComboBox_Files.Name = "ComboBox_Files"
		Me.ComboBox_Files.Size = New System.Drawing.Size(365, 21)
		Me.ComboBox_Files.TabIndex = 10
		'
		'FileSystemWatcher1
		'
		Me.FileSystemWatcher1.EnableRaisingEvents = True
		Me.FileSystemWatcher1.Filter = "*.log"
		Me.FileSystemWatcher1.NotifyFilter = CType((System.IO.NotifyFilters.FileName Or System.IO.NotifyFilters.LastWrite), System.IO.NotifyFilters)
		Me.FileSystemWatcher1.SynchronizingObject = Me
		'
		'Timer_Filelog
		'
		Me.Timer_Filelog.Interval = 500
		'
		'StatusStrip1
		'
		Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TS_ProgressBar, Me.TS_ProgessBar_Label, Me.ToolStripStatusLabel_Trenner, Me.ToolStripStatusLabel_Dienststatus})
		Me.StatusStrip1.Location = New System.Drawing.Point(0, 478)
		Me.StatusStrip1.Name = "StatusStrip1"
		Me.StatusStrip1.Size = New System.Drawing.Size(1044, 22)
		Me.StatusStrip1.TabIndex = 12
		Me.StatusStrip1.Text = "StatusStrip1"
		'
		'TS_ProgressBar
		'
		Me.TS_ProgressBar.Name = "TS_ProgressBar"
		Me.TS_ProgressBar.Size = New System.Drawing.Size(200, 16)
		'
		'TS_ProgessBar_Label
		'
		Me.TS_ProgessBar_Label.Name = "TS_ProgessBar_Label"
		Me.TS_ProgessBar_Label.Size = New System.Drawing.Size(0, 17)
		'
		'ToolStripStatusLabel_Trenner
		'
		Me.ToolStripStatusLabel_Trenner.Name = "ToolStripStatusLabel_Trenner"
		Me.ToolStripStatusLabel_Trenner.Size = New System.Drawing.Size(18, 17)
		Me.ToolStripStatusLabel_Trenner.Text = " - "
		'
		'ToolStripStatusLabel_Dienststatus
		'
		Me.ToolStripStatusLabel_Dienststatus.Name = "ToolStripStatusLabel_Dienststatus"
		Me.ToolStripStatusLabel_Dienststatus.Size = New System.Drawing.Size(16, 17)
		Me.ToolStripStatusLabel_Dienststatus.Text = "..."
		'
		'Timer_Status
		'
		Me.Timer_Status.Enabled = True
		Me.Timer_Status.Interval = 500
		'
		'ToolStrip1
		'
		Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.TSB_StartStop, Me.ToolStripButton_Help, Me.TSB_Konfiguration, Me.ToolStripSeparator1, Me.ToolStripLabel2, Me.TSB_Fileview})
		Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
		Me.ToolStrip1.Name = "ToolStrip1"
		Me.ToolStrip1.Size = New System.Drawing.Size(1044, 25)
		Me.ToolStrip1.TabIndex = 13
		Me.ToolStrip1.Text = "ToolStrip1"
		'
		'ToolStripLabel1
		'
		Me.ToolStripLabel1.Name = "ToolStripLabel1"
		Me.ToolStripLabel1.Size = New System.Drawing.Size(56, 22)
		Me.ToolStripLabel1.Text = "Live View"
		'
		'TSB_StartStop
		'
		Me.TSB_StartStop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.TSB_StartStop.Image = Global.DorbeLio.My.Resources.Resources.Play_32x32
		Me.TSB_StartStop.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.TSB_StartStop.Name = "TSB_StartStop"
		Me.TSB_StartStop.Size = New System.Drawing.Size(23, 22)
		Me.TSB_StartStop.Text = "Start / Stop"
		'
		'ToolStripButton_Help
		'
		Me.ToolStripButton_Help.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
		Me.ToolStripButton_Help.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButton_Help.Image = Global.DorbeLio.My.Resources.Resources.help
		Me.ToolStripButton_Help.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButton_Help.Name = "ToolStripButton_Help"
		Me.ToolStripButton_Help.Size = New System.Drawing.Size(23, 22)
		Me.ToolStripButton_Help.Text = "ToolStripButton1"
		Me.ToolStripButton_Help.ToolTipText = "Hilfe"
		'
		'TSB_Konfiguration
		'
		Me.TSB_Konfiguration.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
		Me.TSB_Konfiguration.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.TSB_Konfiguration.Image = Global.DorbeLio.My.Resources.Resources.at
		Me.TSB_Konfiguration.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.TSB_Konfiguration.Name = "TSB_Konfiguration"
		Me.TSB_Konfiguration.Size = New System.Drawing.Size(23, 22)
		Me.TSB_Konfiguration.Text = "Konfiguration"
		'
		'ToolStripSeparator1
		'
		Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
		Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
		'
		'ToolStripLabel2
		'
		Me.ToolStripLabel2.Name = "ToolStripLabel2"
		Me.ToolStripLabel2.Size = New System.Drawing.Size(62, 22)
		Me.ToolStripLabel2.Text = "Datei View"
		'
		'TSB_Fileview
		'
		Me.TSB_Fileview.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.TSB_Fileview.Image = Global.DorbeLio.My.Resources.Resources.script
		Me.TSB_Fileview.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.TSB_Fileview.Name = "TSB_Fileview"
		Me.TSB_Fileview.Size = New System.Drawing.Size(23, 22)
		Me.TSB_Fileview.Text = "Ausgwählte Datei anzeigen"
		'
		'Form1
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(1044, 500)
		Me.Controls.Add(Me.TabControl1)
		Me.Controls.Add(Me.StatusStrip1)
		Me.Controls.Add(Me.ToolStrip1)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MinimumSize = New System.Drawing.Size(1060, 539)
		Me.Name = "Form1"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "IxraLor Syslog"
		CType(Me.DataGridView_Syslog, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TabControl1.ResumeLayout(False)
		Me.TabPage_Syslog.ResumeLayout(False)
		Me.TabPage_Syslog.PerformLayout()
		CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.StatusStrip1.ResumeLayout(False)
		Me.StatusStrip1.PerformLayout()
		Me.ToolStrip1.ResumeLayout(False)
		Me.ToolStrip1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

    Friend WithEvents Timer_Systlog As System.Windows.Forms.Timer
    Friend WithEvents Button_Syslog_Clear As System.Windows.Forms.Button
    Friend WithEvents Button_Syslog_Zwischenablage As System.Windows.Forms.Button
    Friend WithEvents Button_Syslog_Exit As System.Windows.Forms.Button
    Friend WithEvents Label_IP As System.Windows.Forms.Label
    Friend WithEvents ComboBox_IP As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox_Highlight As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DataGridView_Syslog As System.Windows.Forms.DataGridView
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage_Syslog As System.Windows.Forms.TabPage
    Friend WithEvents FileSystemWatcher1 As System.IO.FileSystemWatcher
    Friend WithEvents Timer_Filelog As System.Windows.Forms.Timer
    Friend WithEvents ComboBox_Files As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox_Autoscroll As System.Windows.Forms.CheckBox
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel_Dienststatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Timer_Status As System.Windows.Forms.Timer
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents TSB_StartStop As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSB_Konfiguration As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
	Friend WithEvents TSB_Fileview As System.Windows.Forms.ToolStripButton
	Friend WithEvents TS_ProgressBar As System.Windows.Forms.ToolStripProgressBar
	Friend WithEvents TS_ProgessBar_Label As System.Windows.Forms.ToolStripStatusLabel
	Friend WithEvents ToolStripStatusLabel_Trenner As System.Windows.Forms.ToolStripStatusLabel
	Friend WithEvents ToolStripButton_Help As System.Windows.Forms.ToolStripButton
End Class
