Imports System.IO
Public Class ServiceLog

    <ThreadStatic()> Private Shared inInfo As Boolean

    ''' <summary>
    ''' Single writer for every log line; text exactly equal to the ten-dash separator is written
    ''' bare, and anything else is prefixed with the current local time.
    ''' </summary>
    Private Shared Sub Info(ByVal info)
        Dim itemloc As String = Application.StartupPath + "\logfile.txt"

        If inInfo Then Return
        inInfo = True
        Try
            Dim fs As FileStream
            If (IO.File.Exists(itemloc)) Then
                fs = New FileStream(itemloc, FileMode.Append, FileAccess.Write)
            Else
                fs = File.Create(itemloc)
            End If
            Try
            Dim sw As New StreamWriter(fs)
            ' For example, LogInfo("disk full") is written as the current time, a space, then
            ' "Message : disk full".
            sw.WriteLine(IIf(info.ToString = "----------", info.ToString, CType(DateTime.Now, String) & " " & info.ToString))
            sw.Close()
            Finally
            fs.Close()
            End Try
        Catch ex As DirectoryNotFoundException
            LogInfo(ex)
        Catch ex As FileNotFoundException
            LogInfo(ex)
        Catch ex As Exception
            LogInfo(ex)
        Finally
            inInfo = False
        End Try
    End Sub

    Public Shared Sub LogInfo(ByVal ex As Exception)
        Try
            Dim st As New StackTrace(ex, True)
            ' The last frame is the outermost method the exception passed through, not the one
            ' where it was thrown.
            Dim fileName As String = st.GetFrame(st.FrameCount - 1).GetFileName
            Dim lineNumber As Integer = st.GetFrame(st.FrameCount - 1).GetFileLineNumber
            Info("Error : Error In " & fileName & "Line Number " & lineNumber.ToString & "Error Message " & ex.Message)
        Catch exp As Exception
            ' Reached when the frame lookup fails, such as a trace with no frames, so only the
            ' message is kept.
            Info(ex.Message)
        End Try
    End Sub

    Public Shared Sub LogInfo(ByVal message As String)
        Try
            ' The separator passes through unprefixed so Info can recognise it and skip the
            ' timestamp.
            Info(IIf(message = "----------", message, "Message : " & message))
        Catch exp As Exception
            Info(exp.Message)
        End Try
    End Sub

End Class
