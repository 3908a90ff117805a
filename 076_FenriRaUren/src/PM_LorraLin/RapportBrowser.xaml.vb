' Declares the fields of a partial WPF window class that refer to its named controls: a filtered
' combo box, text blocks, radio buttons, check boxes, buttons, grids, wrap panels, and a tree view
' with its items. Every field is Friend and WithEvents, so other code in the same assembly can
' reach the controls, and methods of this partial class can bind to their events with Handles
' clauses.
Imports System.Windows.Controls
Imports BRANODEX.Controls

Namespace PM_LorraLin
Partial Public Class ProductionOverviewWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' FilteredComboBox comes from the imported BRANODEX.Controls namespace. Every other field uses
    ''' a standard WPF control type from System.Windows.Controls.
    ''' </summary>
    Friend WithEvents cmbWerkcodeCategorie As FilteredComboBox
    Friend WithEvents lblKlantVan As TextBlock
    Friend WithEvents lblKlantTot As TextBlock
    Friend WithEvents lblKlantReeks As TextBlock
    Friend WithEvents lblVerslagJaarReeks As TextBlock
    Friend WithEvents lblVerslagJaarVan As TextBlock
    Friend WithEvents lblVerslagJaarTot As TextBlock
    Friend WithEvents lblDeclarant As TextBlock
    Friend WithEvents lblMedewerker As TextBlock
    Friend WithEvents lblAfspraakNr As TextBlock
    Friend WithEvents lblEntiteit1 As TextBlock
    Friend WithEvents lblWerkcodeReeks As TextBlock
    Friend WithEvents lblWerkcodeVan As TextBlock
    Friend WithEvents lblWerkcodeTot As TextBlock
    Friend WithEvents lblWerkcodeCategorie As TextBlock
    Friend WithEvents optArtikelcode As RadioButton
    Friend WithEvents optWerkcode As RadioButton
    Friend WithEvents optWerkcodeCategorie As RadioButton
    ''' <summary>
    ''' Despite the chk prefix, chkZoekcode and chkKlantNr are RadioButtons, not CheckBoxes. Within
    ''' one parent or GroupName, WPF unchecks the others when one is checked.
    ''' </summary>
    Friend WithEvents chkZoekcode As RadioButton
    Friend WithEvents chkKlantNr As RadioButton
    Friend WithEvents lblArtikelcodereeks As TextBlock
    Friend WithEvents lblWerkcodeVan_Copy As TextBlock
    Friend WithEvents lblWerkcodeTot_Copy As TextBlock
    Friend WithEvents chkIncludeSubsJN As CheckBox
    Friend WithEvents txtInfoTekst_Copy As TextBlock
    Friend WithEvents txtInfoTekst_Copy1 As TextBlock
    Friend WithEvents txtInfoTekst_Copy2 As TextBlock
    Friend WithEvents btnVorige As Button
    Friend WithEvents btnVolgende As Button
    Friend WithEvents txtWeekInfo_Copy As TextBlock
    Friend WithEvents grdWeekVan As Grid
    Friend WithEvents wrapWeekVan As WrapPanel
    ''' <summary>
    ''' There are seven week check boxes numbered 1 to 7 here, with grdWeekVan and wrapWeekVan
    ''' declared beside them. A parallel set of seven follows for the Tot side, with grdWeekTot and
    ''' wrapWeekTot.
    ''' </summary>
    Friend WithEvents chkWeekVan1 As CheckBox
    Friend WithEvents chkWeekVan2 As CheckBox
    Friend WithEvents chkWeekVan3 As CheckBox
    Friend WithEvents chkWeekVan4 As CheckBox
    Friend WithEvents chkWeekVan5 As CheckBox
    Friend WithEvents chkWeekVan6 As CheckBox
    Friend WithEvents chkWeekVan7 As CheckBox
    Friend WithEvents txtInfoTekst_Copy6 As TextBlock
    Friend WithEvents txtInfoTekst_Copy7 As TextBlock
    Friend WithEvents txtInfoTekst_Copy8 As TextBlock
    Friend WithEvents btnVorigeTM As Button
    Friend WithEvents btnVolgendeTM As Button
    Friend WithEvents grdWeekTot As Grid
    Friend WithEvents wrapWeekTot As WrapPanel
    Friend WithEvents chkWeekTot1 As CheckBox
    Friend WithEvents chkWeekTot2 As CheckBox
    Friend WithEvents chkWeekTot3 As CheckBox
    Friend WithEvents chkWeekTot4 As CheckBox
    Friend WithEvents chkWeekTot5 As CheckBox
    Friend WithEvents chkWeekTot6 As CheckBox
    Friend WithEvents chkWeekTot7 As CheckBox
    Friend WithEvents txtDatumVan As TextBlock
    Friend WithEvents txtDatumTot As TextBlock
    Friend WithEvents txtInfoTekst_Copy3 As TextBlock
    Friend WithEvents lblEntiteit1_Copy3 As TextBlock
    Friend WithEvents cmdStartDatum As Button
    Friend WithEvents lblEntiteit1_Copy As TextBlock
    Friend WithEvents cmdEindDatum As Button
    Friend WithEvents lblEntiteit1_Copy1 As TextBlock
    Friend WithEvents cmdStartDatumHuidigeWeek As Button
    Friend WithEvents txtWeekInfo_Copy3 As TextBlock
    Friend WithEvents cmdFilterResetten As Button
    Friend WithEvents tvRapporten As TreeView
    ''' <summary>
    ''' Because these fields are WithEvents, assigning a different TreeViewItem to one moves any
    ''' Handles-bound handlers from the old item to the new one.
    ''' </summary>
    Friend WithEvents DKArtU2 As TreeViewItem
    Friend WithEvents DKArtU2_2 As TreeViewItem
    Friend WithEvents tvItem_WeekproductieXLIncTarief As TreeViewItem
    Friend WithEvents tvItem_ArtikelenIncTarief As TreeViewItem
    Friend WithEvents itemArtikelenSubwerkcodes As TreeViewItem

End Class
End Namespace
