<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Shared by the tests: runs code on a thread of its own with a closer that answers every
' message box the code opens, so that modal dialogs don't stop a run.
Public Module TestUtil

    ' Runs action on a new STA thread; while it runs, every open modal form other than those
    ' in keep is closed. Rethrows what the action threw.
    Public Sub F_RunClosingDialogs(ByVal action As Action)
        Dim failure As Exception = Nothing
        Dim worker As New Threading.Thread(Sub()
                                               Dim closer As New Timer()
                                               closer.Interval = 200
                                               AddHandler closer.Tick, Sub() S_CloseModalForms()
                                               closer.Start()
                                               Try
                                                   action()
                                               Catch ex As Exception
                                                   failure = ex
                                               Finally
                                                   closer.Stop()
                                                   BeforeClose = Nothing
                                               End Try
                                           End Sub)
        worker.SetApartmentState(Threading.ApartmentState.STA)
        worker.Start()
        worker.Join()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    Public Property ClosedDialogs As New List(Of String)

    ' Given each modal form before the closer closes it, to fill in what a user enters there.
    Public Property BeforeClose As Action(Of Form)

    Private Sub S_CloseModalForms()
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.Modal Then
                ClosedDialogs.Add(f.Text)
                If BeforeClose IsNot Nothing Then BeforeClose.Invoke(f)
                f.DialogResult = DialogResult.OK
                f.Close()
            End If
        Next
    End Sub

    ' A fresh folder under the temporary folder.
    Public Function F_NewFolder() As String
        Dim strPath As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(strPath)
        Return strPath
    End Function

End Module
