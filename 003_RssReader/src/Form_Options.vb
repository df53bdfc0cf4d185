' Holds the fields, constants and setup code of a Windows Forms options dialog, as one part of a
' partial Form class. The constructor builds the base form and then calls InitializeComponent. The
' Friend WithEvents fields expose the dialog's labels, buttons, check boxes, combo boxes, text
' boxes, group boxes, tab pages and file dialog to event handlers and to other code in the same
' assembly. Public constants give default values. Public fields carry option values and the
' selected tab indexes, which other code can read or set directly. Dispose releases the components
' container together with the form.
Imports Microsoft.VisualBasic
Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Public Class Form_Options
    Inherits System.Windows.Forms.Form

#Region "Dim"
    ''' <summary>
    ''' WithEvents lets methods elsewhere in the class attach to these controls' events through
    ''' Handles clauses. Friend makes the controls reachable from any code in the same assembly.
    ''' </summary>
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Button_Cancel As System.Windows.Forms.Button
    Friend WithEvents Button_Ok As System.Windows.Forms.Button
    Friend WithEvents CheckBox_ShowSystemTrayWarning As System.Windows.Forms.CheckBox
    Friend WithEvents Button_PreviewBgColor As System.Windows.Forms.Button
    Friend WithEvents Button_HeadlinesBgColor As System.Windows.Forms.Button
    Friend WithEvents Button_FeedsBgColor As System.Windows.Forms.Button
    Friend WithEvents ComboBox_Browser As System.Windows.Forms.ComboBox
    Friend WithEvents Button_PreviewFeedTitleBgColor As System.Windows.Forms.Button
    Friend WithEvents Button_PreviewLinks As System.Windows.Forms.Button
    Friend WithEvents GroupBox23 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox_PreviewLinks As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox22 As System.Windows.Forms.GroupBox
    Friend WithEvents Button_PreviewFeedTitle As System.Windows.Forms.Button
    Friend WithEvents TextBox_PreviewFeedTitle As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox21 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox_UseProxy As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox20 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox19 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox_BrowserStatus As System.Windows.Forms.CheckBox
    Friend WithEvents Button_HeadlinesReadColor As System.Windows.Forms.Button
    Friend WithEvents Button_HeadlinesNewColor As System.Windows.Forms.Button
    Friend WithEvents Button_HeadlinesUnreadColor As System.Windows.Forms.Button
    Friend WithEvents Button_HeadlinesImportantColor As System.Windows.Forms.Button
    Friend WithEvents Button_PreviewFeedTitleColor As System.Windows.Forms.Button
    Friend WithEvents Button_PreviewTitleColor As System.Windows.Forms.Button
    Friend WithEvents Button_PreviewLinksColor As System.Windows.Forms.Button
    Friend WithEvents GroupBox24 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox_UseCustomStyleSheet As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GroupBox25 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Button_Browse As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox_StyleSheet As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TextBox_CustomStyleSheetFile As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog_CustomStyleSheetFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TabPage_StyleSheets As System.Windows.Forms.TabPage
    Friend WithEvents CheckBox_UseLocal As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox26 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox_GroupsAndFeedsUnfocused As System.Windows.Forms.TextBox
    Friend WithEvents Button_GroupsAndFeedsUnfocused As System.Windows.Forms.Button
    Friend WithEvents GroupBox27 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox_HeadlinesUnfocused As System.Windows.Forms.TextBox
    Friend WithEvents Button_HeadlinesUnfocused As System.Windows.Forms.Button
    Friend WithEvents GroupBox_Sounds As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox_WAVFile As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_PCBeep As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_NoSound As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox28 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox_ProxyManual As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_ProxyAuto As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox29 As System.Windows.Forms.GroupBox
    Friend WithEvents Button_PreviewDescriptionColor As System.Windows.Forms.Button
    Friend WithEvents Button_PreviewDetailsColor As System.Windows.Forms.Button
    Friend WithEvents Button_PreviewDetails As System.Windows.Forms.Button
    Friend WithEvents TextBox_PreviewDetails As System.Windows.Forms.TextBox
    Friend WithEvents TabPage_Browser As System.Windows.Forms.TabPage
    Friend WithEvents CheckBox_UseAuthentication As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Created by its own field initializer, so it is never Nothing and exists before
    ''' InitializeComponent runs. It is Private and not WithEvents, so no Handles clause can bind to
    ''' its events.
    ''' </summary>
    Private Title As System.Windows.Forms.Label = New System.Windows.Forms.Label()
    ''' <summary>
    ''' Starts as False because it has no initializer.
    ''' </summary>
    Dim col As Boolean
    ''' <summary>
    ''' These Public Const values are compiled into any code that reads them. After changing one,
    ''' callers in other assemblies must be rebuilt to see the new value.
    ''' </summary>
    Public Const DEFAULT_FIRST As Boolean = True
    Public Const DEFAULT_STARTMAXIMIZED As Boolean = False
    Public Const DEFAULT_CHECKFEEDS As Boolean = False
    Public Const DEFAULT_CHECKVERSION As Boolean = True
    Public Const DEFAULT_WAY_TO_MINIMIZE As Integer = 0
    Public Const DEFAULT_SHOWTRAYWARNING As Boolean = True
    Public Const DEFAULT_CHECKUPDATETITLE As Boolean = False
    ''' <summary>
    ''' The three period defaults are 60, 30 and 60. Only m_nPeriod below takes its start value from
    ''' one of these constants.
    ''' </summary>
    Public Const DEFAULT_CHECK_PERIOD As Integer = 60
    Public Const DEFAULT_PERIOD As Integer = 30
    Public Const DEFAULT_POPUP_PERIOD As Integer = 60
    Public Const DEFAULT_SHOWPOPUPG As Boolean = False
    Public Const DEFAULT_SOUND As Integer = 0
    Public Const DEFAULT_PROXYAUTO As Boolean = True
    Public Const DEFAULT_PROXYPORT As Integer = 8080
    Public Const DEFAULT_BROWSER As Integer = 0
    Public Const DEFAULT_BROWSERSTATUS As Boolean = True
    Public Const DEFAULT_STYLESHEET As Integer = 0
    Public Const DEFAULT_USECUSTOMSTYLESHEET As Boolean = False
    Public Const DEFAULT_CUSTOMSTYLESHEETFILE As String = ""
    ''' <summary>
    ''' Distinct from every SHOW_HEADLINE_* code below.
    ''' </summary>
    Public Const DEFAULT_INDEX As Integer = -100
    ''' <summary>
    ''' Five distinct codes from -1 to 3 for the headline display mode. m_nShow starts at 0, which
    ''' equals SHOW_HEADLINE_NEVER.
    ''' </summary>
    Public Const SHOW_HEADLINE_DEFAULT As Integer = -1
    Public Const SHOW_HEADLINE_NEVER As Integer = 0
    Public Const SHOW_HEADLINE_ALWAYS As Integer = 1
    Public Const SHOW_HEADLINE_TRAY_MINIMIZED As Integer = 2
    Public Const SHOW_HEADLINE_TRAY As Integer = 3


    ''' <summary>
    ''' Starts at 30 through DEFAULT_PERIOD, so it follows any change to that constant.
    ''' </summary>
    Public m_nPeriod As Integer = DEFAULT_PERIOD
    ''' <summary>
    ''' Literal 60, which currently equals DEFAULT_CHECK_PERIOD. Changing the constant does not
    ''' change this start value. The same holds for m_nPopupPeriod, m_nWayToMinimize and
    ''' m_nStyleSheet against their DEFAULT_* constants.
    ''' </summary>
    Public m_nCheckPeriod As Integer = 60
    ''' <summary>
    ''' Both tab indexes start at 0, the first tab.
    ''' </summary>
    Public intTabControlOptionsSelected As Integer = 0
    Public intTabControlFontsSelected As Integer = 0
    Public m_nShow As Integer = 0
    Public m_nPopupPeriod As Integer = 60
    Public m_nWayToMinimize As Integer = 0
    Public m_nStyleSheet As Integer = 0
    ''' <summary>
    ''' With no initializer this starts as False, whereas DEFAULT_CHECKVERSION is True. Code that
    ''' wants the default must assign it explicitly.
    ''' </summary>
    Public m_bCheckVersion As Boolean
    ''' <summary>
    ''' Private and starts at 0.
    ''' </summary>
    Private intType As Integer
    ''' <summary>
    ''' Container that Dispose releases. It stays Nothing unless something assigns it, which is why
    ''' Dispose tests it before use.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
#End Region

#Region "Windows Form Designer generated code "

    ''' <summary>
    ''' In Visual Basic, field initializers such as Title and m_nPeriod run right after MyBase.New
    ''' and before InitializeComponent. Their values are therefore already set when the controls are
    ''' built.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' A disposing value of True means an explicit Dispose call. Only in that case are managed
    ''' objects in components released. A finalizer call passes False and skips them.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' Guards against a form whose components container was never created.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs in both cases so the base Form can free its window handle and its own resources.
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
