<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmOptions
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmOptions))
        Me.tabRFIDReader = New System.Windows.Forms.TabPage()
        Me.dgvAntennae = New System.Windows.Forms.DataGridView()
        Me.tabDatabase = New System.Windows.Forms.TabPage()
        Me.lblSQLConnectionString = New System.Windows.Forms.Label()
        Me.txtSQLConnectionString = New System.Windows.Forms.TextBox()
        Me.btnSQLTest = New System.Windows.Forms.Button()
        Me.tabEmailNotification = New System.Windows.Forms.TabPage()
        Me.chkEnableEmailNotifications = New System.Windows.Forms.CheckBox()
        Me.lblSMTPServerName = New System.Windows.Forms.Label()
        Me.txtSMTPServerName = New System.Windows.Forms.TextBox()
        Me.lblFromAdrs = New System.Windows.Forms.Label()
        Me.txtFromAddress = New System.Windows.Forms.TextBox()
        Me.lblToAddress = New System.Windows.Forms.Label()
        Me.txtToAddress = New System.Windows.Forms.TextBox()
        Me.lblSubject = New System.Windows.Forms.Label()
        Me.txtSubject = New System.Windows.Forms.TextBox()
        Me.btnSendTestEmail = New System.Windows.Forms.Button()
        Me.tbcPanels = New System.Windows.Forms.TabControl()
        Me.tabGeneral = New System.Windows.Forms.TabPage()
        Me.lblDisplayedStation = New System.Windows.Forms.Label()
        Me.txtDisplayedStation = New System.Windows.Forms.TextBox()
        Me.lblStation = New System.Windows.Forms.Label()
        Me.txtReaderIP = New System.Windows.Forms.TextBox()
        Me.lblIPAddress = New System.Windows.Forms.Label()
        Me.txtMaxTags = New System.Windows.Forms.TextBox()
        Me.lblMaxTags = New System.Windows.Forms.Label()
        Me.lblRescanResetTimer = New System.Windows.Forms.Label()
        Me.txtRescanResetTimer = New System.Windows.Forms.TextBox()
        Me.lblTimeResetCounter = New System.Windows.Forms.Label()
        Me.txtTimeResetCounter = New System.Windows.Forms.TextBox()
        Me.lblHostIPAdrs = New System.Windows.Forms.Label()
        Me.txtCoreEndpointName = New System.Windows.Forms.TextBox()
        Me.tabSecurity = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblCurrentPassword = New System.Windows.Forms.Label()
        Me.btnSetNewPassword = New System.Windows.Forms.Button()
        Me.txtNewPassword2 = New System.Windows.Forms.TextBox()
        Me.lblNewPassword2 = New System.Windows.Forms.Label()
        Me.txtNewPassword1 = New System.Windows.Forms.TextBox()
        Me.lblNewPassword1 = New System.Windows.Forms.Label()
        Me.txtCurrentPassword = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtPassword2Current = New System.Windows.Forms.TextBox()
        Me.txtPassword2New1 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtPassword2New2 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnSetNewPassword2 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnSecurity = New System.Windows.Forms.Button()
        Me.btnRFIDReader = New System.Windows.Forms.Button()
        Me.btnGeneral = New System.Windows.Forms.Button()
        Me.tlpMenu = New System.Windows.Forms.TableLayoutPanel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.cbEnableVerboseLogging = New System.Windows.Forms.CheckBox()
        Me.lblOptionName = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.lblSeparator = New System.Windows.Forms.Label()
        Me.oskbOptions = New RenleTro.OnScreenKeyboardButton()
        Me.colAntennaID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPortal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAntennaPower = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAntennaSens = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAntennaEnabled = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.tabRFIDReader.SuspendLayout()
        CType(Me.dgvAntennae, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDatabase.SuspendLayout()
        Me.tabEmailNotification.SuspendLayout()
        Me.tbcPanels.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        Me.tabSecurity.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.tlpMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabRFIDReader
        '
        Me.tabRFIDReader.Controls.Add(Me.dgvAntennae)
        Me.tabRFIDReader.Location = New System.Drawing.Point(4, 5)
        Me.tabRFIDReader.Name = "tabRFIDReader"
        Me.tabRFIDReader.Padding = New System.Windows.Forms.Padding(3)
        Me.tabRFIDReader.Size = New System.Drawing.Size(657, 359)
        Me.tabRFIDReader.TabIndex = 4
        Me.tabRFIDReader.Text = "RFID Reader"
        Me.tabRFIDReader.UseVisualStyleBackColor = True
        '
        'dgvAntennae
        '
        Me.dgvAntennae.AllowUserToAddRows = False
        Me.dgvAntennae.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvAntennae.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvAntennae.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgvAntennae.BackgroundColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvAntennae.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvAntennae.ColumnHeadersHeight = 47
        Me.dgvAntennae.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvAntennae.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colAntennaID, Me.colPortal, Me.colAntennaPower, Me.colAntennaSens, Me.colAntennaEnabled})
        Me.dgvAntennae.Location = New System.Drawing.Point(6, 6)
        Me.dgvAntennae.MultiSelect = False
        Me.dgvAntennae.Name = "dgvAntennae"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvAntennae.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvAntennae.RowHeadersWidth = 30
        Me.dgvAntennae.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvAntennae.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvAntennae.RowTemplate.Height = 40
        Me.dgvAntennae.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvAntennae.Size = New System.Drawing.Size(645, 347)
        Me.dgvAntennae.TabIndex = 105
        '
        'tabDatabase
        '
        Me.tabDatabase.Controls.Add(Me.lblSQLConnectionString)
        Me.tabDatabase.Controls.Add(Me.txtSQLConnectionString)
        Me.tabDatabase.Controls.Add(Me.btnSQLTest)
        Me.tabDatabase.Location = New System.Drawing.Point(4, 5)
        Me.tabDatabase.Name = "tabDatabase"
        Me.tabDatabase.Size = New System.Drawing.Size(564, 359)
        Me.tabDatabase.TabIndex = 5
        Me.tabDatabase.Text = "Software Updates"
        Me.tabDatabase.UseVisualStyleBackColor = True
        '
        'lblSQLConnectionString
        '
        Me.lblSQLConnectionString.AutoSize = True
        Me.lblSQLConnectionString.Location = New System.Drawing.Point(12, 28)
        Me.lblSQLConnectionString.Name = "lblSQLConnectionString"
        Me.lblSQLConnectionString.Size = New System.Drawing.Size(238, 16)
        Me.lblSQLConnectionString.TabIndex = 0
        Me.lblSQLConnectionString.Text = "Enter SQL Database Connection String"
        '
        'txtSQLConnectionString
        '
        Me.txtSQLConnectionString.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSQLConnectionString.Location = New System.Drawing.Point(15, 47)
        Me.txtSQLConnectionString.Name = "txtSQLConnectionString"
        Me.txtSQLConnectionString.Size = New System.Drawing.Size(516, 22)
        Me.txtSQLConnectionString.TabIndex = 0
        '
        'btnSQLTest
        '
        Me.btnSQLTest.Location = New System.Drawing.Point(15, 73)
        Me.btnSQLTest.Name = "btnSQLTest"
        Me.btnSQLTest.Size = New System.Drawing.Size(148, 23)
        Me.btnSQLTest.TabIndex = 1
        Me.btnSQLTest.Text = "Test Connection"
        Me.btnSQLTest.UseVisualStyleBackColor = True
        '
        'tabEmailNotification
        '
        Me.tabEmailNotification.Controls.Add(Me.chkEnableEmailNotifications)
        Me.tabEmailNotification.Controls.Add(Me.lblSMTPServerName)
        Me.tabEmailNotification.Controls.Add(Me.txtSMTPServerName)
        Me.tabEmailNotification.Controls.Add(Me.lblFromAdrs)
        Me.tabEmailNotification.Controls.Add(Me.txtFromAddress)
        Me.tabEmailNotification.Controls.Add(Me.lblToAddress)
        Me.tabEmailNotification.Controls.Add(Me.txtToAddress)
        Me.tabEmailNotification.Controls.Add(Me.lblSubject)
        Me.tabEmailNotification.Controls.Add(Me.txtSubject)
        Me.tabEmailNotification.Controls.Add(Me.btnSendTestEmail)
        Me.tabEmailNotification.Location = New System.Drawing.Point(4, 5)
        Me.tabEmailNotification.Name = "tabEmailNotification"
        Me.tabEmailNotification.Size = New System.Drawing.Size(564, 359)
        Me.tabEmailNotification.TabIndex = 6
        Me.tabEmailNotification.Text = "Email Notifications"
        Me.tabEmailNotification.UseVisualStyleBackColor = True
        '
        'chkEnableEmailNotifications
        '
        Me.chkEnableEmailNotifications.AutoSize = True
        Me.chkEnableEmailNotifications.Location = New System.Drawing.Point(12, 18)
        Me.chkEnableEmailNotifications.Name = "chkEnableEmailNotifications"
        Me.chkEnableEmailNotifications.Size = New System.Drawing.Size(187, 20)
        Me.chkEnableEmailNotifications.TabIndex = 0
        Me.chkEnableEmailNotifications.Text = "Enable Email Notifications"
        Me.chkEnableEmailNotifications.UseVisualStyleBackColor = True
        '
        'lblSMTPServerName
        '
        Me.lblSMTPServerName.AutoSize = True
        Me.lblSMTPServerName.Location = New System.Drawing.Point(28, 45)
        Me.lblSMTPServerName.Name = "lblSMTPServerName"
        Me.lblSMTPServerName.Size = New System.Drawing.Size(129, 16)
        Me.lblSMTPServerName.TabIndex = 1
        Me.lblSMTPServerName.Text = "SMTP Service Name:"
        '
        'txtSMTPServerName
        '
        Me.txtSMTPServerName.Location = New System.Drawing.Point(31, 63)
        Me.txtSMTPServerName.Name = "txtSMTPServerName"
        Me.txtSMTPServerName.Size = New System.Drawing.Size(316, 22)
        Me.txtSMTPServerName.TabIndex = 2
        '
        'lblFromAdrs
        '
        Me.lblFromAdrs.AutoSize = True
        Me.lblFromAdrs.Location = New System.Drawing.Point(28, 89)
        Me.lblFromAdrs.Name = "lblFromAdrs"
        Me.lblFromAdrs.Size = New System.Drawing.Size(96, 16)
        Me.lblFromAdrs.TabIndex = 3
        Me.lblFromAdrs.Text = "From Address:"
        '
        'txtFromAddress
        '
        Me.txtFromAddress.Location = New System.Drawing.Point(31, 107)
        Me.txtFromAddress.Name = "txtFromAddress"
        Me.txtFromAddress.Size = New System.Drawing.Size(316, 22)
        Me.txtFromAddress.TabIndex = 4
        '
        'lblToAddress
        '
        Me.lblToAddress.AutoSize = True
        Me.lblToAddress.Location = New System.Drawing.Point(28, 133)
        Me.lblToAddress.Name = "lblToAddress"
        Me.lblToAddress.Size = New System.Drawing.Size(82, 16)
        Me.lblToAddress.TabIndex = 5
        Me.lblToAddress.Text = "To Address:"
        '
        'txtToAddress
        '
        Me.txtToAddress.Location = New System.Drawing.Point(31, 151)
        Me.txtToAddress.Name = "txtToAddress"
        Me.txtToAddress.Size = New System.Drawing.Size(316, 22)
        Me.txtToAddress.TabIndex = 6
        '
        'lblSubject
        '
        Me.lblSubject.AutoSize = True
        Me.lblSubject.Location = New System.Drawing.Point(28, 177)
        Me.lblSubject.Name = "lblSubject"
        Me.lblSubject.Size = New System.Drawing.Size(56, 16)
        Me.lblSubject.TabIndex = 7
        Me.lblSubject.Text = "Subject:"
        '
        'txtSubject
        '
        Me.txtSubject.Location = New System.Drawing.Point(31, 195)
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.Size = New System.Drawing.Size(316, 22)
        Me.txtSubject.TabIndex = 8
        '
        'btnSendTestEmail
        '
        Me.btnSendTestEmail.Location = New System.Drawing.Point(31, 230)
        Me.btnSendTestEmail.Name = "btnSendTestEmail"
        Me.btnSendTestEmail.Size = New System.Drawing.Size(107, 23)
        Me.btnSendTestEmail.TabIndex = 9
        Me.btnSendTestEmail.Text = "Send Test Email"
        Me.btnSendTestEmail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSendTestEmail.UseVisualStyleBackColor = True
        '
        'tbcPanels
        '
        Me.tbcPanels.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbcPanels.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.tbcPanels.Controls.Add(Me.tabGeneral)
        Me.tbcPanels.Controls.Add(Me.tabRFIDReader)
        Me.tbcPanels.Controls.Add(Me.tabSecurity)
        Me.tbcPanels.Controls.Add(Me.tabDatabase)
        Me.tbcPanels.Controls.Add(Me.tabEmailNotification)
        Me.tbcPanels.ItemSize = New System.Drawing.Size(0, 1)
        Me.tbcPanels.Location = New System.Drawing.Point(197, 40)
        Me.tbcPanels.Name = "tbcPanels"
        Me.tbcPanels.SelectedIndex = 0
        Me.tbcPanels.Size = New System.Drawing.Size(665, 368)
        Me.tbcPanels.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tbcPanels.TabIndex = 97
        Me.tbcPanels.TabStop = False
        '
        'tabGeneral
        '
        Me.tabGeneral.Controls.Add(Me.lblDisplayedStation)
        Me.tabGeneral.Controls.Add(Me.txtDisplayedStation)
        Me.tabGeneral.Controls.Add(Me.lblStation)
        Me.tabGeneral.Controls.Add(Me.txtReaderIP)
        Me.tabGeneral.Controls.Add(Me.lblIPAddress)
        Me.tabGeneral.Controls.Add(Me.txtMaxTags)
        Me.tabGeneral.Controls.Add(Me.lblMaxTags)
        Me.tabGeneral.Controls.Add(Me.lblRescanResetTimer)
        Me.tabGeneral.Controls.Add(Me.txtRescanResetTimer)
        Me.tabGeneral.Controls.Add(Me.lblTimeResetCounter)
        Me.tabGeneral.Controls.Add(Me.txtTimeResetCounter)
        Me.tabGeneral.Controls.Add(Me.lblHostIPAdrs)
        Me.tabGeneral.Controls.Add(Me.txtCoreEndpointName)
        Me.tabGeneral.Location = New System.Drawing.Point(4, 5)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGeneral.Size = New System.Drawing.Size(564, 359)
        Me.tabGeneral.TabIndex = 2
        Me.tabGeneral.Text = "General"
        Me.tabGeneral.UseVisualStyleBackColor = True
        '
        'lblDisplayedStation
        '
        Me.lblDisplayedStation.AutoSize = True
        Me.lblDisplayedStation.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisplayedStation.Location = New System.Drawing.Point(92, 63)
        Me.lblDisplayedStation.Name = "lblDisplayedStation"
        Me.lblDisplayedStation.Size = New System.Drawing.Size(158, 24)
        Me.lblDisplayedStation.TabIndex = 57
        Me.lblDisplayedStation.Text = "Core Station Name"
        '
        'txtDisplayedStation
        '
        Me.txtDisplayedStation.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDisplayedStation.Location = New System.Drawing.Point(265, 60)
        Me.txtDisplayedStation.Name = "txtDisplayedStation"
        Me.txtDisplayedStation.Size = New System.Drawing.Size(258, 29)
        Me.txtDisplayedStation.TabIndex = 58
        '
        'lblStation
        '
        Me.lblStation.AutoSize = True
        Me.lblStation.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStation.Location = New System.Drawing.Point(179, 18)
        Me.lblStation.Name = "lblStation"
        Me.lblStation.Size = New System.Drawing.Size(71, 24)
        Me.lblStation.TabIndex = 56
        Me.lblStation.Text = "Station"
        '
        'txtReaderIP
        '
        Me.txtReaderIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReaderIP.Location = New System.Drawing.Point(265, 161)
        Me.txtReaderIP.Name = "txtReaderIP"
        Me.txtReaderIP.Size = New System.Drawing.Size(181, 29)
        Me.txtReaderIP.TabIndex = 54
        '
        'lblIPAddress
        '
        Me.lblIPAddress.AutoSize = True
        Me.lblIPAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIPAddress.Location = New System.Drawing.Point(77, 164)
        Me.lblIPAddress.Name = "lblIPAddress"
        Me.lblIPAddress.Size = New System.Drawing.Size(173, 24)
        Me.lblIPAddress.TabIndex = 53
        Me.lblIPAddress.Text = "Core Server IP"
        '
        'txtMaxTags
        '
        Me.txtMaxTags.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaxTags.Location = New System.Drawing.Point(408, 317)
        Me.txtMaxTags.Name = "txtMaxTags"
        Me.txtMaxTags.Size = New System.Drawing.Size(69, 29)
        Me.txtMaxTags.TabIndex = 35
        Me.txtMaxTags.Text = "1000"
        '
        'lblMaxTags
        '
        Me.lblMaxTags.AutoSize = True
        Me.lblMaxTags.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaxTags.Location = New System.Drawing.Point(343, 290)
        Me.lblMaxTags.Name = "lblMaxTags"
        Me.lblMaxTags.Size = New System.Drawing.Size(201, 24)
        Me.lblMaxTags.TabIndex = 34
        Me.lblMaxTags.Text = "Max Tags On Screen"
        '
        'lblRescanResetTimer
        '
        Me.lblRescanResetTimer.AutoSize = True
        Me.lblRescanResetTimer.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRescanResetTimer.Location = New System.Drawing.Point(21, 290)
        Me.lblRescanResetTimer.Name = "lblRescanResetTimer"
        Me.lblRescanResetTimer.Size = New System.Drawing.Size(291, 24)
        Me.lblRescanResetTimer.TabIndex = 32
        Me.lblRescanResetTimer.Text = "Rescan Header Time (Seconds)"
        '
        'txtRescanResetTimer
        '
        Me.txtRescanResetTimer.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRescanResetTimer.Location = New System.Drawing.Point(120, 317)
        Me.txtRescanResetTimer.Name = "txtRescanResetTimer"
        Me.txtRescanResetTimer.Size = New System.Drawing.Size(69, 29)
        Me.txtRescanResetTimer.TabIndex = 33
        Me.txtRescanResetTimer.Text = "180"
        '
        'lblTimeResetCounter
        '
        Me.lblTimeResetCounter.AutoSize = True
        Me.lblTimeResetCounter.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimeResetCounter.Location = New System.Drawing.Point(57, 220)
        Me.lblTimeResetCounter.Name = "lblTimeResetCounter"
        Me.lblTimeResetCounter.Size = New System.Drawing.Size(454, 24)
        Me.lblTimeResetCounter.TabIndex = 1
        Me.lblTimeResetCounter.Text = "Time Reset Counter (Hours or Minutes e.g. 02h or 20m)"
        '
        'txtTimeResetCounter
        '
        Me.txtTimeResetCounter.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTimeResetCounter.Location = New System.Drawing.Point(197, 247)
        Me.txtTimeResetCounter.Name = "txtTimeResetCounter"
        Me.txtTimeResetCounter.Size = New System.Drawing.Size(206, 29)
        Me.txtTimeResetCounter.TabIndex = 2
        Me.txtTimeResetCounter.Text = "05h"
        '
        'lblHostIPAdrs
        '
        Me.lblHostIPAdrs.AutoSize = True
        Me.lblHostIPAdrs.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHostIPAdrs.Location = New System.Drawing.Point(57, 113)
        Me.lblHostIPAdrs.Name = "lblHostIPAdrs"
        Me.lblHostIPAdrs.Size = New System.Drawing.Size(193, 24)
        Me.lblHostIPAdrs.TabIndex = 0
        Me.lblHostIPAdrs.Text = "Core API Endpoint:"
        '
        'txtCoreEndpointName
        '
        Me.txtCoreEndpointName.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCoreEndpointName.Location = New System.Drawing.Point(265, 110)
        Me.txtCoreEndpointName.Name = "txtCoreEndpointName"
        Me.txtCoreEndpointName.Size = New System.Drawing.Size(258, 29)
        Me.txtCoreEndpointName.TabIndex = 0
        '
        'tabSecurity
        '
        Me.tabSecurity.Controls.Add(Me.GroupBox1)
        Me.tabSecurity.Controls.Add(Me.GroupBox2)
        Me.tabSecurity.Location = New System.Drawing.Point(4, 5)
        Me.tabSecurity.Name = "tabSecurity"
        Me.tabSecurity.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSecurity.Size = New System.Drawing.Size(564, 359)
        Me.tabSecurity.TabIndex = 1
        Me.tabSecurity.Text = "Security"
        Me.tabSecurity.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblCurrentPassword)
        Me.GroupBox1.Controls.Add(Me.btnSetNewPassword)
        Me.GroupBox1.Controls.Add(Me.txtNewPassword2)
        Me.GroupBox1.Controls.Add(Me.lblNewPassword2)
        Me.GroupBox1.Controls.Add(Me.txtNewPassword1)
        Me.GroupBox1.Controls.Add(Me.lblNewPassword1)
        Me.GroupBox1.Controls.Add(Me.txtCurrentPassword)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(461, 173)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Change Admin Password"
        '
        'lblCurrentPassword
        '
        Me.lblCurrentPassword.AutoSize = True
        Me.lblCurrentPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentPassword.Location = New System.Drawing.Point(83, 28)
        Me.lblCurrentPassword.Name = "lblCurrentPassword"
        Me.lblCurrentPassword.Size = New System.Drawing.Size(139, 20)
        Me.lblCurrentPassword.TabIndex = 0
        Me.lblCurrentPassword.Text = "Current Password"
        '
        'btnSetNewPassword
        '
        Me.btnSetNewPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSetNewPassword.Location = New System.Drawing.Point(228, 129)
        Me.btnSetNewPassword.Name = "btnSetNewPassword"
        Me.btnSetNewPassword.Size = New System.Drawing.Size(196, 37)
        Me.btnSetNewPassword.TabIndex = 0
        Me.btnSetNewPassword.Text = "Set New Password"
        Me.btnSetNewPassword.UseVisualStyleBackColor = True
        '
        'txtNewPassword2
        '
        Me.txtNewPassword2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNewPassword2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNewPassword2.Location = New System.Drawing.Point(228, 93)
        Me.txtNewPassword2.Name = "txtNewPassword2"
        Me.txtNewPassword2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.txtNewPassword2.Size = New System.Drawing.Size(218, 29)
        Me.txtNewPassword2.TabIndex = 6
        '
        'lblNewPassword2
        '
        Me.lblNewPassword2.AutoSize = True
        Me.lblNewPassword2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewPassword2.Location = New System.Drawing.Point(38, 98)
        Me.lblNewPassword2.Name = "lblNewPassword2"
        Me.lblNewPassword2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNewPassword2.Size = New System.Drawing.Size(184, 20)
        Me.lblNewPassword2.TabIndex = 4
        Me.lblNewPassword2.Text = "Retype New Password"
        '
        'txtNewPassword1
        '
        Me.txtNewPassword1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNewPassword1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNewPassword1.Location = New System.Drawing.Point(228, 57)
        Me.txtNewPassword1.Name = "txtNewPassword1"
        Me.txtNewPassword1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.txtNewPassword1.Size = New System.Drawing.Size(218, 29)
        Me.txtNewPassword1.TabIndex = 5
        '
        'lblNewPassword1
        '
        Me.lblNewPassword1.AutoSize = True
        Me.lblNewPassword1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewPassword1.Location = New System.Drawing.Point(105, 62)
        Me.lblNewPassword1.Name = "lblNewPassword1"
        Me.lblNewPassword1.Size = New System.Drawing.Size(117, 20)
        Me.lblNewPassword1.TabIndex = 2
        Me.lblNewPassword1.Text = "New Password"
        '
        'txtCurrentPassword
        '
        Me.txtCurrentPassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCurrentPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCurrentPassword.Location = New System.Drawing.Point(228, 23)
        Me.txtCurrentPassword.Name = "txtCurrentPassword"
        Me.txtCurrentPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.txtCurrentPassword.Size = New System.Drawing.Size(218, 29)
        Me.txtCurrentPassword.TabIndex = 4
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtPassword2Current)
        Me.GroupBox2.Controls.Add(Me.txtPassword2New1)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.txtPassword2New2)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.btnSetNewPassword2)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(3, 182)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(461, 178)
        Me.GroupBox2.TabIndex = 15
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Change Operator Password"
        Me.GroupBox2.Visible = False
        '
        'txtPassword2Current
        '
        Me.txtPassword2Current.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPassword2Current.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword2Current.Location = New System.Drawing.Point(225, 28)
        Me.txtPassword2Current.Name = "txtPassword2Current"
        Me.txtPassword2Current.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.txtPassword2Current.Size = New System.Drawing.Size(218, 29)
        Me.txtPassword2Current.TabIndex = 0
        '
        'txtPassword2New1
        '
        Me.txtPassword2New1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPassword2New1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword2New1.Location = New System.Drawing.Point(225, 62)
        Me.txtPassword2New1.Name = "txtPassword2New1"
        Me.txtPassword2New1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.txtPassword2New1.Size = New System.Drawing.Size(218, 29)
        Me.txtPassword2New1.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(80, 33)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(139, 20)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Current Password"
        '
        'txtPassword2New2
        '
        Me.txtPassword2New2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPassword2New2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword2New2.Location = New System.Drawing.Point(225, 98)
        Me.txtPassword2New2.Name = "txtPassword2New2"
        Me.txtPassword2New2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.txtPassword2New2.Size = New System.Drawing.Size(218, 29)
        Me.txtPassword2New2.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(35, 103)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(184, 20)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Retype New Password"
        '
        'btnSetNewPassword2
        '
        Me.btnSetNewPassword2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSetNewPassword2.Location = New System.Drawing.Point(225, 134)
        Me.btnSetNewPassword2.Name = "btnSetNewPassword2"
        Me.btnSetNewPassword2.Size = New System.Drawing.Size(196, 37)
        Me.btnSetNewPassword2.TabIndex = 4
        Me.btnSetNewPassword2.Text = "Set New Password"
        Me.btnSetNewPassword2.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(102, 67)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(117, 20)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "New Password"
        '
        'btnSecurity
        '
        Me.btnSecurity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSecurity.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSecurity.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSecurity.Location = New System.Drawing.Point(3, 103)
        Me.btnSecurity.Name = "btnSecurity"
        Me.btnSecurity.Size = New System.Drawing.Size(182, 44)
        Me.btnSecurity.TabIndex = 3
        Me.btnSecurity.Text = "Security"
        Me.btnSecurity.UseVisualStyleBackColor = True
        '
        'btnRFIDReader
        '
        Me.btnRFIDReader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnRFIDReader.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRFIDReader.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRFIDReader.Location = New System.Drawing.Point(3, 53)
        Me.btnRFIDReader.Name = "btnRFIDReader"
        Me.btnRFIDReader.Size = New System.Drawing.Size(182, 44)
        Me.btnRFIDReader.TabIndex = 1
        Me.btnRFIDReader.Text = "RFID Reader"
        Me.btnRFIDReader.UseVisualStyleBackColor = True
        '
        'btnGeneral
        '
        Me.btnGeneral.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnGeneral.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGeneral.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGeneral.Location = New System.Drawing.Point(3, 3)
        Me.btnGeneral.Name = "btnGeneral"
        Me.btnGeneral.Size = New System.Drawing.Size(182, 44)
        Me.btnGeneral.TabIndex = 0
        Me.btnGeneral.Text = "General"
        Me.btnGeneral.UseVisualStyleBackColor = True
        '
        'tlpMenu
        '
        Me.tlpMenu.ColumnCount = 1
        Me.tlpMenu.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMenu.Controls.Add(Me.btnSecurity, 0, 2)
        Me.tlpMenu.Controls.Add(Me.btnRFIDReader, 0, 1)
        Me.tlpMenu.Controls.Add(Me.btnGeneral, 0, 0)
        Me.tlpMenu.Location = New System.Drawing.Point(7, 10)
        Me.tlpMenu.Name = "tlpMenu"
        Me.tlpMenu.RowCount = 6
        Me.tlpMenu.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.87765!))
        Me.tlpMenu.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.87763!))
        Me.tlpMenu.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.87764!))
        Me.tlpMenu.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.4557!))
        Me.tlpMenu.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.45569!))
        Me.tlpMenu.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.45569!))
        Me.tlpMenu.Size = New System.Drawing.Size(188, 300)
        Me.tlpMenu.TabIndex = 92
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(641, 427)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(99, 41)
        Me.btnOK.TabIndex = 93
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(762, 427)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(99, 41)
        Me.btnCancel.TabIndex = 95
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Checked.ico")
        Me.ImageList1.Images.SetKeyName(1, "UnChecked.ico")
        '
        'cbEnableVerboseLogging
        '
        Me.cbEnableVerboseLogging.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbEnableVerboseLogging.Appearance = System.Windows.Forms.Appearance.Button
        Me.cbEnableVerboseLogging.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbEnableVerboseLogging.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbEnableVerboseLogging.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cbEnableVerboseLogging.ImageIndex = 1
        Me.cbEnableVerboseLogging.ImageList = Me.ImageList1
        Me.cbEnableVerboseLogging.Location = New System.Drawing.Point(290, 423)
        Me.cbEnableVerboseLogging.Name = "cbEnableVerboseLogging"
        Me.cbEnableVerboseLogging.Size = New System.Drawing.Size(270, 49)
        Me.cbEnableVerboseLogging.TabIndex = 99
        Me.cbEnableVerboseLogging.Text = "Enable Verbose Logging"
        Me.cbEnableVerboseLogging.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbEnableVerboseLogging.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbEnableVerboseLogging.UseVisualStyleBackColor = True
        '
        'lblOptionName
        '
        Me.lblOptionName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOptionName.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.lblOptionName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOptionName.Location = New System.Drawing.Point(201, 10)
        Me.lblOptionName.Margin = New System.Windows.Forms.Padding(3)
        Me.lblOptionName.Name = "lblOptionName"
        Me.lblOptionName.Size = New System.Drawing.Size(661, 24)
        Me.lblOptionName.TabIndex = 94
        Me.lblOptionName.Text = "General"
        '
        'lblVersion
        '
        Me.lblVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblVersion.AutoSize = True
        Me.lblVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.Location = New System.Drawing.Point(41, 441)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(107, 16)
        Me.lblVersion.TabIndex = 100
        Me.lblVersion.Text = "Options Version"
        '
        'lblSeparator
        '
        Me.lblSeparator.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSeparator.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSeparator.Location = New System.Drawing.Point(201, 411)
        Me.lblSeparator.Name = "lblSeparator"
        Me.lblSeparator.Size = New System.Drawing.Size(660, 2)
        Me.lblSeparator.TabIndex = 96
        '
        'oskbOptions
        '
        Me.oskbOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.oskbOptions.FocusControl = Me.oskbOptions
        Me.oskbOptions.Location = New System.Drawing.Point(575, 427)
        Me.oskbOptions.Margin = New System.Windows.Forms.Padding(4)
        Me.oskbOptions.Name = "oskbOptions"
        Me.oskbOptions.Size = New System.Drawing.Size(43, 41)
        Me.oskbOptions.TabIndex = 98
        Me.oskbOptions.TabStop = False
        '
        'colAntennaID
        '
        Me.colAntennaID.HeaderText = "Antenna"
        Me.colAntennaID.Name = "colAntennaID"
        Me.colAntennaID.ReadOnly = True
        '
        'colPortal
        '
        Me.colPortal.HeaderText = "Portal"
        Me.colPortal.MaxInputLength = 30
        Me.colPortal.MinimumWidth = 6
        Me.colPortal.Name = "colPortal"
        '
        'colAntennaPower
        '
        Me.colAntennaPower.FillWeight = 76.45675!
        Me.colAntennaPower.HeaderText = "Power"
        Me.colAntennaPower.MaxInputLength = 4
        Me.colAntennaPower.MinimumWidth = 6
        Me.colAntennaPower.Name = "colAntennaPower"
        Me.colAntennaPower.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colAntennaPower.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colAntennaSens
        '
        Me.colAntennaSens.FillWeight = 107.4973!
        Me.colAntennaSens.HeaderText = "Sens"
        Me.colAntennaSens.MaxInputLength = 3
        Me.colAntennaSens.MinimumWidth = 6
        Me.colAntennaSens.Name = "colAntennaSens"
        '
        'colAntennaEnabled
        '
        Me.colAntennaEnabled.FillWeight = 99.79659!
        Me.colAntennaEnabled.HeaderText = "Enabled"
        Me.colAntennaEnabled.MinimumWidth = 6
        Me.colAntennaEnabled.Name = "colAntennaEnabled"
        Me.colAntennaEnabled.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colAntennaEnabled.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'FrmOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(864, 482)
        Me.Controls.Add(Me.oskbOptions)
        Me.Controls.Add(Me.tbcPanels)
        Me.Controls.Add(Me.tlpMenu)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.cbEnableVerboseLogging)
        Me.Controls.Add(Me.lblOptionName)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblSeparator)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmOptions"
        Me.Text = "Cabinetrack Options"
        Me.tabRFIDReader.ResumeLayout(False)
        CType(Me.dgvAntennae, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDatabase.ResumeLayout(False)
        Me.tabDatabase.PerformLayout()
        Me.tabEmailNotification.ResumeLayout(False)
        Me.tabEmailNotification.PerformLayout()
        Me.tbcPanels.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        Me.tabGeneral.PerformLayout()
        Me.tabSecurity.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.tlpMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tabRFIDReader As System.Windows.Forms.TabPage
    Friend WithEvents oskbOptions As RenleTro.OnScreenKeyboardButton
    Friend WithEvents tabDatabase As System.Windows.Forms.TabPage
    Friend WithEvents lblSQLConnectionString As System.Windows.Forms.Label
    Friend WithEvents txtSQLConnectionString As System.Windows.Forms.TextBox
    Friend WithEvents btnSQLTest As System.Windows.Forms.Button
    Friend WithEvents tabEmailNotification As System.Windows.Forms.TabPage
    Friend WithEvents chkEnableEmailNotifications As System.Windows.Forms.CheckBox
    Friend WithEvents lblSMTPServerName As System.Windows.Forms.Label
    Friend WithEvents txtSMTPServerName As System.Windows.Forms.TextBox
    Friend WithEvents lblFromAdrs As System.Windows.Forms.Label
    Friend WithEvents txtFromAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblToAddress As System.Windows.Forms.Label
    Friend WithEvents txtToAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblSubject As System.Windows.Forms.Label
    Friend WithEvents txtSubject As System.Windows.Forms.TextBox
    Friend WithEvents btnSendTestEmail As System.Windows.Forms.Button
#Region "Controls required for FrmOptions to work"
    Friend WithEvents tbcPanels As System.Windows.Forms.TabControl
    Friend WithEvents tabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents txtMaxTags As System.Windows.Forms.TextBox
    Friend WithEvents lblMaxTags As System.Windows.Forms.Label
    Friend WithEvents lblRescanResetTimer As System.Windows.Forms.Label
    Friend WithEvents txtRescanResetTimer As System.Windows.Forms.TextBox
    Friend WithEvents lblTimeResetCounter As System.Windows.Forms.Label
    Friend WithEvents txtTimeResetCounter As System.Windows.Forms.TextBox
    Friend WithEvents lblHostIPAdrs As System.Windows.Forms.Label
    Friend WithEvents txtCoreEndpointName As System.Windows.Forms.TextBox
    Friend WithEvents tabSecurity As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblCurrentPassword As System.Windows.Forms.Label
    Friend WithEvents btnSetNewPassword As System.Windows.Forms.Button
    Friend WithEvents txtNewPassword2 As System.Windows.Forms.TextBox
    Friend WithEvents lblNewPassword2 As System.Windows.Forms.Label
    Friend WithEvents txtNewPassword1 As System.Windows.Forms.TextBox
    Friend WithEvents lblNewPassword1 As System.Windows.Forms.Label
    Friend WithEvents txtCurrentPassword As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPassword2Current As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword2New1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPassword2New2 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnSetNewPassword2 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnSecurity As System.Windows.Forms.Button
    Friend WithEvents btnRFIDReader As System.Windows.Forms.Button
    Friend WithEvents btnGeneral As System.Windows.Forms.Button
    Friend WithEvents tlpMenu As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents cbEnableVerboseLogging As System.Windows.Forms.CheckBox
    Friend WithEvents lblOptionName As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblSeparator As System.Windows.Forms.Label
    Friend WithEvents txtReaderIP As System.Windows.Forms.TextBox
    Friend WithEvents lblIPAddress As System.Windows.Forms.Label
    Friend WithEvents lblStation As System.Windows.Forms.Label
    Friend WithEvents dgvAntennae As System.Windows.Forms.DataGridView
    Friend WithEvents lblDisplayedStation As System.Windows.Forms.Label
    Friend WithEvents txtDisplayedStation As System.Windows.Forms.TextBox
    Friend WithEvents colAntennaID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPortal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAntennaPower As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAntennaSens As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAntennaEnabled As System.Windows.Forms.DataGridViewCheckBoxColumn
#End Region
End Class
