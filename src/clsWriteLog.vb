' Appends timestamped lines to a log file in the current working directory, first creating the
' file with a header line if it is missing.
Imports System.IO

Public Class clsWriteLog

    Public Shared Sub WriteLog(ByVal pMsg As String)
        Dim xLogFile As String
        Dim xSW As StreamWriter

        xLogFile = "SerialCommunication.log"

        xSW = Nothing
        If File.Exists(xLogFile) = False Then
            xSW = File.CreateText(xLogFile)
            xSW.WriteLine("Begin Tracing")
            xSW.Flush()
            xSW.Close()
        End If

        ' The empty Catch swallows any error while appending, so a failed write never reaches the
        ' caller.
        Try
            xSW = File.AppendText(xLogFile)
            xSW.WriteLine(System.DateTime.Now & "    " & pMsg)
            xSW.Flush()
            xSW.Close()
        Catch ex As Exception

        End Try


    End Sub

End Class
