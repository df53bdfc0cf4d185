#Region "Imports"
Option Strict On
Option Explicit On 

Imports System.Threading
Imports Microsoft.Win32
Imports System.Web.HttpUtility
Imports System.Security.Permissions
Imports mshtml
#End Region

Partial Public Class Form_Main
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

End Class
