Imports InstallStarter.Utils

Imports System.Diagnostics
Imports System.IO
Imports Microsoft.Win32

	
''' <summary>
''' Archive formats recognised by file extension; IsArchive picks the value and UnPack dispatches on
''' it.
''' </summary>
Public Enum ArchTypeEnum
	ZIP
	GZ
	TAR
	BZIP
End Enum

Public Class Utils
	''' <summary>
	''' Matches only the last extension, case-insensitively, and needs a name longer than 4
	''' characters, so "a.gz" returns False; for "data.tar.gz" the last 3 characters are ".gz", so
	''' type becomes GZ and the inner ".tar" is found later when UnPack recurses on the extracted
	''' "data.tar".
	''' </summary>
	Public Shared Function IsArchive(ByVal filename As String, ByRef type As ArchTypeEnum) As Boolean
		If filename.Length > 4 Then
			If (String.Compare(filename, filename.Length - 3, ".gz", 0, 3, True)) = 0 Then
				type = ArchTypeEnum.GZ
				Return True
			ElseIf (String.Compare(filename, filename.Length - 4, ".zip", 0, 4, True)) = 0 Then
				type = ArchTypeEnum.ZIP
				Return True
			ElseIf (String.Compare(filename, filename.Length - 4, ".tar", 0, 4, True)) = 0 Then
				type = ArchTypeEnum.TAR
				Return True
			ElseIf (String.Compare(filename, filename.Length - 4, ".bz2", 0, 4, True)) = 0 Then
				type = ArchTypeEnum.BZIP
				Return True
			End If
		End If
		Return False
	End Function
	
	Private Shared Function IsInsideFolder(ByVal folder As String, ByVal target As String) As Boolean
		' An empty folder falls back to "." so GetFullPath resolves it against the current
		' directory.
		If folder.Length = 0 Then
			folder = "."
		End If
		Dim baseFull As String = Path.GetFullPath(folder)
		If Not baseFull.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
			baseFull += Path.DirectorySeparatorChar
		End If
		Dim targetFull As String = Path.GetFullPath(target)
		If Not targetFull.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
			targetFull += Path.DirectorySeparatorChar
		End If
		Return targetFull.StartsWith(baseFull, StringComparison.OrdinalIgnoreCase)
	End Function

	''' <summary>
	''' The archType parameter is reused as the ByRef output of IsArchive, so each extracted file
	''' that is itself an archive is unpacked again with its own detected type into the same folder;
	''' only non-archive paths reach result, which the caller must create beforehand.
	''' </summary>
	Public Shared Sub UnPack(ByVal packFilename As String, ByVal unpackTo As String, ByVal archType As ArchTypeEnum, ByRef result As Collections.Specialized.StringCollection)
		Dim res As Collections.Specialized.StringCollection
		If archType = ArchTypeEnum.ZIP Then
			res = UnPackZIP(packFilename, unpackTo)
		ElseIf archType = ArchTypeEnum.GZ Then
			res = UnPackGZIP(packFilename, unpackTo)
		ElseIf archType = ArchTypeEnum.TAR Then
			res = UnPackTAR(packFilename, unpackTo)
		ElseIf archType = ArchTypeEnum.BZIP Then
			res = UnPackBZIP(packFilename, unpackTo)
		End If
		
		Dim i As Integer
		For i = 0 To res.Count - 1
			If IsArchive(res(i), archType) Then
				UnPack(res(i), unpackTo, archType, result)
			Else
				result.Add(res(i))
			End If
		Next
	End Sub
		
	''' <summary>
	''' Exits the whole process if the archive is missing; otherwise returns only files written
	''' directly into unpackTo, which must end with a separator because paths are built by
	''' concatenation.
	''' </summary>
	Public Shared Function UnPackZIP(ByVal packFilename As String, ByVal unpackTo As String) As Collections.Specialized.StringCollection
		Dim result As Collections.Specialized.StringCollection
		
		If File.Exists(packFilename) Then
			Dim inb As New ICSharpCode.SharpZipLib.Zip.ZipInputStream(File.OpenRead(packFilename))
			Dim oneFile As FileStream
			Dim bufSize As Integer
			Dim dir As String
			Dim zipdir As String
			Dim name As String
			Dim entry As ICSharpCode.SharpZipLib.Zip.ZipEntry
			
			Try
				entry = inb.GetNextEntry()
				result = New Collections.Specialized.StringCollection()
				' zipdir holds the folder for the file entries that follow; a directory entry
				' changes it, and each file is written there under its bare file name, ignoring
				' the entry's own directory part.
				zipdir = unpackTo
				While Not (entry Is Nothing)
					dir = Path.GetDirectoryName(entry.Name)
					name = Path.GetFileName(entry.Name)
					
					If name <> String.Empty Then
						If zipdir IsNot Nothing Then
							oneFile = File.Create(zipdir + name)
							bufSize = 2048
							Dim buf(bufSize - 1) As Byte
							' bufSize is reused as the byte count of each read, so the loop ends
							' when the entry's data is exhausted and Read returns 0.
							While bufSize > 0
								bufSize = inb.Read(buf, 0, buf.Length)
								If bufSize > 0 Then
									oneFile.Write(buf, 0, bufSize)
								End If
							End While
							
							oneFile.Close()
							' Files placed in a subfolder are extracted but not reported back, so
							' the caller neither re-examines nor deletes them.
							If zipdir = unpackTo Then
								result.Add(zipdir + name)
							End If
						End If
					Else
						' A directory entry has an empty file name; its folder is accepted only if
						' IsInsideFolder places it under unpackTo.
						Dim entryDir As String = unpackTo + dir + "\"
						If IsInsideFolder(unpackTo, entryDir) Then
							zipdir = entryDir
							If Not Directory.Exists(zipdir) Then
								Directory.CreateDirectory(zipdir)
							End If
						Else
							' With zipdir set to Nothing, the file entries that follow are skipped
							' until the next accepted directory entry.
							zipdir = Nothing
						End If
					End If
					entry = inb.GetNextEntry()
				End While
			Finally
				inb.Close()
				If oneFile IsNot Nothing Then oneFile.Close()
			End Try
		Else
			MsgBox("Auto update failed, file " + packFilename + " is missing. Try to update program manually, info and download at http://www.newsfeed-app.example")
			End
		End If
		
		Return result
	End Function
	
	''' <summary>
	''' Writes a single output file whose name is the archive name minus its last extension, e.g.
	''' "data.tar.gz" becomes unpackTo + "data.tar", and returns that one path.
	''' </summary>
	Public Shared Function UnPackGZIP(ByVal packFilename As String, ByVal unpackTo As String) As Collections.Specialized.StringCollection
		Dim bufSize As Integer = 2048
		Dim buf(bufSize) As Byte
		Dim size As Integer
		Dim filename As String = unpackTo + System.IO.Path.GetFileNameWithoutExtension(packFilename)
		Dim inb As IO.Stream = New ICSharpCode.SharpZipLib.GZip.GZipInputStream(System.IO.File.OpenRead(packFilename))
		Dim oneFile As IO.FileStream = System.IO.File.Create(filename)
		Try
			While (True)
				size = inb.Read(buf, 0, bufSize)
				If size > 0 Then
					oneFile.Write(buf, 0, size)
				Else
					Exit While
				End If
			End While
			oneFile.Flush()
		Finally
			oneFile.Close()
			inb.Close()
		End Try
		
		Dim result As New Collections.Specialized.StringCollection()
		result.Add(filename)
		
		Return result
	End Function

	''' <summary>
	''' Uses the same directory-entry and zipdir handling as UnPackZIP, but an OpenRead failure
	''' propagates instead of ending the process.
	''' </summary>
	Public Shared Function UnPackTAR(ByVal packFilename As String, ByVal unpackTo As String) As Collections.Specialized.StringCollection
		Dim inb As ICSharpCode.SharpZipLib.Tar.TarInputStream
		Dim oneFile As FileStream
		Dim result As Collections.Specialized.StringCollection
		
		Try
			Dim dir As String
			Dim zipdir As String
			Dim name As String
			Dim entry As ICSharpCode.SharpZipLib.Tar.TarEntry
			
			inb = New ICSharpCode.SharpZipLib.Tar.TarInputStream(File.OpenRead(packFilename))
			entry = inb.GetNextEntry()
			result = New Collections.Specialized.StringCollection()
			zipdir = unpackTo
			While Not (entry Is Nothing)
				dir = Path.GetDirectoryName(entry.Name)
				name = Path.GetFileName(entry.Name)
				
				If name <> String.Empty Then
					If zipdir IsNot Nothing Then
						oneFile = File.Create(zipdir + name)
						Dim bufSize As Integer
						bufSize = 2048
						Dim buf(bufSize - 1) As Byte
						While bufSize > 0
							bufSize = inb.Read(buf, 0, buf.Length)
							If bufSize > 0 Then
								oneFile.Write(buf, 0, bufSize)
							End If
						End While
						
						oneFile.Close()
						If zipdir = unpackTo Then
							result.Add(zipdir + name)
						End If
					End If
				Else
					Dim entryDir As String = unpackTo + dir + "\"
					If IsInsideFolder(unpackTo, entryDir) Then
						zipdir = entryDir
						If Not Directory.Exists(zipdir) Then
							Directory.CreateDirectory(zipdir)
						End If
					Else
						zipdir = Nothing
					End If
				End If
				entry = inb.GetNextEntry()
			End While
		Finally
			If inb IsNot Nothing Then inb.Close()
			If oneFile IsNot Nothing Then oneFile.Close()
		End Try
		Return result
	End Function

	''' <summary>
	''' Output naming matches UnPackGZIP: "app.bz2" becomes unpackTo + "app".
	''' </summary>
	Public Shared Function UnPackBZIP(ByVal packFilename As String, ByVal unpackTo As String) As Collections.Specialized.StringCollection
		Dim inb As FileStream
		Dim oneFile As FileStream
		Dim filename As String
		
		Try
			inb = File.OpenRead(packFilename)
			filename = unpackTo + Path.GetFileNameWithoutExtension(packFilename)
			oneFile = File.Create(filename)
			' Passing False keeps both streams open, so the Finally block owns closing them.
			ICSharpCode.SharpZipLib.BZip2.BZip2.Decompress(inb, oneFile, False)
			oneFile.Flush()
		Finally
			If inb IsNot Nothing Then inb.Close()
			If oneFile IsNot Nothing Then oneFile.Close()
		End Try
		
		Dim result As New Collections.Specialized.StringCollection()
		result.Add(filename)
		
		Return result
	End Function

End Class

Public Class Starter

	''' <summary>
	''' Expects the downloaded archive path as the first argument and does nothing when it is
	''' absent.
	''' </summary>
	<STAThread()> _
	Public Shared Sub Main()
		Dim files As New Collections.Specialized.StringCollection()
		
		Dim pack As String
		Dim regKey As RegistryKey
		Dim args() As String
		Dim unpackTo As String
		
		args = Environment.GetCommandLineArgs()
		If args.Length < 2 Then
			Exit Sub
		End If

		pack = args(1)
		unpackTo = Path.GetDirectoryName(pack)
		Try
			' The trailing backslash is required because the unpack routines append entry names
			' straight onto this folder string.
			UnPack(pack, unpackTo + "\", ArchTypeEnum.ZIP, files)
		Catch exp As Exception
			MsgBox("Error while unpacking new RssReader", MsgBoxStyle.Critical)
			End
		End Try
		
		Dim exePath As String = ""
		' CreateSubKey opens each level or creates it if missing, so a fresh machine yields an
		' empty Path value and the manual-update message rather than an exception.
		regKey = Registry.CurrentUser.CreateSubKey("Software")
		regKey = regKey.CreateSubKey("Gartelor")
		regKey = regKey.CreateSubKey("RssReaderPath")
		exePath = regKey.GetValue("Path", "")
		regKey.Close()
		
		If exePath.Length > 0 Then
			Dim installPath As String
			' The stored value may be the executable or its folder; "C:\App\x.exe" gives install
			' folder "C:\App", while "C:\App" keeps the folder and gets the executable name
			' appended.
			If Right(exePath, 4).ToLower = ".exe" Then
				installPath = Path.GetDirectoryName(exePath)
			Else
				installPath = exePath
				exePath = exePath + "/RssReader.exe"
			End If
			Dim i As Integer
			Dim msiArgs As String
			
			Dim oProcess As Process
			Try
				oProcess = New Process()
				' Each quiet removal waits for msiexec to finish, so the two uninstalls run in
				' turn and complete before the new package is installed.
				msiArgs = "/x{626639DD-5D0D-4787-9192-568C6C808AC6} /q REBOOT=ReallySuppress"
				oProcess.StartInfo = New ProcessStartInfo("MsiExec.exe", msiArgs)
				oProcess.Start()
				oProcess.WaitForExit()
				oProcess.Close()
				msiArgs = "/X{825D568B-287E-4858-B463-74321B7A0EA8} /q REBOOT=ReallySuppress"
				oProcess.StartInfo = New ProcessStartInfo("MsiExec.exe", msiArgs)
				oProcess.Start()
				oProcess.WaitForExit()
				oProcess.Close()
			Catch exp As Exception
				MsgBox("Error while uninstalling old RssReader", MsgBoxStyle.Critical)
				End
			End Try
			
			Try
				oProcess = New Process()
				' Installs the extracted Setup.msi from the archive's folder with basic UI into
				' the previously recorded install folder.
				msiArgs = "/i """ + unpackTo + "\Setup.msi"" /qb REBOOT=ReallySuppress TARGETDIR=""" + installPath + """"
				oProcess.StartInfo = New ProcessStartInfo("MsiExec.exe", msiArgs)
				oProcess.Start()
				oProcess.WaitForExit()
				oProcess.Close()
			Catch exp As Exception
				MsgBox("Error while installing new RssReader", MsgBoxStyle.Critical)
				End
			End Try
			
			' Cleanup is best effort: a file that cannot be deleted is skipped silently, and the
			' downloaded archive itself is removed last.
			For i = 0 To files.Count - 1
				Try
					File.Delete(files(i))
				Catch
				End Try
			Next
			
			Try
				File.Delete(args(1))
			Catch
			End Try

			' Starts the installed executable from the path resolved above, which the installer is
			' expected to have written.
			Process.Start(exePath)
		Else
			MsgBox("Auto update failed, registry key is missing. Try to update program manually, info and download at http://www.newsfeed-app.example")
		End If

	End Sub
End Class
