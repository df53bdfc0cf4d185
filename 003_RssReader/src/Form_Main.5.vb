Imports System.Drawing.Printing

Partial Public Class Form_Main
    Inherits System.Windows.Forms.Form

#Region " SortHeadlinesTreeView "

#End Region

#Region " Define the menu and toolbar "

#End Region

#Region " Instantiate the headlines sort method and the feed filter "

#End Region


End Class
