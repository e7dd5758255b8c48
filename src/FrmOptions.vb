' Lets the user view and edit station settings held in App.Configuration and the station's antenna
' records, then sends accepted changes to CCore. OnLoad must run first, because it creates
' MValidator; SetContents then gives MValidator its per-field rules, and ValidateForm later
' queries them. On OK the steps are ValidateForm, the row ID and duplicate checks,
' SaveAntennaMaster, then SaveConfig, and the dialog closes only when each step passes. Menu
' buttons and tab pages are paired by name, "btnX" with "tabX", and SetCurrentTab keeps the shown
' page, CurrentTab and the heading label in step. Password changes and the verbose-logging switch
' take effect at once, outside the OK and Cancel path.
#Region "Imports"
Imports RenleTro.CabineTrack.Zenvilix.Core
Imports RenleTro.Logger
Imports RenleTro.RFID
Imports RenleTro.Utility
Imports RenleTro.Windows.Forms
Imports Westwind.Utilities

#End Region

Public Class FrmOptions

#Region "Class level variables"

    ''' <summary>
    ''' Last page shown by SetCurrentTab, so asking for the same page again does nothing.
    ''' </summary>
    Private CurrentTab As TabPage = Nothing
    ''' <summary>
    ''' SaveAntennaMaster changes fields on this record and sends it to CCore.UpdateStation when the
    ''' rescan timer changes.
    ''' </summary>
    Private ReadOnly CurrentStation As StationMaster = Nothing
    ''' <summary>
    ''' SaveAntennaMaster updates the matching items and sends each one to CCore.UpdateAntenna. It
    ''' may be Nothing; the grid then starts empty, and an empty grid passes ValidateForm.
    ''' </summary>
    Private ReadOnly AntennaList As List(Of AntennaMaster)

    Private ReadOnly CCore As CoreClientControl

    ''' <summary>
    ''' When True, OnLoad disables every tab page, so values can be seen but not edited.
    ''' </summary>
    Private ReadOnly ViewOnly As Boolean = False

    Private SettingsChanged As Boolean = False

    Private ReadOnly OnScreenKeyboard As RenleTro.OnScreenKeyboardButton = New RenleTro.OnScreenKeyboardButton()

    ''' <summary>
    ''' Created in OnLoad rather than in the constructor, so SetContents and ValidateForm can only
    ''' run after the form has loaded.
    ''' </summary>
    Private MValidator As FormValidator

#End Region

