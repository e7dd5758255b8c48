' Main window of an RFID scanning portal: it drives a reader over LLRP, forwards accepted tag
' reads to a server client as observations, and shows them in a grid with a persisted daily count.
' Reader and server events arrive on background threads and are re-posted to the UI thread with
' BeginInvoke before they touch any state. Startup is chained: OnLoad starts the reader; the first
' Idle status with a live reader starts the server connection using the reader's activation key. A
' successful authentication then loads station and antenna data, builds the tag manager, pushes
' antenna settings to the reader and enables reading. Antenna settings live twice, as
' "/"-separated strings in App.Configuration and as index-aligned lists in this form, and most
' changes rewrite the configuration file.
Imports System.Threading
Imports System.Windows.Forms
Imports RenleTro.Utility
Imports RenleTro.Logger

Imports RenleTro
Imports RenleTro.RFID.Impinj
Imports RenleTro.CabineTrack.Zenvilix.Core
Imports MELLELIO.CabineTrack.TagStructure

Imports System.IO

Public Class FrmMain

    ''' <summary>
    ''' Replaced by every m_InitRFIDConnection call and set to Nothing by m_ShutdownRFIDConnection,
    ''' so any code that dereferences it runs only between those two calls.
    ''' </summary>
    Protected mRFIDCtrl As LLRPControl
    Protected mRFIDCtrl_isConnected As Boolean
    ''' <summary>
    ''' Last state reported by the reader's StatusChange event; the Idle value is what triggers the
    ''' first server connection.
    ''' </summary>
    Protected RFIDCtrlState As LLRPControl.CtrlState

    ''' <summary>
    ''' Arms the startup watchdog: m_InitRFIDConnection sets it and enables tmrReaderStartupExpire,
    ''' and a tick that still finds it set shows the reconnect message. mnuOptions_Click clears it
    ''' while the password prompt is open.
    ''' </summary>
    Protected Shared mReaderCanError As Boolean = False

    ''' <summary>
    ''' Deduplicates tag reads. It is rebuilt on each successful authentication and on each daily
    ''' reset, and it is released when the form closes; tag events dereference it without a check.
    ''' </summary>
    Protected Shared mTagMgr As TagManager
    ''' <summary>
    ''' The daily total is copied into App.Configuration.Tags_Read_Count after each accepted tag, so
    ''' it survives restarts. The batch count is shown in the newest grid row's header, and both
    ''' counts are reset together.
    ''' </summary>
    Protected numTagsReadDaily As Integer
    Protected numTagsReadBatch As Integer

    ''' <summary>
    ''' Maps a key of the form "Antenna-n" to the id "n"; tag reads whose reader antenna number has
    ''' no key here are dropped.
    ''' </summary>
    Private mAntMapping As New Dictionary(Of String, String)

    Private mNET As CoreClientControl
    Private mIsCoreCommunicating As Boolean
    Private mAuthSuccessful As Boolean
    Private mStation As StationMaster
    Private mAntennas As List(Of AntennaMaster)

    ''' <summary>
    ''' Set while the reader is connected, so that a later disconnect restarts the watchdog only
    ''' once per lost connection.
    ''' </summary>
    Protected ReaderConnectionStatusWasConnected As Boolean

    ''' <summary>
    ''' Latch for ResetTagCountCheck's first branch, which will not fire again while this is set.
    ''' </summary>
    Private reset_tag_counter As Boolean

    ''' <summary>
    ''' AntPortalList, ant_tx_list, ant_rx_list and ant_ena_list are read by index alongside
    ''' ant_id_list; SetRFIDConfig passes entry i of each list to the reader as antenna i.
    ''' </summary>
    Private AntPortalList As List(Of String)
    Private ant_tx_list As New List(Of Double)
    Private ant_rx_list As New List(Of Integer)
    Private ant_ena_list As New List(Of Boolean)

    Private ant_id_list As New List(Of String)
    ''' <summary>
    ''' Set when the reader drops; the next successful connection rebuilds the whole reader control
    ''' before marking the link as OK.
    ''' </summary>
    Private isReaderConnecting As Boolean

    ''' <summary>
    ''' Holds "TID_portal" keys for tags shown since the last reset; the grid's last column is "Y"
    ''' when a key is already present here.
    ''' </summary>
    Private tagsProcessingList As New List(Of String)

    Public Const EVENTLOGGER_SOURCE As String = "Zenvilix.ScanningPortal"
    Public Const EVENTLOGGER_LOGNAME As String = "CabineTrack"
    Public elog As EventLog

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

        MyBase.OnLoad(e)

        ' RestoreWindowState runs before the loggers are set up. Its errors and the config values
        ' it parses are logged by whatever loggers are present at that point.
        Call Me.RestoreWindowState()

        AppLogger.Clear()
        If App.Configuration.VerboseLoggingEnabled Then
            AppLogger.Add(New FileLogger(LogLevel.Trace))
        Else
            AppLogger.Add(New FileLogger(LogLevel.Output))
        End If

        ' Both the event log logger and the reader start-up are inside this Try, so a failure in
        ' either is logged and OnLoad continues.
        Try

            Dim level As LogLevel = LogLevel.Output
            ' The Windows event log gets Output level normally and Input level in verbose mode,
            ' while the file logger switches between Output and Trace.
            If (App.Configuration.VerboseLoggingEnabled = True) Then level = LogLevel.Input
            AppLogger.Add(New WindowsEventLogLogger(level, EVENTLOGGER_SOURCE, EVENTLOGGER_LOGNAME))

            Call m_InitRFIDConnection()
        Catch ex As Exception
            ' handle the exception
            AppLogger.LogMsg(LogLevel.Error1, "IniFile", ex.Message & ControlChars.NewLine & ex.ToString())
        End Try

        AppLogger.LogMsg(LogLevel.Input, "CreateWaitThreads", mRFIDCtrl_isConnected.ToString)

        ' The map is built from the configured ids, for example "1/2/4" gives keys "Antenna-1",
        ' "Antenna-2" and "Antenna-4". Ids must be unique, because Dictionary.Add throws on a
        ' repeated key, and this loop is outside any Try.
        Dim ant_list As List(Of String) = App.Configuration.AntUserId.Split("/"c).ToList()
        For Each ant_list_item As String In ant_list
            Me.mAntMapping.Add(String.Format("Antenna-{0}", ant_list_item), ant_list_item)
        Next

        tmrCountResetCheck.Enabled = True

        ' Registers the tag-structure factory at the end of loading; reading is enabled only after
        ' authentication, which happens later.
        Zenvilix128Factory.Register()

        Me.Refresh()

    End Sub

    Protected Overrides Sub OnFormClosing(ByVal e As System.Windows.Forms.FormClosingEventArgs)

        MyBase.OnFormClosing(e)

        ' The server client is stopped before the reader, and the tag manager is released between
        ' the two steps.
        Call m_ShutdownCoreConn()
        mTagMgr = Nothing
        Call m_ShutdownRFIDConnection()

        ' end any leftover instances that have no window
        Dim procList() As Process = Process.GetProcessesByName("Scanning-Portal")
        ' Each process under that name that has no main window title is killed, which also covers
        ' helper instances left behind without a UI.
        For Each proc As Process In procList
            ' check title
            If (proc.MainWindowTitle = "") Then
                proc.Kill()
            End If
        Next proc

    End Sub

    Protected Overrides Sub OnFormClosed(ByVal e As System.Windows.Forms.FormClosedEventArgs)

        MyBase.OnFormClosed(e)
        ' The window bounds and the timestamp are saved only after the form has closed, so the
        ' next start sees the close time as the last activity.
        Call Me.SaveWindowState()

    End Sub

    Private Sub btnMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMenu.Click

        ' show the menu strip
        cmsMenu.Show(btnMenu.PointToScreen(New Point(0, 0)), ToolStripDropDownDirection.AboveRight)

    End Sub

    Private Sub mnuOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOptions.Click

        Try
            ' The watchdog is disarmed while the password dialog is open. If authentication fails
            ' it is re-armed, and the reader, which has not been touched, keeps running.
            mReaderCanError = False

            Dim authResult As Boolean
            Dim is_cancelled As Boolean = False
            authResult = Me.CheckPasswordEntry(App.Configuration.InstalledResourceCode, is_cancelled)

            If Not authResult Then

                mReaderCanError = True
                Return

            End If

            ' Station and antennas are refreshed from the server before the dialog opens, so
            ' FrmOptions is shown the current server data.
            If mNET IsNot Nothing AndAlso mNET.IsConnected Then

                mNET.GetStationByAuth(mStation)

                mAntennas = mNET.GetAntennaListByStation(mStation.Name)


            End If

            ' The reader is shut down for the whole time the dialog is open; every path after the
            ' dialog creates a new reader with m_InitRFIDConnection.
            Call m_ShutdownRFIDConnection()

            Using frmOptions As FrmOptions = New FrmOptions(Not authResult, mStation, mAntennas, mNET)

                ' These values are captured before the dialog so the code after it can detect
                ' which settings the user changed.
                Dim core_endpoint As String = App.Configuration.CoreEndPointName
                Dim portal_name As String = App.Configuration.StationName
                Dim max_tags_on_screen As Integer = App.Configuration.Max_Tags_On_Screen
                '' show the form
                frmOptions.ShowDialog()

                ' Grid rows are trimmed only when the limit has dropped. For example, going from
                ' 50 to 20 with 50 rows removes index 20 thirty times, which drops the oldest rows
                ' because new rows are inserted at the top.
                If (max_tags_on_screen > App.Configuration.Max_Tags_On_Screen) Then

                    Do While dgvTagItems.Rows.Count > App.Configuration.Max_Tags_On_Screen
                        dgvTagItems.Rows.RemoveAt(App.Configuration.Max_Tags_On_Screen)
                    Loop

                    dgvScrollBar.Maximum = dgvTagItems.RowCount + 3

                End If

                ' When the endpoint changes, the server client is destroyed. With mNET set to
                ' Nothing, the reader's next Idle status starts a new client against the new
                ' endpoint.
                If (core_endpoint <> App.Configuration.CoreEndPointName) Then
                    ' destroy the core control so we can connect with a new one
                    Call m_ShutdownCoreConn()
                    Call m_InitRFIDConnection()

                Else
                    Call m_InitRFIDConnection()
                End If

                If (portal_name <> App.Configuration.StationName) Then
                    lblStationName.Text = "Portal Name:  " + App.Configuration.StationName
                    lblStationName.Left = CInt(Me.Width / 2 - lblStationName.Width / 2)
                End If

                If (App.Configuration.VerboseLoggingEnabled) Then
                    AppLogger.Add(New FileLogger(LogLevel.Trace))
                Else
                    AppLogger.Add(New FileLogger(LogLevel.Output))
                End If

                Try
                    ' The parallel lists are cleared and parsed again from the saved strings. A
                    ' non-numeric or non-boolean entry throws, which is logged, and the lists are
                    ' left filled only up to the bad entry.
                    AntPortalList = App.Configuration.AntPortal.Split("/"c).ToList()
                    ant_tx_list.Clear()
                    ant_rx_list.Clear()
                    ant_ena_list.Clear()

                    'Txpower Values
                    Dim ant_pwr_list As List(Of String) = App.Configuration.AntTxPower_dBm.Split("/"c).ToList()
                    For Each ant_pwr_list_item As String In ant_pwr_list
                        ant_tx_list.Add(CDbl(ant_pwr_list_item))
                    Next

                    'RxSens Values
                    Dim ant_rx_sens_list As List(Of String) = App.Configuration.AntRxSens_dBm.Split("/"c).ToList()
                    For Each ant_rx_sens_list_item As String In ant_rx_sens_list
                        ant_rx_list.Add(CInt(ant_rx_sens_list_item))
                    Next

                    'Ant Enable List
                    Dim ant_ena_str_list As List(Of String) = App.Configuration.AntEnabled.Split("/"c).ToList()
                    For Each ant_ena_list_item As String In ant_ena_str_list
                        ant_ena_list.Add(CBool(ant_ena_list_item))
                    Next

                    'Ant Id List
                    ant_id_list = App.Configuration.AntUserId.Split("/"c).ToList()

                Catch ex As Exception
                    AppLogger.LogMsg(LogLevel.Error2, "mnuOptions_Click", ex)
                End Try

                ' The mapping is rebuilt from the new ids so that tag filtering matches the edited
                ' antennas.
                Me.mAntMapping.Clear()
                Dim ant_list As List(Of String) = App.Configuration.AntUserId.Split("/"c).ToList()
                For Each ant_list_item As String In ant_list
                    Me.mAntMapping.Add(String.Format("Antenna-{0}", ant_list_item), ant_list_item)
                Next

                If mNET IsNot Nothing AndAlso mNET.IsConnected Then

                    mNET.GetStationByAuth(mStation)

                    mAntennas = mNET.GetAntennaListByStation(mStation.Name)


                End If

                ' The new reader created above receives the antenna settings from the parallel
                ' lists.
                Call Me.SetRFIDConfig()

                If Not (mTagMgr Is Nothing) Then
                    ' The duplicate timeout is set in milliseconds, so a setting of 30 seconds
                    ' gives 30000.
                    mTagMgr.Remove_TimeOut = (App.Configuration.RescanResetTmr * 1000)
                End If

            End Using

        Catch ex As Exception

            AppLogger.LogMsg(LogLevel.Error1, "mnuOptions_Click", ex)

        End Try

    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click

        ' close the form
        Me.Close()

    End Sub

    Private Sub tmrReaderStartupExpire_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrReaderStartupExpire.Tick

        ' The tick does something only while the watchdog is armed. It disables itself first, so
        ' the message box is shown once per arming.
        If (mReaderCanError) Then

            tmrReaderStartupExpire.Enabled = False

            AppLogger.LogMsg(LogLevel.Input, "Displaying Reader Reestablish Connection MsgBox (Startup Expire).")

            RenleTro.Windows.Forms.BigMessageBox.Show("The connection to the RFID Reader seems to be more than what is acceptable. Please disconnect the power from the RFID Reader until the fail indicator amles green and press Reestablish Reader Connection. After doing so press yes here.", "CONNECTION TO READER SEEMS TO HAVE FAILED", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, CType(0, MessageBoxOptions))

            ' After the message, the red error status is shown if the reader is still
            ' disconnected. The timer is restarted only if the reader had been connected before.
            If Not mRFIDCtrl Is Nothing Then

                If Not mRFIDCtrl.IsConnected Then

                    lblReaderStatus.Text = String.Format(lblReaderStatus.Tag.ToString, "Connection Error")
                    lblReaderStatus.BackColor = Color.Red
                    lblReaderStatus.ForeColor = Color.Black

                    If (ReaderConnectionStatusWasConnected = True) Then
                        tmrReaderStartupExpire.Enabled = True
                        ReaderConnectionStatusWasConnected = False
                        AppLogger.LogMsg(LogLevel.Input, "ReaderConnectionStatusChanged", ReaderConnectionStatusWasConnected.ToString)
                    End If

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' ResetTagCountCheck also overwrites Previous_Time_Interval on every tick, so each tick
    ''' compares the reset time against the previous tick's time.
    ''' </summary>
    Private Sub tmrCountResetCheck_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCountResetCheck.Tick

        ' check to see if todays daily tag count needs to be reset
        Call Me.ResetTagCountCheck()

    End Sub

    Private Sub dgvScrollBar_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs) Handles dgvScrollBar.Scroll

        ' Scroll the grid to match the scrollbar value
        If Me.dgvTagItems.FirstDisplayedScrollingRowIndex >= 0 Then
            ' The grid is moved only when it has displayed rows, because
            ' FirstDisplayedScrollingRowIndex is -1 when there are none.
            Me.dgvTagItems.FirstDisplayedScrollingRowIndex = e.NewValue
        End If

    End Sub

    Private Sub dgvTagItems_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs) Handles dgvTagItems.Scroll

        ' Keep the scrollbar in step with the grid's vertical scrolling
        If e.ScrollOrientation = ScrollOrientation.VerticalScroll Then dgvScrollBar.Value = e.NewValue

    End Sub

    '*******************************************************
    'Begin State Saving/restoring functions
    '********************************************************
    Protected Sub RestoreWindowState()
        ' restore the window state from the config file

        ' -- Reset the Count if a Day has Elapsed --
        If (DateTime.Now - App.Configuration.Previous_Time_Interval).Days >= 1 Then
            ' The counts are cleared when at least 24 hours have passed since the saved timestamp,
            ' not when the calendar date changes. For example, a save at 18:00 and a start at
            ' 17:00 the next day is 23 hours, so Days is 0 and the saved count is restored.
            numTagsReadDaily = 0
            numTagsReadBatch = 0
            App.Configuration.Tags_Read_Count = 0
            dgvTagItems.Rows.Clear()
            dgvScrollBar.Maximum = dgvTagItems.RowCount + 3
            tagsProcessingList.Clear()
        Else
            Me.numTagsReadDaily = App.Configuration.Tags_Read_Count
        End If

        Try

            ' This runs once at load, when the lists are still empty, so values are appended
            ' without clearing. A parse error stops the filling at the bad entry and is logged.
            AntPortalList = App.Configuration.AntPortal.Split("/"c).ToList()

            'Txpower Values
            Dim ant_pwr_list As List(Of String) = App.Configuration.AntTxPower_dBm.Split("/"c).ToList()
            For Each ant_pwr_list_item As String In ant_pwr_list
                ant_tx_list.Add(CDbl(ant_pwr_list_item))
            Next

            'RxSens Values
            Dim ant_rx_sens_list As List(Of String) = App.Configuration.AntRxSens_dBm.Split("/"c).ToList()
            For Each ant_rx_sens_list_item As String In ant_rx_sens_list
                ant_rx_list.Add(CInt(ant_rx_sens_list_item))
            Next

            'Ant Enable List
            Dim ant_ena_str_list As List(Of String) = App.Configuration.AntEnabled.Split("/"c).ToList()
            For Each ant_ena_list_item As String In ant_ena_str_list
                ant_ena_list.Add(CBool(ant_ena_list_item))
            Next

            'Ant Id List
            ant_id_list = App.Configuration.AntUserId.Split("/"c).ToList()

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Error2, "RestoreWindowState", ex)
        End Try


        ' Set the lblCaseCount
        Call Me.ResetTagCountCheck()

        ' The label's Tag holds the format string, and the label is re-centred because its width
        ' changes with the text.
        lblTagCount.Text = String.Format(lblTagCount.Tag.ToString, numTagsReadDaily)
        lblTagCount.Left = CInt(Me.Width / 2 - lblTagCount.Width / 2)

        ' Set the station name
        If Not (App.Configuration.StationName = "") Then
            lblStationName.Text = "Portal Name:  " + App.Configuration.StationName
        Else
            lblStationName.Text = ""
        End If

        lblStationName.Left = CInt(Me.Width / 2 - lblStationName.Width / 2)

        ' The configuration is written here because the day check and ResetTagCountCheck may have
        ' changed the count and the timestamp.
        App.Configuration.Write()

    End Sub

    Protected Sub SaveWindowState()
        ' save the window state to the config file

        If Me.WindowState = FormWindowState.Normal Then
            ' When the window is minimized or maximized, RestoreBounds is stored instead, so the
            ' saved size is always the normal window size.
            App.Configuration.Bounds = Me.Bounds
        Else
            App.Configuration.Bounds = Me.RestoreBounds
        End If
        App.Configuration.WindowState = Me.WindowState
        ' This timestamp is what RestoreWindowState's 24-hour check compares against at the next
        ' start.
        App.Configuration.Previous_Time_Interval = DateTime.Now
        App.Configuration.Write()

    End Sub

    '*******************************************************
    'End State Saving/restoring functions
    '********************************************************

    Protected Function CheckPasswordEntry(ByVal EncryptedValidPassword As String, Optional ByRef Cancelled As Boolean = False) As Boolean

        ' The result stays False on cancel, on a wrong password and on any exception, which is
        ' logged.
        Dim isValid As Boolean = False

        Try
            Using frmPassword As FrmEnterPassword = New FrmEnterPassword()

                If frmPassword.ShowDialog() = DialogResult.OK Then

                    ' The typed password is hashed and compared with the stored hash, so the
                    ' configuration never needs to hold the plain password.
                    If RenleTro.Utility.Security.EncryptStringSHA256(frmPassword.Password) = EncryptedValidPassword Then
                        isValid = True
                    Else
                        MessageBox.Show("The password you entered is incorrect.", "Invalid Password", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If

                Else
                    ' Cancelled is set only on this path. A wrong password returns False and
                    ' leaves Cancelled at the caller's value.
                    Cancelled = True
                End If

            End Using

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Error1, "CheckPasswordEntry", ex)
        End Try

        Return isValid

    End Function

    Private Sub ResetTagCountCheck()

        ' Times are compared as zero-padded 24-hour "HH:mm" strings, so string order matches clock
        ' order within one day.
        Dim now_time As String = DateTime.Now.ToString("HH:mm")
        Dim previous_time As String = App.Configuration.Previous_Time_Interval.ToString("HH:mm")

        ' The first branch resets when the reset time falls between the last check and now. For
        ' example, reset "06:00", previous "05:59" and now "06:00" clears everything and sets the
        ' latch.
        If App.Configuration.Time_Reset_Count >= previous_time And App.Configuration.Time_Reset_Count <= now_time And Not reset_tag_counter Then

            numTagsReadDaily = 0
            numTagsReadBatch = 0
            lblTagCount.Text = String.Format(lblTagCount.Tag.ToString, numTagsReadDaily)
            lblTagCount.Left = CInt(Me.Width / 2 - lblTagCount.Width / 2)
            App.Configuration.Tags_Read_Count = 0
            dgvTagItems.Rows.Clear()
            dgvScrollBar.Maximum = dgvTagItems.RowCount + 3
            tagsProcessingList.Clear()
            ' A new tag manager forgets all duplicate history. Its times are in milliseconds: a
            ' scan time of 4 seconds gives 4000 and 2000.
            mTagMgr = New TagManager(0, (App.Configuration.RescanResetTmr * 1000), (App.Configuration.RFID_ScanTime_Sec * 1000), CInt((App.Configuration.RFID_ScanTime_Sec / 2) * 1000))
            reset_tag_counter = True

        ElseIf App.Configuration.Time_Reset_Count <= previous_time And App.Configuration.Time_Reset_Count <= now_time And now_time < previous_time Then

            ' The second branch covers a check that crossed midnight. For example, reset "00:05",
            ' previous "23:50" and now "00:10" gives now < previous, so the counts are cleared.
            numTagsReadDaily = 0
            numTagsReadBatch = 0
            lblTagCount.Text = String.Format(lblTagCount.Tag.ToString, numTagsReadDaily)
            lblTagCount.Left = CInt(Me.Width / 2 - lblTagCount.Width / 2)
            App.Configuration.Tags_Read_Count = 0
            dgvTagItems.Rows.Clear()
            dgvScrollBar.Maximum = dgvTagItems.RowCount + 3
            tagsProcessingList.Clear()
            mTagMgr = New TagManager(0, (App.Configuration.RescanResetTmr * 1000), (App.Configuration.RFID_ScanTime_Sec * 1000), CInt((App.Configuration.RFID_ScanTime_Sec / 2) * 1000))
            reset_tag_counter = True

        Else
            ' Any tick that matches neither branch releases the latch, so a later matching tick
            ' can reset again.
            reset_tag_counter = False
        End If

        ' Each tick stores its time, so the next tick's window starts where this one ended.
        App.Configuration.Previous_Time_Interval = DateTime.Now
        App.Configuration.Write()

    End Sub

#Region " RFID Control "

    ''' <summary>
    ''' Each call builds a new reader control, so callers shut the old one down first.
    ''' </summary>
    Private Sub m_InitRFIDConnection()

        ' -------------------------------------------------- 
        ' Open the Impinj LLRP protocol control
        ' -------------------------------------------
        mRFIDCtrl = New LLRPControl(App.Configuration.Impinj_Reader_Address)

        ' Configuration strings are mapped to reader modes. Unknown names fall back to AutoSet for
        ' the mode, Single_Target for the search and Session1 for the session; "FastTracking"
        ' selects HybridMode.
        Dim RFmode As New LLRPControl.RFIDMode

        Select Case App.Configuration.RFID_ReaderMode
            Case "MaxThroughput"
                RFmode.ReaderMode = LLRPControl.RFIDMode.RFIDModeIdentifier.MaxThroughput
            Case "FastTracking"
                RFmode.ReaderMode = LLRPControl.RFIDMode.RFIDModeIdentifier.HybridMode
            Case "DenseReader_M4"
                RFmode.ReaderMode = LLRPControl.RFIDMode.RFIDModeIdentifier.DenseReader_M4
            Case "DenseReader_M8"
                RFmode.ReaderMode = LLRPControl.RFIDMode.RFIDModeIdentifier.DenseReader_M8
            Case "MaxMiller"
                RFmode.ReaderMode = LLRPControl.RFIDMode.RFIDModeIdentifier.MaxMiller
            Case "AutoMode"
                RFmode.ReaderMode = LLRPControl.RFIDMode.RFIDModeIdentifier.AutoSet
            Case "Static"
                RFmode.ReaderMode = LLRPControl.RFIDMode.RFIDModeIdentifier.AutoSet_Statid
            Case "Static_Fast"
                RFmode.ReaderMode = LLRPControl.RFIDMode.RFIDModeIdentifier.AutoSet_Static_Fast
            Case "Static_DRM"
                RFmode.ReaderMode = LLRPControl.RFIDMode.RFIDModeIdentifier.AutoSet_Static_DRM
            Case Else
                RFmode.ReaderMode = LLRPControl.RFIDMode.RFIDModeIdentifier.AutoSet
        End Select

        Select Case App.Configuration.RFID_SearchMode
            Case "ReaderSelected"
                RFmode.SearchMode = LLRPControl.RFIDMode.RFIDSearchMode.Reader_Selected
            Case "Single_Target"
                RFmode.SearchMode = LLRPControl.RFIDMode.RFIDSearchMode.Single_Target
            Case "Dual_Target"
                RFmode.SearchMode = LLRPControl.RFIDMode.RFIDSearchMode.Dual_Target
            Case "Single_TargetWithSuppression"
                RFmode.SearchMode = LLRPControl.RFIDMode.RFIDSearchMode.Single_Target_With_Suppression
            Case Else
                RFmode.SearchMode = LLRPControl.RFIDMode.RFIDSearchMode.Single_Target
        End Select

        Select Case App.Configuration.RFID_Session
            Case "Session0"
                RFmode.Session = LLRPControl.RFIDMode.RFIDSession.Session0
            Case "Session1"
                RFmode.Session = LLRPControl.RFIDMode.RFIDSession.Session1
            Case "Session2"
                RFmode.Session = LLRPControl.RFIDMode.RFIDSession.Session2
            Case "Session3"
                RFmode.Session = LLRPControl.RFIDMode.RFIDSession.Session3
            Case Else
                RFmode.Session = LLRPControl.RFIDMode.RFIDSession.Session1
        End Select

        ' Set the Antenna Resource Code to the Reader by calling the SetRFID Config
        If App.Configuration.AntUserId <> "" Or Not mIsCoreCommunicating Then

            ' The reader is configured, wired to the event handlers and started only when antenna
            ' ids are configured or the server is not communicating; otherwise the new control is
            ' never started.
            mRFIDCtrl.SetRFIDConfig(RFmode.ReaderMode, RFmode.Session, RFmode.SearchMode)

            ' Connect the Delegates
            AddHandler mRFIDCtrl.ConnectionStatusChanged, AddressOf mRFIDCtrl_OnConnectionStatusChangedT
            AddHandler mRFIDCtrl.StatusChange, AddressOf mRFIDCtrl_OnStatusChangedT
            AddHandler mRFIDCtrl.TagsObserved, AddressOf mRFIDCtrl_OnTagsObservedT

            ' Connect the Impinj Reader
            Call mRFIDCtrl.Start()

        End If

        ' Enable the reader if the connection is ok
        If mAuthSuccessful And lblCoreStatus.Text = String.Format(lblCoreStatus.Tag.ToString, "Communicating") Then

            ' Reading is enabled here only if authentication has succeeded and the status label
            ' shows "Communicating". Otherwise mNET_OnAuthenticationChangedT enables it later.
            Call mRFIDCtrl.EnableRead(LLRPControl.CtrlEventId.EnableRead)

        End If

        ' The watchdog is armed after every start-up attempt; a connected event disables the timer
        ' again.
        mReaderCanError = True

        tmrReaderStartupExpire.Enabled = True

    End Sub

    Private Sub m_ShutdownRFIDConnection()

        Try
            ' ----------------------------------------------------
            ' "Remove" the connections so the callbacks don't go
            ' dead while shutting down
            ' ----------------------------------------------------
            If Not mRFIDCtrl Is Nothing Then
                ' The handlers are detached before shutdown, so no reader event reaches the form
                ' while the control is being torn down or after it is released.
                RemoveHandler mRFIDCtrl.ConnectionStatusChanged, AddressOf mRFIDCtrl_OnConnectionStatusChangedT
                RemoveHandler mRFIDCtrl.StatusChange, AddressOf mRFIDCtrl_OnStatusChangedT
                RemoveHandler mRFIDCtrl.TagsObserved, AddressOf mRFIDCtrl_OnTagsObservedT

                ' Shutdown is attempted gracefully with a 2000 ms wait and a short pause, and is
                ' forced only if the control still reports running.
                mRFIDCtrl.ShutdownWithWait(2000)
                Thread.Sleep(200)
                If (mRFIDCtrl.IsRunning) Then
                    mRFIDCtrl.Shutdown()
                End If

            End If

            mRFIDCtrl = Nothing

        Catch ex As Exception

            AppLogger.LogMsg(LogLevel.Error1, "m_ShutdownRFID", ex.Message & ControlChars.NewLine & ex.ToString())

        End Try

    End Sub

    Private Sub mRFIDCtrl_OnConnectionStatusChangedT(ByVal isConnected As Boolean)

        Try

            ' A call on a reader thread is re-posted to the UI thread with the same argument, and
            ' that second call does the work.
            If Me.InvokeRequired Then
                ' marshal to the main thread
                Me.BeginInvoke(New LLRPControl.ConnectionStatusChangedDelegate(AddressOf mRFIDCtrl_OnConnectionStatusChangedT), New Object() {isConnected})
            Else

                mRFIDCtrl_isConnected = isConnected

                AppLogger.LogMsg(LogLevel.Input, "CreateWaitThreads", mRFIDCtrl_isConnected.ToString())

                If isConnected Then

                    'Sets the Current Reader Factory Settings
                    If isReaderConnecting = True Then

                        ' After a reconnect that follows a drop, the reader control is rebuilt
                        ' from scratch, which also re-applies the mode and handlers. The flag is
                        ' cleared only after the rebuild.
                        Call m_ShutdownRFIDConnection()
                        Call m_InitRFIDConnection()

                        isReaderConnecting = False

                    End If

                    lblReaderStatus.Text = String.Format(lblReaderStatus.Tag.ToString, "OK")
                    lblReaderStatus.BackColor = Color.LimeGreen
                    lblReaderStatus.ForeColor = Color.Black

                    ' A successful connection disarms the watchdog and re-sends the antenna
                    ' settings.
                    tmrReaderStartupExpire.Enabled = False

                    Call Me.SetRFIDConfig()

                    ReaderConnectionStatusWasConnected = True

                Else

                    lblReaderStatus.Text = String.Format(lblReaderStatus.Tag.ToString, "Connection Error")
                    lblReaderStatus.BackColor = Color.Red
                    lblReaderStatus.ForeColor = Color.Black

                    ' The rebuild on the next connect is requested, and the watchdog is restarted
                    ' only on the transition from connected to disconnected.
                    isReaderConnecting = True

                    If (ReaderConnectionStatusWasConnected = True) Then
                        tmrReaderStartupExpire.Enabled = True
                        ReaderConnectionStatusWasConnected = False
                        AppLogger.LogMsg(LogLevel.Input, "ReaderConnectionStatusChanged", ReaderConnectionStatusWasConnected.ToString)
                    End If

                End If

            End If

        Catch ex As Exception

            AppLogger.LogMsg(LogLevel.Error1, "ConnectionStatus", ex.Message & ControlChars.NewLine & ex.ToString())

        End Try

    End Sub

    Private Sub mRFIDCtrl_OnStatusChangedT(ByVal sender As LLRPControl, ByVal state As LLRPControl.CtrlState)

        Try

            If Me.InvokeRequired Then
                ' marshal to the main thread
                Me.BeginInvoke(New LLRPControl.StatusChangeDelegate(AddressOf mRFIDCtrl_OnStatusChangedT), New Object() {sender, state})
            Else

                ' The connection state is taken from the control itself rather than from the
                ' event, and stays False when no control exists.
                Dim isConnected As Boolean = False

                If Not mRFIDCtrl Is Nothing Then
                    isConnected = mRFIDCtrl.IsConnected
                End If

                RFIDCtrlState = state


                ' While the reader is disconnected, every status change kills each windowless
                ' process of that name.
                If Not isConnected Then

                    ' ------------------------------
                    ' Kill all Drivers only if we are not connected
                    ' ------------------------------
                    Dim procList() As Process = Process.GetProcessesByName("Scanning-Portal")
                    For Each proc As Process In procList
                        ' check title
                        If (proc.MainWindowTitle = "") Then
                            proc.Kill()
                        End If
                    Next proc

                End If

                ' if this is the idle state and our ActivationKey has not yet been used as our login
                ' then use the ActivationKey and establish a connection
                If ((isConnected) AndAlso (RFIDCtrlState = LLRPControl.CtrlState.Idle) AndAlso (mNET Is Nothing)) Then
                    ' The server connection starts only once per missing client: the first Idle
                    ' status from a connected reader passes its activation key. m_ShutdownCoreConn
                    ' sets mNET to Nothing, which allows this to run again.
                    m_InitCoreConnection(mRFIDCtrl.ActivationKey)
                End If

                mRFIDCtrl_isConnected = True

            End If

        Catch ex As Exception

            AppLogger.LogMsg(LogLevel.Error1, "RFIDStts", ex.Message & ControlChars.NewLine & ex.ToString())

        End Try

    End Sub

    Private Sub SetRFIDConfig()

        Dim enabled_ants As Integer = 0

        ' The reader's antenna setup is cleared first, so only antennas listed in ant_id_list stay
        ' configured. This call needs a live reader control.
        Call mRFIDCtrl.ClearAntennaConfiguration()
        ' If no antenna is enabled, the first one is enabled. For example, {False, False} becomes
        ' {True, False}, so the reader always has an antenna to read on when the list is not
        ' empty.
        For Each ant_enabled As Boolean In ant_ena_list
            If ant_enabled = True Then
                enabled_ants = 1
                Exit For
            End If
        Next

        If (enabled_ants = 0 And ant_ena_list.Count > 0) Then
            ant_ena_list(0) = True
        End If

        Try
            ' Entry i of each parallel list is sent together. A list shorter than ant_id_list
            ' throws, which is logged, and the antennas before that index stay configured.
            For i As Integer = 1 To ant_id_list.Count

                Call mRFIDCtrl.SetAntennaConfiguration(CInt(ant_id_list(i - 1)), ant_ena_list(i - 1), ant_tx_list(i - 1), ant_rx_list(i - 1))

            Next
        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Error1, "SetRFIDCong", ex)
        End Try

    End Sub

    Private Sub mRFIDCtrl_OnTagsObservedT(ByVal sender As Object, ByVal tagList As ArrayList)

        ' Tag batches are dropped before any marshalling while there is no running server client,
        ' so reads before authentication are lost.
        If mNET Is Nothing OrElse Not mNET.IsRunning Then Return

        Dim antPortal As String = ""
        Dim scanned_EPC As String = ""
        Dim scanned_TID As String = ""

        Try

            If Me.InvokeRequired Then
                ' marshal to the main thread
                Me.BeginInvoke(New LLRPControl.TagObservedDelegate(AddressOf mRFIDCtrl_OnTagsObservedT), New Object() {sender, tagList})
            Else
                ' The converted tag structure is declared once per batch and overwritten for each
                ' accepted tag.
                Dim bell_tidstruct As Zenvilix128 = Nothing

                If tagList.Count > 0 Then

                    Dim antUserID As String

                    ' Each tag is handled on its own. An exception from any tag, for example when
                    ' mAntennas is Nothing, ends the whole batch in the outer Catch.
                    For Each ta As LLRPControl.TagActivity In tagList

                        antUserID = ""
                        antPortal = ""
                        ' A tag on an unmapped antenna is skipped, and the rest of the batch is
                        ' processed.
                        If Me.mAntMapping.ContainsKey(String.Format("Antenna-{0}", ta.Antenna)) Then
                            antUserID = mAntMapping.Item(String.Format("Antenna-{0}", ta.Antenna))
                        Else
                            ''Antenna Not Configured on Reader so ignore current tag read and process rest of Stream
                            Continue For
                        End If

                        ' Replaces the reader antenna number with the server's AntennaID and takes
                        ' its portal. With no match, antUserID stays the reader number and
                        ' antPortal stays empty.
                        For Each antMaster As AntennaMaster In mAntennas
                            ' The reader antenna number is matched against each server antenna's
                            ' RFIDAntenna, and the first match wins.
                            If antMaster.RFIDAntenna = CDbl(antUserID) Then
                                antPortal = antMaster.PortalName
                                antUserID = CStr(antMaster.AntennaID)
                                Exit For
                            End If
                        Next

                        ' Only tags that the tag manager reports as Ok are shown and logged. Other
                        ' statuses fall through the Select and are ignored.
                        Dim tagStatus As TagManager.TagStatus = mTagMgr.AddTag(ta.SerializedTIDString, antPortal)
                        scanned_EPC = ta.EPCTag.GetHexStringFull()
                        scanned_TID = ta.SerializedTIDString()

                        Select Case tagStatus

                            Case TagManager.TagStatus.Ok
                                Dim statusMsg As String = ""

                                Dim tagTypeName As String = ""

                                Try
                                    ' bell_tidstruct is declared once per batch, so it is cleared
                                    ' if this call throws, and no previous tag's value is kept.
                                    bell_tidstruct = Zenvilix128.TryConvertTagHexToZenvilix128(ta.EPCTag.GetHexStringFull())
                                Catch ex As Exception
                                    bell_tidstruct = Nothing

                                End Try

                                ' The hex EPC becomes the grid's first column, and tags with an
                                ' empty EPC are skipped.
                                statusMsg = ta.EPCTag.GetHexStringFull
                                If (statusMsg <> "") Then

                                    Dim tagObservation As Observation = Nothing

                                    ' Reporting the tag type based on the epcStruct type that was returned

                                    If (bell_tidstruct IsNot Nothing) Then
                                        ' A tag that converts carries its IdType and UnitId into
                                        ' the observation. A tag that does not convert sends its
                                        ' raw EPC with zeros in those fields.
                                        tagObservation = New Observation(DateAndTime.Now, bell_tidstruct.GetHexStringFull(), ta.SerializedTIDString, mStation.Name, _
                                                                        ta.Antenna, Observation.ObservationType.observation, antUserID, 0, _
                                                                        ta.RSSI, antPortal, 0, CInt(bell_tidstruct.IdType), bell_tidstruct.UnitId, "")

                                        ' The tag type name is looked up only for tags that
                                        ' convert to Zenvilix128. Other tags leave the column
                                        ' blank.
                                        tagTypeName = mNET.GetTagTypeByID(CInt(bell_tidstruct.IdType))

                                    Else
                                        tagObservation = New Observation(DateAndTime.Now, ta.EPCTag.GetHexStringFull(), ta.SerializedTIDString, mStation.Name, _
                                                                        ta.Antenna, Observation.ObservationType.observation, antUserID, 0, _
                                                                        ta.RSSI, antPortal, 0, 0, 0, "")
                                    End If


                                    ' The grid, the counts and the configuration are updated only
                                    ' when the server accepts the observation, so counts reflect
                                    ' logged reads.
                                    If mNET.LogObservation(tagObservation) Then
                                        AppLogger.LogMsgUncond(LogLevel.Input, _
                                                                "DateTime={0}, EPCTag={1}, TID={2}, Station={3}, Zenvilix Antenna#={4}, Portal Antenna#={5}, Portal= {6}, Tag_Id_Zenvilix= {7}, Unit_Id_Zenvilix= {8}, RSSI={9}", _
                                            DateAndTime.Now, ta.EPCTag.GetHexStringFull(), ta.SerializedTIDString, mStation.Name, _
                                            ta.Antenna, antUserID, antPortal, 0, 0, ta.RSSI)


                                        ' The key includes the portal. For example, TID "T1" at
                                        ' portal "A" gives "T1_A": the first read shows "N" and
                                        ' adds the key, a repeat shows "Y", and the same tag at
                                        ' portal "B" is new again.
                                        If (tagsProcessingList.Contains(ta.SerializedTIDString + "_" + antPortal)) Then
                                            If Not bell_tidstruct Is Nothing Then
                                                dgvTagItems.Rows.Insert(0, statusMsg, antPortal, antUserID, tagTypeName, bell_tidstruct.UnitId, DateTime.Now, "Y")
                                            Else
                                                dgvTagItems.Rows.Insert(0, statusMsg, antPortal, antUserID, tagTypeName, 0, DateTime.Now, "Y")
                                            End If

                                        Else
                                            If Not bell_tidstruct Is Nothing Then
                                                dgvTagItems.Rows.Insert(0, statusMsg, antPortal, antUserID, tagTypeName, bell_tidstruct.UnitId, DateTime.Now, "N")
                                            Else
                                                dgvTagItems.Rows.Insert(0, statusMsg, antPortal, antUserID, tagTypeName, 0, DateTime.Now, "N")
                                            End If

                                            tagsProcessingList.Add(ta.SerializedTIDString + "_" + antPortal)

                                        End If


                                        ' Each accepted tag adds one row at the top, so one
                                        ' removal at index Max_Tags_On_Screen keeps the grid at
                                        ' the limit by dropping the oldest row.
                                        If Me.dgvTagItems.Rows.Count > App.Configuration.Max_Tags_On_Screen Then
                                            dgvTagItems.Rows.RemoveAt(App.Configuration.Max_Tags_On_Screen)
                                        End If

                                        ' The external scrollbar range is kept three rows beyond
                                        ' the row count, the same way every other path that
                                        ' changes the rows does.
                                        dgvScrollBar.Maximum = dgvTagItems.RowCount + 3

                                        Me.numTagsReadDaily += 1
                                        Me.numTagsReadBatch += 1

                                        '' Adds the Batch count to the RowHeader Indicator
                                        dgvTagItems.Rows(0).HeaderCell.Value = numTagsReadBatch.ToString
                                        lblTagCount.Text = String.Format(lblTagCount.Tag.ToString, numTagsReadDaily)
                                        lblTagCount.Left = CInt(Me.Width / 2 - lblTagCount.Width / 2)
                                        App.Configuration.Tags_Read_Count = Me.numTagsReadDaily

                                        ' The configuration file is written once per accepted tag,
                                        ' so the daily count survives a crash.
                                        App.Configuration.Write()

                                    End If

                                End If

                        End Select

                    Next

                End If

            End If

        Catch ex As Exception

            ' format the user string
            AppLogger.LogMsgUncond(LogLevel.Input, _
                   String.Format("ERROR: OnTagsObservedT    {0}" & vbCrLf & "EPCTag={1};TID={2};Portal={3}" & vbCrLf, ex, scanned_EPC, scanned_TID, antPortal) _
                   )

        End Try

    End Sub

