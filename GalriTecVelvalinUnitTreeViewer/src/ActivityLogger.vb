' Appends one timestamped line per call to a log file in the current working directory. The file
' name carries the date taken when the class is first used, so a long-running process keeps
' writing to that same file.
Imports System.IO

Public Class ActivityLogger

    Private Shared _logLocation As String = "DevKitLog_" + DateTime.Now.ToString("yyyyMMdd") + ".log"
    Private Shared _logFilePath As String = ".\" + _logLocation

    Public Shared Sub Log(ByVal message As String)

        ' Create a writer and open the file:
        Using log As StreamWriter = File.AppendText(_logFilePath)

            Dim logTime As String = DateTime.Now.ToString()
            Dim logMessage As String
            ' A 19-character timestamp gets two spaces before the colon, so its colon lines up
            ' with 20-character ones; any other length gets one.
            If logTime.Length = 19 Then
                logMessage = String.Format("{0}  : {1}", logTime, message)
            Else
                logMessage = String.Format("{0} : {1}", logTime, message)
            End If
            log.WriteLine(logMessage)

            ' Close the stream:
            log.Close()

        End Using

    End Sub

End Class
