' Stand-in for the maker's Impinj reader control (RenleTro.RFID.Impinj.LLRPControl), which no
' registry serves. The reader is a device: this control talks to the reader stand-in
' (stubs/ReaderStandIn) over TCP, port 5084 unless the address names another ("host:port").
'
' Protocol, one line of text each way per message:
'   reader -> control   KEY <activation key>                 first line of each connection
'                       TAG <antenna> <epc hex> <tid hex> <rssi>
'   control -> reader   MODE <reader mode> <session> <search mode>
'                       CLEAR                                  drop the antenna set-up
'                       ANTENNA <n> <enabled> <tx dBm> <rx dBm>
'                       ENABLE                                 report tags from now on
' On each connection the control sends the mode, CLEAR, every antenna and, once asked for, ENABLE.

Imports System.Globalization
Imports System.Net.Sockets

Namespace RenleTro.RFID.Impinj

    Public Class LLRPControl

        Public Enum CtrlState
            Disconnected
            Idle
        End Enum

        Public Enum CtrlEventId
            EnableRead
        End Enum

        Public Class RFIDMode
            Public Enum RFIDModeIdentifier
                MaxThroughput
                HybridMode
                DenseReader_M4
                DenseReader_M8
                MaxMiller
                AutoSet
                AutoSet_Statid
                AutoSet_Static_Fast
                AutoSet_Static_DRM
            End Enum

            Public Enum RFIDSearchMode
                Reader_Selected
                Single_Target
                Dual_Target
                Single_Target_With_Suppression
            End Enum

            Public Enum RFIDSession
                Session0
                Session1
                Session2
                Session3
            End Enum

            Public Property ReaderMode As RFIDModeIdentifier
            Public Property SearchMode As RFIDSearchMode
            Public Property Session As RFIDSession
        End Class

        Public Class EPCValue
            Private ReadOnly Hex As String

            Public Sub New(hex As String)
                Me.Hex = hex
            End Sub

            Public Function GetHexStringFull() As String
                Return Hex
            End Function
        End Class

        Public Class TagActivity
            Public Property Antenna As Integer
            Public Property EPCTag As EPCValue
            Public Property SerializedTIDString As String
            Public Property RSSI As Double
        End Class

        Public Delegate Sub ConnectionStatusChangedDelegate(isConnected As Boolean)
        Public Delegate Sub StatusChangeDelegate(sender As LLRPControl, state As CtrlState)
        Public Delegate Sub TagObservedDelegate(sender As Object, tagList As ArrayList)

        Public Event ConnectionStatusChanged As ConnectionStatusChangedDelegate
        Public Event StatusChange As StatusChangeDelegate
        Public Event TagsObserved As TagObservedDelegate

        Private ReadOnly Host As String
        Private ReadOnly Port As Integer = 5084
        Private ReadOnly SetupLock As New Object
        Private ModeLine As String
        Private ReadOnly AntennaLines As New SortedDictionary(Of Integer, String)
        Private ReadEnabled As Boolean
        Private Writer As StreamWriter
        Private Client As TcpClient
        Private Worker As Thread
        Private Running As Boolean

        Public ReadOnly Property IsConnected As Boolean
        Public ReadOnly Property ActivationKey As String

        Public ReadOnly Property IsRunning As Boolean
            Get
                Return Worker IsNot Nothing AndAlso Worker.IsAlive
            End Get
        End Property

        Public Sub New(address As String)
            Dim parts() As String = address.Split(":"c)
            Host = parts(0)
            If parts.Length > 1 Then Port = CInt(parts(1))
        End Sub

        Public Sub SetRFIDConfig(readerMode As RFIDMode.RFIDModeIdentifier, session As RFIDMode.RFIDSession, searchMode As RFIDMode.RFIDSearchMode)
            ModeLine = String.Format("MODE {0} {1} {2}", readerMode, session, searchMode)
            Send(ModeLine)
        End Sub

        Public Sub ClearAntennaConfiguration()
            SyncLock SetupLock
                AntennaLines.Clear()
                Send("CLEAR")
            End SyncLock
        End Sub

        Public Sub SetAntennaConfiguration(antenna As Integer, enabled As Boolean, txPower As Double, rxSensitivity As Integer)
            Dim line As String = String.Format(CultureInfo.InvariantCulture, "ANTENNA {0} {1} {2} {3}", antenna, enabled, txPower, rxSensitivity)
            SyncLock SetupLock
                AntennaLines(antenna) = line
                Send(line)
            End SyncLock
        End Sub

        Public Sub EnableRead(eventId As CtrlEventId)
            ReadEnabled = True
            Send("ENABLE")
        End Sub

        Public Sub Start()
            Running = True
            Worker = New Thread(AddressOf Run) With {.IsBackground = True, .Name = "LLRPControl"}
            Worker.Start()
        End Sub

        Public Sub Shutdown()
            Running = False
            SyncLock SetupLock
                If Client IsNot Nothing Then Client.Close()
            End SyncLock
        End Sub

        Public Sub ShutdownWithWait(milliseconds As Integer)
            Shutdown()
            If Worker IsNot Nothing Then Worker.Join(milliseconds)
        End Sub

        ''' <summary>Sent at once while connected; otherwise the set-up is sent on connecting.</summary>
        Private Sub Send(line As String)
            SyncLock SetupLock
                If Writer Is Nothing Then Return
                Try
                    Writer.WriteLine(line)
                Catch ex As IOException
                End Try
            End SyncLock
        End Sub

        Private Sub Run()
            Do While Running
                Try
                    Using tcp As New TcpClient(Host, Port)
                        Dim reader As New StreamReader(tcp.GetStream())
                        Dim keyLine As String = reader.ReadLine()
                        If keyLine Is Nothing OrElse Not keyLine.StartsWith("KEY ") Then Continue Do
                        _ActivationKey = keyLine.Substring(4)
                        SyncLock SetupLock
                            Client = tcp
                            Writer = New StreamWriter(tcp.GetStream()) With {.AutoFlush = True}
                            Writer.WriteLine(ModeLine)
                            Writer.WriteLine("CLEAR")
                            For Each line As String In AntennaLines.Values
                                Writer.WriteLine(line)
                            Next
                            If ReadEnabled Then Writer.WriteLine("ENABLE")
                        End SyncLock
                        _IsConnected = True
                        RaiseEvent ConnectionStatusChanged(True)
                        RaiseEvent StatusChange(Me, CtrlState.Idle)

                        Dim report As String = reader.ReadLine()
                        Do While report IsNot Nothing
                            Dim f() As String = report.Split(" "c)
                            If f.Length = 5 AndAlso f(0) = "TAG" Then
                                RaiseEvent TagsObserved(Me, New ArrayList From {New TagActivity With {
                                    .Antenna = CInt(f(1)), .EPCTag = New EPCValue(f(2)), .SerializedTIDString = f(3),
                                    .RSSI = Double.Parse(f(4), CultureInfo.InvariantCulture)}})
                            End If
                            report = reader.ReadLine()
                        Loop
                    End Using
                Catch ex As Exception When TypeOf ex Is SocketException OrElse TypeOf ex Is IOException OrElse TypeOf ex Is ObjectDisposedException
                End Try

                SyncLock SetupLock
                    Writer = Nothing
                    Client = Nothing
                End SyncLock
                If IsConnected Then
                    _IsConnected = False
                    If Running Then RaiseEvent ConnectionStatusChanged(False)
                End If
                For i As Integer = 1 To 10
                    If Running Then Thread.Sleep(100)
                Next
            Loop
        End Sub

    End Class

End Namespace
