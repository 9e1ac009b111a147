<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tmrStartup = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuRestore = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptons = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.lblUdpPortMsg = New System.Windows.Forms.Label()
        Me.btnEnableBroadcast = New System.Windows.Forms.Button()
        Me.lstLog = New System.Windows.Forms.ListBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.btnEnableCsvFile = New System.Windows.Forms.Button()
        Me.lblCsvFileMsg = New System.Windows.Forms.Label()
        Me.tmrQ = New System.Windows.Forms.Timer(Me.components)
        Me.grdEcmData = New System.Windows.Forms.DataGridView()
        Me.grdPorts = New System.Windows.Forms.DataGridView()
        Me.pnlCounters = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtWrittenCsv = New System.Windows.Forms.TextBox()
        Me.txtWrittenUdp = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtQueueMax = New System.Windows.Forms.TextBox()
        Me.txtQueueNow = New System.Windows.Forms.TextBox()
        Me.txtTotalPackets = New System.Windows.Forms.TextBox()
        Me.btnSetup = New System.Windows.Forms.Button()
        Me.lblClosing = New System.Windows.Forms.Label()
        Me.Port = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Status = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PortType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NumPackets = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NumErrors = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EnableDisable = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.ECM = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SerialNum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Secs = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Packets = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblDebugWarning = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.grdEcmData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPorts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCounters.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmrStartup
        '
        Me.tmrStartup.Interval = 500
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRestore, Me.mnuOptons, Me.ToolStripSeparator1, Me.mnuExit})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(120, 76)
        '
        'mnuRestore
        '
        Me.mnuRestore.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.mnuRestore.Name = "mnuRestore"
        Me.mnuRestore.Size = New System.Drawing.Size(119, 22)
        Me.mnuRestore.Text = "&Restore"
        '
        'mnuOptons
        '
        Me.mnuOptons.Name = "mnuOptons"
        Me.mnuOptons.Size = New System.Drawing.Size(119, 22)
        Me.mnuOptons.Text = "Options"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(116, 6)
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(119, 22)
        Me.mnuExit.Text = "E&xit"
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.NotifyIcon1.BalloonTipText = "tenLannovioServer"
        Me.NotifyIcon1.BalloonTipTitle = "tenLannovioServer"
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "tenLannovioServer"
        Me.NotifyIcon1.Visible = True
        '
        'lblUdpPortMsg
        '
        Me.lblUdpPortMsg.AutoSize = True
        Me.lblUdpPortMsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUdpPortMsg.ForeColor = System.Drawing.Color.Blue
        Me.lblUdpPortMsg.Location = New System.Drawing.Point(30, 33)
        Me.lblUdpPortMsg.Name = "lblUdpPortMsg"
        Me.lblUdpPortMsg.Size = New System.Drawing.Size(52, 13)
        Me.lblUdpPortMsg.TabIndex = 80
        Me.lblUdpPortMsg.Text = "Label10"
        '
        'btnEnableBroadcast
        '
        Me.btnEnableBroadcast.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEnableBroadcast.Location = New System.Drawing.Point(12, 7)
        Me.btnEnableBroadcast.Name = "btnEnableBroadcast"
        Me.btnEnableBroadcast.Size = New System.Drawing.Size(127, 23)
        Me.btnEnableBroadcast.TabIndex = 0
        Me.btnEnableBroadcast.Text = "Enable Broadcasts"
        Me.btnEnableBroadcast.UseVisualStyleBackColor = True
        '
        'lstLog
        '
        Me.lstLog.ForeColor = System.Drawing.Color.Blue
        Me.lstLog.FormattingEnabled = True
        Me.lstLog.HorizontalScrollbar = True
        Me.lstLog.Location = New System.Drawing.Point(6, 285)
        Me.lstLog.Name = "lstLog"
        Me.lstLog.Size = New System.Drawing.Size(598, 108)
        Me.lstLog.TabIndex = 113
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(6, 270)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(113, 13)
        Me.Label22.TabIndex = 114
        Me.Label22.Text = "tenLannovioServer Log"
        '
        'btnEnableCsvFile
        '
        Me.btnEnableCsvFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEnableCsvFile.Location = New System.Drawing.Point(145, 7)
        Me.btnEnableCsvFile.Name = "btnEnableCsvFile"
        Me.btnEnableCsvFile.Size = New System.Drawing.Size(127, 23)
        Me.btnEnableCsvFile.TabIndex = 117
        Me.btnEnableCsvFile.Text = "Enable CSV File"
        Me.btnEnableCsvFile.UseVisualStyleBackColor = True
        '
        'lblCsvFileMsg
        '
        Me.lblCsvFileMsg.AutoSize = True
        Me.lblCsvFileMsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCsvFileMsg.ForeColor = System.Drawing.Color.Blue
        Me.lblCsvFileMsg.Location = New System.Drawing.Point(179, 33)
        Me.lblCsvFileMsg.Name = "lblCsvFileMsg"
        Me.lblCsvFileMsg.Size = New System.Drawing.Size(52, 13)
        Me.lblCsvFileMsg.TabIndex = 118
        Me.lblCsvFileMsg.Text = "Label10"
        '
        'tmrQ
        '
        '
        'grdEcmData
        '
        Me.grdEcmData.AllowUserToAddRows = False
        Me.grdEcmData.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdEcmData.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdEcmData.ColumnHeadersHeight = 21
        Me.grdEcmData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdEcmData.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ECM, Me.SerialNum, Me.Secs, Me.Packets})
        Me.grdEcmData.Enabled = False
        Me.grdEcmData.Location = New System.Drawing.Point(366, 19)
        Me.grdEcmData.Name = "grdEcmData"
        Me.grdEcmData.ReadOnly = True
        Me.grdEcmData.RowHeadersVisible = False
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.grdEcmData.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.grdEcmData.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.grdEcmData.Size = New System.Drawing.Size(238, 242)
        Me.grdEcmData.TabIndex = 126
        '
        'grdPorts
        '
        Me.grdPorts.AllowUserToAddRows = False
        Me.grdPorts.AllowUserToDeleteRows = False
        Me.grdPorts.AllowUserToResizeColumns = False
        Me.grdPorts.AllowUserToResizeRows = False
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdPorts.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdPorts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdPorts.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Port, Me.Status, Me.PortType, Me.NumPackets, Me.NumErrors, Me.EnableDisable})
        Me.grdPorts.Location = New System.Drawing.Point(6, 125)
        Me.grdPorts.Name = "grdPorts"
        Me.grdPorts.RowHeadersVisible = False
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.grdPorts.RowsDefaultCellStyle = DataGridViewCellStyle6
        Me.grdPorts.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grdPorts.Size = New System.Drawing.Size(354, 136)
        Me.grdPorts.TabIndex = 127
        '
        'pnlCounters
        '
        Me.pnlCounters.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlCounters.Controls.Add(Me.Label11)
        Me.pnlCounters.Controls.Add(Me.Label10)
        Me.pnlCounters.Controls.Add(Me.Label1)
        Me.pnlCounters.Controls.Add(Me.txtWrittenCsv)
        Me.pnlCounters.Controls.Add(Me.txtWrittenUdp)
        Me.pnlCounters.Controls.Add(Me.Label9)
        Me.pnlCounters.Controls.Add(Me.Label7)
        Me.pnlCounters.Controls.Add(Me.Label6)
        Me.pnlCounters.Controls.Add(Me.Label3)
        Me.pnlCounters.Controls.Add(Me.Label2)
        Me.pnlCounters.Controls.Add(Me.txtQueueMax)
        Me.pnlCounters.Controls.Add(Me.txtQueueNow)
        Me.pnlCounters.Controls.Add(Me.txtTotalPackets)
        Me.pnlCounters.Location = New System.Drawing.Point(23, 53)
        Me.pnlCounters.Name = "pnlCounters"
        Me.pnlCounters.Size = New System.Drawing.Size(315, 62)
        Me.pnlCounters.TabIndex = 130
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Green
        Me.Label11.Location = New System.Drawing.Point(258, 18)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(28, 13)
        Me.Label11.TabIndex = 17
        Me.Label11.Text = "CSV"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Green
        Me.Label10.Location = New System.Drawing.Point(188, 18)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(30, 13)
        Me.Label10.TabIndex = 16
        Me.Label10.Text = "UDP"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Green
        Me.Label1.Location = New System.Drawing.Point(219, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Written"
        '
        'txtWrittenCsv
        '
        Me.txtWrittenCsv.Enabled = False
        Me.txtWrittenCsv.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWrittenCsv.ForeColor = System.Drawing.Color.Green
        Me.txtWrittenCsv.Location = New System.Drawing.Point(242, 32)
        Me.txtWrittenCsv.Name = "txtWrittenCsv"
        Me.txtWrittenCsv.Size = New System.Drawing.Size(63, 20)
        Me.txtWrittenCsv.TabIndex = 14
        Me.txtWrittenCsv.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtWrittenUdp
        '
        Me.txtWrittenUdp.Enabled = False
        Me.txtWrittenUdp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWrittenUdp.ForeColor = System.Drawing.Color.Green
        Me.txtWrittenUdp.Location = New System.Drawing.Point(173, 32)
        Me.txtWrittenUdp.Name = "txtWrittenUdp"
        Me.txtWrittenUdp.Size = New System.Drawing.Size(63, 20)
        Me.txtWrittenUdp.TabIndex = 13
        Me.txtWrittenUdp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.Location = New System.Drawing.Point(99, 5)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(39, 13)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "Queue"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 5)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 13)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Received"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.Location = New System.Drawing.Point(82, 18)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 13)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Now"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(130, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(27, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Max"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Packets"
        '
        'txtQueueMax
        '
        Me.txtQueueMax.Enabled = False
        Me.txtQueueMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQueueMax.ForeColor = System.Drawing.Color.Blue
        Me.txtQueueMax.Location = New System.Drawing.Point(124, 32)
        Me.txtQueueMax.Name = "txtQueueMax"
        Me.txtQueueMax.Size = New System.Drawing.Size(43, 20)
        Me.txtQueueMax.TabIndex = 2
        Me.txtQueueMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtQueueNow
        '
        Me.txtQueueNow.Enabled = False
        Me.txtQueueNow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQueueNow.ForeColor = System.Drawing.Color.Blue
        Me.txtQueueNow.Location = New System.Drawing.Point(75, 32)
        Me.txtQueueNow.Name = "txtQueueNow"
        Me.txtQueueNow.Size = New System.Drawing.Size(43, 20)
        Me.txtQueueNow.TabIndex = 1
        Me.txtQueueNow.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtTotalPackets
        '
        Me.txtTotalPackets.Enabled = False
        Me.txtTotalPackets.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalPackets.Location = New System.Drawing.Point(6, 32)
        Me.txtTotalPackets.Name = "txtTotalPackets"
        Me.txtTotalPackets.Size = New System.Drawing.Size(63, 20)
        Me.txtTotalPackets.TabIndex = 0
        Me.txtTotalPackets.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnSetup
        '
        Me.btnSetup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSetup.Location = New System.Drawing.Point(286, 7)
        Me.btnSetup.Name = "btnSetup"
        Me.btnSetup.Size = New System.Drawing.Size(52, 22)
        Me.btnSetup.TabIndex = 131
        Me.btnSetup.Text = "Options"
        Me.btnSetup.UseCompatibleTextRendering = True
        Me.btnSetup.UseVisualStyleBackColor = True
        '
        'lblClosing
        '
        Me.lblClosing.AutoSize = True
        Me.lblClosing.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClosing.ForeColor = System.Drawing.Color.Red
        Me.lblClosing.Location = New System.Drawing.Point(429, 263)
        Me.lblClosing.Name = "lblClosing"
        Me.lblClosing.Size = New System.Drawing.Size(127, 20)
        Me.lblClosing.TabIndex = 132
        Me.lblClosing.Text = "Shutting Down"
        '
        'Port
        '
        Me.Port.HeaderText = "PORT"
        Me.Port.Name = "Port"
        Me.Port.Width = 45
        '
        'Status
        '
        Me.Status.HeaderText = "Status"
        Me.Status.Name = "Status"
        Me.Status.Width = 75
        '
        'PortType
        '
        Me.PortType.HeaderText = "Port #"
        Me.PortType.Name = "PortType"
        Me.PortType.Width = 60
        '
        'NumPackets
        '
        Me.NumPackets.HeaderText = "Packets"
        Me.NumPackets.Name = "NumPackets"
        Me.NumPackets.Width = 60
        '
        'NumErrors
        '
        Me.NumErrors.HeaderText = "Errors"
        Me.NumErrors.Name = "NumErrors"
        Me.NumErrors.Width = 60
        '
        'EnableDisable
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.Silver
        Me.EnableDisable.DefaultCellStyle = DataGridViewCellStyle4
        Me.EnableDisable.HeaderText = " "
        Me.EnableDisable.Name = "EnableDisable"
        Me.EnableDisable.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.EnableDisable.Text = "Close"
        Me.EnableDisable.Width = 50
        '
        'ECM
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.ECM.DefaultCellStyle = DataGridViewCellStyle5
        Me.ECM.HeaderText = "ECM (Port)"
        Me.ECM.Name = "ECM"
        Me.ECM.ReadOnly = True
        Me.ECM.Width = 75
        '
        'SerialNum
        '
        Me.SerialNum.HeaderText = "Serial #"
        Me.SerialNum.Name = "SerialNum"
        Me.SerialNum.ReadOnly = True
        Me.SerialNum.Width = 60
        '
        'Secs
        '
        Me.Secs.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Secs.HeaderText = "Secs"
        Me.Secs.Name = "Secs"
        Me.Secs.ReadOnly = True
        Me.Secs.Width = 35
        '
        'Packets
        '
        Me.Packets.HeaderText = "Packets"
        Me.Packets.Name = "Packets"
        Me.Packets.ReadOnly = True
        Me.Packets.Width = 65
        '
        'lblDebugWarning
        '
        Me.lblDebugWarning.AutoSize = True
        Me.lblDebugWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDebugWarning.ForeColor = System.Drawing.Color.Red
        Me.lblDebugWarning.Location = New System.Drawing.Point(431, 2)
        Me.lblDebugWarning.Name = "lblDebugWarning"
        Me.lblDebugWarning.Size = New System.Drawing.Size(109, 13)
        Me.lblDebugWarning.TabIndex = 133
        Me.lblDebugWarning.Text = "Extended Logging"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(608, 399)
        Me.Controls.Add(Me.lblDebugWarning)
        Me.Controls.Add(Me.lblClosing)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.lstLog)
        Me.Controls.Add(Me.lblCsvFileMsg)
        Me.Controls.Add(Me.pnlCounters)
        Me.Controls.Add(Me.btnEnableCsvFile)
        Me.Controls.Add(Me.grdEcmData)
        Me.Controls.Add(Me.grdPorts)
        Me.Controls.Add(Me.btnSetup)
        Me.Controls.Add(Me.btnEnableBroadcast)
        Me.Controls.Add(Me.lblUdpPortMsg)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "tenLannovioServer"
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.grdEcmData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPorts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCounters.ResumeLayout(False)
        Me.pnlCounters.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tmrStartup As Timer
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents mnuRestore As ToolStripMenuItem
    Friend WithEvents mnuExit As ToolStripMenuItem
    Friend WithEvents NotifyIcon1 As NotifyIcon
    Friend WithEvents lblUdpPortMsg As System.Windows.Forms.Label
    Friend WithEvents btnEnableBroadcast As System.Windows.Forms.Button
    Friend WithEvents lstLog As System.Windows.Forms.ListBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents mnuOptons As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnEnableCsvFile As System.Windows.Forms.Button
    Friend WithEvents lblCsvFileMsg As System.Windows.Forms.Label
    Friend WithEvents tmrQ As System.Windows.Forms.Timer
    Friend WithEvents grdEcmData As System.Windows.Forms.DataGridView
    Friend WithEvents grdPorts As System.Windows.Forms.DataGridView
    Friend WithEvents pnlCounters As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtQueueMax As System.Windows.Forms.TextBox
    Friend WithEvents txtQueueNow As System.Windows.Forms.TextBox
    Friend WithEvents txtTotalPackets As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtWrittenCsv As System.Windows.Forms.TextBox
    Friend WithEvents txtWrittenUdp As System.Windows.Forms.TextBox
    Friend WithEvents btnSetup As System.Windows.Forms.Button
    Friend WithEvents lblClosing As System.Windows.Forms.Label
    Friend WithEvents Port As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Status As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PortType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NumPackets As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NumErrors As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EnableDisable As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents ECM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SerialNum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Secs As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Packets As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblDebugWarning As System.Windows.Forms.Label
End Class
