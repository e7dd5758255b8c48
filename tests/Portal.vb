Imports System.Reflection
Imports CabineTrack.Zenvilix.ScanningPortal
Imports ReaderStandIn

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The station the tests run against: the reader stand-in in this process, and Config.xml, which
''' the tests overwrite and which is put back as it was when they end.
''' </summary>
Public Class Station
    Implements IDisposable

    Public Const ReaderPort As Integer = 15084
    Public Shared ReadOnly ReaderLog As New StringWriter()
    Public Shared Reader As Reader
    Public Shared ReadOnly ConfigFile As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData),
                                                         "CabineTrack", "Zenvilix Scanning Portal", "Config.xml")
    Private ReadOnly SavedConfig As Byte()

    Public Sub New()
        If File.Exists(ConfigFile) Then SavedConfig = File.ReadAllBytes(ConfigFile)
        Reader = New Reader(ReaderPort, Reader.DefaultKey, ReaderLog)
        Reader.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Reader.Stop()
        If SavedConfig IsNot Nothing Then
            File.WriteAllBytes(ConfigFile, SavedConfig)
        Else
            File.Delete(ConfigFile)
        End If
    End Sub

End Class

<CollectionDefinition("Station")>
Public Class StationCollection
    Implements ICollectionFixture(Of Station)
End Class

Public Module Portal

    Public ReadOnly CoreData As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CoreData.test.xml")
    Public Const Password As String = "portal"

    ''' <summary>Sets the test settings and a fresh copy of the core data (duplicate time 1 s).</summary>
    Public Sub Prepare(Optional readerAddress As String = "127.0.0.1:15084")
        Dim data As XElement = XElement.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CoreData.xml"))
        data.<Station>.@TagMgrDupTime = "1"
        data.Save(CoreData)
        With App.Configuration
            .Impinj_Reader_Address = readerAddress
            .CoreEndPointName = "netTcp_CoreMain"
            .InstalledResourceCode = RenleTro.Utility.Security.EncryptStringSHA256(Password)
            .StationName = "Test Portal"
            .Time_Reset_Count = "24h"
            .Previous_Time_Interval = DateTime.Now
            .Tags_Read_Count = 0
            .Max_Tags_On_Screen = 10
            .RFID_ReaderMode = "MaxThroughput"
            .RFID_Session = "Session2"
            .RFID_SearchMode = "Dual_Target"
        End With
    End Sub

    ''' <summary>Shows the main window, waits for the core to answer where that is expected, runs
    ''' the test and closes the window whatever happens.</summary>
    Public Sub Show(test As Action(Of FrmMain), Optional waitForCore As Boolean = True)
        Dim main As New FrmMain()
        Try
            main.Show()
            If waitForCore Then WaitFor(Function() main.lblCoreStatus.Text.EndsWith(": Communicating") AndAlso main.lblReaderStatus.Text.EndsWith(": OK"))
            test(main)
        Finally
            If Not main.IsDisposed Then main.Close()
        End Try
    End Sub

    Public Sub Run(test As Action(Of FrmMain), Optional readerAddress As String = "127.0.0.1:15084", Optional waitForCore As Boolean = True)
        Prepare(readerAddress)
        Show(test, waitForCore)
    End Sub

    ''' <summary>Lets the program run until the condition holds, at most the seconds given.</summary>
    Public Sub WaitFor(condition As Func(Of Boolean), Optional seconds As Double = 10)
        Dim deadline As Date = Date.Now.AddSeconds(seconds)
        Do Until condition() OrElse Date.Now > deadline
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Assert.True(condition(), "waited " & seconds & " s in vain")
    End Sub

    Public Sub Pump(milliseconds As Integer)
        Dim deadline As Date = Date.Now.AddMilliseconds(milliseconds)
        Do While Date.Now < deadline
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>A tag typed into the reader stand-in: "antenna epc tid rssi".</summary>
    Public Sub Read(line As String)
        Station.Reader.Read(line)
    End Sub

    Public Function Cells(main As FrmMain, row As Integer) As String
        Return String.Join(" ", main.dgvTagItems.Rows(row).Cells.Cast(Of DataGridViewCell)().Where(Function(c) c.ColumnIndex <> 5).Select(Function(c) CStr(c.Value)))
    End Function

    Public Sub CallPrivate(target As Object, name As String, ParamArray args() As Object)
        target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, args)
    End Sub

End Module

''' <summary>
''' Answers the program's modal forms in turn, as a user would: each step waits for the newest open
''' form to be of its kind, then acts on it. Every message box seen is written down with its text
''' and answered with its first button.
''' </summary>
Public Class Dialogs
    Implements IDisposable

    Public ReadOnly Seen As New List(Of String)
    Private ReadOnly Steps As New Queue(Of Func(Of Form, Boolean))
    Private WithEvents Ticker As New Timer With {.Interval = 100, .Enabled = True}

    Public Function Answer(Of T As Form)(action As Action(Of T)) As Dialogs
        Steps.Enqueue(Function(f)
                          If Not TypeOf f Is T Then Return False
                          f.BeginInvoke(action, f)
                          Return True
                      End Function)
        Return Me
    End Function

    Private Sub Ticker_Tick(sender As Object, e As EventArgs) Handles Ticker.Tick
        Dim top As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible)
        If top Is Nothing OrElse TypeOf top Is FrmMain Then Return
        If Steps.Count > 0 AndAlso Steps.Peek()(top) Then
            Steps.Dequeue()
        ElseIf IsMessageBox(top) Then
            Dim field As FieldInfo = top.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            Seen.Add(top.Text & ": " & String.Join(" ", Descendants(top).OfType(Of Label)().Select(Function(l) l.Text)) &
                     If(field Is Nothing, "", CStr(field.GetValue(top))))
            Descendants(top).OfType(Of Button)().First().PerformClick()
        End If
    End Sub

    Private Shared Function IsMessageBox(f As Form) As Boolean
        Return Not (TypeOf f Is FrmOptions OrElse TypeOf f Is FrmEnterPassword)
    End Function

    Private Shared Function Descendants(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(child) {child}.Concat(Descendants(child)))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Dispose()
    End Sub

End Class
