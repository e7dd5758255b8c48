<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMain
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
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Me.dgvScrollBar = New System.Windows.Forms.VScrollBar()
        Me.lblCoreStatus = New System.Windows.Forms.Label()
        Me.lblReaderStatus = New System.Windows.Forms.Label()
        Me.lblStationName = New System.Windows.Forms.Label()
        Me.lblTagCount = New System.Windows.Forms.Label()
        Me.tmrReaderStartupExpire = New System.Windows.Forms.Timer(Me.components)
        Me.tmrCountResetCheck = New System.Windows.Forms.Timer(Me.components)
        Me.dgvTagItems = New System.Windows.Forms.DataGridView()
        Me.RFIDEPC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Portal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Antenna = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TagType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UnitID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ObservationTime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Duplicate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.picMELLELIO = New System.Windows.Forms.PictureBox()
        Me.btnMenu = New System.Windows.Forms.Button()
        CType(Me.dgvTagItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsMenu.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMELLELIO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvScrollBar
        '
        Me.dgvScrollBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvScrollBar.Location = New System.Drawing.Point(480, 279)
        Me.dgvScrollBar.Name = "dgvScrollBar"
        Me.dgvScrollBar.Size = New System.Drawing.Size(30, 177)
        Me.dgvScrollBar.TabIndex = 104
        '
        'lblCoreStatus
        '
        Me.lblCoreStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblCoreStatus.AutoSize = True
        Me.lblCoreStatus.BackColor = System.Drawing.Color.Red
        Me.lblCoreStatus.Font = New System.Drawing.Font("Arial", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCoreStatus.ForeColor = System.Drawing.Color.Black
        Me.lblCoreStatus.Location = New System.Drawing.Point(12, 466)
        Me.lblCoreStatus.Name = "lblCoreStatus"
        Me.lblCoreStatus.Size = New System.Drawing.Size(187, 33)
        Me.lblCoreStatus.TabIndex = 103
        Me.lblCoreStatus.Tag = "Operating Company Core Server: {0}"
        Me.lblCoreStatus.Text = "Server not present"
        '
        'lblReaderStatus
        '
        Me.lblReaderStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblReaderStatus.AutoSize = True
        Me.lblReaderStatus.BackColor = System.Drawing.Color.Red
        Me.lblReaderStatus.Font = New System.Drawing.Font("Arial", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReaderStatus.ForeColor = System.Drawing.Color.Black
        Me.lblReaderStatus.Location = New System.Drawing.Point(12, 509)
        Me.lblReaderStatus.Name = "lblReaderStatus"
        Me.lblReaderStatus.Size = New System.Drawing.Size(219, 33)
        Me.lblReaderStatus.TabIndex = 102
        Me.lblReaderStatus.Tag = "RFID Reader Connection: {0}"
        Me.lblReaderStatus.Text = "Connection Error"
        '
        'lblStationName
        '
        Me.lblStationName.AutoSize = True
        Me.lblStationName.BackColor = System.Drawing.Color.AntiqueWhite
        Me.lblStationName.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStationName.Location = New System.Drawing.Point(403, 103)
        Me.lblStationName.Name = "lblStationName"
        Me.lblStationName.Size = New System.Drawing.Size(107, 37)
        Me.lblStationName.TabIndex = 101
        Me.lblStationName.Tag = ""
        Me.lblStationName.Text = "Portal"
        Me.lblStationName.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblTagCount
        '
        Me.lblTagCount.AutoSize = True
        Me.lblTagCount.BackColor = System.Drawing.Color.AntiqueWhite
        Me.lblTagCount.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTagCount.Location = New System.Drawing.Point(403, 159)
        Me.lblTagCount.Name = "lblTagCount"
        Me.lblTagCount.Size = New System.Drawing.Size(93, 37)
        Me.lblTagCount.TabIndex = 99
        Me.lblTagCount.Tag = "Total Tags Read: {0}"
        Me.lblTagCount.Text = "000000"
        Me.lblTagCount.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'tmrReaderStartupExpire
        '
        Me.tmrReaderStartupExpire.Interval = 15000
        '
        'tmrCountResetCheck
        '
        Me.tmrCountResetCheck.Interval = 60000
        '
        'dgvTagItems
        '
        Me.dgvTagItems.AllowUserToAddRows = False
        Me.dgvTagItems.AllowUserToDeleteRows = False
        Me.dgvTagItems.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvTagItems.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvTagItems.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgvTagItems.BackgroundColor = System.Drawing.Color.LightSteelBlue
        Me.dgvTagItems.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvTagItems.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.dgvTagItems.ColumnHeadersHeight = 47
        Me.dgvTagItems.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvTagItems.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.RFIDEPC, Me.Portal, Me.Antenna, Me.TagType, Me.UnitID, Me.ObservationTime, Me.Duplicate})
        Me.dgvTagItems.Location = New System.Drawing.Point(10, 234)
        Me.dgvTagItems.MultiSelect = False
        Me.dgvTagItems.Name = "dgvTagItems"
        Me.dgvTagItems.ReadOnly = True
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvTagItems.RowHeadersDefaultCellStyle = DataGridViewCellStyle14
        Me.dgvTagItems.RowHeadersWidth = 72
        Me.dgvTagItems.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvTagItems.RowTemplate.Height = 30
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvTagItems.RowsDefaultCellStyle = DataGridViewCellStyle15
        Me.dgvTagItems.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.dgvTagItems.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvTagItems.Size = New System.Drawing.Size(499, 220)
        Me.dgvTagItems.TabIndex = 100
        '
        'RFIDEPC
        '
        Me.RFIDEPC.FillWeight = 135.6777!
        Me.RFIDEPC.HeaderText = "Portal Tag Type"
        Me.RFIDEPC.MinimumWidth = 6
        Me.RFIDEPC.Name = "RFIDEPC"
        Me.RFIDEPC.ReadOnly = True
        Me.RFIDEPC.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.RFIDEPC.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Portal
        '
        Me.Portal.FillWeight = 110.1785!
        Me.Portal.HeaderText = "Portal"
        Me.Portal.MinimumWidth = 6
        Me.Portal.Name = "Portal"
        Me.Portal.ReadOnly = True
        '
        'Antenna
        '
        Me.Antenna.FillWeight = 71.08427!
        Me.Antenna.HeaderText = "Antenna"
        Me.Antenna.MinimumWidth = 6
        Me.Antenna.Name = "Antenna"
        Me.Antenna.ReadOnly = True
        '
        'TagType
        '
        Me.TagType.FillWeight = 83.15433!
        Me.TagType.HeaderText = "Tag Type"
        Me.TagType.MinimumWidth = 6
        Me.TagType.Name = "TagType"
        Me.TagType.ReadOnly = True
        Me.TagType.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TagType.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'UnitID
        '
        Me.UnitID.FillWeight = 87.52274!
        Me.UnitID.HeaderText = "Unit ID"
        Me.UnitID.MinimumWidth = 6
        Me.UnitID.Name = "UnitID"
        Me.UnitID.ReadOnly = True
        Me.UnitID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ObservationTime
        '
        Me.ObservationTime.FillWeight = 105.7836!
        Me.ObservationTime.HeaderText = "Observation Time"
        Me.ObservationTime.MinimumWidth = 6
        Me.ObservationTime.Name = "ObservationTime"
        Me.ObservationTime.ReadOnly = True
        '
        'Duplicate
        '
        Me.Duplicate.HeaderText = "Duplicate"
        Me.Duplicate.MinimumWidth = 6
        Me.Duplicate.Name = "Duplicate"
        Me.Duplicate.ReadOnly = True
        '
        'cmsMenu
        '
        Me.cmsMenu.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmsMenu.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmsMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOptions, Me.mnuSep1, Me.mnuExit})
        Me.cmsMenu.Name = "cmsMenu"
        Me.cmsMenu.Size = New System.Drawing.Size(167, 78)
        '
        'mnuOptions
        '
        Me.mnuOptions.Name = "mnuOptions"
        Me.mnuOptions.Size = New System.Drawing.Size(166, 34)
        Me.mnuOptions.Text = "Options"
        '
        'mnuSep1
        '
        Me.mnuSep1.Name = "mnuSep1"
        Me.mnuSep1.Size = New System.Drawing.Size(163, 6)
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(166, 34)
        Me.mnuExit.Text = "Exit"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.CabineTrack.Zenvilix.ScanningPortal.My.Resources.Resources.ZenvilixLogoTemp
        Me.PictureBox1.InitialImage = Global.CabineTrack.Zenvilix.ScanningPortal.My.Resources.Resources.ZenvilixLogoTemp
        Me.PictureBox1.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(212, 92)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 98
        Me.PictureBox1.TabStop = False
        '
        'picMELLELIO
        '
        Me.picMELLELIO.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picMELLELIO.Image = Global.CabineTrack.Zenvilix.ScanningPortal.My.Resources.Resources.RenleTroRFIDLogo255x133
        Me.picMELLELIO.Location = New System.Drawing.Point(353, 1)
        Me.picMELLELIO.Name = "picMELLELIO"
        Me.picMELLELIO.Size = New System.Drawing.Size(164, 92)
        Me.picMELLELIO.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picMELLELIO.TabIndex = 97
        Me.picMELLELIO.TabStop = False
        '
        'btnMenu
        '
        Me.btnMenu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMenu.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnMenu.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMenu.Image = CType(resources.GetObject("btnMenu.Image"), System.Drawing.Image)
        Me.btnMenu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMenu.Location = New System.Drawing.Point(344, 470)
        Me.btnMenu.Name = "btnMenu"
        Me.btnMenu.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.btnMenu.Size = New System.Drawing.Size(164, 73)
        Me.btnMenu.TabIndex = 96
        Me.btnMenu.Text = "&Menu"
        Me.btnMenu.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMenu.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnMenu.UseVisualStyleBackColor = False
        '
        'FrmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AntiqueWhite
        Me.ClientSize = New System.Drawing.Size(518, 554)
        Me.Controls.Add(Me.dgvScrollBar)
        Me.Controls.Add(Me.lblCoreStatus)
        Me.Controls.Add(Me.lblReaderStatus)
        Me.Controls.Add(Me.lblStationName)
        Me.Controls.Add(Me.lblTagCount)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.picMELLELIO)
        Me.Controls.Add(Me.dgvTagItems)
        Me.Controls.Add(Me.btnMenu)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmMain"
        Me.Text = "Scanning Portal"
        CType(Me.dgvTagItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsMenu.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMELLELIO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvScrollBar As System.Windows.Forms.VScrollBar
    Friend WithEvents lblCoreStatus As Label
    Friend WithEvents lblReaderStatus As Label
    Friend WithEvents lblStationName As System.Windows.Forms.Label
    Friend WithEvents lblTagCount As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents picMELLELIO As PictureBox
    Friend WithEvents tmrReaderStartupExpire As Timer
    Friend WithEvents tmrCountResetCheck As System.Windows.Forms.Timer
    Friend WithEvents dgvTagItems As DataGridView
    Friend WithEvents cmsMenu As ContextMenuStrip
    Friend WithEvents mnuOptions As ToolStripMenuItem
    Friend WithEvents mnuSep1 As ToolStripSeparator
    Friend WithEvents mnuExit As ToolStripMenuItem
    Friend WithEvents btnMenu As Button
    Friend WithEvents RFIDEPC As DataGridViewTextBoxColumn
    Friend WithEvents Portal As DataGridViewTextBoxColumn
    Friend WithEvents Antenna As DataGridViewTextBoxColumn
    Friend WithEvents TagType As DataGridViewTextBoxColumn
    Friend WithEvents UnitID As DataGridViewTextBoxColumn
    Friend WithEvents ObservationTime As DataGridViewTextBoxColumn
    Friend WithEvents Duplicate As DataGridViewTextBoxColumn
End Class
