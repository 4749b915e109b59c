<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Konfiguration
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage_Konfiguration_Dienst = New System.Windows.Forms.TabPage()
        Me.Button_Dienst_Stop = New System.Windows.Forms.Button()
        Me.Button_Dienst_Start = New System.Windows.Forms.Button()
        Me.TextBox_Dienst_Log = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Button_Dienst_Update = New System.Windows.Forms.Button()
        Me.Button_Dienst_Deinstallieren = New System.Windows.Forms.Button()
        Me.Button_Dienst_Installieren = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label_Dienst_Status = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabPage_Logdatei = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel_NewLogfile = New System.Windows.Forms.TableLayoutPanel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBox_IP = New System.Windows.Forms.TextBox()
        Me.TextBox_Logname = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBox_Filter = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CheckBox_CaseSensitiv = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CheckBox_Log_Pro_Tag = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ComboBox_Log_Max = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Log_Size_Typ = New System.Windows.Forms.ComboBox()
        Me.NumericUpDown_Size = New System.Windows.Forms.NumericUpDown()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton_New = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_Speichern = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripComboBox_Logfiles = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_Delete = New System.Windows.Forms.ToolStripButton()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CheckBox_AlleDaten = New System.Windows.Forms.CheckBox()
        Me.CheckBox_AlleDatenDevice = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.CheckBox_Global_Log_Pro_Tag = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Device_Log_Pro_Tag = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.ComboBox_Global_Log_Max = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Device_Log_Max = New System.Windows.Forms.ComboBox()
        Me.NumericUpDown_Global_Size = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown_Device_Size = New System.Windows.Forms.NumericUpDown()
        Me.ComboBox_Global_Log_Size_Typ = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Device_Log_Size_Typ = New System.Windows.Forms.ComboBox()
        Me.Button_Log_Speichern = New System.Windows.Forms.Button()
        Me.Timer_Dienst = New System.Windows.Forms.Timer(Me.components)
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabPage_Konfiguration_Dienst.SuspendLayout()
        Me.TabPage_Logdatei.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel_NewLogfile.SuspendLayout()
        CType(Me.NumericUpDown_Size, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.NumericUpDown_Global_Size, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_Device_Size, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage_Konfiguration_Dienst)
        Me.TabControl1.Controls.Add(Me.TabPage_Logdatei)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(764, 390)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage_Konfiguration_Dienst
        '
        Me.TabPage_Konfiguration_Dienst.Controls.Add(Me.Button_Dienst_Stop)
        Me.TabPage_Konfiguration_Dienst.Controls.Add(Me.Button_Dienst_Start)
        Me.TabPage_Konfiguration_Dienst.Controls.Add(Me.TextBox_Dienst_Log)
        Me.TabPage_Konfiguration_Dienst.Controls.Add(Me.Label5)
        Me.TabPage_Konfiguration_Dienst.Controls.Add(Me.Button_Dienst_Update)
        Me.TabPage_Konfiguration_Dienst.Controls.Add(Me.Button_Dienst_Deinstallieren)
        Me.TabPage_Konfiguration_Dienst.Controls.Add(Me.Button_Dienst_Installieren)
        Me.TabPage_Konfiguration_Dienst.Controls.Add(Me.Label4)
        Me.TabPage_Konfiguration_Dienst.Controls.Add(Me.Label_Dienst_Status)
        Me.TabPage_Konfiguration_Dienst.Controls.Add(Me.Label2)
        Me.TabPage_Konfiguration_Dienst.Controls.Add(Me.Label1)
        Me.TabPage_Konfiguration_Dienst.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Konfiguration_Dienst.Name = "TabPage_Konfiguration_Dienst"
        Me.TabPage_Konfiguration_Dienst.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Konfiguration_Dienst.Size = New System.Drawing.Size(756, 364)
        Me.TabPage_Konfiguration_Dienst.TabIndex = 0
        Me.TabPage_Konfiguration_Dienst.Text = "Dienst"
        Me.TabPage_Konfiguration_Dienst.UseVisualStyleBackColor = True
        '
        'Button_Dienst_Stop
        '
        Me.Button_Dienst_Stop.Location = New System.Drawing.Point(313, 35)
        Me.Button_Dienst_Stop.Name = "Button_Dienst_Stop"
        Me.Button_Dienst_Stop.Size = New System.Drawing.Size(88, 23)
        Me.Button_Dienst_Stop.TabIndex = 10
        Me.Button_Dienst_Stop.Text = "Stop"
        Me.Button_Dienst_Stop.UseVisualStyleBackColor = True
        '
        'Button_Dienst_Start
        '
        Me.Button_Dienst_Start.Location = New System.Drawing.Point(219, 35)
        Me.Button_Dienst_Start.Name = "Button_Dienst_Start"
        Me.Button_Dienst_Start.Size = New System.Drawing.Size(88, 23)
        Me.Button_Dienst_Start.TabIndex = 9
        Me.Button_Dienst_Start.Text = "Start"
        Me.Button_Dienst_Start.UseVisualStyleBackColor = True
        '
        'TextBox_Dienst_Log
        '
        Me.TextBox_Dienst_Log.Location = New System.Drawing.Point(11, 131)
        Me.TextBox_Dienst_Log.Multiline = True
        Me.TextBox_Dienst_Log.Name = "TextBox_Dienst_Log"
        Me.TextBox_Dienst_Log.ReadOnly = True
        Me.TextBox_Dienst_Log.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox_Dienst_Log.Size = New System.Drawing.Size(737, 227)
        Me.TextBox_Dienst_Log.TabIndex = 8
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(7, 103)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(122, 24)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Dienst - Log"
        '
        'Button_Dienst_Update
        '
        Me.Button_Dienst_Update.Location = New System.Drawing.Point(313, 58)
        Me.Button_Dienst_Update.Name = "Button_Dienst_Update"
        Me.Button_Dienst_Update.Size = New System.Drawing.Size(88, 23)
        Me.Button_Dienst_Update.TabIndex = 6
        Me.Button_Dienst_Update.Text = "Update"
        Me.Button_Dienst_Update.UseVisualStyleBackColor = True
        '
        'Button_Dienst_Deinstallieren
        '
        Me.Button_Dienst_Deinstallieren.Location = New System.Drawing.Point(219, 58)
        Me.Button_Dienst_Deinstallieren.Name = "Button_Dienst_Deinstallieren"
        Me.Button_Dienst_Deinstallieren.Size = New System.Drawing.Size(88, 23)
        Me.Button_Dienst_Deinstallieren.TabIndex = 5
        Me.Button_Dienst_Deinstallieren.Text = "Deinstallieren"
        Me.Button_Dienst_Deinstallieren.UseVisualStyleBackColor = True
        '
        'Button_Dienst_Installieren
        '
        Me.Button_Dienst_Installieren.Location = New System.Drawing.Point(125, 58)
        Me.Button_Dienst_Installieren.Name = "Button_Dienst_Installieren"
        Me.Button_Dienst_Installieren.Size = New System.Drawing.Size(88, 23)
        Me.Button_Dienst_Installieren.TabIndex = 4
        Me.Button_Dienst_Installieren.Text = "Installieren"
        Me.Button_Dienst_Installieren.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 63)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(89, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Dienst Steuerung"
        '
        'Label_Dienst_Status
        '
        Me.Label_Dienst_Status.AutoSize = True
        Me.Label_Dienst_Status.Location = New System.Drawing.Point(122, 35)
        Me.Label_Dienst_Status.Name = "Label_Dienst_Status"
        Me.Label_Dienst_Status.Size = New System.Drawing.Size(19, 13)
        Me.Label_Dienst_Status.TabIndex = 2
        Me.Label_Dienst_Status.Text = "...."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Dienst Status:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(210, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Dienst - Konfiguration"
        '
        'TabPage_Logdatei
        '
        Me.TabPage_Logdatei.Controls.Add(Me.Panel1)
        Me.TabPage_Logdatei.Controls.Add(Me.TableLayoutPanel1)
        Me.TabPage_Logdatei.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Logdatei.Name = "TabPage_Logdatei"
        Me.TabPage_Logdatei.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Logdatei.Size = New System.Drawing.Size(756, 364)
        Me.TabPage_Logdatei.TabIndex = 1
        Me.TabPage_Logdatei.Text = "Logdateien"
        Me.TabPage_Logdatei.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.TableLayoutPanel_NewLogfile)
        Me.Panel1.Controls.Add(Me.ToolStrip1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 145)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(750, 216)
        Me.Panel1.TabIndex = 5
        '
        'TableLayoutPanel_NewLogfile
        '
        Me.TableLayoutPanel_NewLogfile.ColumnCount = 8
        Me.TableLayoutPanel_NewLogfile.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel_NewLogfile.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel_NewLogfile.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_NewLogfile.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel_NewLogfile.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel_NewLogfile.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel_NewLogfile.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel_NewLogfile.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel_NewLogfile.Controls.Add(Me.Label6, 1, 1)
        Me.TableLayoutPanel_NewLogfile.Controls.Add(Me.Label7, 1, 2)
        Me.TableLayoutPanel_NewLogfile.Controls.Add(Me.TextBox_IP, 2, 1)
        Me.TableLayoutPanel_NewLogfile.Controls.Add(Me.TextBox_Logname, 2, 2)
        Me.TableLayoutPanel_NewLogfile.Controls.Add(Me.Label8, 1, 3)
        Me.TableLayoutPanel_NewLogfile.Controls.Add(Me.TextBox_Filter, 2, 3)
        Me.TableLayoutPanel_NewLogfile.Controls.Add(Me.Label9, 1, 4)
        Me.TableLayoutPanel_NewLogfile.Controls.Add(Me.CheckBox_CaseSensitiv, 2, 4)
        Me.TableLayoutPanel_NewLogfile.Controls.Add(Me.Label10, 4, 1)
        Me.TableLayoutPanel_NewLogfile.Controls.Add(Me.CheckBox_Log_Pro_Tag, 5, 1)
        Me.TableLayoutPanel_NewLogfile.Controls.Add(Me.Label11, 4, 2)
        Me.TableLayoutPanel_NewLogfile.Controls.Add(Me.ComboBox_Log_Max, 5, 2)
        Me.TableLayoutPanel_NewLogfile.Controls.Add(Me.ComboBox_Log_Size_Typ, 7, 2)
        Me.TableLayoutPanel_NewLogfile.Controls.Add(Me.NumericUpDown_Size, 6, 2)
        Me.TableLayoutPanel_NewLogfile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_NewLogfile.Enabled = False
        Me.TableLayoutPanel_NewLogfile.Location = New System.Drawing.Point(0, 25)
        Me.TableLayoutPanel_NewLogfile.Name = "TableLayoutPanel_NewLogfile"
        Me.TableLayoutPanel_NewLogfile.RowCount = 5
        Me.TableLayoutPanel_NewLogfile.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel_NewLogfile.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel_NewLogfile.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel_NewLogfile.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_NewLogfile.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel_NewLogfile.Size = New System.Drawing.Size(748, 189)
        Me.TableLayoutPanel_NewLogfile.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 11)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(58, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "IP-Adresse"
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 36)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(51, 13)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Logname"
        '
        'TextBox_IP
        '
        Me.TextBox_IP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox_IP.Location = New System.Drawing.Point(146, 8)
        Me.TextBox_IP.Name = "TextBox_IP"
        Me.TextBox_IP.Size = New System.Drawing.Size(228, 20)
        Me.TextBox_IP.TabIndex = 2
        '
        'TextBox_Logname
        '
        Me.TextBox_Logname.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox_Logname.Location = New System.Drawing.Point(146, 33)
        Me.TextBox_Logname.Name = "TextBox_Logname"
        Me.TextBox_Logname.Size = New System.Drawing.Size(228, 20)
        Me.TextBox_Logname.TabIndex = 3
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 60)
        Me.Label8.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 13)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Filter"
        '
        'TextBox_Filter
        '
        Me.TextBox_Filter.AcceptsReturn = True
        Me.TextBox_Filter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox_Filter.Location = New System.Drawing.Point(146, 58)
        Me.TextBox_Filter.Multiline = True
        Me.TextBox_Filter.Name = "TextBox_Filter"
        Me.TextBox_Filter.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox_Filter.Size = New System.Drawing.Size(228, 103)
        Me.TextBox_Filter.TabIndex = 5
        Me.TextBox_Filter.WordWrap = False
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 170)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(132, 13)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "Groß- und Kleinschreibung"
        '
        'CheckBox_CaseSensitiv
        '
        Me.CheckBox_CaseSensitiv.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBox_CaseSensitiv.AutoSize = True
        Me.CheckBox_CaseSensitiv.Location = New System.Drawing.Point(146, 169)
        Me.CheckBox_CaseSensitiv.Name = "CheckBox_CaseSensitiv"
        Me.CheckBox_CaseSensitiv.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox_CaseSensitiv.TabIndex = 7
        Me.CheckBox_CaseSensitiv.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(385, 11)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(65, 13)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "Log pro Tag"
        '
        'CheckBox_Log_Pro_Tag
        '
        Me.CheckBox_Log_Pro_Tag.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBox_Log_Pro_Tag.AutoSize = True
        Me.CheckBox_Log_Pro_Tag.Location = New System.Drawing.Point(473, 10)
        Me.CheckBox_Log_Pro_Tag.Name = "CheckBox_Log_Pro_Tag"
        Me.CheckBox_Log_Pro_Tag.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox_Log_Pro_Tag.TabIndex = 9
        Me.CheckBox_Log_Pro_Tag.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(385, 36)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(82, 13)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "Log max. Größe"
        '
        'ComboBox_Log_Max
        '
        Me.ComboBox_Log_Max.FormattingEnabled = True
        Me.ComboBox_Log_Max.Items.AddRange(New Object() {"unbegrenzt", "Dateigröße", "Dateialter"})
        Me.ComboBox_Log_Max.Location = New System.Drawing.Point(473, 33)
        Me.ComboBox_Log_Max.Name = "ComboBox_Log_Max"
        Me.ComboBox_Log_Max.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox_Log_Max.TabIndex = 11
        '
        'ComboBox_Log_Size_Typ
        '
        Me.ComboBox_Log_Size_Typ.FormattingEnabled = True
        Me.ComboBox_Log_Size_Typ.Location = New System.Drawing.Point(670, 33)
        Me.ComboBox_Log_Size_Typ.Name = "ComboBox_Log_Size_Typ"
        Me.ComboBox_Log_Size_Typ.Size = New System.Drawing.Size(75, 21)
        Me.ComboBox_Log_Size_Typ.TabIndex = 12
        '
        'NumericUpDown_Size
        '
        Me.NumericUpDown_Size.Location = New System.Drawing.Point(600, 33)
        Me.NumericUpDown_Size.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericUpDown_Size.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown_Size.Name = "NumericUpDown_Size"
        Me.NumericUpDown_Size.Size = New System.Drawing.Size(64, 20)
        Me.NumericUpDown_Size.TabIndex = 13
        Me.NumericUpDown_Size.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton_New, Me.ToolStripButton_Speichern, Me.ToolStripSeparator1, Me.ToolStripComboBox_Logfiles, Me.ToolStripSeparator2, Me.ToolStripButton_Delete})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(748, 25)
        Me.ToolStrip1.TabIndex = 3
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton_New
        '
        Me.ToolStripButton_New.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_New.Image = Global.DorbeLio.My.Resources.Resources.New_32x32
        Me.ToolStripButton_New.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_New.Name = "ToolStripButton_New"
        Me.ToolStripButton_New.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ToolStripButton_New.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton_New.Text = "Neue Konfiguration erstellen"
        '
        'ToolStripButton_Speichern
        '
        Me.ToolStripButton_Speichern.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_Speichern.Enabled = False
        Me.ToolStripButton_Speichern.Image = Global.DorbeLio.My.Resources.Resources.Save_32x32
        Me.ToolStripButton_Speichern.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_Speichern.Name = "ToolStripButton_Speichern"
        Me.ToolStripButton_Speichern.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton_Speichern.Text = "Konfiguration speichern"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripComboBox_Logfiles
        '
        Me.ToolStripComboBox_Logfiles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBox_Logfiles.MaxDropDownItems = 80
        Me.ToolStripComboBox_Logfiles.Name = "ToolStripComboBox_Logfiles"
        Me.ToolStripComboBox_Logfiles.Size = New System.Drawing.Size(400, 25)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton_Delete
        '
        Me.ToolStripButton_Delete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_Delete.Enabled = False
        Me.ToolStripButton_Delete.Image = Global.DorbeLio.My.Resources.Resources.Delete_32x32
        Me.ToolStripButton_Delete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_Delete.Name = "ToolStripButton_Delete"
        Me.ToolStripButton_Delete.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton_Delete.Text = "Konfiguration löschen"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 10
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 71.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.CheckBox_AlleDaten, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.CheckBox_AlleDatenDevice, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label12, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label13, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.CheckBox_Global_Log_Pro_Tag, 4, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.CheckBox_Device_Log_Pro_Tag, 4, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label14, 6, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label15, 6, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ComboBox_Global_Log_Max, 7, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ComboBox_Device_Log_Max, 7, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.NumericUpDown_Global_Size, 8, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.NumericUpDown_Device_Size, 8, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ComboBox_Global_Log_Size_Typ, 9, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ComboBox_Device_Log_Size_Typ, 9, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Button_Log_Speichern, 9, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label16, 1, 6)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 8
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(750, 142)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(169, 24)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Logdatei - Global"
        '
        'CheckBox_AlleDaten
        '
        Me.CheckBox_AlleDaten.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBox_AlleDaten.AutoSize = True
        Me.CheckBox_AlleDaten.Location = New System.Drawing.Point(8, 34)
        Me.CheckBox_AlleDaten.Name = "CheckBox_AlleDaten"
        Me.CheckBox_AlleDaten.Size = New System.Drawing.Size(184, 17)
        Me.CheckBox_AlleDaten.TabIndex = 0
        Me.CheckBox_AlleDaten.Text = "Alle Geräte in einem Log erfassen"
        Me.CheckBox_AlleDaten.UseVisualStyleBackColor = True
        '
        'CheckBox_AlleDatenDevice
        '
        Me.CheckBox_AlleDatenDevice.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBox_AlleDatenDevice.AutoSize = True
        Me.CheckBox_AlleDatenDevice.Location = New System.Drawing.Point(8, 61)
        Me.CheckBox_AlleDatenDevice.Name = "CheckBox_AlleDatenDevice"
        Me.CheckBox_AlleDatenDevice.Size = New System.Drawing.Size(133, 17)
        Me.CheckBox_AlleDatenDevice.TabIndex = 2
        Me.CheckBox_AlleDatenDevice.Text = "Je Gerät eine Logdatei"
        Me.CheckBox_AlleDatenDevice.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(269, 36)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(65, 13)
        Me.Label12.TabIndex = 9
        Me.Label12.Text = "Log pro Tag"
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(269, 63)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(65, 13)
        Me.Label13.TabIndex = 10
        Me.Label13.Text = "Log pro Tag"
        '
        'CheckBox_Global_Log_Pro_Tag
        '
        Me.CheckBox_Global_Log_Pro_Tag.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBox_Global_Log_Pro_Tag.AutoSize = True
        Me.CheckBox_Global_Log_Pro_Tag.Location = New System.Drawing.Point(340, 35)
        Me.CheckBox_Global_Log_Pro_Tag.Name = "CheckBox_Global_Log_Pro_Tag"
        Me.CheckBox_Global_Log_Pro_Tag.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox_Global_Log_Pro_Tag.TabIndex = 11
        Me.CheckBox_Global_Log_Pro_Tag.UseVisualStyleBackColor = True
        '
        'CheckBox_Device_Log_Pro_Tag
        '
        Me.CheckBox_Device_Log_Pro_Tag.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBox_Device_Log_Pro_Tag.AutoSize = True
        Me.CheckBox_Device_Log_Pro_Tag.Location = New System.Drawing.Point(340, 62)
        Me.CheckBox_Device_Log_Pro_Tag.Name = "CheckBox_Device_Log_Pro_Tag"
        Me.CheckBox_Device_Log_Pro_Tag.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox_Device_Log_Pro_Tag.TabIndex = 12
        Me.CheckBox_Device_Log_Pro_Tag.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(386, 36)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(82, 13)
        Me.Label14.TabIndex = 13
        Me.Label14.Text = "Log max. Größe"
        '
        'Label15
        '
        Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(386, 63)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(82, 13)
        Me.Label15.TabIndex = 14
        Me.Label15.Text = "Log max. Größe"
        '
        'ComboBox_Global_Log_Max
        '
        Me.ComboBox_Global_Log_Max.FormattingEnabled = True
        Me.ComboBox_Global_Log_Max.Items.AddRange(New Object() {"unbegrenzt", "Dateigröße", "Dateialter"})
        Me.ComboBox_Global_Log_Max.Location = New System.Drawing.Point(474, 32)
        Me.ComboBox_Global_Log_Max.Name = "ComboBox_Global_Log_Max"
        Me.ComboBox_Global_Log_Max.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox_Global_Log_Max.TabIndex = 15
        '
        'ComboBox_Device_Log_Max
        '
        Me.ComboBox_Device_Log_Max.FormattingEnabled = True
        Me.ComboBox_Device_Log_Max.Items.AddRange(New Object() {"unbegrenzt", "Dateigröße", "Dateialter"})
        Me.ComboBox_Device_Log_Max.Location = New System.Drawing.Point(474, 59)
        Me.ComboBox_Device_Log_Max.Name = "ComboBox_Device_Log_Max"
        Me.ComboBox_Device_Log_Max.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox_Device_Log_Max.TabIndex = 16
        '
        'NumericUpDown_Global_Size
        '
        Me.NumericUpDown_Global_Size.Location = New System.Drawing.Point(601, 32)
        Me.NumericUpDown_Global_Size.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericUpDown_Global_Size.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown_Global_Size.Name = "NumericUpDown_Global_Size"
        Me.NumericUpDown_Global_Size.Size = New System.Drawing.Size(64, 20)
        Me.NumericUpDown_Global_Size.TabIndex = 17
        Me.NumericUpDown_Global_Size.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'NumericUpDown_Device_Size
        '
        Me.NumericUpDown_Device_Size.Location = New System.Drawing.Point(601, 59)
        Me.NumericUpDown_Device_Size.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericUpDown_Device_Size.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown_Device_Size.Name = "NumericUpDown_Device_Size"
        Me.NumericUpDown_Device_Size.Size = New System.Drawing.Size(64, 20)
        Me.NumericUpDown_Device_Size.TabIndex = 18
        Me.NumericUpDown_Device_Size.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'ComboBox_Global_Log_Size_Typ
        '
        Me.ComboBox_Global_Log_Size_Typ.FormattingEnabled = True
        Me.ComboBox_Global_Log_Size_Typ.Location = New System.Drawing.Point(671, 32)
        Me.ComboBox_Global_Log_Size_Typ.Name = "ComboBox_Global_Log_Size_Typ"
        Me.ComboBox_Global_Log_Size_Typ.Size = New System.Drawing.Size(75, 21)
        Me.ComboBox_Global_Log_Size_Typ.TabIndex = 19
        '
        'ComboBox_Device_Log_Size_Typ
        '
        Me.ComboBox_Device_Log_Size_Typ.FormattingEnabled = True
        Me.ComboBox_Device_Log_Size_Typ.Location = New System.Drawing.Point(671, 59)
        Me.ComboBox_Device_Log_Size_Typ.Name = "ComboBox_Device_Log_Size_Typ"
        Me.ComboBox_Device_Log_Size_Typ.Size = New System.Drawing.Size(75, 21)
        Me.ComboBox_Device_Log_Size_Typ.TabIndex = 20
        '
        'Button_Log_Speichern
        '
        Me.Button_Log_Speichern.Location = New System.Drawing.Point(671, 91)
        Me.Button_Log_Speichern.Name = "Button_Log_Speichern"
        Me.Button_Log_Speichern.Size = New System.Drawing.Size(75, 20)
        Me.Button_Log_Speichern.TabIndex = 21
        Me.Button_Log_Speichern.Text = "Speichern"
        Me.Button_Log_Speichern.UseVisualStyleBackColor = True
        '
        'Timer_Dienst
        '
        Me.Timer_Dienst.Enabled = True
        Me.Timer_Dienst.Interval = 500
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(8, 114)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(156, 24)
        Me.Label16.TabIndex = 22
        Me.Label16.Text = "Logdatei - Filter"
        '
        'Konfiguration
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(764, 390)
        Me.Controls.Add(Me.TabControl1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Konfiguration"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Konfiguration"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage_Konfiguration_Dienst.ResumeLayout(False)
        Me.TabPage_Konfiguration_Dienst.PerformLayout()
        Me.TabPage_Logdatei.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TableLayoutPanel_NewLogfile.ResumeLayout(False)
        Me.TableLayoutPanel_NewLogfile.PerformLayout()
        CType(Me.NumericUpDown_Size, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.NumericUpDown_Global_Size, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_Device_Size, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage_Konfiguration_Dienst As TabPage
    Friend WithEvents TextBox_Dienst_Log As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Button_Dienst_Update As Button
    Friend WithEvents Button_Dienst_Deinstallieren As Button
    Friend WithEvents Button_Dienst_Installieren As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents Label_Dienst_Status As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Button_Dienst_Start As Button
    Friend WithEvents Button_Dienst_Stop As Button
    Friend WithEvents Timer_Dienst As Timer
    Friend WithEvents TabPage_Logdatei As TabPage
    Friend WithEvents TableLayoutPanel_NewLogfile As TableLayoutPanel
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents TextBox_IP As TextBox
    Friend WithEvents TextBox_Logname As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents TextBox_Filter As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents CheckBox_CaseSensitiv As CheckBox
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripButton_Speichern As ToolStripButton
    Friend WithEvents ToolStripButton_New As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripComboBox_Logfiles As ToolStripComboBox
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripButton_Delete As ToolStripButton
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label3 As Label
    Friend WithEvents CheckBox_AlleDaten As CheckBox
    Friend WithEvents CheckBox_AlleDatenDevice As CheckBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label10 As Label
    Friend WithEvents CheckBox_Log_Pro_Tag As CheckBox
    Friend WithEvents Label11 As Label
    Friend WithEvents ComboBox_Log_Max As ComboBox
    Friend WithEvents ComboBox_Log_Size_Typ As ComboBox
    Friend WithEvents NumericUpDown_Size As NumericUpDown
    Friend WithEvents Label12 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents CheckBox_Global_Log_Pro_Tag As CheckBox
    Friend WithEvents CheckBox_Device_Log_Pro_Tag As CheckBox
    Friend WithEvents Label14 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents ComboBox_Global_Log_Max As ComboBox
    Friend WithEvents ComboBox_Device_Log_Max As ComboBox
    Friend WithEvents NumericUpDown_Global_Size As NumericUpDown
    Friend WithEvents NumericUpDown_Device_Size As NumericUpDown
    Friend WithEvents ComboBox_Global_Log_Size_Typ As ComboBox
    Friend WithEvents ComboBox_Device_Log_Size_Typ As ComboBox
    Friend WithEvents Button_Log_Speichern As Button
    Friend WithEvents Label16 As Label
End Class
