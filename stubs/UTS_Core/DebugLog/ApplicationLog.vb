' Stand-in for the maker's UTS_Core library: the application log.

Namespace DebugLog
    ''' <summary>
    ''' Appends one line with time and level to the day's file in the Log folder beside the program.
    ''' </summary>
    Public Class ApplicationLog
        Private Shared ReadOnly SyncRoot As New Object

        Public Shared Sub WriteInfoLog(message As String)
            WriteLog("Info", message)
        End Sub

        Public Shared Sub WriteWarningLog(message As String)
            WriteLog("Warning", message)
        End Sub

        Public Shared Sub WriteErrorLog(message As String)
            WriteLog("Error", message)
        End Sub

        Private Shared Sub WriteLog(level As String, message As String)
            Dim folder = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Log")
            SyncLock SyncRoot
                Directory.CreateDirectory(folder)
                File.AppendAllText(Path.Combine(folder, $"{Now:yyyyMMdd}.log"), $"{Now:yyyy-MM-dd HH:mm:ss.fff} [{level}] {message}{Environment.NewLine}")
            End SyncLock
        End Sub
    End Class
End Namespace