#Region "Initialize"

    ''' <summary>
    ''' Initialize
    ''' </summary>
    ''' <param name="ViewOnly"></param>
    ''' <param name="mCoreCurrentStation"></param>
    ''' <param name="mCoreAntennaList"></param>
    ''' <param name="mCoreCtrl"></param>
    Public Sub New(ByVal ViewOnly As Boolean,
                   ByRef mCoreCurrentStation As StationMaster,
                   ByRef mCoreAntennaList As List(Of AntennaMaster),
                   ByVal mCoreCtrl As CoreClientControl)

        InitializeComponent()
        Me.ViewOnly = ViewOnly
        CurrentStation = mCoreCurrentStation
        AntennaList = mCoreAntennaList 'List
        CCore = mCoreCtrl


    End Sub

    ''' <summary>
    ''' On Load
    ''' </summary>
    ''' <param name="e"></param>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        ' The base call raises the Load event before the labels and tabs are set.
        MyBase.OnLoad(e)

        lblVersion.Text = "Version " & My.Application.Info.Version.ToString

        ' With no station the null-conditional gives Nothing, and the label reads just "Station:
        ' ".
        lblStation.Text = "Station: " & CurrentStation?.Name

        For Each tp As Control In tbcPanels.TabPages
            tp.Enabled = Not ViewOnly
        Next

        ' Cleared so the General page is not skipped as already current; SelectMenuButton selects
        ' it, so the SetCurrentTab call after it returns early.
        CurrentTab = Nothing
        SelectMenuButton(btnGeneral)
        SetCurrentTab(btnGeneral)
        MValidator = New FormValidator

        ' Lets the validator bring the page holding a control into view before it focuses that
        ' control.
        AddHandler MValidator.MovingFocusToControl, AddressOf MValidator_MovingFocusToControl

        SetContents()

    End Sub

    ''' <summary>
    ''' Set Contents
    ''' </summary>
    Private Sub SetContents()
        ' Each rule is registered with its control and the configuration value it edits;
        ' SaveConfig later copies the control texts back into the same settings.
        MValidator.AddNotBlank(txtCoreEndpointName, App.Configuration.CoreEndPointName)
        MValidator.AddNotBlank(txtDisplayedStation, App.Configuration.StationName)
        ' Digits followed by h or m, e.g. "30m" or "2h".
        MValidator.AddCustomRegEx(txtTimeResetCounter, App.Configuration.Time_Reset_Count, "[0-9]+(h|m)", False)
        ' Accepted range is 1 to 99999; SaveConfig converts the text with CType and relies on this
        ' check having passed.
        MValidator.AddInteger(txtRescanResetTimer, App.Configuration.RescanResetTmr, 1, 99999, False, False)
        ' Accepted range is 1 to 600.
        MValidator.AddInteger(txtMaxTags, App.Configuration.Max_Tags_On_Screen, 1, 600, False, False)

        ' Setting Checked raises CheckedChanged when the value differs from the current one, so
        ' the logger swap in cbVerboseLogging_CheckedChanged can already run during load.
        cbEnableVerboseLogging.Checked = App.Configuration.VerboseLoggingEnabled

        If AntennaList IsNot Nothing Then
            ' Inserting each antenna at row 0 from a reversed copy leaves the grid in the list's
            ' original order. The caller's list itself is not reversed.
            For Each a As AntennaMaster In Enumerable.Reverse(AntennaList)
                ' Column order is ID, portal name, Tx power, Rx sensitivity, enabled; btnOK_Click,
                ' SaveConfig and SaveAntennaMaster read cells by these indexes.
                dgvAntennae.Rows.Insert(0, New Object() {a.AntennaID, a.PortalName, a.TxPower, a.RxSensitivity, a.Enabled})
            Next
        End If
        MValidator.AddCustomRegEx(txtReaderIP, App.Configuration.Impinj_Reader_Address, "\b(25[0-5]|2[0-4]\d|[01]?\d\d?)(\.(25[0-5]|2[0-4]\d|[01]?\d\d?)){3}\b", False)


    End Sub


#End Region

