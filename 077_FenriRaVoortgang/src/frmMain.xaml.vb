Option Explicit On

Imports System.Windows.Interop
Imports Microsoft.Reporting.WinForms
Imports FenriRaVoortgang.UI.Controllers
Imports BRANODEX.Controls

Imports FenriRaVoortgang.UI
Imports FenriRaVoortgang.UI.utils
Imports VB = Microsoft.VisualBasic
Imports System.Windows
Imports PM.AppConfig
Imports BRANODEX.Services

Partial Public Class ProgressWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Every control is held in a Friend WithEvents field, so any code in the assembly can reach
    ''' it, and a Handles clause that names the field is wired through it. Renaming or removing a
    ''' field breaks every Handles clause and every reference that uses that name.
    ''' </summary>
    Friend WithEvents frmMain As ProgressWindow
    ''' <summary>
    ''' Because the field is declared WithEvents, assigning a different MenuItem to it moves every
    ''' Handles mnuVerantwoordelijkheden handler off the old item and onto the new one. Assigning
    ''' Nothing leaves those handlers attached to no item. A MenuItem raises Click whether it is
    ''' chosen by mouse or by keyboard, so one Click handler covers both.
    ''' </summary>
    Friend WithEvents mnuVerantwoordelijkheden As System.Windows.Controls.MenuItem
    ''' <summary>
    ''' mnuOpschonenWPs shares its Opschonen stem with PopupOpschonenWPs, cmbOpschoonJaar and
    ''' cmdBevestigenOpschonen further down. Among these declarations the shared stem is the only
    ''' link, so any tie between this menu item and that popup has to be made in code, not by the
    ''' fields.
    ''' </summary>
    Friend WithEvents mnuOpschonenWPs As System.Windows.Controls.MenuItem
    ''' <summary>
    ''' Each Popup field is followed by the combo boxes, text blocks and confirming button declared
    ''' with it. That grouping exists only in declaration order, so code must reach each control
    ''' through its own field.
    ''' </summary>
    Friend WithEvents PopupKopierenKlantVoortgangJaar As System.Windows.Controls.Primitives.Popup
    ''' <summary>
    ''' cmbKopieerNaarJaar and cmbKopieerAlleJarenNaar are separate controls in separate popups, and
    ''' a choice made in one does not appear in the other.
    ''' </summary>
    Friend WithEvents cmbKopieerNaarJaar As BRANODEX.Controls.FilteredComboBox
    ''' <summary>
    ''' A WPF Button raises Click whether or not cmbKopieerNaarJaar holds a choice, and nothing in
    ''' this declaration ties the button's IsEnabled to the combo box. Code behind this button
    ''' therefore cannot assume a year was picked and must check the combo box itself.
    ''' </summary>
    Friend WithEvents cmdBevestigenJaarKopieren As System.Windows.Controls.Button
    ''' <summary>
    ''' The txtTab2SelectieInfo TextBlocks appear with no suffix and with Copy, Copy2, Copy4, Copy5,
    ''' Copy6 and Copy7, scattered across the declarations. The suffix is neither an order nor a
    ''' popup number, so find each one by the controls declared beside it. A TextBlock takes no
    ''' typing, so its text changes only when code sets it.
    ''' </summary>
    Friend WithEvents txtTab2SelectieInfo_Copy2 As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' A Popup shows its child only while IsOpen is True and draws in its own window above the main
    ''' one. Opening this popup therefore leaves PopupKopierenKlantVoortgangJaar open if it already
    ''' was, and code that should show one copy popup at a time must set IsOpen to False on the
    ''' other.
    ''' </summary>
    Friend WithEvents PopupKopierenAlleKlantenVoortgang As System.Windows.Controls.Primitives.Popup
    Friend WithEvents cmbKopieerAlleJarenNaar As BRANODEX.Controls.FilteredComboBox
    ''' <summary>
    ''' cmdBevestigenAlleJarenKopieren and cmdBevestigenJaarKopieren are different fields, so a
    ''' Handles clause that names one never runs for the other. A handler meant to serve both must
    ''' list both Click events.
    ''' </summary>
    Friend WithEvents cmdBevestigenAlleJarenKopieren As System.Windows.Controls.Button
    Friend WithEvents txtTab2SelectieInfo_Copy6 As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' This popup declares two parallel sets: lblUitvoerder1, cmbUitvoerder1 and
    ''' imgCleanUitvoerder1, and the same three with suffix 2. Edits to one set should be repeated
    ''' for the other.
    ''' </summary>
    Friend WithEvents PopupUitvoerders As System.Windows.Controls.Primitives.Popup
    Friend WithEvents lblUitvoerder1 As System.Windows.Controls.TextBlock
    Friend WithEvents cmbUitvoerder1 As BRANODEX.Controls.FilteredComboBox
    ''' <summary>
    ''' cmdBevestigenUitvoerders is the only Button in the PopupUitvoerders group, and it sits
    ''' between the suffix 1 and suffix 2 controls, so its position says nothing about which combo
    ''' box it reads. Any check that both combo boxes hold a choice, or that the two choices differ,
    ''' has to be written in its Click handler.
    ''' </summary>
    Friend WithEvents cmdBevestigenUitvoerders As System.Windows.Controls.Button
    Friend WithEvents lblUitvoerder2 As System.Windows.Controls.TextBlock
    Friend WithEvents cmbUitvoerder2 As BRANODEX.Controls.FilteredComboBox
    ''' <summary>
    ''' A WPF Image has no Click event. Any action on imgCleanUitvoerder1 or imgCleanUitvoerder2
    ''' must come from mouse events such as MouseLeftButtonUp.
    ''' </summary>
    Friend WithEvents imgCleanUitvoerder1 As System.Windows.Controls.Image
    ''' <summary>
    ''' An Image whose Source is Nothing measures to zero size and cannot be hit by the mouse. Like
    ''' imgCleanUitvoerder1, imgCleanUitvoerder2 therefore receives mouse events only while it has a
    ''' picture to draw.
    ''' </summary>
    Friend WithEvents imgCleanUitvoerder2 As System.Windows.Controls.Image
    ''' <summary>
    ''' Popup.StaysOpen is True unless it is set otherwise, so this popup stays visible when the
    ''' user clicks elsewhere in the window. Code that opens it must also set IsOpen back to False
    ''' once the popup's work is done or abandoned.
    ''' </summary>
    Friend WithEvents PopupSjabloonToevoegen As System.Windows.Controls.Primitives.Popup
    Friend WithEvents txtTab2SelectieInfo_Copy7 As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' A TextBox the user has not touched returns an empty string from Text, and a name made only
    ''' of spaces passes a plain length test. Trim the text before deciding whether something was
    ''' typed. The box also accepts input of any length unless MaxLength is set above zero.
    ''' </summary>
    Friend WithEvents txtNieuwVoortgangsSjabloon As System.Windows.Controls.TextBox
    ''' <summary>
    ''' This button is named Opslaan, while the confirming buttons of the other popups are named
    ''' Bevestigen. A search for Bevestigen handlers therefore does not find the handler for this
    ''' popup.
    ''' </summary>
    Friend WithEvents cmdOpslaanNieuwSjabloon As System.Windows.Controls.Button
    ''' <summary>
    ''' The popup's button, cmdBevestigenNieuweJaarWerkzaamheid, is declared between its two combo
    ''' boxes rather than after them, and the two labels come last. Pair each label with its combo
    ''' box by name, not by position.
    ''' </summary>
    Friend WithEvents PopupJaarWerkcodesToevoegen As System.Windows.Controls.Primitives.Popup
    ''' <summary>
    ''' The suffix 1 sets these two combo boxes apart from cmbNieuweWerkcode and cmbNieuwSjabloon in
    ''' PopupKlanten below. The pairs are distinct controls and hold distinct selections.
    ''' </summary>
    Friend WithEvents cmbNieuweWerkcode1 As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents cmdBevestigenNieuweJaarWerkzaamheid As System.Windows.Controls.Button
    Friend WithEvents cmbNieuwSjabloon1 As BRANODEX.Controls.FilteredComboBox
    ''' <summary>
    ''' These labels carry no suffix 1 although the combo boxes beside them do, and PopupKlanten
    ''' uses lblKlantenNietInVoortgang names for its own labels. lblNieuweWerkcode and
    ''' lblNieuwSjabloon therefore belong to this popup alone, despite sharing a stem with
    ''' cmbNieuweWerkcode and cmbNieuwSjabloon.
    ''' </summary>
    Friend WithEvents lblNieuweWerkcode As System.Windows.Controls.TextBlock
    Friend WithEvents lblNieuwSjabloon As System.Windows.Controls.TextBlock
    Friend WithEvents PopupMonitoren As System.Windows.Controls.Primitives.Popup
    Friend WithEvents lvwMonitoren As SortableWPFGridView.SortableListView
    ''' <summary>
    ''' cmbNieuweMonitor and lvwMonitoren are separate controls, so choosing an entry here changes
    ''' nothing in the list by itself. Code has to copy the choice across, and it also decides what
    ''' happens when that entry is already in the list.
    ''' </summary>
    Friend WithEvents cmbNieuweMonitor As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents lblMonitoren As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' grdNieuweMonitor, imgNieuweMonitor and txtNieuweMonitor, and the grdVerwijderMonitor trio
    ''' after them, are a Grid, an Image and a TextBlock. None of these types has a Click event, so
    ''' input reaches them only as mouse events.
    ''' </summary>
    Friend WithEvents grdNieuweMonitor As System.Windows.Controls.Grid
    ''' <summary>
    ''' Mouse button events such as MouseLeftButtonUp travel from the element under the pointer up
    ''' through its parents, so a click on imgNieuweMonitor also reaches grdNieuweMonitor. Handling
    ''' the event on both would run two handlers for one click unless the first sets e.Handled to
    ''' True.
    ''' </summary>
    Friend WithEvents imgNieuweMonitor As System.Windows.Controls.Image
    Friend WithEvents txtNieuweMonitor As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' A Grid whose Background is Nothing takes mouse input only where one of its children draws.
    ''' The gaps around imgVerwijderMonitor and txtVerwijdeMonitor therefore ignore clicks unless
    ''' the grid is given a Background, even a Transparent one.
    ''' </summary>
    Friend WithEvents grdVerwijderMonitor As System.Windows.Controls.Grid
    Friend WithEvents imgVerwijderMonitor As System.Windows.Controls.Image
    ''' <summary>
    ''' txtVerwijdeMonitor is spelled Verwijde, without the r that grdVerwijderMonitor and
    ''' imgVerwijderMonitor carry, so a text search on the full stem Verwijder skips this field.
    ''' </summary>
    Friend WithEvents txtVerwijdeMonitor As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' In this popup, cmbNieuweKlant, cmbNieuweWerkcode and NewYearComboBox come first, and
    ''' cmbNieuwSjabloon only after two labels and the button. The popup keeps them in no
    ''' collection, so code that clears or checks its inputs has to name all four.
    ''' </summary>
    Friend WithEvents PopupKlanten As System.Windows.Controls.Primitives.Popup
    ''' <summary>
    ''' cmbNieuweKlant, cmbNieuweWerkcode, NewYearComboBox and cmbNieuwSjabloon share one confirming
    ''' button, cmdBevestigenNieuweKlant. The four label TextBlocks are declared around them.
    ''' </summary>
    Friend WithEvents cmbNieuweKlant As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents cmbNieuweWerkcode As BRANODEX.Controls.FilteredComboBox
    ''' <summary>
    ''' NewYearComboBox carries an English name, while every other combo box in this popup uses a
    ''' Dutch cmb name. A search or a lookup built on cmb-prefixed names misses it.
    ''' </summary>
    Friend WithEvents NewYearComboBox As BRANODEX.Controls.FilteredComboBox
    ''' <summary>
    ''' The four lblKlantenNietInVoortgang labels appear in the order _Copy1, no suffix, _Copy,
    ''' _Copy2, interleaved with the button and cmbNieuwSjabloon. Neither the suffix nor the
    ''' position in this list tells which combo box a label captions.
    ''' </summary>
    Friend WithEvents lblKlantenNietInVoortgang_Copy1 As System.Windows.Controls.TextBlock
    Friend WithEvents cmdBevestigenNieuweKlant As System.Windows.Controls.Button
    ''' <summary>
    ''' cmbNieuwSjabloon is declared after cmdBevestigenNieuweKlant even though the button confirms
    ''' it too. A handler that reads all four inputs must test each one for a missing selection,
    ''' because any one left unchosen makes the input incomplete.
    ''' </summary>
    Friend WithEvents cmbNieuwSjabloon As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents lblKlantenNietInVoortgang As System.Windows.Controls.TextBlock
    Friend WithEvents lblKlantenNietInVoortgang_Copy As System.Windows.Controls.TextBlock
    Friend WithEvents lblKlantenNietInVoortgang_Copy2 As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' This popup pairs a year choice, cmbOpschoonJaar, with an editable txtInfo and a confirming
    ''' button. Nothing in these declarations disables the button until a year is picked, so that
    ''' check belongs in the button's handler.
    ''' </summary>
    Friend WithEvents PopupOpschonenWPs As System.Windows.Controls.Primitives.Popup
    Friend WithEvents cmbOpschoonJaar As BRANODEX.Controls.FilteredComboBox
    ''' <summary>
    ''' txtInfo is an editable TextBox rather than a TextBlock, so its text can change through user
    ''' input as well as through code.
    ''' </summary>
    Friend WithEvents txtInfo As System.Windows.Controls.TextBox
    Friend WithEvents cmdBevestigenOpschonen As System.Windows.Controls.Button
    Friend WithEvents grdMain As System.Windows.Controls.Grid
    ''' <summary>
    ''' TabControl.SelectionChanged is a routed event, so selection changes inside the ListViews and
    ''' ComboBoxes on its tabs bubble up and raise it too. A handler meant only for tab switches
    ''' should first check that e.Source is MainTabControl.
    ''' </summary>
    Friend WithEvents MainTabControl As System.Windows.Controls.TabControl
    Friend WithEvents lvwSelecteerbareWerkcodes As SortableWPFGridView.SortableListView
    Friend WithEvents lvwGeselecteerdeWerkcodes As SortableWPFGridView.SortableListView
    ''' <summary>
    ''' txtTab2SelectieInfo and txtTab2SelectieInfo_Copy follow the two work-code lists. Because a
    ''' TextBlock takes no user input, any text they show has to be set and refreshed by code.
    ''' </summary>
    Friend WithEvents txtTab2SelectieInfo As System.Windows.Controls.TextBlock
    Friend WithEvents txtTab2SelectieInfo_Copy As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' The Grid, Image and TextBlock trio here works like the monitor trios above: clicks arrive
    ''' only as mouse events. cmdWerkcodeVerwijderen, by contrast, is a PM.Controls.LinkButton.
    ''' </summary>
    Friend WithEvents grdWerkcodeToevoegen As System.Windows.Controls.Grid
    ''' <summary>
    ''' As with the monitor trios, mouse events on imgWerkcodeToevoegen or txtWerkcodeToevoegen
    ''' travel up to grdWerkcodeToevoegen. A handler on the grid therefore sees clicks on its
    ''' children, and a second handler on a child runs as well unless one of them sets e.Handled.
    ''' </summary>
    Friend WithEvents imgWerkcodeToevoegen As System.Windows.Controls.Image
    Friend WithEvents txtWerkcodeToevoegen As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' The type of cmdWerkcodeVerwijderen is BRANODEX.Controls.LinkButton, so the events it raises
    ''' and how it draws come from that type. They do not come from the System.Windows.Controls
    ''' types used by the Grid trio above it.
    ''' </summary>
    Friend WithEvents cmdWerkcodeVerwijderen As BRANODEX.Controls.LinkButton
    ''' <summary>
    ''' lvwWerkcodes is a plain WPF ListView, while the other lists in this window are
    ''' SortableWPFGridView.SortableListView. Members specific to that type are not available on
    ''' this one.
    ''' </summary>
    Friend WithEvents lvwWerkcodes As System.Windows.Controls.ListView
    ''' <summary>
    ''' cmbPeriodes is a plain WPF ComboBox, while most combo boxes here are
    ''' PM.Controls.FilteredComboBox. Members specific to FilteredComboBox are not available on it.
    ''' </summary>
    Friend WithEvents cmbPeriodes As System.Windows.Controls.ComboBox
    ''' <summary>
    ''' The four stages Verzenden, Behandelen, Bespreken and Ontvangen each get a txtTekst box and a
    ''' txtDagenNa box here. Each also has a lblDeadlineTekst label and a chkToon and a chkVoorbeeld
    ''' check box further down. The sets run in parallel, so a change to one stage's controls should
    ''' be repeated for the other three.
    ''' </summary>
    Friend WithEvents txtTekstVerzenden As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The txtDagenNa fields are TextBoxes, so their contents are plain strings. Any numeric use
    ''' needs parsing, with a defined result for empty or non-numeric text.
    ''' </summary>
    Friend WithEvents txtDagenNaVerzenden As System.Windows.Controls.TextBox
    ''' <summary>
    ''' AcceptsReturn on a TextBox is False unless it is set, so pressing Enter in a txtTekst box
    ''' inserts no line break. If a button in the window has IsDefault set, Enter clicks that button
    ''' instead.
    ''' </summary>
    Friend WithEvents txtTekstBehandelen As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Integer.TryParse on "12" returns True with 12, but on "" or "12a" it returns False with 0.
    ''' On "-5" it returns True with -5, so a negative count passes parsing and needs its own range
    ''' test.
    ''' </summary>
    Friend WithEvents txtDagenNaBehandelen As System.Windows.Controls.TextBox
    Friend WithEvents txtTekstBespreken As System.Windows.Controls.TextBox
    ''' <summary>
    ''' TextChanged fires on every keystroke, so a handler that recomputes from this box sees
    ''' partial input, such as 1 on the way to 14. It must also cope with empty text after a delete.
    ''' </summary>
    Friend WithEvents txtDagenNaBespreken As System.Windows.Controls.TextBox
    Friend WithEvents txtTekstOntvangen As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Integer.TryParse with default styles accepts leading and trailing spaces and a leading sign,
    ''' so " 7 " and "+7" both give 7. "7.5" fails and gives 0.
    ''' </summary>
    Friend WithEvents txtDagenNaOntvangen As System.Windows.Controls.TextBox
    ''' <summary>
    ''' cmdMonitoren shares its Monitoren stem with PopupMonitoren, lvwMonitoren, cmbNieuweMonitor
    ''' and lblMonitoren, but the field itself creates no link to that popup. Whatever this button
    ''' does is decided entirely in its handler.
    ''' </summary>
    Friend WithEvents cmdMonitoren As System.Windows.Controls.Button
    ''' <summary>
    ''' A Button raises Click on every press, so a calculation started here runs again on a second
    ''' press. To prevent that, the handler must disable the button or ignore repeats while busy.
    ''' </summary>
    Friend WithEvents cmdBerekenen As System.Windows.Controls.Button
    ''' <summary>
    ''' This plain cmdBevestigen is a different field from the six cmdBevestigen buttons with a
    ''' suffix in the popups. A Handles cmdBevestigen.Click clause fires only for this one, and any
    ''' renaming must keep all seven names distinct.
    ''' </summary>
    Friend WithEvents cmdBevestigen As System.Windows.Controls.Button
    ''' <summary>
    ''' The txtInfoTekst_Copy suffixes declared here are not contiguous. Copy, 1, 2, 3, 5, 7, 9, 11,
    ''' 15, 16 and 17 appear, and they are interleaved with the lblDeadlineTekst and other labels.
    ''' </summary>
    Friend WithEvents txtInfoTekst_Copy2 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy1 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy3 As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' The labels here run Ontvangen, Bespreken, Behandelen, Verzenden, which is the reverse of the
    ''' text boxes above. Pair controls by their stage name, not by their position in this list.
    ''' </summary>
    Friend WithEvents lblDeadlineTekstOntvangen As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy5 As System.Windows.Controls.TextBlock
    Friend WithEvents lblDeadlineTekstBespreken As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy7 As System.Windows.Controls.TextBlock
    Friend WithEvents lblDeadlineTekstBehandelen As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy9 As System.Windows.Controls.TextBlock
    Friend WithEvents lblDeadlineTekstVerzenden As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' lblWerkcode1, lblWerkcodeGroep, lblCategorie and lblOmschrijving1 are TextBlocks, which keep
    ''' whatever text was last set. Code that shows new details must overwrite or clear every one of
    ''' them, or text from before remains on screen.
    ''' </summary>
    Friend WithEvents lblWerkcode1 As System.Windows.Controls.TextBlock
    Friend WithEvents lblWerkcodeGroep As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy15 As System.Windows.Controls.TextBlock
    Friend WithEvents lblCategorie As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy16 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy17 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy11 As System.Windows.Controls.TextBlock
    Friend WithEvents lblOmschrijving1 As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' The chkToon and chkVoorbeeld boxes follow the same reversed stage order as the labels.
    ''' IsChecked on a WPF CheckBox is a Nullable(Of Boolean), so test it for Nothing before reading
    ''' its Value.
    ''' </summary>
    Friend WithEvents chkToonOntvangen As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Setting IsChecked from code raises Checked or Unchecked just as a click does. Handlers on
    ''' these boxes therefore also run while code loads stored values, unless a flag guards them.
    ''' </summary>
    Friend WithEvents chkToonBespreken As System.Windows.Controls.CheckBox
    Friend WithEvents chkToonBehandelen As System.Windows.Controls.CheckBox
    Friend WithEvents chkToonVerzenden As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Checked and Unchecked are separate events, so a handler wired only to Checked never sees a
    ''' box being cleared. Click fires only for user clicks and not for changes made from code.
    ''' </summary>
    Friend WithEvents chkVoorbeeldOntvangen As System.Windows.Controls.CheckBox
    Friend WithEvents chkVoorbeeldBespreken As System.Windows.Controls.CheckBox
    Friend WithEvents chkVoorbeeldBehandelen As System.Windows.Controls.CheckBox
    Friend WithEvents chkVoorbeeldVerzenden As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' The four stages share no collection, so any code here that restores them must name all
    ''' sixteen controls one by one: four txtTekst, four txtDagenNa, four chkToon and four
    ''' chkVoorbeeld.
    ''' </summary>
    Friend WithEvents cmdReset As System.Windows.Controls.Button
    Friend WithEvents lblInfoTekstJaarrekening As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' scrollKalender and grdMaanden are declared ahead of the month blocks. Every month cell lives
    ''' in these fields, not in a collection, so code that walks all cells must list them or find
    ''' them by name.
    ''' </summary>
    Friend WithEvents scrollKalender As System.Windows.Controls.ScrollViewer
    ''' <summary>
    ''' The grid is followed by fifteen month blocks: grdJanuari through grdDecember, then
    ''' grdJanuari2, grdFebruari2 and grdMaart2. Each block declares a Grid, a WrapPanel, 42 check
    ''' boxes and then a Label, in that order.
    ''' </summary>
    Friend WithEvents grdMaanden As System.Windows.Controls.Grid
    ''' <summary>
    ''' Each month Grid is its own field, so showing or hiding a month is done one Grid at a time.
    ''' Visibility.Collapsed removes the Grid from layout, while Hidden keeps its space empty.
    ''' </summary>
    Friend WithEvents grdJanuari As System.Windows.Controls.Grid
    ''' <summary>
    ''' A WrapPanel places its children in collection order and wraps them by its own width. The
    ''' cells fall into rows of seven only while the panel is exactly seven cells wide.
    ''' </summary>
    Friend WithEvents wrapJanuari As System.Windows.Controls.WrapPanel
    ''' <summary>
    ''' Every month block holds 42 check boxes, enough for six weeks of seven. The worst case is a
    ''' 31-day month whose first day falls in the seventh slot: that needs 6 + 31 = 37 slots, so 42
    ''' covers any month with room to spare.
    ''' </summary>
    Friend WithEvents JanuaryDay1CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents JanuaryDay2CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents JanuaryDay3CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents JanuaryDay4CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents JanuaryDay5CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents JanuaryDay6CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents JanuaryDay7CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents JanuaryDay8CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents JanuaryDay9CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents JanuaryDay10CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents JanuaryDay11CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents JanuaryDay12CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents JanuaryDay13CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents JanuaryDay14CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents JanuaryDay15CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents JanuaryDay16CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents JanuaryDay17CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents JanuaryDay18CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents JanuaryDay19CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents JanuaryDay20CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents JanuaryDay21CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents JanuaryDay22CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents JanuaryDay23CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents JanuaryDay24CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents JanuaryDay25CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents JanuaryDay26CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents JanuaryDay27CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents JanuaryDay28CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents JanuaryDay29CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents JanuaryDay30CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents JanuaryDay31CheckBox As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' January's names switch here from JanuaryDayNCheckBox, for slots 1 to 31, to chkMaJanN, for
    ''' slots 32 to 42, giving 31 + 11 = 42 cells. A lookup that builds "chkMaJan" &amp; i finds a
    ''' control only for i from 32 to 42.
    ''' </summary>
    Friend WithEvents chkMaJan32 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaJan33 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaJan34 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaJan35 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaJan36 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaJan37 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaJan38 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaJan39 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaJan40 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaJan41 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' In a wrap panel seven cells wide, chkMaJan42 is the last cell of the sixth row, since 42 = 6
    ''' × 7.
    ''' </summary>
    Friend WithEvents chkMaJan42 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' The month labels all take their names from lblJan rather than from their month. In
    ''' declaration order, lblJan_Copy follows the February cells, and lblJan_Copy1 through
    ''' lblJan_Copy10 follow March through December. JanuaryLabel follows grdJanuari2, and
    ''' lblJan_Copy11 and lblJan_Copy12 follow grdFebruari2 and grdMaart2.
    ''' </summary>
    Friend WithEvents lblJan As System.Windows.Controls.Label
    ''' <summary>
    ''' February uses one prefix for all 42 slots, chkMaFeb1 to chkMaFeb42, so a lookup of
    ''' "chkMaFeb" &amp; i finds every i from 1 to 42, unlike January.
    ''' </summary>
    Friend WithEvents grdFebruari As System.Windows.Controls.Grid
    ''' <summary>
    ''' Children of a WrapPanel keep the order in which they were added. Index i of
    ''' wrapFebruari.Children is slot i + 1 only while no other element sits ahead of the check
    ''' boxes.
    ''' </summary>
    Friend WithEvents wrapFebruari As System.Windows.Controls.WrapPanel
    ''' <summary>
    ''' The suffix runs from 1 to 42 in every block, February included, though February has at most
    ''' 29 days. The number marks a slot position, not a date. A 29-day month starting in slot 7
    ''' ends in slot 6 + 29 = 35, so slots 36 to 42 stay unused.
    ''' </summary>
    Friend WithEvents chkMaFeb1 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaFeb2 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaFeb3 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaFeb4 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaFeb5 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaFeb6 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaFeb7 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaFeb8 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaFeb9 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaFeb10 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaFeb11 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaFeb12 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaFeb13 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaFeb14 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaFeb15 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaFeb16 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaFeb17 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaFeb18 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaFeb19 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaFeb20 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaFeb21 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaFeb22 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaFeb23 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaFeb24 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaFeb25 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaFeb26 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaFeb27 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaFeb28 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaFeb29 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaFeb30 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaFeb31 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaFeb32 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaFeb33 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaFeb34 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaFeb35 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaFeb36 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaFeb37 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaFeb38 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaFeb39 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaFeb40 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaFeb41 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaFeb42 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' lblJan_Copy is a Label, not a TextBlock, so its text goes in Content, which takes any
    ''' Object. String content treats the first underscore as an access-key marker and hides it, so
    ''' text with an underscore would show without that character.
    ''' </summary>
    Friend WithEvents lblJan_Copy As System.Windows.Controls.Label
    ''' <summary>
    ''' March shortens to Mrt in chkMaMrtN, where January and February use Jan and Feb. Name-built
    ''' lookups therefore need the exact stem for each month.
    ''' </summary>
    Friend WithEvents grdMaart As System.Windows.Controls.Grid
    Friend WithEvents wrapMaart As System.Windows.Controls.WrapPanel
    Friend WithEvents chkMaMrt1 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMrt2 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMrt3 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMrt4 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMrt5 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMrt6 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMrt7 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMrt8 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMrt9 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMrt10 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMrt11 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMrt12 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMrt13 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMrt14 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMrt15 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMrt16 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMrt17 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMrt18 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMrt19 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMrt20 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMrt21 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMrt22 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMrt23 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMrt24 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMrt25 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMrt26 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMrt27 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMrt28 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMrt29 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMrt30 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMrt31 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMrt32 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMrt33 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMrt34 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMrt35 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMrt36 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMrt37 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMrt38 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMrt39 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMrt40 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMrt41 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaMrt42 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' With the plain _Copy closing February, the suffix number is the month number minus two:
    ''' lblJan_Copy1 closes the third month and lblJan_Copy10 the twelfth, since 12 − 2 = 10.
    ''' </summary>
    Friend WithEvents lblJan_Copy1 As System.Windows.Controls.Label
    Friend WithEvents grdApril As System.Windows.Controls.Grid
    Friend WithEvents wrapApril As System.Windows.Controls.WrapPanel
    ''' <summary>
    ''' A lookup of "chkMaApr" &amp; i finds controls for i from 1 to 40 and finds none for 41 or
    ''' 42.
    ''' </summary>
    Friend WithEvents chkMaApr1 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaApr2 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaApr3 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaApr4 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaApr5 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaApr6 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaApr7 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaApr8 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaApr9 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaApr10 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaApr11 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaApr12 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaApr13 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaApr14 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaApr15 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaApr16 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaApr17 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaApr18 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaApr19 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaApr20 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaApr21 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaApr22 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaApr23 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaApr24 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaApr25 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaApr26 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaApr27 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaApr28 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaApr29 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaApr30 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaApr31 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaApr32 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaApr33 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaApr34 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaApr35 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaApr36 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaApr37 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaApr38 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaApr39 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaApr40 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Slots 41 and 42 of April are named AprilCheckN, unlike chkMaAprN for slots 1 to 40 above.
    ''' </summary>
    Friend WithEvents AprilCheck41 As System.Windows.Controls.CheckBox
    Friend WithEvents AprilCheck42 As System.Windows.Controls.CheckBox
    Friend WithEvents lblJan_Copy2 As System.Windows.Controls.Label
    ''' <summary>
    ''' The May block uses MayGrid and wrapMei rather than the grd and wrap month names of the other
    ''' blocks, and its cells are MayCheck1 to MayCheck42.
    ''' </summary>
    Friend WithEvents MayGrid As System.Windows.Controls.Grid
    ''' <summary>
    ''' MayGrid is an English name and wrapMei a Dutch one. A lookup that builds "grd" and "wrap"
    ''' from Dutch month names finds wrapMei but not MayGrid, so May needs its own case.
    ''' </summary>
    Friend WithEvents wrapMei As System.Windows.Controls.WrapPanel
    Friend WithEvents MayCheck1 As System.Windows.Controls.CheckBox
    Friend WithEvents MayCheck2 As System.Windows.Controls.CheckBox
    Friend WithEvents MayCheck3 As System.Windows.Controls.CheckBox
    Friend WithEvents MayCheck4 As System.Windows.Controls.CheckBox
    Friend WithEvents MayCheck5 As System.Windows.Controls.CheckBox
    Friend WithEvents MayCheck6 As System.Windows.Controls.CheckBox
    Friend WithEvents MayCheck7 As System.Windows.Controls.CheckBox
    Friend WithEvents MayCheck8 As System.Windows.Controls.CheckBox
    Friend WithEvents MayCheck9 As System.Windows.Controls.CheckBox
    Friend WithEvents MayCheck10 As System.Windows.Controls.CheckBox
    Friend WithEvents MayCheck11 As System.Windows.Controls.CheckBox
    Friend WithEvents MayCheck12 As System.Windows.Controls.CheckBox
    Friend WithEvents MayCheck13 As System.Windows.Controls.CheckBox
    Friend WithEvents MayCheck14 As System.Windows.Controls.CheckBox
    Friend WithEvents MayCheck15 As System.Windows.Controls.CheckBox
    Friend WithEvents MayCheck16 As System.Windows.Controls.CheckBox
    Friend WithEvents MayCheck17 As System.Windows.Controls.CheckBox
    Friend WithEvents MayCheck18 As System.Windows.Controls.CheckBox
    Friend WithEvents MayCheck19 As System.Windows.Controls.CheckBox
    Friend WithEvents MayCheck20 As System.Windows.Controls.CheckBox
    Friend WithEvents MayCheck21 As System.Windows.Controls.CheckBox
    Friend WithEvents MayCheck22 As System.Windows.Controls.CheckBox
    Friend WithEvents MayCheck23 As System.Windows.Controls.CheckBox
    Friend WithEvents MayCheck24 As System.Windows.Controls.CheckBox
    Friend WithEvents MayCheck25 As System.Windows.Controls.CheckBox
    Friend WithEvents MayCheck26 As System.Windows.Controls.CheckBox
    Friend WithEvents MayCheck27 As System.Windows.Controls.CheckBox
    Friend WithEvents MayCheck28 As System.Windows.Controls.CheckBox
    Friend WithEvents MayCheck29 As System.Windows.Controls.CheckBox
    Friend WithEvents MayCheck30 As System.Windows.Controls.CheckBox
    Friend WithEvents MayCheck31 As System.Windows.Controls.CheckBox
    Friend WithEvents MayCheck32 As System.Windows.Controls.CheckBox
    Friend WithEvents MayCheck33 As System.Windows.Controls.CheckBox
    Friend WithEvents MayCheck34 As System.Windows.Controls.CheckBox
    Friend WithEvents MayCheck35 As System.Windows.Controls.CheckBox
    Friend WithEvents MayCheck36 As System.Windows.Controls.CheckBox
    Friend WithEvents MayCheck37 As System.Windows.Controls.CheckBox
    Friend WithEvents MayCheck38 As System.Windows.Controls.CheckBox
    Friend WithEvents MayCheck39 As System.Windows.Controls.CheckBox
    Friend WithEvents MayCheck40 As System.Windows.Controls.CheckBox
    Friend WithEvents MayCheck41 As System.Windows.Controls.CheckBox
    Friend WithEvents MayCheck42 As System.Windows.Controls.CheckBox
    Friend WithEvents lblJan_Copy3 As System.Windows.Controls.Label
    Friend WithEvents grdJuni As System.Windows.Controls.Grid
    Friend WithEvents wrapJuni As System.Windows.Controls.WrapPanel
    ''' <summary>
    ''' June changes naming partway: JuneCheckN covers slots 1 to 23 and JuneCheckBoxN covers slots
    ''' 24 to 42.
    ''' </summary>
    Friend WithEvents JuneCheck1 As System.Windows.Controls.CheckBox
    Friend WithEvents JuneCheck2 As System.Windows.Controls.CheckBox
    Friend WithEvents JuneCheck3 As System.Windows.Controls.CheckBox
    Friend WithEvents JuneCheck4 As System.Windows.Controls.CheckBox
    Friend WithEvents JuneCheck5 As System.Windows.Controls.CheckBox
    Friend WithEvents JuneCheck6 As System.Windows.Controls.CheckBox
    Friend WithEvents JuneCheck7 As System.Windows.Controls.CheckBox
    Friend WithEvents JuneCheck8 As System.Windows.Controls.CheckBox
    Friend WithEvents JuneCheck9 As System.Windows.Controls.CheckBox
    Friend WithEvents JuneCheck10 As System.Windows.Controls.CheckBox
    Friend WithEvents JuneCheck11 As System.Windows.Controls.CheckBox
    Friend WithEvents JuneCheck12 As System.Windows.Controls.CheckBox
    Friend WithEvents JuneCheck13 As System.Windows.Controls.CheckBox
    Friend WithEvents JuneCheck14 As System.Windows.Controls.CheckBox
    Friend WithEvents JuneCheck15 As System.Windows.Controls.CheckBox
    Friend WithEvents JuneCheck16 As System.Windows.Controls.CheckBox
    Friend WithEvents JuneCheck17 As System.Windows.Controls.CheckBox
    Friend WithEvents JuneCheck18 As System.Windows.Controls.CheckBox
    Friend WithEvents JuneCheck19 As System.Windows.Controls.CheckBox
    Friend WithEvents JuneCheck20 As System.Windows.Controls.CheckBox
    Friend WithEvents JuneCheck21 As System.Windows.Controls.CheckBox
    Friend WithEvents JuneCheck22 As System.Windows.Controls.CheckBox
    Friend WithEvents JuneCheck23 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' The June prefix changes here, after 23 JuneCheck cells, leaving 19 JuneCheckBox cells for
    ''' slots 24 to 42, and 23 + 19 = 42. In a seven-wide panel, slot 24 is row 4, column 3, because
    ''' 24 = 3 × 7 + 3.
    ''' </summary>
    Friend WithEvents JuneCheckBox24 As System.Windows.Controls.CheckBox
    Friend WithEvents JuneCheckBox25 As System.Windows.Controls.CheckBox
    Friend WithEvents JuneCheckBox26 As System.Windows.Controls.CheckBox
    Friend WithEvents JuneCheckBox27 As System.Windows.Controls.CheckBox
    Friend WithEvents JuneCheckBox28 As System.Windows.Controls.CheckBox
    Friend WithEvents JuneCheckBox29 As System.Windows.Controls.CheckBox
    Friend WithEvents JuneCheckBox30 As System.Windows.Controls.CheckBox
    Friend WithEvents JuneCheckBox31 As System.Windows.Controls.CheckBox
    Friend WithEvents JuneCheckBox32 As System.Windows.Controls.CheckBox
    Friend WithEvents JuneCheckBox33 As System.Windows.Controls.CheckBox
    Friend WithEvents JuneCheckBox34 As System.Windows.Controls.CheckBox
    Friend WithEvents JuneCheckBox35 As System.Windows.Controls.CheckBox
    Friend WithEvents JuneCheckBox36 As System.Windows.Controls.CheckBox
    Friend WithEvents JuneCheckBox37 As System.Windows.Controls.CheckBox
    Friend WithEvents JuneCheckBox38 As System.Windows.Controls.CheckBox
    Friend WithEvents JuneCheckBox39 As System.Windows.Controls.CheckBox
    Friend WithEvents JuneCheckBox40 As System.Windows.Controls.CheckBox
    Friend WithEvents JuneCheckBox41 As System.Windows.Controls.CheckBox
    Friend WithEvents JuneCheckBox42 As System.Windows.Controls.CheckBox
    Friend WithEvents lblJan_Copy4 As System.Windows.Controls.Label
    Friend WithEvents grdJuli As System.Windows.Controls.Grid
    Friend WithEvents wrapJuli As System.Windows.Controls.WrapPanel
    ''' <summary>
    ''' July uses JulyCheckBoxN for all 42 slots, so a lookup of "JulyCheckBox" &amp; i finds every
    ''' i from 1 to 42.
    ''' </summary>
    Friend WithEvents JulyCheckBox1 As System.Windows.Controls.CheckBox
    Friend WithEvents JulyCheckBox2 As System.Windows.Controls.CheckBox
    Friend WithEvents JulyCheckBox3 As System.Windows.Controls.CheckBox
    Friend WithEvents JulyCheckBox4 As System.Windows.Controls.CheckBox
    Friend WithEvents JulyCheckBox5 As System.Windows.Controls.CheckBox
    Friend WithEvents JulyCheckBox6 As System.Windows.Controls.CheckBox
    Friend WithEvents JulyCheckBox7 As System.Windows.Controls.CheckBox
    Friend WithEvents JulyCheckBox8 As System.Windows.Controls.CheckBox
    Friend WithEvents JulyCheckBox9 As System.Windows.Controls.CheckBox
    Friend WithEvents JulyCheckBox10 As System.Windows.Controls.CheckBox
    Friend WithEvents JulyCheckBox11 As System.Windows.Controls.CheckBox
    Friend WithEvents JulyCheckBox12 As System.Windows.Controls.CheckBox
    Friend WithEvents JulyCheckBox13 As System.Windows.Controls.CheckBox
    Friend WithEvents JulyCheckBox14 As System.Windows.Controls.CheckBox
    Friend WithEvents JulyCheckBox15 As System.Windows.Controls.CheckBox
    Friend WithEvents JulyCheckBox16 As System.Windows.Controls.CheckBox
    Friend WithEvents JulyCheckBox17 As System.Windows.Controls.CheckBox
    Friend WithEvents JulyCheckBox18 As System.Windows.Controls.CheckBox
    Friend WithEvents JulyCheckBox19 As System.Windows.Controls.CheckBox
    Friend WithEvents JulyCheckBox20 As System.Windows.Controls.CheckBox
    Friend WithEvents JulyCheckBox21 As System.Windows.Controls.CheckBox
    Friend WithEvents JulyCheckBox22 As System.Windows.Controls.CheckBox
    Friend WithEvents JulyCheckBox23 As System.Windows.Controls.CheckBox
    Friend WithEvents JulyCheckBox24 As System.Windows.Controls.CheckBox
    Friend WithEvents JulyCheckBox25 As System.Windows.Controls.CheckBox
    Friend WithEvents JulyCheckBox26 As System.Windows.Controls.CheckBox
    Friend WithEvents JulyCheckBox27 As System.Windows.Controls.CheckBox
    Friend WithEvents JulyCheckBox28 As System.Windows.Controls.CheckBox
    Friend WithEvents JulyCheckBox29 As System.Windows.Controls.CheckBox
    Friend WithEvents JulyCheckBox30 As System.Windows.Controls.CheckBox
    Friend WithEvents JulyCheckBox31 As System.Windows.Controls.CheckBox
    Friend WithEvents JulyCheckBox32 As System.Windows.Controls.CheckBox
    Friend WithEvents JulyCheckBox33 As System.Windows.Controls.CheckBox
    Friend WithEvents JulyCheckBox34 As System.Windows.Controls.CheckBox
    Friend WithEvents JulyCheckBox35 As System.Windows.Controls.CheckBox
    Friend WithEvents JulyCheckBox36 As System.Windows.Controls.CheckBox
    Friend WithEvents JulyCheckBox37 As System.Windows.Controls.CheckBox
    Friend WithEvents JulyCheckBox38 As System.Windows.Controls.CheckBox
    Friend WithEvents JulyCheckBox39 As System.Windows.Controls.CheckBox
    Friend WithEvents JulyCheckBox40 As System.Windows.Controls.CheckBox
    Friend WithEvents JulyCheckBox41 As System.Windows.Controls.CheckBox
    Friend WithEvents JulyCheckBox42 As System.Windows.Controls.CheckBox
    Friend WithEvents lblJan_Copy5 As System.Windows.Controls.Label
    Friend WithEvents grdAugustus As System.Windows.Controls.Grid
    Friend WithEvents wrapAugustus As System.Windows.Controls.WrapPanel
    ''' <summary>
    ''' August changes naming partway: AugustCheckBoxN covers slots 1 to 6 and AugustCellN covers
    ''' slots 7 to 42.
    ''' </summary>
    Friend WithEvents AugustCheckBox1 As System.Windows.Controls.CheckBox
    Friend WithEvents AugustCheckBox2 As System.Windows.Controls.CheckBox
    Friend WithEvents AugustCheckBox3 As System.Windows.Controls.CheckBox
    Friend WithEvents AugustCheckBox4 As System.Windows.Controls.CheckBox
    Friend WithEvents AugustCheckBox5 As System.Windows.Controls.CheckBox
    Friend WithEvents AugustCheckBox6 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' August switches prefix at slot 7, so AugustCheckBox covers 6 cells and AugustCell covers 36,
    ''' and 6 + 36 = 42. In a seven-wide panel, AugustCell7 is the last cell of the first row.
    ''' </summary>
    Friend WithEvents AugustCell7 As System.Windows.Controls.CheckBox
    Friend WithEvents AugustCell8 As System.Windows.Controls.CheckBox
    Friend WithEvents AugustCell9 As System.Windows.Controls.CheckBox
    Friend WithEvents AugustCell10 As System.Windows.Controls.CheckBox
    Friend WithEvents AugustCell11 As System.Windows.Controls.CheckBox
    Friend WithEvents AugustCell12 As System.Windows.Controls.CheckBox
    Friend WithEvents AugustCell13 As System.Windows.Controls.CheckBox
    Friend WithEvents AugustCell14 As System.Windows.Controls.CheckBox
    Friend WithEvents AugustCell15 As System.Windows.Controls.CheckBox
    Friend WithEvents AugustCell16 As System.Windows.Controls.CheckBox
    Friend WithEvents AugustCell17 As System.Windows.Controls.CheckBox
    Friend WithEvents AugustCell18 As System.Windows.Controls.CheckBox
    Friend WithEvents AugustCell19 As System.Windows.Controls.CheckBox
    Friend WithEvents AugustCell20 As System.Windows.Controls.CheckBox
    Friend WithEvents AugustCell21 As System.Windows.Controls.CheckBox
    Friend WithEvents AugustCell22 As System.Windows.Controls.CheckBox
    Friend WithEvents AugustCell23 As System.Windows.Controls.CheckBox
    Friend WithEvents AugustCell24 As System.Windows.Controls.CheckBox
    Friend WithEvents AugustCell25 As System.Windows.Controls.CheckBox
    Friend WithEvents AugustCell26 As System.Windows.Controls.CheckBox
    Friend WithEvents AugustCell27 As System.Windows.Controls.CheckBox
    Friend WithEvents AugustCell28 As System.Windows.Controls.CheckBox
    Friend WithEvents AugustCell29 As System.Windows.Controls.CheckBox
    Friend WithEvents AugustCell30 As System.Windows.Controls.CheckBox
    Friend WithEvents AugustCell31 As System.Windows.Controls.CheckBox
    Friend WithEvents AugustCell32 As System.Windows.Controls.CheckBox
    Friend WithEvents AugustCell33 As System.Windows.Controls.CheckBox
    Friend WithEvents AugustCell34 As System.Windows.Controls.CheckBox
    Friend WithEvents AugustCell35 As System.Windows.Controls.CheckBox
    Friend WithEvents AugustCell36 As System.Windows.Controls.CheckBox
    Friend WithEvents AugustCell37 As System.Windows.Controls.CheckBox
    Friend WithEvents AugustCell38 As System.Windows.Controls.CheckBox
    Friend WithEvents AugustCell39 As System.Windows.Controls.CheckBox
    Friend WithEvents AugustCell40 As System.Windows.Controls.CheckBox
    Friend WithEvents AugustCell41 As System.Windows.Controls.CheckBox
    Friend WithEvents AugustCell42 As System.Windows.Controls.CheckBox
    Friend WithEvents lblJan_Copy6 As System.Windows.Controls.Label
    Friend WithEvents grdSeptember As System.Windows.Controls.Grid
    Friend WithEvents wrapSeptember As System.Windows.Controls.WrapPanel
    ''' <summary>
    ''' September changes naming partway: SeptemberCellN covers slots 1 to 34 and SeptemberCheckBoxN
    ''' covers slots 35 to 42.
    ''' </summary>
    Friend WithEvents SeptemberCell1 As System.Windows.Controls.CheckBox
    Friend WithEvents SeptemberCell2 As System.Windows.Controls.CheckBox
    Friend WithEvents SeptemberCell3 As System.Windows.Controls.CheckBox
    Friend WithEvents SeptemberCell4 As System.Windows.Controls.CheckBox
    Friend WithEvents SeptemberCell5 As System.Windows.Controls.CheckBox
    Friend WithEvents SeptemberCell6 As System.Windows.Controls.CheckBox
    Friend WithEvents SeptemberCell7 As System.Windows.Controls.CheckBox
    Friend WithEvents SeptemberCell8 As System.Windows.Controls.CheckBox
    Friend WithEvents SeptemberCell9 As System.Windows.Controls.CheckBox
    Friend WithEvents SeptemberCell10 As System.Windows.Controls.CheckBox
    Friend WithEvents SeptemberCell11 As System.Windows.Controls.CheckBox
    Friend WithEvents SeptemberCell12 As System.Windows.Controls.CheckBox
    Friend WithEvents SeptemberCell13 As System.Windows.Controls.CheckBox
    Friend WithEvents SeptemberCell14 As System.Windows.Controls.CheckBox
    Friend WithEvents SeptemberCell15 As System.Windows.Controls.CheckBox
    Friend WithEvents SeptemberCell16 As System.Windows.Controls.CheckBox
    Friend WithEvents SeptemberCell17 As System.Windows.Controls.CheckBox
    Friend WithEvents SeptemberCell18 As System.Windows.Controls.CheckBox
    Friend WithEvents SeptemberCell19 As System.Windows.Controls.CheckBox
    Friend WithEvents SeptemberCell20 As System.Windows.Controls.CheckBox
    Friend WithEvents SeptemberCell21 As System.Windows.Controls.CheckBox
    Friend WithEvents SeptemberCell22 As System.Windows.Controls.CheckBox
    Friend WithEvents SeptemberCell23 As System.Windows.Controls.CheckBox
    Friend WithEvents SeptemberCell24 As System.Windows.Controls.CheckBox
    Friend WithEvents SeptemberCell25 As System.Windows.Controls.CheckBox
    Friend WithEvents SeptemberCell26 As System.Windows.Controls.CheckBox
    Friend WithEvents SeptemberCell27 As System.Windows.Controls.CheckBox
    Friend WithEvents SeptemberCell28 As System.Windows.Controls.CheckBox
    Friend WithEvents SeptemberCell29 As System.Windows.Controls.CheckBox
    Friend WithEvents SeptemberCell30 As System.Windows.Controls.CheckBox
    Friend WithEvents SeptemberCell31 As System.Windows.Controls.CheckBox
    Friend WithEvents SeptemberCell32 As System.Windows.Controls.CheckBox
    Friend WithEvents SeptemberCell33 As System.Windows.Controls.CheckBox
    Friend WithEvents SeptemberCell34 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' 34 SeptemberCell slots plus 8 SeptemberCheckBox slots make 42. In a seven-wide panel, slot
    ''' 35 is the last cell of row 5, since 35 = 5 × 7, and slots 36 to 42 form row 6.
    ''' </summary>
    Friend WithEvents SeptemberCheckBox35 As System.Windows.Controls.CheckBox
    Friend WithEvents SeptemberCheckBox36 As System.Windows.Controls.CheckBox
    Friend WithEvents SeptemberCheckBox37 As System.Windows.Controls.CheckBox
    Friend WithEvents SeptemberCheckBox38 As System.Windows.Controls.CheckBox
    Friend WithEvents SeptemberCheckBox39 As System.Windows.Controls.CheckBox
    Friend WithEvents SeptemberCheckBox40 As System.Windows.Controls.CheckBox
    Friend WithEvents SeptemberCheckBox41 As System.Windows.Controls.CheckBox
    Friend WithEvents SeptemberCheckBox42 As System.Windows.Controls.CheckBox
    Friend WithEvents lblJan_Copy7 As System.Windows.Controls.Label
    Friend WithEvents grdOktober As System.Windows.Controls.Grid
    Friend WithEvents wrapOktober As System.Windows.Controls.WrapPanel
    ''' <summary>
    ''' October keeps OctoberCheckBoxN for every slot from 1 to 42, so one name pattern reaches the
    ''' whole block.
    ''' </summary>
    Friend WithEvents OctoberCheckBox1 As System.Windows.Controls.CheckBox
    Friend WithEvents OctoberCheckBox2 As System.Windows.Controls.CheckBox
    Friend WithEvents OctoberCheckBox3 As System.Windows.Controls.CheckBox
    Friend WithEvents OctoberCheckBox4 As System.Windows.Controls.CheckBox
    Friend WithEvents OctoberCheckBox5 As System.Windows.Controls.CheckBox
    Friend WithEvents OctoberCheckBox6 As System.Windows.Controls.CheckBox
    Friend WithEvents OctoberCheckBox7 As System.Windows.Controls.CheckBox
    Friend WithEvents OctoberCheckBox8 As System.Windows.Controls.CheckBox
    Friend WithEvents OctoberCheckBox9 As System.Windows.Controls.CheckBox
    Friend WithEvents OctoberCheckBox10 As System.Windows.Controls.CheckBox
    Friend WithEvents OctoberCheckBox11 As System.Windows.Controls.CheckBox
    Friend WithEvents OctoberCheckBox12 As System.Windows.Controls.CheckBox
    Friend WithEvents OctoberCheckBox13 As System.Windows.Controls.CheckBox
    Friend WithEvents OctoberCheckBox14 As System.Windows.Controls.CheckBox
    Friend WithEvents OctoberCheckBox15 As System.Windows.Controls.CheckBox
    Friend WithEvents OctoberCheckBox16 As System.Windows.Controls.CheckBox
    Friend WithEvents OctoberCheckBox17 As System.Windows.Controls.CheckBox
    Friend WithEvents OctoberCheckBox18 As System.Windows.Controls.CheckBox
    Friend WithEvents OctoberCheckBox19 As System.Windows.Controls.CheckBox
    Friend WithEvents OctoberCheckBox20 As System.Windows.Controls.CheckBox
    Friend WithEvents OctoberCheckBox21 As System.Windows.Controls.CheckBox
    Friend WithEvents OctoberCheckBox22 As System.Windows.Controls.CheckBox
    Friend WithEvents OctoberCheckBox23 As System.Windows.Controls.CheckBox
    Friend WithEvents OctoberCheckBox24 As System.Windows.Controls.CheckBox
    Friend WithEvents OctoberCheckBox25 As System.Windows.Controls.CheckBox
    Friend WithEvents OctoberCheckBox26 As System.Windows.Controls.CheckBox
    Friend WithEvents OctoberCheckBox27 As System.Windows.Controls.CheckBox
    Friend WithEvents OctoberCheckBox28 As System.Windows.Controls.CheckBox
    Friend WithEvents OctoberCheckBox29 As System.Windows.Controls.CheckBox
    Friend WithEvents OctoberCheckBox30 As System.Windows.Controls.CheckBox
    Friend WithEvents OctoberCheckBox31 As System.Windows.Controls.CheckBox
    Friend WithEvents OctoberCheckBox32 As System.Windows.Controls.CheckBox
    Friend WithEvents OctoberCheckBox33 As System.Windows.Controls.CheckBox
    Friend WithEvents OctoberCheckBox34 As System.Windows.Controls.CheckBox
    Friend WithEvents OctoberCheckBox35 As System.Windows.Controls.CheckBox
    Friend WithEvents OctoberCheckBox36 As System.Windows.Controls.CheckBox
    Friend WithEvents OctoberCheckBox37 As System.Windows.Controls.CheckBox
    Friend WithEvents OctoberCheckBox38 As System.Windows.Controls.CheckBox
    Friend WithEvents OctoberCheckBox39 As System.Windows.Controls.CheckBox
    Friend WithEvents OctoberCheckBox40 As System.Windows.Controls.CheckBox
    Friend WithEvents OctoberCheckBox41 As System.Windows.Controls.CheckBox
    Friend WithEvents OctoberCheckBox42 As System.Windows.Controls.CheckBox
    Friend WithEvents lblJan_Copy8 As System.Windows.Controls.Label
    Friend WithEvents grdNovember As System.Windows.Controls.Grid
    Friend WithEvents wrapNovember As System.Windows.Controls.WrapPanel
    ''' <summary>
    ''' November changes naming partway: NovemberCheckBoxN covers slots 1 to 16 and chkMaNovN covers
    ''' slots 17 to 42.
    ''' </summary>
    Friend WithEvents NovemberCheckBox1 As System.Windows.Controls.CheckBox
    Friend WithEvents NovemberCheckBox2 As System.Windows.Controls.CheckBox
    Friend WithEvents NovemberCheckBox3 As System.Windows.Controls.CheckBox
    Friend WithEvents NovemberCheckBox4 As System.Windows.Controls.CheckBox
    Friend WithEvents NovemberCheckBox5 As System.Windows.Controls.CheckBox
    Friend WithEvents NovemberCheckBox6 As System.Windows.Controls.CheckBox
    Friend WithEvents NovemberCheckBox7 As System.Windows.Controls.CheckBox
    Friend WithEvents NovemberCheckBox8 As System.Windows.Controls.CheckBox
    Friend WithEvents NovemberCheckBox9 As System.Windows.Controls.CheckBox
    Friend WithEvents NovemberCheckBox10 As System.Windows.Controls.CheckBox
    Friend WithEvents NovemberCheckBox11 As System.Windows.Controls.CheckBox
    Friend WithEvents NovemberCheckBox12 As System.Windows.Controls.CheckBox
    Friend WithEvents NovemberCheckBox13 As System.Windows.Controls.CheckBox
    Friend WithEvents NovemberCheckBox14 As System.Windows.Controls.CheckBox
    Friend WithEvents NovemberCheckBox15 As System.Windows.Controls.CheckBox
    Friend WithEvents NovemberCheckBox16 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' November's prefix switches after 16 NovemberCheckBox cells, so chkMaNovN covers slots 17 to
    ''' 42, and 16 + 26 = 42. In a seven-wide panel, slot 17 is row 3, column 3, since 17 = 2 × 7 +
    ''' 3.
    ''' </summary>
    Friend WithEvents chkMaNov17 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaNov18 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaNov19 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaNov20 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaNov21 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaNov22 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaNov23 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaNov24 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaNov25 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaNov26 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaNov27 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaNov28 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaNov29 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaNov30 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaNov31 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaNov32 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaNov33 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaNov34 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaNov35 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaNov36 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaNov37 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaNov38 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaNov39 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaNov40 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaNov41 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaNov42 As System.Windows.Controls.CheckBox
    Friend WithEvents lblJan_Copy9 As System.Windows.Controls.Label
    Friend WithEvents grdDecember As System.Windows.Controls.Grid
    Friend WithEvents wrapDecember As System.Windows.Controls.WrapPanel
    ''' <summary>
    ''' December uses the chkMa prefix for all 42 slots, so a lookup of "chkMaDec" &amp; i finds
    ''' every i, as "chkMaFeb" &amp; i does for February.
    ''' </summary>
    Friend WithEvents chkMaDec1 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaDec2 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaDec3 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaDec4 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaDec5 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaDec6 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaDec7 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaDec8 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaDec9 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaDec10 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaDec11 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaDec12 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaDec13 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaDec14 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaDec15 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaDec16 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaDec17 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaDec18 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaDec19 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaDec20 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaDec21 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaDec22 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaDec23 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaDec24 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaDec25 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaDec26 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaDec27 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaDec28 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaDec29 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaDec30 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaDec31 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaDec32 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaDec33 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaDec34 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaDec35 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaDec36 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaDec37 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaDec38 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaDec39 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaDec40 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaDec41 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMaDec42 As System.Windows.Controls.CheckBox
    Friend WithEvents lblJan_Copy10 As System.Windows.Controls.Label
    ''' <summary>
    ''' Between grdJanuari2 and lblJan_Copy11 the declarations hold no WrapPanel and eighteen check
    ''' boxes, FebruaryOption25CheckBox to FebruaryOption42CheckBox, since 42 − 25 + 1 = 18. Code
    ''' that walks this stretch must not expect the 42-cell layout of the other blocks.
    ''' </summary>
    Friend WithEvents grdJanuari2 As System.Windows.Controls.Grid
    ''' <summary>
    ''' Numbering here starts at 25, so a lookup of "FebruaryOption" &amp; i &amp; "CheckBox" finds
    ''' controls only for i from 25 to 42.
    ''' </summary>
    Friend WithEvents FebruaryOption25CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents FebruaryOption26CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents FebruaryOption27CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents FebruaryOption28CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents FebruaryOption29CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents FebruaryOption30CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents FebruaryOption31CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents FebruaryOption32CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents FebruaryOption33CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents FebruaryOption34CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents FebruaryOption35CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents FebruaryOption36CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents FebruaryOption37CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents FebruaryOption38CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents FebruaryOption39CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents FebruaryOption40CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents FebruaryOption41CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents FebruaryOption42CheckBox As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' The minus-two rule that links lblJan_Copy1 to lblJan_Copy10 with their months does not carry
    ''' past here. From lblJan_Copy11 on, find each label by the block it closes.
    ''' </summary>
    Friend WithEvents lblJan_Copy11 As System.Windows.Controls.Label
    ''' <summary>
    ''' The second March block has the Grid, WrapPanel, 42 cells and Label of the first, but every
    ''' name differs. Code that handles both Marches needs two separate name patterns.
    ''' </summary>
    Friend WithEvents grdMaart2 As System.Windows.Controls.Grid
    Friend WithEvents wrapMaart2 As System.Windows.Controls.WrapPanel
    ''' <summary>
    ''' The second March uses MarchOptionNCheckBox for all 42 slots, which differs from chkMaMrtN in
    ''' the first March block.
    ''' </summary>
    Friend WithEvents MarchOption1CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents MarchOption2CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents MarchOption3CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents MarchOption4CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents MarchOption5CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents MarchOption6CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents MarchOption7CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents MarchOption8CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents MarchOption9CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents MarchOption10CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents MarchOption11CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents MarchOption12CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents MarchOption13CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents MarchOption14CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents MarchOption15CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents MarchOption16CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents MarchOption17CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents MarchOption18CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents MarchOption19CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents MarchOption20CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents MarchOption21CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents MarchOption22CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents MarchOption23CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents MarchOption24CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents MarchOption25CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents MarchOption26CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents MarchOption27CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents MarchOption28CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents MarchOption29CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents MarchOption30CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents MarchOption31CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents MarchOption32CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents MarchOption33CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents MarchOption34CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents MarchOption35CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents MarchOption36CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents MarchOption37CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents MarchOption38CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents MarchOption39CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents MarchOption40CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents MarchOption41CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents MarchOption42CheckBox As System.Windows.Controls.CheckBox
    Friend WithEvents lblJan_Copy12 As System.Windows.Controls.Label
    ''' <summary>
    ''' From here the declarations cover the template lists lvwWerkcodesSjabloon and
    ''' lvwBeschikbareWerkcodes, with cmbSjablonen between them, followed by the add and remove
    ''' controls for templates and their work codes.
    ''' </summary>
    Friend WithEvents lvwWerkcodesSjabloon As SortableWPFGridView.SortableListView
    Friend WithEvents txtTab2SelectieInfo_Copy4 As System.Windows.Controls.TextBlock
    Friend WithEvents txtTab2SelectieInfo_Copy5 As System.Windows.Controls.TextBlock
    Friend WithEvents lblBeschikbareWerkzaamheden As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' cmbSjablonen is declared between the two template lists and is a separate control from
    ''' cmbNieuwSjabloon and cmbNieuwSjabloon1 in the popups, so a template chosen in one of them is
    ''' not selected in the others.
    ''' </summary>
    Friend WithEvents cmbSjablonen As BRANODEX.Controls.FilteredComboBox
    ''' <summary>
    ''' lvwBeschikbareWerkcodes and lvwWerkcodesSjabloon share no collection with each other or with
    ''' cmbSjablonen. A new choice in the combo box leaves both lists as they were until code
    ''' refills them.
    ''' </summary>
    Friend WithEvents lvwBeschikbareWerkcodes As SortableWPFGridView.SortableListView

End Class
