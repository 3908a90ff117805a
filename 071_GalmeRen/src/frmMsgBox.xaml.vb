Imports System.Windows
Imports System.Windows.Controls

Partial Public Class frmMsgBox


End Class
