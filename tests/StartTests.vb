' RssReader started as its own Main starts it. Closing the window ends its process (End), so each
' start runs in a process of its own: this test assembly, run as a program, is that process. Its
' Main sets the options a run here needs, starts Form_Main.Main, and once the window is shown
' writes the feed tree to standard output and closes the window as a user does.
Public Module StartDriver

    <STAThread()>
    Public Sub Main()
        ' The options of every start here; closing ends the program rather than hiding it.
        S_SaveOptions(New RssReader.C_RegistryEdit, {"WayToMinimize", "1"})
        F_RunClosingDialogs(Sub()
                                Dim watch As New Timer()
                                watch.Interval = 200
                                AddHandler watch.Tick, Sub() S_WriteTreeAndClose(watch)
                                watch.Start()
                                RssReader.Form_Main.Main()
                            End Sub)
    End Sub

    Private Sub S_WriteTreeAndClose(ByVal watch As Timer)
        For Each f As Form In Application.OpenForms
            If TypeOf f Is RssReader.Form_Main AndAlso f.Visible Then
                watch.Stop()
                Dim tree As TreeView = CType(f.Controls.Find("TreeView_Feeds", True)(0), TreeView)
                For Each node As TreeNode In tree.Nodes
                    S_WriteNode(node, "")
                Next
                Console.Out.Flush()
                f.Close()
                Exit For
            End If
        Next
    End Sub

    Private Sub S_WriteNode(ByVal node As TreeNode, ByVal strIndent As String)
        Console.WriteLine(strIndent & node.Text)
        For Each child As TreeNode In node.Nodes
            S_WriteNode(child, strIndent & "  ")
        Next
    End Sub

End Module

Public Class StartTests

    Private Const STORAGE As String = "<?xml version=""1.0"" encoding=""utf-8""?><storage>" &
        "<rss version=""2.0""><channel><title>Local news</title><link>http://127.0.0.1:9/</link>" &
        "<url>http://127.0.0.1:9/news.xml</url><description>News</description></channel></rss>" &
        "<ChannelGroup><title>Tech</title><desc>Tech feeds</desc>" &
        "<rss version=""2.0""><channel><title>Tech news</title><link>http://127.0.0.1:9/</link>" &
        "<url>http://127.0.0.1:9/tech.xml</url><description>Tech</description></channel></rss>" &
        "</ChannelGroup></storage>"

    ' Runs the driver above in strFolder, as its own program, and gives back what it wrote.
    Private Shared Function F_Start(ByVal strFolder As String) As String
        Dim info As New ProcessStartInfo("mono", """" & Path.Combine(strFolder, "Tests.exe") & """")
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        info.EnvironmentVariables("HOME") = strFolder
        info.EnvironmentVariables("MONO_IOMAP") = "all"
        Dim reader As Process = Process.Start(info)
        Dim output As Threading.Tasks.Task(Of String) = reader.StandardOutput.ReadToEndAsync()
        ' Closing the window ends the program.
        Dim bClosed As Boolean = reader.WaitForExit(120000)
        If Not bClosed Then reader.Kill()
        Assert.True(bClosed, "still running after two minutes: " & output.Result)
        Return output.Result
    End Function

    <Fact>
    Public Sub Start_ShowsMyFeedsWithTheFeedAndTheGroup_AndClosingKeepsThem()
        ' The program's folder: a copy of this build's output, where RssReader.exe and what it ships sit.
        Dim strFolder As String = F_NewFolder()
        S_CopyProgram(strFolder, True)
        File.WriteAllText(Path.Combine(strFolder, "storage.xml"), STORAGE)

        For Each strStart As String In {"first", "next"}
            Dim lines() As String = F_Start(strFolder).Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
            Assert.True(lines.Length > 0, "no window on the " & strStart & " start")
            Assert.Equal("My feeds", lines(0).TrimEnd())
            Assert.Contains(lines, Function(l) l.StartsWith("  Local news"))
            Assert.Contains(lines, Function(l) l.StartsWith("  Tech"))
            Assert.Contains(lines, Function(l) l.StartsWith("    Tech news"))
        Next
    End Sub

End Class
