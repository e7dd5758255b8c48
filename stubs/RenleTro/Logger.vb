' Stand-in for the maker's logging library (RenleTro.Logger), which no registry serves.
' Only the members that the program calls: the shared AppLogger, a file logger and an
' event-log logger. A logger writes the messages whose level is at or above its own.

Namespace RenleTro.Logger

    Public Enum LogLevel
        Trace
        Verbose
        Input
        Output
        Information
        [Error]
        Error1
        Error2
    End Enum

    Public MustInherit Class LoggerBase
        Public ReadOnly Property Level As LogLevel

        Protected Sub New(level As LogLevel)
            Me.Level = level
        End Sub

        Public MustOverride Sub Write(level As LogLevel, source As String, message As String)

        Public Overrides Function Equals(obj As Object) As Boolean
            Return obj IsNot Nothing AndAlso obj.GetType() Is Me.GetType() AndAlso CType(obj, LoggerBase).Level = Level
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return Level.GetHashCode()
        End Function
    End Class

    Public NotInheritable Class AppLogger
        Private Shared ReadOnly Loggers As New List(Of LoggerBase)

        Public Shared Sub Clear()
            SyncLock Loggers
                Loggers.Clear()
            End SyncLock
        End Sub

        ''' <summary>Adds the logger unless an equal one is held already.</summary>
        Public Shared Sub Add(logger As LoggerBase)
            SyncLock Loggers
                If Not Loggers.Contains(logger) Then Loggers.Add(logger)
            End SyncLock
        End Sub

        ''' <summary>Removes every logger equal to the one given.</summary>
        Public Shared Sub Remove(logger As LoggerBase)
            SyncLock Loggers
                Loggers.RemoveAll(Function(l) l.Equals(logger))
            End SyncLock
        End Sub

        Public Shared Sub LogMsg(level As LogLevel, message As String)
            LogMsg(level, "", message)
        End Sub

        Public Shared Sub LogMsg(level As LogLevel, source As String, ex As Exception)
            LogMsg(level, source, ex.ToString())
        End Sub

        Public Shared Sub LogMsg(level As LogLevel, source As String, message As String)
            Write(level, source, message, False)
        End Sub

        ''' <summary>Written whatever the loggers' levels. {NL} stands for a new line and {EX} for
        ''' the exception among the arguments.</summary>
        Public Shared Sub LogMsgUncond(level As LogLevel, format As String, ParamArray args() As Object)
            Dim message As String = format
            If args.Length > 0 Then
                message = String.Format(format.Replace("{NL}", "{{NL}}").Replace("{EX}", "{{EX}}"), args)
            End If
            Dim ex As Exception = args.OfType(Of Exception)().FirstOrDefault()
            message = message.Replace("{NL}", Environment.NewLine).Replace("{EX}", If(ex Is Nothing, "", ex.ToString()))
            Write(level, "", message, True)
        End Sub

        Private Shared Sub Write(level As LogLevel, source As String, message As String, unconditional As Boolean)
            SyncLock Loggers
                For Each logger As LoggerBase In Loggers
                    If unconditional OrElse level >= logger.Level Then logger.Write(level, source, message)
                Next
            End SyncLock
        End Sub
    End Class

    ''' <summary>Appends to a daily log file in the Logs folder beside the program.</summary>
    Public Class FileLogger
        Inherits LoggerBase

        Public Sub New()
            MyBase.New(LogLevel.Trace)
        End Sub

        Public Sub New(level As LogLevel)
            MyBase.New(level)
        End Sub

        Public Overrides Sub Write(level As LogLevel, source As String, message As String)
            Try
                Dim folder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Logs")
                Directory.CreateDirectory(folder)
                File.AppendAllText(Path.Combine(folder, DateTime.Now.ToString("yyyy-MM-dd") & ".log"),
                                   String.Format("{0:HH:mm:ss.fff} {1} {2}: {3}{4}", DateTime.Now, level, source, message, Environment.NewLine))
            Catch ex As IOException
            End Try
        End Sub
    End Class

    ''' <summary>The Windows event log is a host service: this writes through Mono's EventLog,
    ''' which keeps or drops the entry as the machine is set up, and never stops the program.</summary>
    Public Class WindowsEventLogLogger
        Inherits LoggerBase

        Private ReadOnly Source As String
        Private ReadOnly LogName As String

        Public Sub New(level As LogLevel, source As String, logName As String)
            MyBase.New(level)
            Me.Source = source
            Me.LogName = logName
        End Sub

        Public Overrides Sub Write(level As LogLevel, source As String, message As String)
            Try
                If Not Diagnostics.EventLog.SourceExists(Me.Source) Then Diagnostics.EventLog.CreateEventSource(Me.Source, LogName)
                Diagnostics.EventLog.WriteEntry(Me.Source, source & ": " & message,
                                                If(level >= LogLevel.Error, Diagnostics.EventLogEntryType.Error, Diagnostics.EventLogEntryType.Information))
            Catch ex As Exception
            End Try
        End Sub
    End Class

End Namespace
