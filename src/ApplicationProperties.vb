Imports RenleTro
Imports RenleTro.Logger
Imports Westwind.Utilities.Configuration

Public Class AppConfig
    Inherits AppConfiguration

    Friend Const AppIdent As String = "CabineTrack.Zenvilix.ScanningPortal"

    Public Sub New()
        ' SetDefaults runs in the constructor, so every new instance holds known values before
        ' Initialize reads any stored settings over them.
        Me.SetDefaults()
    End Sub

    Public Property Bounds As Rectangle
    ''' <summary>
    ''' An all-zero rectangle is the starting value for Bounds until a stored value replaces it.
    ''' </summary>
    Private ReadOnly myEmptyWindowBounds As Rectangle = New Rectangle(0, 0, 0, 0)
    Public Property WindowState As FormWindowState
    Private Const myDefaultWindowState As FormWindowState = FormWindowState.Normal

    Public Property VerboseLoggingEnabled As Boolean
    Private Const myDefaultVerboseLoggingEnabled As Boolean = False

    Public Property InstalledResourceCode As String
    ''' <summary>
    ''' This one constant is both the starting InstalledResourceCode and the EncryptionKey given to
    ''' the file provider in OnCreateDefaultProvider, so changing it affects both.
    ''' </summary>
    Private Const myDefaultInstalledResourceCode As String = "YOUR_ENCRYPTION_KEY"
    Public Property PortalObservationsPurgeDays As Integer
    Private Const myDefaultPortalObservationsPurgeDays As Integer = 180
    Public Property ObservationLogPurgeDays As Integer
    Private Const myDefaultObservationLogPurgeDays As Integer = 180

    Public Property CoreEndPointName As String
    Private Const myDefaultCoreEndPointName As String = "netTcp_CoreMain"
    Public Property StationName As String
    Private Const myDefaultStationName As String = ""
    Public Property G400IPAddress As String
    Private Const myDefaultG400IpAddress As String = "172.16.0.2"
    Public Property G400IPPort As Integer
    Private Const myDefaultG400IpPort As Integer = 10
    Private Const myDefaultDbInstanceName As String = "dbserver.example"
    Private Const myDefaultDbPort As Integer = 1
    Private Const myDefaultDbName As String = "Recode"
    Private Const myDefaultDbConnectTimeOut As Integer = 5
    Private Const myDefaultDbUserName As String = ""
    Private Const myDefaultDbPassword As Long = 0
    Public Property PrinterIPAddress As String
    Private Const myDefaultPrinterIPAddress As String = "172.16.0.2"
    Private Const myDefaultRFID_ReaderMode As String = "AutoSet"
    Private Const myDefaultRFID_SearchMode As String = "Single_Target"
    Private Const myDefaultRFID_Session As String = "Session0"
    Public Property MessageTimeOut_Seconds As Integer
    Private Const myDefaultMessageTImeOut_Seconds As Integer = 10
    Private Const myDefaultAntUserId As String = ""
    Private Const myDefaultAntPortal As String = ""
    Private Const myDefaultAntTxPower_dBm As String = ""
    Private Const myDefaultAntRxSens_dBm As String = ""
    Private Const myDefaultAntEnabled As String = ""
    Private Const myDefaultRFID_ScanTime_Sec As Integer = 300
    Private Const myDefaultRescanREstTmr As Integer = 30
    Private Const myDefaultTime_Reset_Count As String = "12:00"
    Private Const myDefaultPrevious_Time_Interval As Date = #12:00:00 PM#
    Private Const myDefaultTags_Read_Count As Integer = 0
    Private Const myDefaultMsg_Warning_Interval As Integer = 5
    Private Const myDefaultTagRemoveFromList As Integer = 300
    Private Const myDefaultDuplicateTagRead As Integer = 300
    Private Const myDefaultMax_Tags_On_Screen As Integer = 10
    Private Const myDefaultOverrideProduct As Boolean = False
    Private Const myDefaultWriteTimeOut_Sec As Integer = 60

    ''' <summary>
    ''' These GTIN properties get their values from property initializers, not from SetDefaults.
    ''' Initializers run before the constructor body, so a later call to SetDefaults does not reset
    ''' them.
    ''' </summary>
    Public Property GTINCompanyPrefix As ULong = 87928000UL
    Public Property GRINPartition As Byte = 3
    Public Property GTINFilter As Byte = 1
    Public Property GTINReferecnce As ULong = 0UL

    Public Property PlantCode As String
    Public Property PlantValue As Integer
    Public Property LineCode As String
    Public Property LineValue As Integer
    Public Property ProductFamily As String
    Public Property ProductFamilyValue As String
    Public Property SKUCode As String
    Public Property ProductDesc As String
    Public Property GTINValue As Long
    Public Property TampDelay As Decimal
    Public Property TagOnBundle As Integer
    Public Property PalletsProducedCnt As Integer
    Public Property TagsOnBundleCnt As Integer
    Public Property CurrentDate As Date
    Public Property Impinj_Reader_Address As String
    Public Property RFID_ReaderMode As String
    Public Property RFID_SearchMode As String
    Public Property RFID_Session As String
    Public Property Time_Reset_Count As String
    Public Property Tags_Read_Count As Integer
    Public Property RescanResetTmr As Integer

    Public Property Previous_Time_Interval As Date
    Public Property Msg_Warning_Interval As Integer
    Public Property Max_Tags_On_Screen As Integer
    Public Property RFID_ROSpecTriggerDuration As Integer
    Public Property AntPortal As String
    Public Property AntTxPower_dBm As String
    Public Property AntRxSens_dBm As String
    Public Property AntEnabled As String
    Public Property AntUserId As String
    Public Property TagRemoveFromList As Integer
    Public Property DuplicateTagRead As Integer
    Public Property RFID_ScanTime_Sec As Integer
    Public Property WriteTimeOut_sec As Integer
    Public Property OverrideProduct As Boolean

    ''' <summary>
    ''' SetDefaults assigns a fixed starting value to each property it names. ProductFamily,
    ''' ProductFamilyValue, ProductDesc, TampDelay, TagOnBundle, PalletsProducedCnt, TagsOnBundleCnt
    ''' and the GTIN group are not assigned here. They keep their initializer or type default
    ''' (Nothing or 0).
    ''' </summary>
    Public Sub SetDefaults()
        Me.Bounds = myEmptyWindowBounds
        Me.WindowState = myDefaultWindowState
        Me.InstalledResourceCode = myDefaultInstalledResourceCode
        Me.PortalObservationsPurgeDays = myDefaultPortalObservationsPurgeDays
        Me.ObservationLogPurgeDays = myDefaultObservationLogPurgeDays
        Me.VerboseLoggingEnabled = myDefaultVerboseLoggingEnabled
        Me.PlantCode = "PlantCode"
        Me.PlantValue = 1
        Me.LineCode = "LineCode"
        Me.LineValue = 5
        Me.SKUCode = ""
        Me.GTINValue = 0
        Me.CoreEndPointName = myDefaultCoreEndPointName
        Me.StationName = myDefaultStationName
        Me.PrinterIPAddress = myDefaultPrinterIPAddress
        Me.G400IPAddress = myDefaultG400IpAddress
        Me.G400IPPort = myDefaultG400IpPort
        Me.MessageTimeOut_Seconds = myDefaultMessageTImeOut_Seconds
        Me.CurrentDate = #12/14/2021#
        ' The reader address starts from the same constant as PrinterIPAddress, so both begin with
        ' the same IP text.
        Me.Impinj_Reader_Address = myDefaultPrinterIPAddress
        Me.RFID_ReaderMode = "RFID ReaderMode"
        Me.RFID_SearchMode = "RFID SearchMode"
        Me.RFID_Session = "RFID Session0"
        ' The trigger duration reuses the message-timeout constant, so both start at 10.
        Me.RFID_ROSpecTriggerDuration = myDefaultMessageTImeOut_Seconds
        Me.Time_Reset_Count = "Time_Reset_Count"
        Me.Tags_Read_Count = myDefaultTags_Read_Count
        Me.Previous_Time_Interval = myDefaultPrevious_Time_Interval
        Me.Msg_Warning_Interval = myDefaultMsg_Warning_Interval
        Me.Max_Tags_On_Screen = myDefaultMax_Tags_On_Screen
        Me.AntUserId = myDefaultAntUserId
        Me.AntPortal = myDefaultAntPortal
        Me.AntTxPower_dBm = myDefaultAntTxPower_dBm
        Me.AntRxSens_dBm = myDefaultAntRxSens_dBm
        Me.AntEnabled = myDefaultAntEnabled
        Me.TagRemoveFromList = myDefaultTagRemoveFromList
        Me.DuplicateTagRead = myDefaultDuplicateTagRead
        Me.OverrideProduct = myDefaultOverrideProduct
        Me.RFID_ScanTime_Sec = myDefaultRFID_ScanTime_Sec
        Me.RescanResetTmr = myDefaultRescanREstTmr
        Me.WriteTimeOut_sec = myDefaultWriteTimeOut_Sec
    End Sub

    ''' <summary>
    ''' The configuration base class calls this when it needs a provider. It returns a provider that
    ''' stores the given section in Config.xml inside ApplicationDataFolder.
    ''' </summary>
    Protected Overrides Function OnCreateDefaultProvider(ByVal sectionName As String, ByVal configData As Object) As IConfigurationProvider
        Dim provider = New ConfigurationFileConfigurationProvider(Of AppConfig)()

        ' The folder is created first because the provider cannot write Config.xml into a
        ' directory that does not exist.
        If IO.Directory.Exists(ApplicationDataFolder) = False Then
            IO.Directory.CreateDirectory(ApplicationDataFolder)
        End If
        provider.ConfigurationSection = sectionName
        provider.ConfigurationFile = IO.Path.Combine(ApplicationDataFolder, "Config.xml")
        provider.EncryptionKey = myDefaultInstalledResourceCode
        ' An empty list names no property, so none of the stored values are encrypted even though
        ' a key is set.
        provider.PropertiesToEncrypt = ""
        Return provider
    End Function
