Option Strict Off

Imports System.ComponentModel
Imports System.Configuration.Install
Imports System.IO
Imports Microsoft.Win32

''' <summary>
''' RunInstaller(True) lets installer tooling find and run this class as a custom action.
''' </summary>
<RunInstallerAttribute(True)> Public Class CustomInstaller
    Inherits Installer

#Region " Component Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Installer overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
    End Sub

#End Region

    Public Overrides Sub Install(ByVal stateSaver As System.Collections.IDictionary)
        MyBase.Install(stateSaver)

        ' Install and Commit both run the swap; the second pass finds no .new file and does
        ' nothing.
        Call performCommitActions(False)
    End Sub
    Public Overrides Sub Commit(ByVal stateSaver As System.Collections.IDictionary)
        MyBase.Commit(stateSaver)
        MsgBox("Commit")
        Call performCommitActions(False)
    End Sub

    Private Sub performCommitActions(ByVal bStart As Boolean)
        MsgBox("Actions")
        Try
            Dim sPath As String = ""
            ' CreateSubKey makes missing keys, so a first run reads an empty Path. Every error
            ' here only reaches a message box and never fails setup.
            Dim rkey As RegistryKey = Registry.CurrentUser.CreateSubKey("Software")
            rkey = rkey.CreateSubKey("Gartelor")
            rkey = rkey.CreateSubKey("RssReader")
            sPath = rkey.GetValue("Path", "")
            rkey.Close()

            ' Path holds the exe's full path: C:\Apps\RssReader.exe gives C:\Apps.
            Dim instdir As String = Path.GetDirectoryName(sPath)
            If File.Exists(instdir & "\RssReader.exe.new") Then
                MsgBox("Move " & instdir & "\RssReader.exe.new to " & instdir & "\RssReader.exe")
                ' A plain move fails when the target exists, so copy over it and then delete.
                ' If the copy fails, the .new file stays for the next run.
                System.IO.File.Copy(instdir & "\RssReader.exe.new", instdir & "\RssReader.exe", True)
                System.IO.File.Delete(instdir & "\RssReader.exe.new")
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub SetRunAtStartup(ByVal app_name As String, _
            ByVal app_path As String, _
            Optional ByVal run_at_startup As Boolean = True)
        On Error GoTo ErrorExit
        ' Open the Run registry key.
        Dim start_key As RegistryKey = Registry.CurrentUser.OpenSubKey( _
            "Software\Microsoft\Windows\CurrentVersion\Run", True)

        ' Add or remove our program's entry in the key's values.
        If start_key Is Nothing Then Exit Sub
        If run_at_startup Then
            start_key.SetValue(app_name, app_path)
        Else
            ' DeleteValue throws on a missing name, hence the check.
            If start_key.GetValue(app_name, Nothing) IsNot Nothing Then _
                start_key.DeleteValue(app_name)
        End If

        ' Close the key.
        start_key.Close()

        Exit Sub
ErrorExit:
    End Sub

End Class
