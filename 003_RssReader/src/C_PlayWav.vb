' Plays a WAV file through the winmm PlaySound call, either returning at once while it plays or,
' in the overload, optionally waiting for it to finish; success is a nonzero PlaySound result.
Option Strict On
Option Explicit On 

Imports System.Runtime.InteropServices

Public Class C_PlayWav
    <DllImport("winmm.dll")> Shared Function PlaySound(ByVal lpszName As String, _
        ByVal hModule As Int32, _
        ByVal dwFlags As Int32) As Int32
    End Function

    Private Const SND_ASYNC As Byte = &H1

    Public Function PlayWAV(ByVal strFileName As String) As Boolean
        ' returns True on sucess
        Return (PlaySound(strFileName, 0, SND_ASYNC) <> 0)

    End Function

    Public Function PlayWAV(ByVal strFileName As String, _
        ByVal BoolSynchronousMode As Boolean) As Boolean
        ' returns True on sucess
        If BoolSynchronousMode = True Then
            ' Flag zero makes PlaySound block until the sound ends before returning.
            Return (PlaySound(strFileName, 0, 0) <> 0)
        Else
            Return (PlaySound(strFileName, 0, SND_ASYNC) <> 0)
        End If
    End Function

End Class
