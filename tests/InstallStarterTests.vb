Imports ICSharpCode.SharpZipLib.Zip
Imports InstallStarter
Imports Microsoft.Win32

Public Class InstallStarterTests

    ' Writes a zip holding the given entries; a name ending in "/" is a folder entry.
    Private Shared Sub S_WriteZip(ByVal strPath As String, ByVal ParamArray entries() As String)
        ' Each entry's body is "content of " plus its name in ASCII, which the unpack tests read
        ' back to check where each file landed.
        Using zip As New ZipOutputStream(File.Create(strPath))
            For Each strName As String In entries
                zip.PutNextEntry(New ZipEntry(strName))
                If Not strName.EndsWith("/") Then
                    Dim data() As Byte = Text.Encoding.ASCII.GetBytes("content of " & strName)
                    zip.Write(data, 0, data.Length)
                End If
            Next
        End Using
    End Sub

    Private Shared Function F_StubsFolder() As String
        Dim folder As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        ' Walks up from the test's base folder until it reaches one that holds "stubs"; that
        ' folder is put first on the starter's PATH below, next to the MSIEXEC_LOG variable that
        ' the test reads back.
        While Not Directory.Exists(Path.Combine(folder.FullName, "stubs"))
            folder = folder.Parent
        End While
        Return Path.Combine(folder.FullName, "stubs")
    End Function

    <Fact>
    Public Sub Starter_UnpacksInstallsCleansUpAndStartsTheReader()
        Dim strFolder As String = F_NewFolder()
        Dim strApp As String = Path.Combine(strFolder, "app")
        Dim strDownload As String = Path.Combine(strFolder, "download")
        Directory.CreateDirectory(strApp)
        Directory.CreateDirectory(strDownload)
        ' The reader that the installer leaves behind: here a script that tells it was started.
        File.WriteAllText(Path.Combine(strApp, "RssReader.exe"), "#!/bin/sh" & vbLf & "touch """ & strFolder & "/started""" & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(strApp, "RssReader.exe")).WaitForExit()
        Dim strPack As String = Path.Combine(strDownload, "update.zip")
        ' The package holds the installer and a readme; both are expected gone from the download
        ' folder after the run.
        S_WriteZip(strPack, "Setup.msi", "readme.txt")

        Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\Gartelor\RssReaderPath")
        ' The key points to the script above, which is how a successful run leaves the started
        ' marker.
        key.SetValue("Path", Path.Combine(strApp, "RssReader.exe"))
        key.Close()

        ' The starter runs as a separate mono process with the package path as its one argument,
        ' quoted so that paths with spaces survive.
        Dim info As New ProcessStartInfo("mono", """" & New Uri(GetType(Starter).Assembly.CodeBase).LocalPath & """ """ & strPack & """")
        info.UseShellExecute = False
        info.RedirectStandardError = True
        info.EnvironmentVariables("PATH") = F_StubsFolder() & ":" & Environment.GetEnvironmentVariable("PATH")
        info.EnvironmentVariables("MSIEXEC_LOG") = Path.Combine(strFolder, "msiexec.log")
        Dim starter As Process = Process.Start(info)
        ' Standard error is read to its end before waiting, so a full pipe can't stall the child,
        ' and its text becomes the message of each failed assertion below.
        Dim strErrors As String = starter.StandardError.ReadToEnd()
        Assert.True(starter.WaitForExit(60000), strErrors)
        Assert.True(File.Exists(Path.Combine(strFolder, "msiexec.log")), strErrors)

        Dim calls() As String = File.ReadAllLines(Path.Combine(strFolder, "msiexec.log"))
        ' Three installer calls are expected: two uninstall calls with fixed codes, then the
        ' install of Setup.msi with TARGETDIR set to the reader's folder.
        Assert.Equal(3, calls.Length)
        Assert.StartsWith("/x{626639DD-5D0D-4787-9192-568C6C808AC6}", calls(0))
        Assert.StartsWith("/X{825D568B-287E-4858-B463-74321B7A0EA8}", calls(1))
        Assert.Contains("Setup.msi", calls(2))
        Assert.EndsWith("TARGETDIR=" & strApp, calls(2))
        ' An empty download folder shows that the package and what was unpacked from it were
        ' deleted.
        Assert.Empty(Directory.GetFiles(strDownload))
        ' The marker may appear after the starter exits, so it is polled for up to 5 seconds, 50
        ' times 100 ms.
        For i As Integer = 1 To 50
            If File.Exists(Path.Combine(strFolder, "started")) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.True(File.Exists(Path.Combine(strFolder, "started")))
    End Sub

    <Fact>
    Public Sub IsArchive_KnowsEachExtension()
        Dim type As ArchTypeEnum
        ' The type is chosen by extension, in any case as "pack.ZIP" shows; a bare ".zip" with
        ' nothing before the dot is refused.
        Assert.True(Utils.IsArchive("pack.gz", type)) : Assert.Equal(ArchTypeEnum.GZ, type)
        Assert.True(Utils.IsArchive("pack.ZIP", type)) : Assert.Equal(ArchTypeEnum.ZIP, type)
        Assert.True(Utils.IsArchive("pack.tar", type)) : Assert.Equal(ArchTypeEnum.TAR, type)
        Assert.True(Utils.IsArchive("pack.bz2", type)) : Assert.Equal(ArchTypeEnum.BZIP, type)
        Assert.False(Utils.IsArchive("pack.txt", type))
        Assert.False(Utils.IsArchive(".zip", type))
    End Sub

    <Fact>
    Public Sub UnPack_WritesFolderEntriesIntoTheirFolder()
        Dim strFolder As String = F_NewFolder()
        S_WriteZip(Path.Combine(strFolder, "pack.zip"), "top.txt", "docs/", "docs/inner.txt")
        Dim files As New Specialized.StringCollection()
        ' The target is passed with a trailing backslash, and the folder entry docs/ must yield
        ' docs/inner.txt beneath it.
        Utils.UnPack(Path.Combine(strFolder, "pack.zip"), strFolder & "\", ArchTypeEnum.ZIP, files)
        Assert.Equal("content of docs/inner.txt", File.ReadAllText(Path.Combine(strFolder, "docs", "inner.txt")))
        Assert.Equal("content of top.txt", File.ReadAllText(Path.Combine(strFolder, "top.txt")))
        ' Only the top-level files are handed back to be deleted after the install.
        Assert.Equal(1, files.Count)
    End Sub

    <Fact>
    Public Sub UnPack_OpensArchivesInsideTheArchive()
        Dim strFolder As String = F_NewFolder()
        Dim strInner As String = F_NewFolder()
        S_WriteZip(Path.Combine(strInner, "inner.zip"), "Setup.msi")
        ' inner.zip and notes.txt.gz are built first in another folder and then stored as entries,
        ' so the outer package holds one zip and one gzip file.
        Using gz As New ICSharpCode.SharpZipLib.GZip.GZipOutputStream(File.Create(Path.Combine(strInner, "notes.txt.gz")))
            Dim data() As Byte = Text.Encoding.ASCII.GetBytes("notes")
            gz.Write(data, 0, data.Length)
        End Using
        Using zip As New ZipOutputStream(File.Create(Path.Combine(strFolder, "pack.zip")))
            For Each strName As String In {"inner.zip", "notes.txt.gz"}
                zip.PutNextEntry(New ZipEntry(strName))
                Dim data() As Byte = File.ReadAllBytes(Path.Combine(strInner, strName))
                zip.Write(data, 0, data.Length)
            Next
        End Using
        Dim files As New Specialized.StringCollection()
        Utils.UnPack(Path.Combine(strFolder, "pack.zip"), strFolder & "\", ArchTypeEnum.ZIP, files)
        ' Both inner archives are opened into the target: inner.zip yields Setup.msi, and
        ' notes.txt.gz yields notes.txt, its name without ".gz".
        Assert.Equal("content of Setup.msi", File.ReadAllText(Path.Combine(strFolder, "Setup.msi")))
        Assert.Equal("notes", File.ReadAllText(Path.Combine(strFolder, "notes.txt")))
        ' Two names are expected in the list of files to delete after the install.
        Assert.Equal(2, files.Count)
    End Sub

    ' A damaged package stops the unpacking, so that no part of it gets installed.
    <Fact>
    Public Sub UnPack_FailsOnATruncatedZipOrADamagedGzipInside()
        Dim strFolder As String = F_NewFolder()
        S_WriteZip(Path.Combine(strFolder, "pack.zip"), "Setup.msi", "readme.txt")
        Dim data() As Byte = File.ReadAllBytes(Path.Combine(strFolder, "pack.zip"))
        ' The package is cut to a third of its bytes, so that a 300-byte zip keeps only its first
        ' 100 and its entries can't be read to their end.
        File.WriteAllBytes(Path.Combine(strFolder, "pack.zip"), data.Take(data.Length / 3).ToArray())
        Dim files As New Specialized.StringCollection()
        ' ThrowsAny accepts any exception type, since only the failure matters here.
        Assert.ThrowsAny(Of Exception)(Sub() Utils.UnPack(Path.Combine(strFolder, "pack.zip"), strFolder & "\", ArchTypeEnum.ZIP, files))

        ' This package is itself a complete zip; only its one .gz entry can't be read, so the
        ' failure has to come from opening the inner archive.
        Using zip As New ZipOutputStream(File.Create(Path.Combine(strFolder, "gz.zip")))
            zip.PutNextEntry(New ZipEntry("notes.txt.gz"))
            zip.Write({31, 139, 8, 0, 0, 0, 0, 0, 0, 3, 1, 2, 3, 4, 5, 6}, 0, 16)
        End Using
        Assert.ThrowsAny(Of Exception)(Sub() Utils.UnPack(Path.Combine(strFolder, "gz.zip"), strFolder & "\", ArchTypeEnum.ZIP, files))
    End Sub

    <Fact>
    Public Sub UnPack_SkipsEntriesOfAFolderOutsideTheTarget()
        Dim strParent As String = F_NewFolder()
        Dim strFolder As String = Path.Combine(strParent, "target")
        Directory.CreateDirectory(strFolder)
        ' The target sits one folder inside a fresh parent, so an entry path starting with "../"
        ' would point into that parent.
        S_WriteZip(Path.Combine(strFolder, "pack.zip"), "ok.txt", "../evil/", "../evil/payload.txt")
        Dim files As New Specialized.StringCollection()
        Utils.UnPack(Path.Combine(strFolder, "pack.zip"), strFolder & "\", ArchTypeEnum.ZIP, files)
        ' The entry must be written neither outside the target nor flattened into it, while the
        ' plain entry still lands.
        Assert.False(File.Exists(Path.Combine(strParent, "evil", "payload.txt")))
        Assert.False(File.Exists(Path.Combine(strFolder, "payload.txt")))
        Assert.True(File.Exists(Path.Combine(strFolder, "ok.txt")))
    End Sub

End Class
