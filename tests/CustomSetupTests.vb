' These tests drive the setup project. The first places an old reader and a ".new" reader side by
' side and records the reader's path in the current user's registry. It then runs the installer's
' Install and Commit and expects the new file to have replaced the old one. The second builds
' Form1 in a separate AppDomain whose configuration file is the setup assembly's ".config". It
' then compares the form's text box and caption with the TARGETDIR and CHECKBOXA1 values read
' straight from that file.
Imports CustomSetup
Imports Microsoft.Win32

Public Class CustomSetupTests

    <Fact>
    Public Sub CustomAction_SwapsInTheNewReader()
        Dim strFolder As String = F_NewFolder()
        File.WriteAllText(Path.Combine(strFolder, "RssReader.exe"), "old")
        File.WriteAllText(Path.Combine(strFolder, "RssReader.exe.new"), "new")
        ' The installer is expected to find the reader through this Path value; the key is not
        ' removed afterwards.
        Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\Gartelor\RssReader")
        key.SetValue("Path", Path.Combine(strFolder, "RssReader.exe"))
        key.Close()

        F_RunClosingDialogs(Sub()
                                Dim installer As New CustomInstaller()
                                installer.Install(New Hashtable())
                                ' Install runs before Commit, the order an installer runs them in,
                                ' and the swap is checked only after both.
                                installer.Commit(New Hashtable())
                            End Sub)

        Assert.Equal("new", File.ReadAllText(Path.Combine(strFolder, "RssReader.exe")))
        Assert.False(File.Exists(Path.Combine(strFolder, "RssReader.exe.new")))
    End Sub

    ' Form1 reads the setup's config file, so it is made in a domain that has that file.
    <Fact>
    Public Sub Form1_ShowsTheConfiguredTargetAndCaption()
        Dim setup As New AppDomainSetup()
        setup.ApplicationBase = AppDomain.CurrentDomain.BaseDirectory
        ' CodeBase is a URI, so LocalPath turns it into a file path before ".config" is appended.
        setup.ConfigurationFile = New Uri(GetType(Form1).Assembly.CodeBase).LocalPath & ".config"
        Dim domain As AppDomain = AppDomain.CreateDomain("setup", Nothing, setup)
        Try
            ' FormReader derives from MarshalByRefObject, so this returns a proxy: F_Read and
            ' Form1 run inside the new domain, and only the string array crosses back.
            Dim reader As FormReader = CType(domain.CreateInstanceAndUnwrap(GetType(FormReader).Assembly.FullName, GetType(FormReader).FullName), FormReader)
            Dim shown() As String = reader.F_Read()
            Dim config As New Xml.XmlDocument()
            config.Load(setup.ConfigurationFile)
            Assert.Equal(config.SelectSingleNode("//add[@key='TARGETDIR']/@value").Value, shown(0))
            Assert.Equal(config.SelectSingleNode("//add[@key='CHECKBOXA1']/@value").Value, shown(1))
        Finally
            AppDomain.Unload(domain)
        End Try
    End Sub

    Public Class FormReader
        Inherits MarshalByRefObject

        Public Function F_Read() As String()
            Using form As New Form1()
                Return {form.Controls("TextBox1").Text, form.Text}
            End Using
        End Function
    End Class

End Class