End Class

''' <summary>
''' App holds one shared AppConfig for the whole program. Its shared constructor loads that instance
''' the first time App is touched.
''' </summary>
Public Class App
    Public Shared Configuration As AppConfig =
        New AppConfig()

    Shared Sub New()
        Try
            ' Initialize asks the provider built by OnCreateDefaultProvider to read the stored
            ' values into this instance.
            Configuration.Initialize()
        Catch ex As Exception
            ' probably a parsing error - move the file and retry
            Dim targetFile As String = CType(Configuration.Provider, ConfigurationFileConfigurationProvider(Of AppConfig)).ConfigurationFile
            Dim newName As String = IO.Path.Combine(IO.Path.GetDirectoryName(targetFile),
                                                    String.Format("SAVE_{0}_{1}", My.Application.Info.ProductName, Now.ToString("yyyy-MM-dd_HH.mm.ss")))
            IO.File.Move(targetFile, newName)

            ' A fresh instance discards anything the failed load already set. With the bad file
            ' moved away, the second Initialize starts from the SetDefaults values.
            Configuration = New AppConfig()
            Configuration.Initialize()

            ' The exception is logged unconditionally at Information level after recovery, so it
            ' is recorded even when verbose logging is off.
            Logger.AppLogger.LogMsgUncond(LogLevel.Information,
                                          "Error parsing configuration file ... moved existing file and replaced with defaults{NL}{EX}",
                                          ex)
        End Try
    End Sub
End Class
