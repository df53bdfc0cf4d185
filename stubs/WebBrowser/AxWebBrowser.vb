' Stand-in for Internet Explorer's ActiveX web browser control (AxSHDocVw, SHDocVw and mshtml
' interop), which needs COM and can't be had here. It renders nothing: it shows the text of the
' file or address it was sent to in a read-only box, keeps the history that Back and Forward walk,
' raises NavigateComplete2 after each navigation and records each script it is asked to run.

Namespace AxSHDocVw

    Public Class DWebBrowserEvents2_ProgressChangeEvent
        Public progress As Integer
        Public progressMax As Integer
    End Class

    Public Class DWebBrowserEvents2_StatusTextChangeEvent
        Public text As String
    End Class

    Public Class DWebBrowserEvents2_NavigateComplete2Event
        Public pDisp As Object
        Public uRL As Object
        Public Sub New(ByVal pDisp As Object, ByVal uRL As Object)
            Me.pDisp = pDisp
            Me.uRL = uRL
        End Sub
    End Class

    Public Class DWebBrowserEvents2_NewWindow2Event
        Public ppDisp As Object
        Public cancel As Boolean
    End Class

    Public Delegate Sub DWebBrowserEvents2_ProgressChangeEventHandler(ByVal sender As Object, ByVal e As DWebBrowserEvents2_ProgressChangeEvent)
    Public Delegate Sub DWebBrowserEvents2_StatusTextChangeEventHandler(ByVal sender As Object, ByVal e As DWebBrowserEvents2_StatusTextChangeEvent)
    Public Delegate Sub DWebBrowserEvents2_NavigateComplete2EventHandler(ByVal sender As Object, ByVal e As DWebBrowserEvents2_NavigateComplete2Event)
    Public Delegate Sub DWebBrowserEvents2_NewWindow2EventHandler(ByVal sender As Object, ByVal e As DWebBrowserEvents2_NewWindow2Event)

    Public Class AxWebBrowser
        Inherits UserControl
        Implements System.ComponentModel.ISupportInitialize

        Public Event ProgressChange As DWebBrowserEvents2_ProgressChangeEventHandler
        Public Event StatusTextChange As DWebBrowserEvents2_StatusTextChangeEventHandler
        Public Event NavigateComplete2 As DWebBrowserEvents2_NavigateComplete2EventHandler
        Public Event NewWindow2 As DWebBrowserEvents2_NewWindow2EventHandler

        Public StatusBar As Boolean
        Public RegisterAsBrowser As Boolean
        Public OcxState As AxHost.State
        ' The address shown now, and every script that the page was asked to run.
        Public LocationURL As String = ""
        Public ReadOnly Scripts As New List(Of String)

        Private m_textBox As New TextBox
        Private m_history As New List(Of String)
        Private m_position As Integer = -1
        Private m_document As New mshtml.HTMLDocument(Me)

        Public Sub New()
            m_textBox.Multiline = True
            m_textBox.ReadOnly = True
            m_textBox.ScrollBars = ScrollBars.Both
            m_textBox.Dock = DockStyle.Fill
            Controls.Add(m_textBox)
        End Sub

        Public ReadOnly Property Document() As Object
            Get
                Return m_document
            End Get
        End Property

        Public ReadOnly Property Application() As Object
            Get
                Return Me
            End Get
        End Property

        Public Sub Navigate2(ByRef URL As Object)
            m_history.RemoveRange(m_position + 1, m_history.Count - m_position - 1)
            m_history.Add(CStr(URL))
            m_position = m_history.Count - 1
            S_Show()
        End Sub

        Public Sub Refresh2()
            If m_position >= 0 Then S_Show()
        End Sub

        Public Sub GoBack()
            If m_position <= 0 Then Throw New InvalidOperationException("No page to go back to")
            m_position -= 1
            S_Show()
        End Sub

        Public Sub GoForward()
            If m_position >= m_history.Count - 1 Then Throw New InvalidOperationException("No page to go forward to")
            m_position += 1
            S_Show()
        End Sub

        Private Sub S_Show()
            LocationURL = m_history(m_position)
            Dim strFile As String = LocationURL.Replace("\", IO.Path.DirectorySeparatorChar)
            If strFile.StartsWith("file://") Then strFile = New Uri(strFile).LocalPath
            ' In this stub a local file's raw text, or else the address itself, is shown and no
            ' HTML is rendered, unlike the real control, which loads and renders the page.
            If IO.File.Exists(strFile) Then
                m_textBox.Text = IO.File.ReadAllText(strFile)
            Else
                m_textBox.Text = LocationURL
            End If
            ' Here NavigateComplete2 is raised before the navigating call returns, whereas the
            ' real control raises it asynchronously once loading finishes.
            RaiseEvent NavigateComplete2(Me, New DWebBrowserEvents2_NavigateComplete2Event(Me, LocationURL))
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

    End Class

End Namespace

Namespace mshtml

    Public Interface IHTMLWindow2
        Sub focus()
        Function execScript(ByVal code As String, Optional ByVal language As String = "JScript") As Object
    End Interface

    Public Interface IHTMLDocument2
        ReadOnly Property parentWindow() As IHTMLWindow2
    End Interface

    Public Class HTMLDocument
        Implements IHTMLDocument2, IHTMLWindow2

        Private m_browser As AxSHDocVw.AxWebBrowser

        Public Sub New(ByVal browser As AxSHDocVw.AxWebBrowser)
            m_browser = browser
        End Sub

        Public ReadOnly Property parentWindow() As IHTMLWindow2 Implements IHTMLDocument2.parentWindow
            Get
                Return Me
            End Get
        End Property

        Public Sub focus() Implements IHTMLWindow2.focus
            m_browser.Focus()
        End Sub

        ''' <summary>
        ''' In this stub the code is only added to Scripts and Nothing is returned, so no script
        ''' runs, unlike execScript in Internet Explorer, which executes it.
        ''' </summary>
        Public Function execScript(ByVal code As String, Optional ByVal language As String = "JScript") As Object Implements IHTMLWindow2.execScript
            m_browser.Scripts.Add(code)
            Return Nothing
        End Function
    End Class

End Namespace
