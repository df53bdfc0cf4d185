''' <summary>
''' Measures elapsed time and managed heap size (GC.GetTotalMemory without forcing a collection)
''' between points. S_SetPoint records a baseline, S_SetPointDiff computes the time and byte change
''' since the last baseline and then makes now the new baseline, and F_SystemState reports the
''' stored byte count.
''' </summary>
Public Class C_Trace
    Private _dt As DateTime
    Private _bytes As Long

    Public Sub New()
        _dt = DateTime.Now
    End Sub

    Public Sub S_SetPoint(ByVal strState As String)
        _dt = DateTime.Now
        _bytes = GC.GetTotalMemory(False)
    End Sub

    Public Sub S_SetPointDiff(ByVal strState As String)
        Dim ts As TimeSpan = DateTime.Now.Subtract(_dt)
        Dim bytes As Long = GC.GetTotalMemory(False)
        Dim diff As Long = bytes - _bytes
        _bytes = bytes
        _dt = DateTime.Now
        _bytes = GC.GetTotalMemory(False)
    End Sub

    Private Function F_SystemState() As String
        Return "total memory: " + _bytes.ToString
    End Function
End Class
