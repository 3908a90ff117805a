Imports System.Windows.Media.Animation
Imports BRANODEX.Services
Imports BRANODEX.Controls
Imports GalmeRen.frmAddItem
Imports GalmeRen.Structuren
Imports GalmeRen.SchemaLogica
Imports BRANODEX.Domain
Imports System.Net.Mime.MediaTypeNames
Imports BRANODEX.File.DigiRecord
Imports PM.Base
Imports SortableWPFGridView
Imports BRANODEX.File.Registration

Partial Public Class FolderStructureWindow
    Inherits System.Windows.Window


End Class
