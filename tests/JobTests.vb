Imports CabineTrack.Zenvilix.ScanningPortal

''' <summary>One test a job of ../shared/JOBS.md, each through the program's own forms.</summary>
<Collection("Station")>
Public Class JobTests

    ''' <summary>
    ''' The EPC follows the 5A layout: digits 3-4 are 01, which casts to Cabinet, and digits 5-12
    ''' are 000004D2, which is 1234. That is why its rows are expected to read "Cabinet 1234".
    ''' </summary>
    Private Const Zenvilix As String = "5A01000004D200000000000000000001"

    <Fact>
    Public Sub StartRestoresTodaysCountAndResetsAnOldOne()
        ' Prepare sets the last check to now and the count to 0. The count of 7 set after it must
        ' therefore be restored by a start on the same day.
        Prepare()
        App.Configuration.Tags_Read_Count = 7
        Show(Sub(main)
                 Assert.Equal("Total Tags Read: 7", main.lblTagCount.Text)
                 Assert.Equal("Portal Name:  Test Portal", main.lblStationName.Text)
             End Sub, waitForCore:=False)
        ' The count is set to 7 again before the second start, so that start begins from a known
        ' count whatever the first window left behind.
        App.Configuration.Tags_Read_Count = 7
        ' A last check two days back makes the start reset the count to 0 rather than restore it.
        App.Configuration.Previous_Time_Interval = DateTime.Now.AddDays(-2)
        Show(Sub(main) Assert.Equal("Total Tags Read: 0", main.lblTagCount.Text), waitForCore:=False)
    End Sub

    <Fact>
    Public Sub ReaderGetsTheSetUpAndAMissingReaderShowsTheStartupBox()
        Run(Sub(main)
                ' The reader logs each command it receives. Waiting for the second antenna's line
                ' shows that the set-up has reached antenna 2.
                WaitFor(Function() Station.ReaderLog.ToString().Contains("received: ANTENNA 2 True 30 -70"))
                ' The mode line carries the three RFID settings that Prepare wrote, in the same
                ' order.
                Assert.Contains("received: MODE MaxThroughput Session2 Dual_Target", Station.ReaderLog.ToString())
                Assert.Equal("RFID Reader Connection: OK", main.lblReaderStatus.Text)
            End Sub)
        ' The dialog watcher must exist before the window opens, so that it can record and dismiss
        ' the startup box. Nothing listens on port 15099.
        Using dialogs As New Dialogs()
            Run(Sub(main)
                    ' Connecting to an address with no listener can take a while, so the wait is
                    ' twice the default.
                    WaitFor(Function() dialogs.Seen.Count > 0, 20)
                    Assert.StartsWith("CONNECTION TO READER SEEMS TO HAVE FAILED", dialogs.Seen(0))
                    Assert.Equal("RFID Reader Connection: Connection Error", main.lblReaderStatus.Text)
                End Sub, "127.0.0.1:15099", waitForCore:=False)
        End Using
    End Sub

    <Fact>
    Public Sub CoreLoginCopiesTheAntennasAndAWrongKeyFails()
        ' Clearing the antenna ids means the values asserted below can only have come from the
        ' core login.
        App.Configuration.AntUserId = ""
        Run(Sub(main)
                ' Each antenna list holds one entry per antenna, joined with "/".
                Assert.Equal("1/2", App.Configuration.AntUserId)
                Assert.Equal("Dock Door A/Dock Door B", App.Configuration.AntPortal)
                Assert.Equal("1/1", App.Configuration.AntEnabled)
                ' The login also writes the antenna powers into Config.xml, not only into memory.
                Assert.Contains("<add key=""AntTxPower_dBm"" value=""30/30"" />", File.ReadAllText(Station.ConfigFile))
            End Sub)
        ' A second reader on its own port is given a key other than Reader.DefaultKey. A program
        ' pointed at it should report that the core cannot be reached.
        Dim other As New ReaderStandIn.Reader(15085, "NO-SUCH-KEY", New StringWriter())
        other.Start()
        Try
            Run(Sub(main) WaitFor(Function() main.lblCoreStatus.Text = "Operating Company Core Server: Unable to communicate"),
                "127.0.0.1:15085", waitForCore:=False)
        Finally
            ' Stopping the reader in Finally frees port 15085 even when the wait above fails.
            other.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub AcceptedReadsGoOnTopOfTheGridAndToTheCore()
        Run(Sub(main)
                Read("1 " & Zenvilix & " TID-A -55")
                Read("2 300833B2DDD9014000000001 TID-B -60")
                WaitFor(Function() main.dgvTagItems.Rows.Count = 2)
                ' Row 0 holds the newest read. This EPC does not start with 5A, so
                ' TryConvertTagHexToZenvilix128 returns Nothing and the row is expected to have an
                ' empty type and a unit of 0.
                Assert.Equal("300833B2DDD9014000000001 Dock Door B 12  0 N", Cells(main, 0))
                Assert.Equal(Zenvilix & " Dock Door A 11 Cabinet 1234 N", Cells(main, 1))
                Assert.Equal("Total Tags Read: 2", main.lblTagCount.Text)
                ' Each accepted read adds one Observation element to CoreData.test.xml.
                Assert.Equal(2, XElement.Load(CoreData).<Observation>.Count())

                ' A repeat inside the duplicate time gives no row, one after it a "Y" row.
                Read("1 " & Zenvilix & " TID-A -55")
                ' Prepare set the duplicate time to 1 s. After 300 ms the repeat is still inside
                ' it, so no row may appear.
                Pump(300)
                Assert.Equal(2, main.dgvTagItems.Rows.Count)
                ' By now about 1.3 s have passed since the first read, which is past the duplicate
                ' time.
                Pump(1000)
                Read("1 " & Zenvilix & " TID-A -55")
                WaitFor(Function() main.dgvTagItems.Rows.Count = 3)
                ' Column 6 holds the duplicate flag of the newest row.
                Assert.Equal("Y", main.dgvTagItems.Rows(0).Cells(6).Value)

                ' A read on an unmapped antenna is dropped; the rest of its batch goes on.
                CallPrivate(main, "mRFIDCtrl_OnTagsObservedT", Nothing, New ArrayList From {Tag(9, "TID-U"), Tag(1, "TID-M")})
                ' The private handler runs synchronously on the UI thread. Of the batch, only the
                ' antenna-1 read adds a row, since the login mapped only antennas 1 and 2. The row
                ' count therefore moves from 3 to 4 with no wait.
                Assert.Equal(4, main.dgvTagItems.Rows.Count)
                Assert.Equal(Zenvilix & " Dock Door A 11 Cabinet 1234 N", Cells(main, 0))
            End Sub)
    End Sub

    ''' <summary>
    ''' Only the antenna and the TID vary; the EPC is the fixed 5A one and the RSSI is -50.
    ''' </summary>
    Private Shared Function Tag(antenna As Integer, tid As String) As RenleTro.RFID.Impinj.LLRPControl.TagActivity
        Return New RenleTro.RFID.Impinj.LLRPControl.TagActivity With {
            .Antenna = antenna, .EPCTag = New RenleTro.RFID.Impinj.LLRPControl.EPCValue(Zenvilix), .SerializedTIDString = tid, .RSSI = -50}
    End Function

    <Fact>
    Public Sub TheGridKeepsAtMostMaxTagsOnScreen()
        Run(Sub(main)
                ' The limit is changed after the window opens, so it applies to the reads that
                ' follow.
                App.Configuration.Max_Tags_On_Screen = 2
                For Each tid As String In {"T1", "T2", "T3"}
                    Read("1 " & Zenvilix & " " & tid & " -50")
                    ' Each read is waited for until the count label ends in its digit, so the
                    ' three reads are processed one after another.
                    WaitFor(Function() main.lblTagCount.Text.EndsWith(tid.Substring(1)))
                Next
                ' Three rows were added, but with a limit of 2 only two stay.
                Assert.Equal(2, main.dgvTagItems.Rows.Count)
            End Sub)
    End Sub

    <Fact>
    Public Sub DailyResetClearsCountsGridAndHistoryOncePerCrossing()
        Run(Sub(main)
                Read("1 " & Zenvilix & " TID-R -55")
                WaitFor(Function() main.dgvTagItems.Rows.Count = 1)

                ' The reset time lies between the last check and now.
                App.Configuration.Time_Reset_Count = DateTime.Now.ToString("HH:mm")
                ' The reset time is the current minute and the last check is one minute ago, so
                ' the reset time falls between the two.
                App.Configuration.Previous_Time_Interval = DateTime.Now.AddMinutes(-1)
                ' The check is called directly instead of waiting for whatever timer drives it.
                CallPrivate(main, "ResetTagCountCheck")
                Assert.Equal(0, main.dgvTagItems.Rows.Count)
                Assert.Equal("Total Tags Read: 0", main.lblTagCount.Text)
                Assert.Equal(0, App.Configuration.Tags_Read_Count)

                ' A new history: the same tag right away is no duplicate.
                Read("1 " & Zenvilix & " TID-R -55")
                WaitFor(Function() main.dgvTagItems.Rows.Count = 1)
                ' The reset also cleared the read history, so the same tag right away is flagged
                ' N.
                Assert.Equal("N", main.dgvTagItems.Rows(0).Cells(6).Value)

                ' A second check in the same minute, and a reset time far away, leave them.
                CallPrivate(main, "ResetTagCountCheck")
                ' "24h" is the value Prepare uses. Together with the same-minute check above,
                ' neither case may clear the grid.
                App.Configuration.Time_Reset_Count = "24h"
                CallPrivate(main, "ResetTagCountCheck")
                Assert.Equal(1, main.dgvTagItems.Rows.Count)

                ' The day turned since the last check.
                App.Configuration.Time_Reset_Count = "00:00"
                ' The reset time is midnight and the last check is put at 23:59, so the check is
                ' expected to clear the grid.
                App.Configuration.Previous_Time_Interval = DateTime.Today.AddHours(23).AddMinutes(59)
                CallPrivate(main, "ResetTagCountCheck")
                Assert.Equal(0, main.dgvTagItems.Rows.Count)
            End Sub)
    End Sub

    <Fact>
    Public Sub OptionsAskForTheAdminPassword()
        Run(Sub(main)
                Using dialogs As New Dialogs()
                    ' A wrong password must produce exactly one recorded message box.
                    dialogs.Answer(Of FrmEnterPassword)(Sub(f) EnterPassword(f, "wrong"))
                    main.mnuOptions.PerformClick()
                    Assert.Equal({"Invalid Password: The password you entered is incorrect."}, dialogs.Seen)

                    ' Cancelling the password form shows no box, so the list stays at one entry.
                    dialogs.Answer(Of FrmEnterPassword)(Sub(f) f.btnCancel.PerformClick())
                    main.mnuOptions.PerformClick()
                    Assert.Single(dialogs.Seen)

                    ' With the right password the Options form opens and is cancelled again.
                    Assert.True(OptionsOpen(main, dialogs, Password))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub GeneralPageRefusesBadFieldsAndSavesGoodOnes()
        Run(Sub(main)
                Using dialogs As New Dialogs()
                    Options(main, dialogs, Password, Sub(f)
                        ' Each TryOK press fails on its one bad field, and the old value is then
                        ' put back. The messages at 250 therefore come one per field, in this
                        ' order.
                        TryOK(f.txtCoreEndpointName, "", f)
                        TryOK(f.txtDisplayedStation, " ", f)
                        TryOK(f.txtTimeResetCounter, "12:00", f)
                        ' The rescan timer has to lie between 1 and 99999, so 0 is refused.
                        TryOK(f.txtRescanResetTimer, "0", f)
                        f.txtDisplayedStation.Text = "Gate 7"
                        ' The valid changes are entered last, and only this OK press saves them.
                        f.txtMaxTags.Text = "1"
                        f.btnOK.PerformClick()
                    End Sub)
                    Assert.Equal({"Incorrect Data: Core Endpoint cannot be empty", "Incorrect Data: Station Name cannot be empty",
                                  "Incorrect Data: Time Reset Counter is invalid format",
                                  "Incorrect Data: Rescan Timer value is invalid format. Can only be number between 1 and 99999"}, dialogs.Seen)
                End Using
                Assert.Equal("Portal Name:  Gate 7", main.lblStationName.Text)
                Assert.Contains("<add key=""StationName"" value=""Gate 7"" />", File.ReadAllText(Station.ConfigFile))
                Assert.Equal(1, App.Configuration.Max_Tags_On_Screen)
            End Sub)

        ' Options open without the core, so a wrong endpoint can be put right.
        Prepare()
        ' An unknown endpoint name means the core never answers, so the window opens without
        ' waiting for it.
        App.Configuration.CoreEndPointName = "netTcp_Nowhere"
        Show(Sub(main)
                 WaitFor(Function() main.lblCoreStatus.Text.EndsWith(": Unable to communicate"))
                 Using dialogs As New Dialogs()
                     Options(main, dialogs, Password, Sub(f)
                         ' Saving the right endpoint should reconnect the core within 20 s.
                         f.txtCoreEndpointName.Text = "netTcp_CoreMain"
                         f.btnOK.PerformClick()
                     End Sub)
                 End Using
                 WaitFor(Function() main.lblCoreStatus.Text.EndsWith(": Communicating"), 20)
             End Sub, waitForCore:=False)
    End Sub

    <Fact>
    Public Sub RfidPageRefusesBadAntennasAndSendsGoodOnesToCoreAndReader()
        ' The flag is set inside the form's callback and read after Options closes.
        Dim keptOpen As Boolean
        Run(Sub(main)
                Using dialogs As New Dialogs()
                    Options(main, dialogs, Password, Sub(f)
                        f.btnRFIDReader.PerformClick()
                        Dim first As DataGridViewRow = f.dgvAntennae.Rows(0)
                        ' The value 32.6 is just above the top of 10 to 32.5, and -71 is just
                        ' below the bottom of -70 to -30.
                        TryOK(first.Cells(2), "32.6", f)
                        TryOK(first.Cells(3), "-71", f)
                        TryOK(first.Cells(2), "abc", f)
                        ' DialogResult still None after OK means the non-numeric power left
                        ' Options open. It was not taken as saved.
                        keptOpen = f.DialogResult = DialogResult.None
                        ' Copying row 0's antenna number into row 1 brings up the duplicate
                        ' antenna message.
                        TryOK(f.dgvAntennae.Rows(1).Cells(0), first.Cells(0).Value, f)
                        first.Cells(2).Value = "25"
                        ' The rescan timer value is saved into the core data as TagMgrDupTime, as
                        ' checked at 298.
                        f.txtRescanResetTimer.Text = "5"
                        f.btnOK.PerformClick()
                    End Sub)
                    Assert.Equal({"Incorrect Data: Tx Power value is out of range. Please enter value between 10 and 32.5",
                                  "Incorrect Data: Rx Sensitivity value is out of range. Please enter an integer value between -70 and -30",
                                  "Incorrect Data: Duplicate Antennae"}, dialogs.Seen)
                    Assert.True(keptOpen, "a value that is no number closed Options as saved")
                End Using
                Dim data As XElement = XElement.Load(CoreData)
                Assert.Equal("25", data.<Station>.<Antenna>.First().@TxPower)
                Assert.Equal("5", data.<Station>.@TagMgrDupTime)
                ' The new power of 25 must also reach the reader as a fresh antenna command.
                WaitFor(Function() Station.ReaderLog.ToString().Contains("received: ANTENNA 1 True 25 -70"))

                ' Reading goes on after Options.
                Read("1 " & Zenvilix & " TID-O -55")
                ' The count of 1 shows the grid was emptied when Options was saved, and that a new
                ' read still arrives.
                WaitFor(Function() main.dgvTagItems.Rows.Count = 1)
            End Sub)
    End Sub

    <Fact>
    Public Sub SecurityPageChangesTheAdminPassword()
        Run(Sub(main)
                Using dialogs As New Dialogs()
                    Options(main, dialogs, Password, Sub(f)
                        f.btnSecurity.PerformClick()
                        ' The attempts are a wrong current password, then new passwords that
                        ' differ, then a valid change. Only the first two record a box.
                        SetPassword(f, "wrong", "new", "new")
                        SetPassword(f, Password, "new", "other")
                        SetPassword(f, Password, "new", "new")
                        ' The form is cancelled, yet the next opening works with "new", so the
                        ' change was stored when it was set.
                        f.btnCancel.PerformClick()
                    End Sub)
                    Assert.Equal({"Security: Password combination entered do not match", "Security: New Passwords do not match"}, dialogs.Seen)
                    Assert.True(OptionsOpen(main, dialogs, "new"))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub ExitSavesTheWindowAndTheLastCheck()
        Run(Sub(main)
                main.SetBounds(5, 6, 600, 640)
                ' A last check three days back lets the assertion at 335 show that exit stores
                ' today's date.
                App.Configuration.Previous_Time_Interval = DateTime.Now.AddDays(-3)
                main.mnuExit.PerformClick()
                ' Exiting through the menu disposes the main window, so Show's Finally does not
                ' close it again.
                Assert.True(main.IsDisposed)
            End Sub)
        Dim saved As String = File.ReadAllText(Station.ConfigFile)
        ' The bounds are stored as "x, y, width, height" from the SetBounds call.
        Assert.Contains("<add key=""Bounds"" value=""5, 6, 600, 640"" />", saved)
        Assert.Contains("<add key=""WindowState"" value=""Normal"" />", saved)
        Assert.Equal(DateTime.Today, App.Configuration.Previous_Time_Interval.Date)
    End Sub

    <Fact>
    Public Sub TheSideScrollbarScrollsTheGrid()
        Run(Sub(main)
                For i As Integer = 1 To 9
                    Read("1 " & Zenvilix & " TID-S" & i & " -55")
                    WaitFor(Function() main.dgvTagItems.Rows.Count = i)
                Next
                ' OnScroll is protected, so reflection calls it to raise the scrollbar's Scroll
                ' event as a drag would.
                main.dgvScrollBar.GetType().GetMethod("OnScroll", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                    Invoke(main.dgvScrollBar, {New ScrollEventArgs(ScrollEventType.ThumbPosition, 3)})
                Assert.Equal(3, main.dgvTagItems.FirstDisplayedScrollingRowIndex)

                ' The scrollbar follows the grid's vertical scrolling, not its horizontal.
                Dim gridScroll As Reflection.MethodInfo = GetType(DataGridView).GetMethod("OnScroll", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                gridScroll.Invoke(main.dgvTagItems, {New ScrollEventArgs(ScrollEventType.ThumbPosition, 2, ScrollOrientation.VerticalScroll)})
                ' A horizontal scroll of 500 must not move the scrollbar, which has to keep the 2
                ' from the vertical one.
                gridScroll.Invoke(main.dgvTagItems, {New ScrollEventArgs(ScrollEventType.ThumbPosition, 500, ScrollOrientation.HorizontalScroll)})
                Assert.Equal(2, main.dgvScrollBar.Value)
            End Sub)
    End Sub

    <Fact>
    Public Sub AnUnreadableConfigIsMovedAsideAndDefaultsAreUsed()
        ' The wrapper drops the slash and leaves the other characters alone.
        Assert.Equal("ab", GlobalFunctions.RemoveIllegalCharsInFileName("a/b"))
        Dim saved As Byte() = File.ReadAllBytes(Station.ConfigFile)
        ' "many" is no number, so the settings cannot be read.
        Const Unreadable As String = "<configuration><AppConfig><add key=""Max_Tags_On_Screen"" value=""many"" /></AppConfig></configuration>"
        File.WriteAllText(Station.ConfigFile, Unreadable)
        ' Static settings belong to each AppDomain, so a new domain loads App.Configuration from
        ' the file afresh.
        Dim domain As AppDomain = AppDomain.CreateDomain("UnreadableConfig", Nothing, AppDomain.CurrentDomain.SetupInformation)
        Try
            domain.DoCallBack(AddressOf ReadSettings)
            ' The value crosses back through SetData; 10 is the default that is used.
            Assert.Equal(10, domain.GetData("max tags"))
            ' Single() also asserts that exactly one moved-aside copy exists, which is why it is
            ' deleted afterwards.
            Dim aside As String = Directory.GetFiles(Path.GetDirectoryName(Station.ConfigFile), "SAVE_Zenvilix Scanning Portal_*").Single()
            Assert.Equal(Unreadable, File.ReadAllText(aside))
            File.Delete(aside)
        Finally
            ' The domain is unloaded before the original bytes are written back.
            AppDomain.Unload(domain)
            File.WriteAllBytes(Station.ConfigFile, saved)
        End Try
    End Sub

    Private Shared Sub ReadSettings()
        AppDomain.CurrentDomain.SetData("max tags", App.Configuration.Max_Tags_On_Screen)
    End Sub

    ''' <summary>Menu → Options with the password given; the action answers the Options form.</summary>
    Private Shared Sub Options(main As FrmMain, dialogs As Dialogs, text As String, action As Action(Of FrmOptions))
        ' Answer returns the same Dialogs, so the password step is queued first and the Options
        ' step after it.
        dialogs.Answer(Of FrmEnterPassword)(Sub(f) EnterPassword(f, text)).Answer(action)
        ' PerformClick returns only once the modal forms close. The watcher's timer answers them
        ' meanwhile, during the modal message loop.
        main.mnuOptions.PerformClick()
    End Sub

    Private Shared Function OptionsOpen(main As FrmMain, dialogs As Dialogs, text As String) As Boolean
        ' The flag becomes True only if the Options form appeared, which means the password was
        ' accepted.
        Dim shown As Boolean = False
        Options(main, dialogs, text, Sub(f)
                                         shown = True
                                         f.btnCancel.PerformClick()
                                     End Sub)
        Return shown
    End Function

    Private Shared Sub EnterPassword(f As FrmEnterPassword, text As String)
        f.txtPassword.Text = text
        f.btnOK.PerformClick()
    End Sub

    ''' <summary>Presses OK with one bad value, then puts the old value back.</summary>
    Private Shared Sub TryOK(field As Object, bad As Object, f As FrmOptions)
        ' The current value is kept, whether it is a control's text or a grid cell's value, so
        ' that it can be put back.
        Dim good As Object = If(TypeOf field Is Control, CType(field, Control).Text, CType(field, DataGridViewCell).Value)
        SetValue(field, bad)
        f.btnOK.PerformClick()
        ' Restoring the value keeps each later OK press failing only on its own bad field.
        SetValue(field, good)
    End Sub

    Private Shared Sub SetValue(field As Object, value As Object)
        If TypeOf field Is Control Then CType(field, Control).Text = CStr(value) Else CType(field, DataGridViewCell).Value = value
    End Sub

    Private Shared Sub SetPassword(f As FrmOptions, current As String, new1 As String, new2 As String)
        f.txtCurrentPassword.Text = current
        f.txtNewPassword1.Text = new1
        f.txtNewPassword2.Text = new2
        ' Each attempt either changes the password or leaves one message box for the watcher to
        ' record.
        f.btnSetNewPassword.PerformClick()
    End Sub

End Class
