' Declares part of a WPF window that implements property-change notification. This part holds no
' logic, only a private check box reference and Friend fields for text blocks and images. The
' fields are declared WithEvents so that Handles clauses can bind event handlers to these
' elements.
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media.Effects
Imports System.IO
Imports EvvoZa.WordMergeFields
Imports PM.Base
Imports PM.Base.Visual.Template

Partial Public Class AuditPlanWindow
    Inherits Window
    Implements INotifyPropertyChanged

    'public variabele form1

    Private priv_chkGeslecteerdeAfrondingCheckBox As CheckBox

    ''' <summary>
    ''' With WithEvents, assigning a different element to one of these fields moves any
    ''' Handles-bound handlers from the old element to the new one. Assigning Nothing leaves them
    ''' unbound.
    ''' </summary>
    Friend WithEvents txtTab1LabelID1 As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' Both image fields are declared WithEvents, so mouse events on these images can reach
    ''' handlers through Handles clauses.
    ''' </summary>
    Friend WithEvents imgExport1 As System.Windows.Controls.Image
    Friend WithEvents txtTab2SelectieInfo_Copy4 As System.Windows.Controls.TextBlock
    Friend WithEvents txtTab2SelectieInfo_Copy5 As System.Windows.Controls.TextBlock
    Friend WithEvents txtTab2SelectieInfo_Copy6 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy1 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy4 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy7 As System.Windows.Controls.TextBlock
    Friend WithEvents imFile As System.Windows.Controls.Image
    Friend WithEvents txtWeekInfo_Copy1 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy11 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy13 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy14 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy15 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy17 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy8 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy18 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy19 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy21 As System.Windows.Controls.TextBlock
    Friend WithEvents lblUitvoerder_Copy As System.Windows.Controls.TextBlock
End Class
