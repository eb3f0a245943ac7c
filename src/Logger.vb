''' <summary>
''' Appends dated lines to the log file My.Settings.LogFile in the program's folder, where
''' MenuSupport looks for it. A failed write is dropped, so logging never stops the program.
''' </summary>
Public Class Logger

    Public Enum LEVEL
        DEBUG
        INFO
        WARNING
        [ERROR]
        CRITICAL
    End Enum

    Private Shared oWriteLock As New Object()

    Public Shared Sub Write(text As String, level As LEVEL)
        SyncLock oWriteLock
            Try
                Dim logFile As String = IO.Path.Combine(My.Application.Info.DirectoryPath, My.Settings.LogFile)
                IO.File.AppendAllText(logFile, Date.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & level.ToString() & " " & text & Environment.NewLine)
            Catch ex As Exception
            End Try
        End SyncLock
    End Sub

End Class
