' Writes a timestamped text log through System.Diagnostics.Trace for the registration run, using
' one shared Logging instance. CreateOrOpenLogFile resolves the path, opens the file for
' appending, attaches a named TextWriterTraceListener and writes the start entries. WriteLogEntry
' formats every line. StopLogging writes the stop entry, then detaches and disposes the listener
' and the stream. The path, stream and instance live in Shared fields, so the file stays open
' between calls until StopLogging runs. Entries written before CreateOrOpenLogFile or after
' StopLogging reach only whatever other Trace listeners exist.
Imports System.Runtime.CompilerServices
Imports System.IO
Imports System.Reflection
Imports System.Threading

Public Class Logging
#Region "Public Enumeration"
    ''' <summary>
    ''' Detailliert logeinträge nach ErrorTrace Art
    ''' 0 = Info Log Eintrag
    ''' 1 = Error Log Eintrag
    ''' 2 = Start Log Eintrag
    ''' 3 = Stop Log Eintrag
    ''' 4 = Exception Log Eintrag
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum LogEntryType
        Info_
        Error_
        Start_
        Stop_
        Exception_
    End Enum

#End Region

#Region "CTOR"

    Private Shared _Logging As Logging
    Private Shared _logfileStream As Stream

    ''' <summary>
    ''' The Mutex is unnamed, so it only serialises the lazy creation below among threads of this
    ''' process.
    ''' </summary>
    Shared _Mutex As New Mutex()
    Shared _logFile As String = String.Empty
    Private Shared RegCode As String

    ''' <summary>
    ''' The Logging routine are implemented as a singleton GoF pattern
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function GetInstance() As Logging
        _Mutex.WaitOne()
        Try
            If _Logging Is Nothing Then
                _Logging = New Logging
            End If
        Finally
            _Mutex.ReleaseMutex()
        End Try
        Return _Logging
    End Function

    ''' <summary>
    ''' Logging CTOR are private for implementation as a singletonGoF pattern
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub New()
    End Sub

#End Region

#Region "Public SubRoutine"

    Public Sub CreateOrOpenLogFile()

        ' The path comes from HandleUserData.GetFileName_LogFile, which receives the previously
        ' stored path. The result is kept for StartLogging's owner lookup.
        _logFile = HandleUserData.GetFileName_LogFile(_logFile)

        'Create or attach to Logfile
        Dim _LogFileIfo = My.Computer.FileSystem.GetFileInfo(_logFile)

        If Not (_LogFileIfo.Exists) Then
            _logfileStream = New FileStream(_logFile, FileMode.Append, FileAccess.Write)
        Else
            'Name the listener named log file

            Try
                ' If this open fails with IOException, _logfileStream keeps its earlier value, and
                ' that value decides below whether a listener is attached.
                _logfileStream = New FileStream(_logFile, FileMode.Append, FileAccess.Write)
            Catch ex As System.IO.IOException
                _logfileStream = _logfileStream                   ' Hack or cheat for Breakpoint for hunt the error cause
            End Try
        End If
        If _logfileStream IsNot Nothing Then
            ' StopLogging finds and removes the listener by this name, so both strings must stay
            ' identical.
            Trace.Listeners.Add(New TextWriterTraceListener(_logfileStream) With {.Name = "Dalnono Registration Agent"})
            Trace.AutoFlush = True
            StartLogging()
        Else
            ' The number 1 converts to LogEntryType.Error_ by its position in the enum.
            WriteLogEntry($"SellaVia.SoftRegAuto.Logging.CreateOrOpenLogFile _logfileStream Is Null. - {_logFile}", 1)
        End If

    End Sub


    Public Sub StopLogging()
        ' Written first so the stop entry still reaches the file listener before it is removed.
        WriteLogEntry("Registration procedure finished", 3)
        Try
            Trace.Flush()
            Dim _listener As TraceListener = Trace.Listeners("Dalnono Registration Agent")
            Trace.Listeners.Remove("Dalnono Registration Agent")
            If _listener IsNot Nothing Then
                _listener.Dispose()
            End If
            If _logfileStream IsNot Nothing Then
                _logfileStream.Dispose()
                _logfileStream = Nothing
            End If
        Catch ex As Exception
            If Debugger.IsAttached Then
            End If
        End Try
    End Sub


    Public Sub StartLogging()
        Dim _Assembly As Assembly = Assembly.GetExecutingAssembly
        WriteLogEntry($"Registration procedure start. Agent base on version {$"{_Assembly.GetName().Version}"}", 2)
        Try
            ' A failure in FileOwner is logged as an Exception entry instead of propagating to the
            ' caller.
            WriteLogEntry($"Registration log file owner is {AccessFileSystem.FileOwner(_logFile, Nothing)}", 0)
        Catch ex As Exception
            WriteLogEntry($"Exception - {ex.Message} - {_logFile}", 4)
            Exit Sub
        End Try
    End Sub

    Private Shared Function TimeStamp() As String
        ' Local time with four fractional-second digits and the UTC offset in hours, so a stamp
        ' ends like ".1234 +2".
        Return String.Format("{0:yyyy/MM/dd HH:mm:ss.ffff z}", DateTime.Now)
    End Function

    Private Shared Function ThreadID() As String
        Return Thread.CurrentThread.ManagedThreadId.ToString()
    End Function

    ''' <summary>
    ''' Public Logentry SubRoutine
    ''' </summary>
    ''' <param name="_Message">The logentry Message</param>
    ''' <param name="Art">The logentry type</param>
    ''' <remarks></remarks>
    Public Sub WriteLogEntry(_Message As String, Optional Art As LogEntryType = LogEntryType.Info_, Optional ExceptionText As String = "")
        Dim Entrytype As String = String.Empty
        Select Case Art
            Case LogEntryType.Info_
                Entrytype = "[Info]"
            Case LogEntryType.Error_
                Entrytype = "[Error]"
            Case LogEntryType.Start_
                Entrytype = "[Start]"
                ' A blank line goes out before the start entry, which separates runs appended to
                ' the same file.
                Trace.WriteLine(Environment.NewLine)                            ' Log file safety
            Case LogEntryType.Stop_
                Entrytype = "[Stop]"
            Case LogEntryType.Exception_
                Entrytype = "[Exception]"
            Case Else
                ' bleibt leer
        End Select
        If Not String.IsNullOrEmpty(ExceptionText) Then
            ' ExceptionText is appended with no separator, so callers supply any spacing.
            _Message &= ExceptionText
        End If
        Try
            ' Each line reads timestamp, thread id in brackets, type tag, message, e.g. "... [7]
            ' [Stop] Registration procedure finished". An Art value outside the enum leaves the
            ' tag empty.
            Trace.WriteLine($"{TimeStamp()} [{ThreadID}] {EntryType} {_Message}")
        Catch ex As Exception
            If Debugger.IsAttached Then
                MessageBox.Show($"WriteLogEntry {ex.Message}")
            End If
        End Try
    End Sub

#End Region

End Class
