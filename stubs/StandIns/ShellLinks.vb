' Stand-in for ShellLinks, a Windows shortcut (.lnk) library. On Linux a shortcut is a .desktop
' file; a Startup shortcut goes to the desktop's autostart folder, which starts the program at login.
Imports System.IO

Namespace ShellLinks

    Public NotInheritable Class Link

        Private Sub New()
        End Sub

        Public Shared Function Exists(ByVal folder As Environment.SpecialFolder, ByVal strName As String) As Boolean
            Return File.Exists(LinkPath(folder, strName))
        End Function

        ''' <summary>
        ''' blnCreate True writes the shortcut to strTarget under the name strName; False removes it.
        ''' </summary>
        Public Shared Sub Update(ByVal folder As Environment.SpecialFolder, ByVal strTarget As String, ByVal strName As String, ByVal blnCreate As Boolean)
            Dim strPath As String = LinkPath(folder, strName)
            If blnCreate Then
                Directory.CreateDirectory(Path.GetDirectoryName(strPath))
                File.WriteAllText(strPath, "[Desktop Entry]" & vbLf & "Type=Application" & vbLf & "Name=" & strName & vbLf & _
                                  "Exec=env MONO_IOMAP=all mono """ & strTarget & """" & vbLf & "Path=" & Path.GetDirectoryName(strTarget) & vbLf)
            ElseIf File.Exists(strPath) Then
                File.Delete(strPath)
            End If
        End Sub

        ''' <summary>
        ''' Mono has no Startup folder, so it is the XDG autostart folder.
        ''' </summary>
        Private Shared Function LinkPath(ByVal folder As Environment.SpecialFolder, ByVal strName As String) As String
            Dim strFolder As String = Environment.GetFolderPath(folder)
            If strFolder = "" AndAlso folder = Environment.SpecialFolder.Startup Then
                strFolder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "autostart")
            End If
            Return Path.Combine(strFolder, strName & ".desktop")
        End Function
    End Class

End Namespace
