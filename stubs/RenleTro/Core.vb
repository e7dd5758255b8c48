' Stand-in for the maker's core server client (RenleTro.CabineTrack.Zenvilix.Core), which no
' registry serves; the core server itself cannot be had. This replacement does the core's work
' itself on an XML data file (stubs/CoreData.xml shows its form): the program's App.config maps
' the endpoint name (appSettings key) to the file's path, relative to the program's folder.
' Only the members that the program calls.

Imports System.Configuration
Imports System.Globalization

Namespace RenleTro.CabineTrack.Zenvilix.Core

    Public Enum ErrorCode
        None
        Generic_Error
        Not_Connected
        Unknown_Activation_Key
    End Enum

    Public Class CoreAuthResponse
        Public ReadOnly Property Code As ErrorCode
        Public Property ErrMsg As String

        Public Sub New(code As ErrorCode, message As String)
            Me.Code = code
            ErrMsg = message
        End Sub

        Public ReadOnly Property IsError As Boolean
            Get
                Return Code <> ErrorCode.None
            End Get
        End Property
    End Class

    Public Class StationMaster
        Public Property Name As String
        ''' <summary>Seconds.</summary>
        Public Property TagMgrDupTime As Integer
        Public Property StationType As String
    End Class

    Public Class AntennaMaster
        Public Property AntennaID As Integer
        Public Property RFIDAntenna As Integer
        Public Property PortalName As String
        Public Property TxPower As Single
        Public Property RxSensitivity As Integer
        Public Property Enabled As Boolean
    End Class

    Public Class Observation
        Public Enum ObservationType
            observation
        End Enum

        Friend ReadOnly Element As XElement

        Public Sub New(observationTime As Date, epc As String, tid As String, stationName As String, readerAntenna As Integer,
                       type As ObservationType, antennaId As String, batchId As Integer, rssi As Double, portalName As String,
                       portalId As Integer, idType As Integer, unitId As Long, note As String)
            Element = New XElement("Observation",
                New XAttribute("Time", observationTime), New XAttribute("EPC", epc), New XAttribute("TID", tid),
                New XAttribute("Station", stationName), New XAttribute("ReaderAntenna", readerAntenna), New XAttribute("Type", type),
                New XAttribute("AntennaID", antennaId), New XAttribute("BatchId", batchId), New XAttribute("RSSI", rssi),
                New XAttribute("Portal", portalName), New XAttribute("PortalId", portalId), New XAttribute("IdType", idType),
                New XAttribute("UnitId", unitId), New XAttribute("Note", note))
        End Sub
    End Class

    Public Class CoreClientControl

        Public Delegate Sub ConnectionStatusChangedDelegate(sender As Object, connected As Boolean)
        Public Delegate Sub AuthenticationChangedDelegate(sender As Object, resp As CoreAuthResponse)

        Public Event ConnectionStatusChanged As ConnectionStatusChangedDelegate
        Public Event AuthenticationChanged As AuthenticationChangedDelegate

        Private Shared ReadOnly DataLock As New Object
        Private ReadOnly EndpointName As String
        Private ReadOnly ActivationKey As String
        Private DataFile As String
        Private Worker As Thread

        Public ReadOnly Property IsConnected As Boolean
        Public ReadOnly Property IsRunning As Boolean

        Public Sub New(endpointName As String, activationKey As String)
            Me.EndpointName = endpointName
            Me.ActivationKey = activationKey
        End Sub

        Public Sub Start()
            _IsRunning = True
            Worker = New Thread(AddressOf Connect) With {.IsBackground = True, .Name = "CoreClientControl"}
            Worker.Start()
        End Sub

        Public Sub Shutdown()
            _IsRunning = False
            _IsConnected = False
        End Sub

        Public Sub ShutdownWithWait(milliseconds As Integer)
            Shutdown()
            If Worker IsNot Nothing Then Worker.Join(milliseconds)
        End Sub

        Private Sub Connect()
            Dim path As String = ConfigurationManager.AppSettings(EndpointName)
            If path IsNot Nothing Then path = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, path)
            If path IsNot Nothing AndAlso File.Exists(path) Then DataFile = path
            _IsConnected = DataFile IsNot Nothing AndAlso IsRunning
            RaiseEvent ConnectionStatusChanged(Me, IsConnected)

            Dim resp As New CoreAuthResponse(ErrorCode.None, "")
            If Not IsConnected Then
                resp = New CoreAuthResponse(ErrorCode.Not_Connected, "No core server at endpoint " & EndpointName & ".")
            ElseIf FindStation() Is Nothing Then
                resp = New CoreAuthResponse(ErrorCode.Unknown_Activation_Key, "No station has this activation key.")
            End If
            RaiseEvent AuthenticationChanged(Me, resp)
        End Sub

        Public Sub GetStationByAuth(ByRef station As StationMaster)
            Dim s As XElement = FindStation()
            If s Is Nothing Then Return
            station = New StationMaster With {.Name = s.@Name, .TagMgrDupTime = CInt(s.@TagMgrDupTime), .StationType = s.@StationType}
        End Sub

        Public Function GetAntennaListByStation(stationName As String) As List(Of AntennaMaster)
            Return (From a In ReadData().<Station>.Where(Function(s) s.@Name = stationName).<Antenna>
                    Select New AntennaMaster With {
                        .AntennaID = CInt(a.@AntennaID), .RFIDAntenna = CInt(a.@RFIDAntenna), .PortalName = a.@PortalName,
                        .TxPower = Single.Parse(a.@TxPower, CultureInfo.InvariantCulture),
                        .RxSensitivity = CInt(a.@RxSensitivity), .Enabled = CBool(a.@Enabled)}).ToList()
        End Function

        Public Function GetTagTypeByID(id As Integer) As String
            Return ReadData().<TagType>.Where(Function(t) CInt(t.@Id) = id).Select(Function(t) t.@Name).FirstOrDefault()
        End Function

        ''' <summary>True once the observation is stored.</summary>
        Public Function LogObservation(observation As Observation) As Boolean
            If Not IsConnected Then Return False
            Return Change(Sub(data) data.Add(observation.Element))
        End Function

        Public Sub UpdateAntenna(antenna As AntennaMaster)
            Change(Sub(data)
                       For Each a As XElement In data.<Station>.<Antenna>.Where(Function(x) CInt(x.@AntennaID) = antenna.AntennaID)
                           a.@PortalName = antenna.PortalName
                           a.@TxPower = antenna.TxPower.ToString(CultureInfo.InvariantCulture)
                           a.@RxSensitivity = antenna.RxSensitivity.ToString()
                           a.@Enabled = antenna.Enabled.ToString()
                       Next
                   End Sub)
        End Sub

        Public Sub UpdateStation(station As StationMaster)
            Change(Sub(data)
                       For Each s As XElement In data.<Station>.Where(Function(x) x.@Name = station.Name)
                           s.@TagMgrDupTime = station.TagMgrDupTime.ToString()
                           s.@StationType = station.StationType
                       Next
                   End Sub)
        End Sub

        Private Function FindStation() As XElement
            Return ReadData().<Station>.FirstOrDefault(Function(s) s.@Key = ActivationKey)
        End Function

        Private Function ReadData() As XElement
            SyncLock DataLock
                If DataFile Is Nothing Then Return New XElement("Core")
                Return XElement.Load(DataFile)
            End SyncLock
        End Function

        Private Function Change(edit As Action(Of XElement)) As Boolean
            If DataFile Is Nothing Then Return False
            SyncLock DataLock
                Dim data As XElement = XElement.Load(DataFile)
                edit(data)
                data.Save(DataFile)
            End SyncLock
            Return True
        End Function

    End Class

    ''' <summary>The duplicate filter: a TID on a portal is Ok unless it was last accepted there less
    ''' than Remove_TimeOut ms ago. Entries older than that and the scan time are purged every
    ''' purgeInterval ms.</summary>
    Public Class TagManager

        Public Enum TagStatus
            Ok
            Duplicate
        End Enum

        Private ReadOnly LastAccepted As Dictionary(Of String, Date)
        Private ReadOnly ScanTime As Integer
        Private ReadOnly PurgeInterval As Integer
        Private LastPurge As Date = Date.Now

        ''' <summary>Milliseconds.</summary>
        Public Property Remove_TimeOut As Integer

        Public Sub New(capacity As Integer, removeTimeOut As Integer, scanTime As Integer, purgeInterval As Integer)
            LastAccepted = New Dictionary(Of String, Date)(capacity)
            Remove_TimeOut = removeTimeOut
            Me.ScanTime = scanTime
            Me.PurgeInterval = purgeInterval
        End Sub

        Public Function AddTag(tid As String, portal As String) As TagStatus
            Dim now As Date = Date.Now
            If (now - LastPurge).TotalMilliseconds >= PurgeInterval Then
                Dim keep As Integer = Math.Max(ScanTime, Remove_TimeOut)
                For Each old As String In LastAccepted.Where(Function(e) (now - e.Value).TotalMilliseconds >= keep).Select(Function(e) e.Key).ToList()
                    LastAccepted.Remove(old)
                Next
                LastPurge = now
            End If

            Dim key As String = tid & "_" & portal
            Dim last As Date
            If LastAccepted.TryGetValue(key, last) AndAlso (now - last).TotalMilliseconds < Remove_TimeOut Then Return TagStatus.Duplicate
            LastAccepted(key) = now
            Return TagStatus.Ok
        End Function

    End Class

End Namespace
