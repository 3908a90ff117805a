Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives

Partial Public Class FolderStructureWindow
	Inherits Window

End Class
