' Stand-in for the Impinj RFID reader, a device. It listens on 127.0.0.1 (port: first argument,
' 5084 by default), gives each client its activation key (second argument, by default the key of
' the sample station in stubs/CoreData.xml), prints every piece of set-up it receives, and turns
' each line typed on standard input, "antenna epc-hex tid-hex rssi", into a tag report: only once
' reading is enabled and only for an antenna that is set up and enabled.
'
' Protocol, one line of text each way per message (the same as in stubs/RenleTro/LLRPControl.vb):
'   reader -> control   KEY <activation key>                 first line of each connection
'                       TAG <antenna> <epc hex> <tid hex> <rssi>
'   control -> reader   MODE <reader mode> <session> <search mode>
'                       CLEAR                                  drop the antenna set-up
'                       ANTENNA <n> <enabled> <tx dBm> <rx dBm>
'                       ENABLE                                 report tags from now on
' A new connection starts with no set-up.

Public Class Reader

    Public Const DefaultKey As String = "ZNX-READER-0001"

    Private ReadOnly Listener As TcpListener
    Private ReadOnly Key As String
    Private ReadOnly Output As TextWriter
    Private ReadOnly EnabledAntennas As New HashSet(Of String)
    Private ReadEnabled As Boolean
    Private Client As TcpClient
    Private Writer As StreamWriter

    Public Sub New(port As Integer, key As String, output As TextWriter)
        Listener = New TcpListener(IPAddress.Loopback, port)
        Me.Key = key
        Me.Output = output
    End Sub

    Public Sub Start()
        Listener.Start()
        Dim accept As New Thread(AddressOf AcceptClients) With {.IsBackground = True}
        accept.Start()
        Print("listening on " & Listener.LocalEndpoint.ToString() & " with activation key " & Key)
    End Sub

    ''' <summary>Closes the listener and the connection, as a reader that is switched off.</summary>
    Public Sub [Stop]()
        Listener.Stop()
        SyncLock Me
            If Client IsNot Nothing Then Client.Close()
        End SyncLock
    End Sub

    ''' <summary>One typed line: "antenna epc-hex tid-hex rssi".</summary>
    Public Sub Read(line As String)
        Dim f() As String = line.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
        If f.Length <> 4 Then
            Print("not sent: type ""antenna epc-hex tid-hex rssi""")
            Return
        End If
        SyncLock Me
            If Writer Is Nothing Then
                Print("not sent: no client is connected")
            ElseIf Not ReadEnabled Then
                Print("not sent: reading is not enabled")
            ElseIf Not EnabledAntennas.Contains(f(0)) Then
                Print("not sent: antenna " & f(0) & " is not set up and enabled")
            Else
                Writer.WriteLine("TAG " & String.Join(" ", f))
                Print("sent: TAG " & String.Join(" ", f))
            End If
        End SyncLock
    End Sub

    Private Sub AcceptClients()
        Try
            Do
                Dim tcp As TcpClient = Listener.AcceptTcpClient()
                Dim reader As New StreamReader(tcp.GetStream())
                SyncLock Me
                    If Client IsNot Nothing Then Client.Close()
                    Client = tcp
                    Writer = New StreamWriter(tcp.GetStream()) With {.AutoFlush = True}
                    Writer.WriteLine("KEY " & Key)
                    ReadEnabled = False
                    EnabledAntennas.Clear()
                End SyncLock
                Print("client connected")
                Dim handler As New Thread(Sub() Receive(tcp, reader)) With {.IsBackground = True}
                handler.Start()
            Loop
        Catch ex As Exception When TypeOf ex Is SocketException OrElse TypeOf ex Is ObjectDisposedException
        End Try
    End Sub

    Private Sub Receive(tcp As TcpClient, reader As StreamReader)
        Try
            Dim line As String = reader.ReadLine()
            Do While line IsNot Nothing
                Dim f() As String = line.Split(" "c)
                SyncLock Me
                    If tcp Is Client Then
                        Select Case f(0)
                            Case "CLEAR"
                                EnabledAntennas.Clear()
                            Case "ANTENNA"
                                If f(2) = "True" Then EnabledAntennas.Add(f(1)) Else EnabledAntennas.Remove(f(1))
                            Case "ENABLE"
                                ReadEnabled = True
                        End Select
                    End If
                End SyncLock
                Print("received: " & line)
                line = reader.ReadLine()
            Loop
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is ObjectDisposedException
        End Try
        SyncLock Me
            If tcp Is Client Then
                Client = Nothing
                Writer = Nothing
            End If
        End SyncLock
        Print("client disconnected")
    End Sub

    Private Sub Print(text As String)
        SyncLock Output
            Output.WriteLine(text)
            Output.Flush()
        End SyncLock
    End Sub

End Class

Module Program

    Sub Main(args() As String)
        Dim reader As New Reader(If(args.Length > 0, CInt(args(0)), 5084), If(args.Length > 1, args(1), Reader.DefaultKey), Console.Out)
        reader.Start()
        Dim line As String = Console.ReadLine()
        Do While line IsNot Nothing
            reader.Read(line)
            line = Console.ReadLine()
        Loop
        reader.Stop()
    End Sub

End Module
