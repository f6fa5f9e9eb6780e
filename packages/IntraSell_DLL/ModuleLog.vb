''' <summary>
''' The program's log file. Each line carries a time stamp and is also raised as LogEvent, so a
''' window can show it.
''' </summary>
Public Module ModuleLog
    Private logFile As String = "IntraSell.log"
    Private ReadOnly fileLock As New Object

    Public Event LogEvent(logline As String)

    ''' <summary>
    ''' A relative name is taken in the working folder.
    ''' </summary>
    Public Sub Init(fileName As String)
        logFile = fileName
    End Sub

    Public Sub WriteLog(text As String)
        Dim logline As String = Format(Now, "yyyy-MM-dd HH:mm:ss") & " " & text & vbCrLf
        SyncLock fileLock
            File.AppendAllText(logFile, logline)
        End SyncLock
        RaiseEvent LogEvent(logline)
    End Sub

    Public Sub WriteLog(ex As Exception)
        WriteLog(ex.ToString)
    End Sub
End Module
