Imports System.ComponentModel
Imports System.Data.OleDb

Imports Microsoft.Win32
Imports Microsoft.Win32.SafeHandles

Imports BRANODEX.CompositeControls
Imports BRANODEX.Controls

Imports BRANODEX.Domain
Imports BRANODEX.File.DocMaker.Client

Imports BRANODEX.Services
Imports BRANODEX.Services.Files
Imports BRANODEX.Services.Instructions
Imports BRANODEX.Services.Jaarrekeningen
Imports BRANODEX.Services.Klanten
Imports BRANODEX.Services.Processes
Imports BRANODEX.Services.Protocollen
Imports BRANODEX.Services.Remotes
Imports BRANODEX.Services.Rubrieken
Imports BRANODEX.Services.Workpapers

Imports EvvoZa.Common
Imports EvvoZa.frmBasis
Imports EvvoZa.frmMain

Imports System.Windows.Markup
Imports BRANODEX.Services.Repositories

Partial Public Class AuditPlanWindow
    Inherits System.Windows.Window
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' The CA1823 suppression stops code analysis from reporting these label fields as unused
    ''' private fields. It only silences that rule and changes nothing at runtime, so it must stay
    ''' on any label that no code reads.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")> _
    Friend WithEvents lblDoor As Global.System.Windows.Controls.TextBlock
    ''' <summary>
    ''' As with lblDoor, this is a Friend WithEvents field, so any Handles clause naming it in this
    ''' partial class moves from the old TextBlock to the new one whenever the field is assigned.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")> _
    Friend WithEvents lblDatum As Global.System.Windows.Controls.TextBlock
    ''' <summary>
    ''' Friend access lets any type in the same assembly read or replace this label, not only this
    ''' window.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")> _
    Friend WithEvents lblReferentie As Global.System.Windows.Controls.TextBlock
    ''' <summary>
    ''' The field holds Nothing until something assigns it, so reading its Text before then throws a
    ''' NullReferenceException.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")> _
    Friend WithEvents lblOnderwerp As Global.System.Windows.Controls.TextBlock
    ''' <summary>
    ''' Being a TextBlock, this label only displays text and takes no typed input.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")> _
    Friend WithEvents lblBestandsGrootte As Global.System.Windows.Controls.TextBlock
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")> _
    Friend WithEvents lblLaatstBewerkt As Global.System.Windows.Controls.TextBlock
    ''' <summary>
    ''' Each attribute line applies only to the single field declared right after it, which is why
    ''' every label carries its own copy.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")> _
    Friend WithEvents lblTrefwoorden As Global.System.Windows.Controls.TextBlock
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")> _
    Friend WithEvents lblPostJN As Global.System.Windows.Controls.TextBlock
    ''' <summary>
    ''' Because the class is Partial, these declarations merge with the class's other parts into one
    ''' type, so these names cannot be declared again in those parts.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")> _
    Friend WithEvents lblDocNr As Global.System.Windows.Controls.TextBlock
    ''' <summary>
    ''' Removing the attribute here would bring back the CA1823 warning for this label alone, while
    ''' the other labels stay suppressed.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1823:AvoidUnusedPrivateFields")> _
    Friend WithEvents lblAuditPlanJN As Global.System.Windows.Controls.TextBlock
End Class
