Option Compare Text
Option Explicit On
Option Strict On

Imports System.Runtime.InteropServices
Imports Microsoft.Win32

''' <summary>
''' Plays the alert either as a system beep or as a wave file, as chosen by Mute, PlayBeep and
''' FilePath values stored under a key in the current user's registry.
''' </summary>
Public Class clsPlaySound
    ' Consts for settings of sound    
    Public Const SND_SYNC As Integer = &H0      ' play synchronously (default) 
    Public Const SND_ASYNC As Integer = &H1     ' play asynchronously 
    Public Const SND_FILENAME As Integer = &H20000 ' name is a file name   
    Public Const SND_RESOURCE As Integer = &H40004 ' name is a resource name or atom    

    ' Declare the function of PlaySound: winmm.dll is Windows only, so the wave file is played through
    ' System.Media.SoundPlayer, which Mono provides; hmod and flags (always file name, asynchronous) are not needed.
    Public Shared Function PlaySound(ByVal name As String, _
                                     ByVal hmod As Integer, _
                                     ByVal flags As Integer) _
                                     As Integer
        Dim objPlayer As New System.Media.SoundPlayer(name)
        objPlayer.Play()
        Return 1
    End Function

    ''' <summary>
    ''' In test mode the given file is played at once, whatever the mute setting. Otherwise the
    ''' registry decides: muted plays nothing, beep on gives Beep, and beep off plays FilePath.
    ''' Missing values convert to False, so an absent Mute means not muted.
    ''' </summary>
    Public Sub PlaySoundFile(Optional ByVal strFileName As String = "", _
                              Optional ByVal blnTestSound As Boolean = False)
        Dim objAdmin As RegistryKey = Nothing
        Try
            If blnTestSound Then
                PlaySound(strFileName, 0, SND_FILENAME Or SND_ASYNC) ' Play sound that user has selected in the file dialog
            Else
                objAdmin = Registry.CurrentUser.OpenSubKey("SOFTWARE\\Microsoft\\Multimedia\\FenteTec\\Sound")
                'To play beep
                If Not CBool(objAdmin.GetValue("Mute", Nothing)) And CBool(objAdmin.GetValue("PlayBeep", Nothing)) Then
                    Beep()
                    'To Play other default sound file
                ElseIf Not CBool(objAdmin.GetValue("Mute", Nothing)) And Not CBool(objAdmin.GetValue("PlayBeep", Nothing)) Then
                    strFileName = CStr(objAdmin.GetValue("FilePath", Nothing))
                    ' A configured file that no longer exists is skipped without any message.
                    If System.IO.File.Exists(strFileName) Then
                        PlaySound(strFileName, 0, SND_FILENAME Or SND_ASYNC) ' Play the sound file at `strFileName`
                    End If
                End If
            End If
        Catch ex As Exception
            ' Error 91 is a null reference. It occurs when the Sound key does not exist, so
            ' OpenSubKey returned Nothing. The handler creates the key with beep enabled and
            ' the bundled default file, then calls itself again, which now finds the key and
            ' beeps.
            If Err.Number = 91 Then ' If the sound file is not found
                SaveSoundDetailsToRegistry(False, True, Application.StartupPath & "\Sound\CALVAVEX.wav") 'Set default sound from startup path
                PlaySoundFile(strFileName, blnTestSound)
            Else
                MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName) ' Display any other error message
                Exit Sub
            End If
        Finally
            If objAdmin IsNot Nothing Then objAdmin.Close()
        End Try
    End Sub
    ''' <summary>
    ''' CreateSubKey opens the key or creates it. The Booleans are written as "True" or "False"
    ''' strings, which CBool in PlaySoundFile reads back.
    ''' </summary>
    Public Sub SaveSoundDetailsToRegistry(Optional ByVal blnMute As Boolean = False, _
                                            Optional ByVal blnPlayBeep As Boolean = False, _
                                            Optional ByVal strFilePath As String = Nothing)
        Dim objAdmin As RegistryKey
        ' Access Subkey Sound (If not present, then create new one) from Registry of currentuser.
        objAdmin = Registry.CurrentUser.CreateSubKey("SOFTWARE\\Microsoft\\Multimedia\\FenteTec\\Sound")
        ' Set values of AA Registry.
        objAdmin.SetValue("Mute", blnMute)
        objAdmin.SetValue("PlayBeep", blnPlayBeep)
        If strFilePath IsNot Nothing Then objAdmin.SetValue("FilePath", strFilePath)
        objAdmin.Close()
    End Sub
End Class
