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

    ''' <summary>
    ''' Being WithEvents, these fields can be named in Handles clauses anywhere in this partial
    ''' class, and reassigning one moves its handlers to the new control. Renaming a field means
    ''' renaming it in every Handles clause too.
    ''' </summary>
    Friend WithEvents optUWVsTab3 As System.Windows.Controls.RadioButton
    Friend WithEvents optInspectiesTab3 As System.Windows.Controls.RadioButton
    Friend WithEvents optOverigeTab3 As System.Windows.Controls.RadioButton
    Friend WithEvents txtInfoTekstTab3 As System.Windows.Controls.TextBlock
    Friend WithEvents optAlleSchemasTab3 As System.Windows.Controls.RadioButton
    Friend WithEvents optSpecifiekSchemaTab3 As System.Windows.Controls.RadioButton
    Friend WithEvents cmbSchemasTab3_2 As FilteredComboBox
    Friend WithEvents txtInfoTekstTab3_Copy As System.Windows.Controls.TextBlock
    Friend WithEvents lvwTest As SortableListView
    Friend WithEvents txtInfoTekstTab3_Copy1 As System.Windows.Controls.TextBlock

End Class
