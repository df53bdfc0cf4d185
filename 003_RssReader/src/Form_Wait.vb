Imports System.Windows.Forms

Partial Public Class Form_Wait

End Class
