' Appends timestamped messages to a monthly log file; the shared folder and base name must be set
' before WriteLog is called.
Imports System.IO

Public Class FileLogger
    Public Shared path As String = ""
    Public Shared logFileName As String = ""
    Public Shared Sub WriteLog(s As String)
        Try

            ' The yyyyMM suffix starts a new file each month, and True appends to that month's
            ' file instead of overwriting it.
            Using sw As StreamWriter = New StreamWriter(path & "\" & logFileName & Format(Now, "_yyyyMM") & ".log", True)
                sw.WriteLine(Format(Now, "dd.MM.yyyy HH:mm:ss") & vbNewLine & s)
                sw.Close()
                sw.Dispose()
            End Using
        Catch ex As Exception

        End Try
    End Sub
End Class