#Region "Save button"

    ''' <summary>
    ''' Btn OK Click
    ''' </summary>
    ''' <param name="c"></param>
    ''' <param name="e"></param>
    Private Sub btnOK_Click(ByVal c As Object, ByVal e As EventArgs) Handles btnOK.Click
        Dim AntennaIds As New List(Of String)

        If ValidateForm() Then

            For Each r As DataGridViewRow In dgvAntennae.Rows
                ' A row without an ID stops the whole save before anything is written.
                If r.Cells(0).Value Is Nothing Then
                    BigMessageBox.Show("Antenna missing", "Incorrect Data", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    Exit Sub
                Else
                    AntennaIds.Add(r.Cells(0).Value.ToString)
                End If

            Next

            ' Flags any ID that occurs more than once, e.g. {"1","2","1"} yields "1" and stops the
            ' save. IDs are compared as text here, while SaveAntennaMaster matches them as
            ' numbers.
            If AntennaIds.Where(Function(AntennaId) AntennaIds.Where(Function(OtherId) AntennaId = OtherId).Count() > 1).Distinct().Count() > 0 Then
                BigMessageBox.Show("Duplicate Antennae", "Incorrect Data", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Exit Sub
            End If

            ' SaveAntennaMaster runs before SaveConfig so it can compare the new rescan timer with
            ' the stored one before SaveConfig overwrites it; on False the dialog stays open and
            ' the configuration is not written.
            If SaveAntennaMaster() Then
                SaveConfig()
                ' Setting DialogResult closes the modal dialog and reports OK to the caller.
                DialogResult = DialogResult.OK
            End If

        End If

    End Sub

    ''' <summary>
    ''' Save Config
    ''' </summary>
    Private Sub SaveConfig()
        'General
        App.Configuration.CoreEndPointName = txtCoreEndpointName.Text
        App.Configuration.StationName = txtDisplayedStation.Text
        App.Configuration.Time_Reset_Count = txtTimeResetCounter.Text
        App.Configuration.RescanResetTmr = CType(txtRescanResetTimer.Text, Integer)
        App.Configuration.VerboseLoggingEnabled = cbEnableVerboseLogging.Checked
        App.Configuration.Max_Tags_On_Screen = CType(txtMaxTags.Text, Integer)
        App.Configuration.Impinj_Reader_Address = txtReaderIP.Text


        ' The four antenna settings are rebuilt from the grid as slash-separated lists, one entry
        ' per row in grid order.
        App.Configuration.AntPortal = ""
        App.Configuration.AntTxPower_dBm = ""
        App.Configuration.AntRxSens_dBm = ""
        App.Configuration.AntEnabled = ""

        For Each r As DataGridViewRow In dgvAntennae.Rows

            App.Configuration.AntPortal += r.Cells(1).Value.ToString & "/"
            App.Configuration.AntTxPower_dBm += r.Cells(2).Value.ToString & "/"
            App.Configuration.AntRxSens_dBm += r.Cells(3).Value.ToString & "/"
            ' Stored as "1" only when the cell's text is exactly "True", otherwise as "0".
            App.Configuration.AntEnabled += If(r.Cells(4).Value.ToString <> "True", "0", "1") & "/"

        Next

        ' Trim drops the trailing separator, e.g. "A/B/" becomes "A/B"; with no rows the value
        ' stays empty.
        App.Configuration.AntPortal = App.Configuration.AntPortal.Trim("/"c)
        App.Configuration.AntTxPower_dBm = App.Configuration.AntTxPower_dBm.Trim("/"c)
        App.Configuration.AntRxSens_dBm = App.Configuration.AntRxSens_dBm.Trim("/"c)
        App.Configuration.AntEnabled = App.Configuration.AntEnabled.Trim("/"c)
        ' This also writes AntUserId, which SaveAntennaMaster set only in memory.
        App.Configuration.Write()
    End Sub

    ''' <summary>
    ''' Copies each grid row onto the AntennaList item with the same numeric ID, range-checks Tx and
    ''' Rx, and sends each updated antenna to CCore; it returns False on a range error or on any
    ''' logged exception.
    ''' </summary>
    Private Function SaveAntennaMaster() As Boolean
        Try
            ' Rebuilt below from the RFIDAntenna of each matched antenna, in grid order.
            App.Configuration.AntUserId = "" 'reset
            For Each r As DataGridViewRow In dgvAntennae.Rows

                For Each a In AntennaList
                    ' Rows whose ID has no match in AntennaList are skipped and add nothing to
                    ' AntUserId.
                    If a.AntennaID = CType(r.Cells(0).Value.ToString, Double) Then

                        a.PortalName = r.Cells(1).Value.ToString

                        ' Tx power must lie between 10 and 32.5 inclusive. A rejection returns at
                        ' once, after earlier rows have already been sent to CCore.UpdateAntenna.
                        If CDbl(r.Cells(2).Value) > 32.5 Or CDbl(r.Cells(2).Value) < 10 Then
                            BigMessageBox.Show("Tx Power value is out of range. Please enter value between 10 and 32.5",
                                               "Incorrect Data",
                                               MessageBoxButtons.OK,
                                               MessageBoxIcon.Exclamation)
                            Return False
                        Else
                            a.TxPower = CType(r.Cells(2).Value.ToString, Single)
                        End If

                        ' Rx sensitivity must lie between -70 and -30 inclusive, e.g. -45 passes
                        ' and -75 fails.
                        If CDbl(r.Cells(3).Value) < -70 Or CDbl(r.Cells(3).Value) > -30 Then
                            BigMessageBox.Show("Rx Sensitivity value is out of range. Please enter an integer value between -70 and -30", "Incorrect Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Return False
                        Else
                            a.RxSensitivity = CType(r.Cells(3).Value.ToString, Integer)
                        End If

                        a.Enabled = CType(r.Cells(4).Value, Integer)
                        CCore.UpdateAntenna(a)

                        App.Configuration.AntUserId += a.RFIDAntenna.ToString & "/"

                        ' Stops at the first antenna with this ID.
                        Exit For

                    End If
                Next

            Next

            App.Configuration.AntUserId = App.Configuration.AntUserId.Trim("/"c)
            ' App.Configuration.RescanResetTmr still holds the old value here, so the station is
            ' updated only when the timer value differs.
            If CDbl(txtRescanResetTimer.Text) <> App.Configuration.RescanResetTmr Then

                CurrentStation.TagMgrDupTime = CType(txtRescanResetTimer.Text, Integer)
                CurrentStation.StationType = "Portal"

                CCore.UpdateStation(CurrentStation)

            End If

        Catch ex As Exception
            ' Also catches failed conversions and Nothing cell values; the caller then leaves the
            ' dialog open.
            AppLogger.LogMsg(LogLevel.Error, "Options save failure", ex)
            Return False
        End Try

        Return True
    End Function

#End Region

#Region "Cancel Button"

    Private Sub btnCancel_Click(ByVal c As Object, ByVal e As EventArgs) Handles btnCancel.Click
        ' Closes without running SaveConfig; a password change or logging switch made meanwhile is
        ' not undone.
        DialogResult = DialogResult.Cancel
    End Sub

#End Region

#Region "Main Menu Buttons"



    ''' <summary>
    ''' If the sender is not a Button, SelectMenuButton only resets the colours.
    ''' </summary>
    Private Sub MenuButton_Click(ByVal c As Object, ByVal e As EventArgs) Handles btnRFIDReader.Click, btnGeneral.Click, btnSecurity.Click
        Dim btn As Button = TryCast(c, Button)

        SelectMenuButton(btn)


    End Sub

    Private Sub btnSetNewPassword_Click(c As Object, e As EventArgs) Handles btnSetNewPassword.Click
        ' The entered password is hashed with Security.EncryptStringSHA256 and compared with the
        ' hash stored in InstalledResourceCode.
        If Security.EncryptStringSHA256(txtCurrentPassword.Text) = App.Configuration.InstalledResourceCode Then

            If txtNewPassword1.Text = txtNewPassword2.Text Then
                ' Written at once, whether or not the dialog later ends with OK or Cancel.
                App.Configuration.InstalledResourceCode = Security.EncryptStringSHA256(txtNewPassword1.Text).ToString()
                App.Configuration.Write()
                ' The fields are cleared only after a successful change.
                txtCurrentPassword.Text = Nothing
                txtNewPassword1.Text = Nothing
                txtNewPassword2.Text = Nothing
                Exit Sub
            Else
                BigMessageBox.Show("New Passwords do not match", "Security", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

        Else
            BigMessageBox.Show("Password combination entered do not match", "Security", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

#End Region

#Region "Scrolling Tab Panels"

    Public Sub MValidator_MovingFocusToControl(Ctrl As Control)
        ' The control's direct parent must be a TabPage; otherwise TryCast gives Nothing and no
        ' page is selected.
        SetCurrentTab(TryCast(Ctrl.Parent, TabPage), Nothing)

    End Sub

    Private Sub SelectMenuButton(c As Button)
        'reset all others
        For Each b As Button In tlpMenu.Controls
            ' Every child of tlpMenu is cast to Button, so any other control type there would
            ' throw InvalidCastException.
            b.BackColor = SystemColors.Control
        Next

        If c Is Nothing Then Exit Sub

        c.BackColor = Color.LightGreen

        SetCurrentTab(c)
    End Sub




    ''' <summary>
    ''' Set current selected tab
    ''' </summary>
    ''' <param name="c">Button to show</param>
    Private Sub SetCurrentTab(c As Button)

        ' Maps the button to its page by name, e.g. "btnGeneral" gives "tabGeneral", which is
        ' searched for anywhere under tbcPanels.
        If c IsNot Nothing Then
            ' Find the tab for the button.
            Dim tp As TabPage = TryCast(FindControl(tbcPanels, "tab" & c.Name.Substring(3)), TabPage)
            SetCurrentTab(tp, c)
        End If
    End Sub


    ''' <summary>
    ''' b may be Nothing, in which case the button is found from the page name.
    ''' </summary>
    Private Sub SetCurrentTab(c As TabPage, b As Button)

        'do nothing if also current selected tab
        If c Is Nothing OrElse c.Equals(CurrentTab) Then Exit Sub

        'Set tab
        tbcPanels.SelectedTab = c
        CurrentTab = c


        If b Is Nothing Then
            ' e.g. "tabRFIDReader" gives "btnRFIDReader".
            b = FindMenuButtonFromTab(tlpMenu, GetButtonNameFromTab(c))
        End If

        If b IsNot Nothing Then
            ' e.g. "General Options"; the label shows "Options" alone when no button matches.
            lblOptionName.Text = b.Text & " Options"
        Else
            lblOptionName.Text = "Options"
        End If

    End Sub

#Region "Logging Options"
    Private Sub cbVerboseLogging_CheckedChanged(c As Object, e As EventArgs) Handles cbEnableVerboseLogging.CheckedChanged
        ' When checked, image 0 is shown, a default FileLogger is added and one built with
        ' LogLevel.Verbose is removed; unchecking does the reverse. The change applies at once,
        ' before OK.
        If cbEnableVerboseLogging.Checked Then
            cbEnableVerboseLogging.ImageIndex = 0
            AppLogger.Add(New FileLogger())
            AppLogger.Remove(New FileLogger(LogLevel.Verbose))
        Else
            cbEnableVerboseLogging.ImageIndex = 1
            AppLogger.Add(New FileLogger(LogLevel.Verbose))
            AppLogger.Remove(New FileLogger())
        End If
    End Sub

#End Region


#End Region

#Region "Validation Code"

    ''' <summary>
    ''' Validate form
    ''' </summary>
    ''' <returns>Boolean for result of validation</returns>
    Private Function ValidateForm() As Boolean
        ' Checks run in a fixed order and stop at the first failure, which shows a message,
        ' switches to the field's page and focuses the field.
        If Not MValidator.IsControlValid(txtCoreEndpointName) Then
            BigMessageBox.Show("Core Endpoint cannot be empty", "Incorrect Data", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            tbcPanels.SelectedTab = tbcPanels.TabPages("tabGeneral")
            txtCoreEndpointName.Select()
            Return False
        ElseIf Not MValidator.IsControlValid(txtDisplayedStation) Then
            BigMessageBox.Show("Station Name cannot be empty", "Incorrect Data", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            tbcPanels.SelectedTab = tbcPanels.TabPages("tabGeneral")
            txtDisplayedStation.Select()
            Return False
        ElseIf Not MValidator.IsControlValid(txtTimeResetCounter) Then
            BigMessageBox.Show("Time Reset Counter is invalid format", "Incorrect Data", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            tbcPanels.SelectedTab = tbcPanels.TabPages("tabGeneral")
            txtTimeResetCounter.Select()
            Return False
        ElseIf Not MValidator.IsControlValid(txtRescanResetTimer) Then
            BigMessageBox.Show("Rescan Timer value is invalid format. Can only be number between 1 and 99999", "Incorrect Data", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            txtRescanResetTimer.Select()
            Return False

        ElseIf Not MValidator.IsControlValid(txtMaxTags) Then
            BigMessageBox.Show("Max Tags can only be number between 1 and 1000", "Incorrect Data", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            tbcPanels.SelectedTab = tbcPanels.TabPages("tabGeneral")
            txtMaxTags.Select()
            Return False
        Else
            ' Passes as soon as one row has an ID.
            For Each r As DataGridViewRow In dgvAntennae.Rows
                If r.Cells(0).Value IsNot Nothing Then Return True
            Next

            ' An empty grid is accepted only when no antenna list was supplied.
            If AntennaList Is Nothing Then
                Return True
            Else
                BigMessageBox.Show("Antennae List should not be empty", "Incorrect Data", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                tbcPanels.SelectedTab = tbcPanels.TabPages("tabRFIDReader")
                dgvAntennae.Select()
                Return False
            End If

        End If

    End Function

#End Region

#Region "Helper functions"

    ''' <summary>
    ''' Find Menu Button from TabPage
    ''' </summary>
    ''' <param name="tlp">TableLayoutPanel</param>
    ''' <param name="name">Name of the button</param>
    ''' <returns></returns>
    Private Function FindMenuButtonFromTab(tlp As TableLayoutPanel, name As String) As Button

        ' Returns Nothing when tlp is Nothing or when no Button has that name.
        Return If(tlp Is Nothing, Nothing, TryCast(FindControl(tlp, name), Button))
    End Function

    ''' <summary>
    ''' Find Control
    ''' </summary>
    ''' <param name="c">Control</param>
    ''' <param name="name">Name of the control</param>
    ''' <returns></returns>
    Private Function FindControl(c As Control, name As String) As Control
        ' All direct children are checked before any of them is searched recursively; the method
        ' returns Nothing when no control in the tree has the name.
        For Each con As Control In c.Controls
            If con.Name = name Then
                Return con
            End If
        Next

        For Each con2 As Control In c.Controls

            Dim f = FindControl(con2, name)

            If f IsNot Nothing Then
                Return f
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Get Button Name from Tab
    ''' </summary>
    ''' <param name="t">Tab page</param>
    ''' <returns>String</returns>
    Private Function GetButtonNameFromTab(t As TabPage) As String
        ' Assumes the page name has at least three characters; e.g. "tabSecurity" gives
        ' "btnSecurity".
        Return "btn" & t.Name.Substring(3)
    End Function

#End Region

End Class
