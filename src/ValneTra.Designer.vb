<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ValneTra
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ValneTra))
        Me.dbcon = New System.Data.Odbc.OdbcConnection()
        Me.dbcmd = New System.Data.Odbc.OdbcCommand()
        Me.NotifyIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.CPU = New System.Windows.Forms.ProgressBar()
        Me.RAM = New System.Windows.Forms.ProgressBar()
        Me.LogHit = New System.Windows.Forms.ProgressBar()
        Me.BufferHit = New System.Windows.Forms.ProgressBar()
        Me.SQLCPU = New System.Windows.Forms.ProgressBar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ServerMemLab = New System.Windows.Forms.Label()
        Me.TOTCPULab = New System.Windows.Forms.Label()
        Me.SQLCPULAB = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.BufferHitLab = New System.Windows.Forms.Label()
        Me.LogHitLab = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.IndexScanLab = New System.Windows.Forms.Label()
        Me.TopSQLView = New System.Windows.Forms.DataGridView()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ActiveSess = New System.Windows.Forms.DataGridView()
        Me.StatusBarState = New System.Windows.Forms.Label()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConnectToDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutVALNETRAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutPELDEVIOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuTop = New System.Windows.Forms.MenuStrip()
        Me.RefreshTimer = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        CType(Me.TopSQLView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ActiveSess, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuTop.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dbcmd
        '
        Me.dbcmd.CommandTimeout = 15
        Me.dbcmd.Connection = Me.dbcon
        '
        'NotifyIcon
        '
        Me.NotifyIcon.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.NotifyIcon.BalloonTipText = "PELDEVIO ValneTra"
        Me.NotifyIcon.BalloonTipTitle = "PELDEVIO Valnetra"
        Me.NotifyIcon.Icon = CType(resources.GetObject("NotifyIcon.Icon"), System.Drawing.Icon)
        Me.NotifyIcon.Text = "ValneTra"
        Me.NotifyIcon.Visible = True
        '
        'CPU
        '
        Me.CPU.Location = New System.Drawing.Point(276, 120)
        Me.CPU.Name = "CPU"
        Me.CPU.Size = New System.Drawing.Size(288, 23)
        Me.CPU.Step = 1
        Me.CPU.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.CPU.TabIndex = 2
        '
        'RAM
        '
        Me.RAM.Location = New System.Drawing.Point(276, 149)
        Me.RAM.Name = "RAM"
        Me.RAM.Size = New System.Drawing.Size(288, 23)
        Me.RAM.Step = 1
        Me.RAM.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.RAM.TabIndex = 3
        '
        'LogHit
        '
        Me.LogHit.Location = New System.Drawing.Point(276, 207)
        Me.LogHit.Name = "LogHit"
        Me.LogHit.Size = New System.Drawing.Size(288, 23)
        Me.LogHit.Step = 1
        Me.LogHit.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.LogHit.TabIndex = 4
        '
        'BufferHit
        '
        Me.BufferHit.Location = New System.Drawing.Point(276, 178)
        Me.BufferHit.Name = "BufferHit"
        Me.BufferHit.Size = New System.Drawing.Size(288, 23)
        Me.BufferHit.Step = 1
        Me.BufferHit.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.BufferHit.TabIndex = 5
        '
        'SQLCPU
        '
        Me.SQLCPU.Location = New System.Drawing.Point(276, 91)
        Me.SQLCPU.Name = "SQLCPU"
        Me.SQLCPU.Size = New System.Drawing.Size(288, 23)
        Me.SQLCPU.Step = 1
        Me.SQLCPU.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.SQLCPU.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(30, 97)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(132, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "SQL Server CPU Usage %"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(30, 126)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(101, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Total CPU Usage %"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(30, 155)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(237, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Server Memory Allocated (From The Target Pool)"
        '
        'ServerMemLab
        '
        Me.ServerMemLab.AutoSize = True
        Me.ServerMemLab.BackColor = System.Drawing.Color.Transparent
        Me.ServerMemLab.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ServerMemLab.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ServerMemLab.Location = New System.Drawing.Point(570, 153)
        Me.ServerMemLab.Name = "ServerMemLab"
        Me.ServerMemLab.Size = New System.Drawing.Size(52, 15)
        Me.ServerMemLab.TabIndex = 12
        Me.ServerMemLab.Text = "0/0 MB"
        Me.ServerMemLab.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TOTCPULab
        '
        Me.TOTCPULab.AutoSize = True
        Me.TOTCPULab.BackColor = System.Drawing.Color.Transparent
        Me.TOTCPULab.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TOTCPULab.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TOTCPULab.Location = New System.Drawing.Point(570, 124)
        Me.TOTCPULab.Name = "TOTCPULab"
        Me.TOTCPULab.Size = New System.Drawing.Size(27, 15)
        Me.TOTCPULab.TabIndex = 13
        Me.TOTCPULab.Text = "0%"
        Me.TOTCPULab.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SQLCPULAB
        '
        Me.SQLCPULAB.AutoSize = True
        Me.SQLCPULAB.BackColor = System.Drawing.Color.Transparent
        Me.SQLCPULAB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SQLCPULAB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SQLCPULAB.Location = New System.Drawing.Point(570, 97)
        Me.SQLCPULAB.Name = "SQLCPULAB"
        Me.SQLCPULAB.Size = New System.Drawing.Size(27, 15)
        Me.SQLCPULAB.TabIndex = 14
        Me.SQLCPULAB.Text = "0%"
        Me.SQLCPULAB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(30, 184)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(124, 13)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Buffer Cache Hit Ratio %"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(30, 213)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(114, 13)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Log Cache Hit Ratio %"
        '
        'BufferHitLab
        '
        Me.BufferHitLab.AutoSize = True
        Me.BufferHitLab.BackColor = System.Drawing.Color.Transparent
        Me.BufferHitLab.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BufferHitLab.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BufferHitLab.Location = New System.Drawing.Point(570, 182)
        Me.BufferHitLab.Name = "BufferHitLab"
        Me.BufferHitLab.Size = New System.Drawing.Size(27, 15)
        Me.BufferHitLab.TabIndex = 17
        Me.BufferHitLab.Text = "0%"
        Me.BufferHitLab.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LogHitLab
        '
        Me.LogHitLab.AutoSize = True
        Me.LogHitLab.BackColor = System.Drawing.Color.Transparent
        Me.LogHitLab.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LogHitLab.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LogHitLab.Location = New System.Drawing.Point(570, 211)
        Me.LogHitLab.Name = "LogHitLab"
        Me.LogHitLab.Size = New System.Drawing.Size(27, 15)
        Me.LogHitLab.TabIndex = 18
        Me.LogHitLab.Text = "0%"
        Me.LogHitLab.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(30, 242)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(169, 13)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "Index Searches / Full Scans (Sec)"
        '
        'IndexScanLab
        '
        Me.IndexScanLab.AutoSize = True
        Me.IndexScanLab.BackColor = System.Drawing.Color.Transparent
        Me.IndexScanLab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IndexScanLab.Location = New System.Drawing.Point(273, 242)
        Me.IndexScanLab.Name = "IndexScanLab"
        Me.IndexScanLab.Size = New System.Drawing.Size(14, 13)
        Me.IndexScanLab.TabIndex = 20
        Me.IndexScanLab.Text = "0"
        Me.IndexScanLab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TopSQLView
        '
        Me.TopSQLView.AllowUserToAddRows = False
        Me.TopSQLView.AllowUserToDeleteRows = False
        Me.TopSQLView.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.TopSQLView.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.TopSQLView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TopSQLView.Location = New System.Drawing.Point(33, 291)
        Me.TopSQLView.Name = "TopSQLView"
        Me.TopSQLView.ReadOnly = True
        Me.TopSQLView.Size = New System.Drawing.Size(651, 130)
        Me.TopSQLView.TabIndex = 22
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(30, 271)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(106, 13)
        Me.Label7.TabIndex = 23
        Me.Label7.Text = "Top SQL Statements"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(30, 422)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(82, 13)
        Me.Label8.TabIndex = 25
        Me.Label8.Text = "Active Sessions"
        '
        'ActiveSess
        '
        Me.ActiveSess.AllowUserToAddRows = False
        Me.ActiveSess.AllowUserToDeleteRows = False
        Me.ActiveSess.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.ActiveSess.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.ActiveSess.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ActiveSess.Location = New System.Drawing.Point(32, 440)
        Me.ActiveSess.Name = "ActiveSess"
        Me.ActiveSess.ReadOnly = True
        Me.ActiveSess.Size = New System.Drawing.Size(652, 130)
        Me.ActiveSess.TabIndex = 24
        '
        'StatusBarState
        '
        Me.StatusBarState.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StatusBarState.AutoSize = True
        Me.StatusBarState.BackColor = System.Drawing.Color.Transparent
        Me.StatusBarState.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusBarState.Location = New System.Drawing.Point(9, 576)
        Me.StatusBarState.Name = "StatusBarState"
        Me.StatusBarState.Size = New System.Drawing.Size(92, 13)
        Me.StatusBarState.TabIndex = 26
        Me.StatusBarState.Text = "Not Connected"
        Me.StatusBarState.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConnectToDatabaseToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'ConnectToDatabaseToolStripMenuItem
        '
        Me.ConnectToDatabaseToolStripMenuItem.Name = "ConnectToDatabaseToolStripMenuItem"
        Me.ConnectToDatabaseToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.ConnectToDatabaseToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.ConnectToDatabaseToolStripMenuItem.Text = "Connect to Database"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutVALNETRAToolStripMenuItem, Me.AboutPELDEVIOToolStripMenuItem})
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(48, 20)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'AboutVALNETRAToolStripMenuItem
        '
        Me.AboutVALNETRAToolStripMenuItem.Name = "AboutVALNETRAToolStripMenuItem"
        Me.AboutVALNETRAToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.AboutVALNETRAToolStripMenuItem.Text = "About VALNETRA"
        '
        'AboutPELDEVIOToolStripMenuItem
        '
        Me.AboutPELDEVIOToolStripMenuItem.Name = "AboutPELDEVIOToolStripMenuItem"
        Me.AboutPELDEVIOToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.AboutPELDEVIOToolStripMenuItem.Text = "About PELDEVIO"
        '
        'MenuTop
        '
        Me.MenuTop.BackColor = System.Drawing.Color.Transparent
        Me.MenuTop.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.MenuTop.Location = New System.Drawing.Point(0, 0)
        Me.MenuTop.Name = "MenuTop"
        Me.MenuTop.Size = New System.Drawing.Size(720, 24)
        Me.MenuTop.TabIndex = 1
        Me.MenuTop.Text = "MenuTop"
        '
        'RefreshTimer
        '
        Me.RefreshTimer.Enabled = True
        Me.RefreshTimer.Interval = 1000
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(12, 97)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(17, 17)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 28
        Me.PictureBox2.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(12, 126)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(17, 17)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 29
        Me.PictureBox3.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(12, 155)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(17, 17)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox4.TabIndex = 30
        Me.PictureBox4.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(12, 184)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(17, 17)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox5.TabIndex = 31
        Me.PictureBox5.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(12, 213)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(17, 17)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox6.TabIndex = 32
        Me.PictureBox6.TabStop = False
        '
        'PictureBox7
        '
        Me.PictureBox7.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(12, 242)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(17, 17)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox7.TabIndex = 33
        Me.PictureBox7.TabStop = False
        '
        'PictureBox8
        '
        Me.PictureBox8.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
        Me.PictureBox8.Location = New System.Drawing.Point(12, 271)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(17, 17)
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox8.TabIndex = 34
        Me.PictureBox8.TabStop = False
        '
        'PictureBox9
        '
        Me.PictureBox9.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox9.Image = CType(resources.GetObject("PictureBox9.Image"), System.Drawing.Image)
        Me.PictureBox9.Location = New System.Drawing.Point(12, 421)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(17, 17)
        Me.PictureBox9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox9.TabIndex = 35
        Me.PictureBox9.TabStop = False
        '
        'ValneTra
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImage = My.Resources.Resources.main_box31
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(720, 598)
        Me.Controls.Add(Me.PictureBox9)
        Me.Controls.Add(Me.PictureBox8)
        Me.Controls.Add(Me.PictureBox7)
        Me.Controls.Add(Me.PictureBox6)
        Me.Controls.Add(Me.PictureBox5)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.StatusBarState)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.ActiveSess)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TopSQLView)
        Me.Controls.Add(Me.IndexScanLab)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.LogHitLab)
        Me.Controls.Add(Me.BufferHitLab)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.SQLCPULAB)
        Me.Controls.Add(Me.TOTCPULab)
        Me.Controls.Add(Me.ServerMemLab)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.SQLCPU)
        Me.Controls.Add(Me.BufferHit)
        Me.Controls.Add(Me.LogHit)
        Me.Controls.Add(Me.RAM)
        Me.Controls.Add(Me.CPU)
        Me.Controls.Add(Me.MenuTop)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuTop
        Me.Name = "ValneTra"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PELDEVIO ValneTra"
        Me.TransparencyKey = System.Drawing.Color.OrangeRed
        CType(Me.TopSQLView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ActiveSess, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuTop.ResumeLayout(False)
        Me.MenuTop.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NotifyIcon As System.Windows.Forms.NotifyIcon
    Public WithEvents dbcon As System.Data.Odbc.OdbcConnection
    Public WithEvents dbcmd As System.Data.Odbc.OdbcCommand
    Friend WithEvents CPU As System.Windows.Forms.ProgressBar
    Friend WithEvents RAM As System.Windows.Forms.ProgressBar
    Friend WithEvents LogHit As System.Windows.Forms.ProgressBar
    Friend WithEvents BufferHit As System.Windows.Forms.ProgressBar
    Friend WithEvents SQLCPU As System.Windows.Forms.ProgressBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ServerMemLab As System.Windows.Forms.Label
    Friend WithEvents TOTCPULab As System.Windows.Forms.Label
    Friend WithEvents SQLCPULAB As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents BufferHitLab As System.Windows.Forms.Label
    Friend WithEvents LogHitLab As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents IndexScanLab As System.Windows.Forms.Label
    Friend WithEvents TopSQLView As System.Windows.Forms.DataGridView
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ActiveSess As System.Windows.Forms.DataGridView
    Friend WithEvents StatusBarState As System.Windows.Forms.Label
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConnectToDatabaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutVALNETRAToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutPELDEVIOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuTop As System.Windows.Forms.MenuStrip
    Friend WithEvents RefreshTimer As System.Windows.Forms.Timer
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox

End Class
