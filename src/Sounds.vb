' Wraps the Windows PlaySound function from winmm.dll so callers can start a WAV file by path
' without waiting for it to finish.
Imports System.Runtime.InteropServices

Public Class Sounds
#Region " Declarations "
    <DllImportAttribute("winmm.dll", SetLastError:=True, _
     EntryPoint:="PlaySound", _
     CharSet:=CharSet.Ansi, _
     ExactSpelling:=True)> _
    Private Shared Function PlaySound( _
     ByVal fileName As String, _
     ByVal hmod As IntPtr, _
     ByVal flags As PlaySoundFlags) As Int32
    End Function

    ''' <summary>
    ''' Marked as flags so members can be combined with Or; Play passes SND_FILENAME with SND_ASYNC.
    ''' </summary>
    <FlagsAttribute()> _
    Public Enum PlaySoundFlags As Integer
        SND_SYNC = &H0
        SND_ASYNC = &H1
        SND_FILENAME = &H20000
        SND_RESOURCE = &H40004
    End Enum
#End Region

    Public Shared Sub Play(ByVal fileName As String)
        ' Any exception from the native call is swallowed, and the Int32 result is ignored, so a
        ' failed playback goes unreported.
        Try
            PlaySound(fileName, _
             IntPtr.Zero, _
             PlaySoundFlags.SND_FILENAME Or _
             PlaySoundFlags.SND_ASYNC)
        Catch
        End Try

    End Sub
    Public Shared Sub Beep()
        Try
            Dim lssound As String = AppDomain.CurrentDomain.BaseDirectory & "\docs\jaildoor.wav"
        Catch ex As Exception
            Throw
        End Try

    End Sub
End Class