#End Region

#Region " Core functions "

    ''' <summary>
    ''' An existing client is stopped and given 500 ms before a new one is built for the current
    ''' endpoint. The handlers are attached before Start, so the first events are not missed.
    ''' </summary>
    Private Sub m_InitCoreConnection(ByVal ac As String)

        Try

            If Not mNET Is Nothing Then
                mNET.Shutdown()
                Thread.Sleep(500)
                mNET = Nothing
            End If

            AppLogger.LogMsg(LogLevel.Error1, "newclic", App.Configuration.CoreEndPointName)
            ' The activation key comes from the reader, which is why the server connection waits
            ' for the reader to reach Idle.
            mNET = New CoreClientControl(App.Configuration.CoreEndPointName, ac)
            AddHandler mNET.ConnectionStatusChanged, AddressOf mNET_OnConnectionStatusChangedT
            AddHandler mNET.AuthenticationChanged, AddressOf mNET_OnAuthenticationChangedT
            mNET.Start()

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Error1, "InitCoreConnection", ex.Message & ControlChars.NewLine & ex.ToString())
        End Try

    End Sub

    ''' <summary>
    ''' The handlers are removed first, then the client is stopped gracefully, followed by a further
    ''' 2.5 s pause and a final Shutdown call.
    ''' </summary>
    Private Sub m_ShutdownCoreConn()

        Try

            If Not mNET Is Nothing Then
                RemoveHandler mNET.ConnectionStatusChanged, AddressOf mNET_OnConnectionStatusChangedT
                RemoveHandler mNET.AuthenticationChanged, AddressOf mNET_OnAuthenticationChangedT

                Call mNET.ShutdownWithWait(2000)
                Thread.Sleep(2500)
                mNET.Shutdown()
            End If

            ' The label is set to the error text as well. m_InitRFIDConnection reads this label
            ' text, so reading is not enabled again until the next authentication sets
            ' "Communicating".
            mNET = Nothing
            lblCoreStatus.Text = String.Format(lblCoreStatus.Tag.ToString, "Connection Error")
            lblCoreStatus.BackColor = Color.Red
            lblCoreStatus.ForeColor = Color.Black

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Error1, "CloseCoreConnection", ex.Message & ControlChars.NewLine & ex.ToString())

        End Try

    End Sub

    Private Sub mNET_OnAuthenticationChangedT(ByVal sender As Object, ByVal resp As CoreAuthResponse)

        Try

            If Me.InvokeRequired Then
                ' marshal to the main thread
                Me.BeginInvoke(New CoreClientControl.AuthenticationChangedDelegate(AddressOf mNET_OnAuthenticationChangedT), New Object() {sender, resp})
            Else

                ' A missing response is treated as a generic error, so the code below can always
                ' read ErrMsg and IsError.
                If resp Is Nothing Then
                    resp = New CoreAuthResponse(ErrorCode.Generic_Error, "")
                End If

                AppLogger.LogMsg(LogLevel.Output, "AuthenticationChanged", "Authenticated=" & resp.ErrMsg.ToString())

                ' The reader note is appended only once, because the Contains check stops it being
                ' added again on repeated events.
                If Not mIsCoreCommunicating AndAlso Not resp.ErrMsg.Contains("Reader is not connected") Then
                    resp.ErrMsg += "<br />Reader is not connected."
                End If

                mAuthSuccessful = Not resp.IsError

                If mAuthSuccessful Then

                    lblCoreStatus.Text = String.Format(lblCoreStatus.Tag.ToString, "Communicating")
                    lblCoreStatus.BackColor = Color.LimeGreen
                    lblCoreStatus.ForeColor = Color.Black

                    ' On success, server data replaces local settings: station and antennas first,
                    ' then the duplicate time, the tag manager, the antenna list and the saved
                    ' configuration, and reading is enabled last.
                    mNET.GetStationByAuth(mStation)
                    lblStationName.Text = If(App.Configuration.StationName = "", "", "Portal Name:  " + App.Configuration.StationName)
                    lblStationName.Left = CInt(Me.Width / 2 - lblStationName.Width / 2)
                    mAntennas = mNET.GetAntennaListByStation(mStation.Name)

                    ' Set the Reader and Core into Sync
                    App.Configuration.RescanResetTmr = mStation.TagMgrDupTime
                    ' The duplicate timeout comes from the station. For example, TagMgrDupTime 30
                    ' gives 30000 ms, and a scan time of 4 s gives 4000 and 2000 ms.
                    mTagMgr = New TagManager(0, (App.Configuration.RescanResetTmr * 1000), (App.Configuration.RFID_ScanTime_Sec * 1000), CInt((App.Configuration.RFID_ScanTime_Sec / 2) * 1000))

                    m_SetAntennasFromCore()

                    App.Configuration.Write()

                    ' EnableRead is skipped while no reader control exists; m_InitRFIDConnection
                    ' then enables it itself once the label shows "Communicating".
                    If (mRFIDCtrl IsNot Nothing) Then
                        mRFIDCtrl.EnableRead(LLRPControl.CtrlEventId.EnableRead)
                    End If

                Else
                    lblCoreStatus.Text = String.Format(lblCoreStatus.Tag.ToString, "Unable to communicate")
                    lblCoreStatus.BackColor = Color.Red
                    lblCoreStatus.ForeColor = Color.Black

                End If

            End If

        Catch ex As Exception

            AppLogger.LogMsg(LogLevel.Error1, "onAuth", ex.Message & ControlChars.NewLine & ex.ToString())

        End Try

    End Sub

    Private Sub mNET_OnConnectionStatusChangedT(ByVal sender As Object, ByVal connected As Boolean)

        Try

            If Me.InvokeRequired Then
                ' marshal to the main thread
                Me.BeginInvoke(New CoreClientControl.ConnectionStatusChangedDelegate(AddressOf mNET_OnConnectionStatusChangedT), New Object() {sender, connected})
            Else

                AppLogger.LogMsg(LogLevel.Input, "ConnectionStatusChanged", connected.ToString())

                ' The flag is also read by the authentication handler and by m_InitRFIDConnection.
                ' Only a connected state changes the label here.
                mIsCoreCommunicating = connected
                If mIsCoreCommunicating And mNET.IsConnected Then

                    lblCoreStatus.Text = String.Format(lblCoreStatus.Tag.ToString, "Communicating")
                    lblCoreStatus.BackColor = Color.LimeGreen
                    lblCoreStatus.ForeColor = Color.Black

                End If

            End If

        Catch ex As Exception

            AppLogger.LogMsg(LogLevel.Error1, "mNETStts", ex.Message & ControlChars.NewLine & ex.ToString())

        End Try

    End Sub

    Private Sub m_SetAntennasFromCore()

        Try

            ' The reader's antennas and the antenna mapping are cleared, and the five config
            ' strings are emptied so the loop below rebuilds them without keeping old entries.
            If mRFIDCtrl IsNot Nothing Then
                Call mRFIDCtrl.ClearAntennaConfiguration()
            End If

            Me.mAntMapping.Clear()

            ' Clear out Temp vars those will plug into the configuration file variables
            ' We need this to avoid having double entries in the app config variables
            App.Configuration.AntUserId = ""
            App.Configuration.AntPortal = ""
            App.Configuration.AntTxPower_dBm = ""
            App.Configuration.AntRxSens_dBm = ""
            App.Configuration.AntEnabled = ""

            Dim temp_cfg_ant_id As String = ""
            Dim temp_cfg_ant_ptl As String = ""
            Dim temp_cfg_ant_tx As String = ""
            Dim temp_cfg_ant_rx As String = ""
            Dim temp_cfg_ant_enabled As String = ""

            ' If we did not read anything at StartUp
            If (Me.ant_id_list.Count = 0 Or Me.mAntennas.Count > 0) Then
                ' This runs when no ids were loaded or the server returned at least one antenna,
                ' and ant_id_list is rebuilt from the servers' RFIDAntenna numbers.
                Me.ant_id_list.Clear()
                For Each lAnt As AntennaMaster In mAntennas
                    ' Add to the list
                    Me.ant_id_list.Add(CStr(lAnt.RFIDAntenna))
                    Me.AntPortalList.Add(lAnt.PortalName)
                    Me.ant_tx_list.Add(CDbl(lAnt.TxPower))
                    Me.ant_rx_list.Add(lAnt.RxSensitivity)
                    Me.ant_ena_list.Add(CBool(lAnt.Enabled))
                Next
            End If

            ' Each server antenna is matched to the first configured id equal to either its
            ' AntennaID or its RFIDAntenna. Exit For makes each server antenna contribute at most
            ' once, and server antennas with no match are left out.
            For Each lAnt As AntennaMaster In mAntennas

                For x As Integer = 0 To ant_id_list.Count - 1
                    If (lAnt.AntennaID = CDbl(ant_id_list(x)) Or lAnt.RFIDAntenna = CDbl(ant_id_list(x))) Then

                        ' The config values are taken from the matched server antenna. For
                        ' example, AntennaID 12 with RFIDAntenna 2 matching id "2" appends "2/" to
                        ' AntUserId.
                        temp_cfg_ant_id = lAnt.RFIDAntenna.ToString()
                        temp_cfg_ant_ptl = lAnt.PortalName.ToString()
                        temp_cfg_ant_tx = lAnt.TxPower.ToString()
                        temp_cfg_ant_rx = lAnt.RxSensitivity.ToString()
                        temp_cfg_ant_enabled = lAnt.Enabled.ToString()

                        ' Update the volatile variables with the latest antenna config values

                        If (AntPortalList(x) <> lAnt.PortalName) Then
                            AntPortalList(x) = lAnt.PortalName
                        End If
                        If (ant_tx_list(x) <> lAnt.TxPower) Then
                            ant_tx_list(x) = lAnt.TxPower
                        End If
                        If (ant_rx_list(x) <> lAnt.RxSensitivity) Then
                            ant_rx_list(x) = lAnt.RxSensitivity
                        End If
                        If (ant_ena_list(x) <> lAnt.Enabled) Then
                            ant_ena_list(x) = CBool(lAnt.Enabled)
                        End If

                        ' Set the app static config variables
                        App.Configuration.AntUserId += temp_cfg_ant_id + "/"
                        App.Configuration.AntPortal += temp_cfg_ant_ptl + "/"
                        App.Configuration.AntTxPower_dBm += temp_cfg_ant_tx + "/"
                        App.Configuration.AntRxSens_dBm += temp_cfg_ant_rx + "/"
                        ' Enabled is stored as "1" or "0", as FrmOptions stores it, so CBool reads it back.
                        App.Configuration.AntEnabled += If(temp_cfg_ant_enabled <> "False", "1", "0") + "/"

                        ' The mapping is keyed by the reader antenna number. If two server
                        ' antennas share a number, Add throws; the exception is logged and the
                        ' remaining antennas are skipped.
                        Me.mAntMapping.Add(String.Format("Antenna-{0}", temp_cfg_ant_id), temp_cfg_ant_id)

                        Exit For

                    End If
                Next

            Next

            ' Each entry was appended with a trailing "/", so Trim removes the last one: "1/2/"
            ' becomes "1/2", and no match leaves an empty string.
            App.Configuration.AntUserId = App.Configuration.AntUserId.Trim("/"c)
            App.Configuration.AntPortal = App.Configuration.AntPortal.Trim("/"c)
            App.Configuration.AntTxPower_dBm = App.Configuration.AntTxPower_dBm.Trim("/"c)
            App.Configuration.AntRxSens_dBm = App.Configuration.AntRxSens_dBm.Trim("/"c)
            App.Configuration.AntEnabled = App.Configuration.AntEnabled.Trim("/"c)

            ' update the reader antennas
            ' note that if any of these values are corrupt then the reader returns an error message
            If mRFIDCtrl IsNot Nothing Then
                ' SetRFIDConfig is called only when a reader control exists, because it uses the
                ' control without checking for Nothing.
                Call Me.SetRFIDConfig()
            End If

        Catch ex As Exception

            AppLogger.LogMsg(LogLevel.Error1, "SetAntennas", ex.Message & ControlChars.NewLine & ex.ToString())

        End Try

    End Sub


#End Region

End Class
