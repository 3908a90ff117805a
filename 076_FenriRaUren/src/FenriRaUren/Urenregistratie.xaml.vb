Namespace FenriRaUren
Partial Public Class TimeRegistrationWindow
    Inherits System.Windows.Window

    Friend WithEvents recTotaal As System.Windows.Shapes.Rectangle
    Friend WithEvents txtTotaal As System.Windows.Controls.TextBlock
    Friend WithEvents txtTotaalContractUren As System.Windows.Controls.TextBlock
    Friend WithEvents txtTotaalGeregistreerdeUren As System.Windows.Controls.TextBlock
    Friend WithEvents txtTotaalGeregistreerdeUrenAnaloog As System.Windows.Controls.TextBlock
    Friend WithEvents chkMaBlokkade As System.Windows.Controls.CheckBox
    Friend WithEvents chkDiBlokkade As System.Windows.Controls.CheckBox
    Friend WithEvents chkWoBlokkade As System.Windows.Controls.CheckBox
    Friend WithEvents chkDoBlokkade As System.Windows.Controls.CheckBox
    Friend WithEvents chkVrBlokkade As System.Windows.Controls.CheckBox
    Friend WithEvents chkZaBlokkade As System.Windows.Controls.CheckBox
    Friend WithEvents chkZoBlokkade As System.Windows.Controls.CheckBox
    Friend WithEvents chkWeekBlokkade As System.Windows.Controls.CheckBox
    Friend WithEvents grdMaBlokkade As System.Windows.Controls.Grid
    ''' <summary>
    ''' Each day's rectangle takes its width and height from the matching day text block (txbMaandag
    ''' for Ma, and so on), so renaming those blocks leaves the overlay unsized.
    ''' </summary>
    Friend WithEvents recMaBlokkade As System.Windows.Shapes.Rectangle
    Friend WithEvents imgMaBlokkade As System.Windows.Controls.Image
    Friend WithEvents grdDiBlokkade As System.Windows.Controls.Grid
    Friend WithEvents recDiBlokkade As System.Windows.Shapes.Rectangle
    Friend WithEvents imgDiBlokkade As System.Windows.Controls.Image
    Friend WithEvents grdWoBlokkade As System.Windows.Controls.Grid
    Friend WithEvents recWoBlokkade As System.Windows.Shapes.Rectangle
    Friend WithEvents imgWoBlokkade As System.Windows.Controls.Image
    Friend WithEvents grdDoBlokkade As System.Windows.Controls.Grid
    Friend WithEvents recDoBlokkade As System.Windows.Shapes.Rectangle
    Friend WithEvents imgDoBlokkade As System.Windows.Controls.Image
    Friend WithEvents grdVrBlokkade As System.Windows.Controls.Grid
    Friend WithEvents recVrBlokkade As System.Windows.Shapes.Rectangle
    Friend WithEvents imgVrBlokkade As System.Windows.Controls.Image
    Friend WithEvents grdZaBlokkade As System.Windows.Controls.Grid
    Friend WithEvents recZaBlokkade As System.Windows.Shapes.Rectangle
    Friend WithEvents imgZaBlokkade As System.Windows.Controls.Image
    Friend WithEvents grdZoBlokkade As System.Windows.Controls.Grid
    Friend WithEvents recZoBlokkade As System.Windows.Shapes.Rectangle
    Friend WithEvents imgZoBlokkade As System.Windows.Controls.Image
    Friend WithEvents stackFilterOpties As System.Windows.Controls.StackPanel
    ''' <summary>
    ''' All four filter options share GroupName "filter" and react only to Checked, so a handler
    ''' runs when its option is chosen, never when it is cleared.
    ''' </summary>
    Friend WithEvents optAlles As System.Windows.Controls.RadioButton
    Friend WithEvents optDirecteUren As System.Windows.Controls.RadioButton
    Friend WithEvents optIndirecteUren As System.Windows.Controls.RadioButton
    Friend WithEvents optStuks As System.Windows.Controls.RadioButton
    Friend WithEvents lblKlant_Copy As System.Windows.Controls.TextBlock
    Friend WithEvents btnVorige As System.Windows.Controls.Button
    Friend WithEvents btnVolgende As System.Windows.Controls.Button
    Friend WithEvents txtAfspraakID As System.Windows.Controls.TextBox
    Friend WithEvents expInstellingen As System.Windows.Controls.Expander
    Friend WithEvents imgOrganisaties As System.Windows.Controls.Image
    Friend WithEvents stackKlantenKeuze As System.Windows.Controls.StackPanel
    Friend WithEvents _searchCodeRadio As System.Windows.Controls.RadioButton
    ''' <summary>
    ''' Despite the chk prefix this is a RadioButton in group klantRadio, so it excludes
    ''' _searchCodeRadio and _companyNameRadio.
    ''' </summary>
    Friend WithEvents chkKlantNr As System.Windows.Controls.RadioButton
    Friend WithEvents _companyNameRadio As System.Windows.Controls.RadioButton
    Friend WithEvents stackDeafultMin As System.Windows.Controls.StackPanel
    ''' <summary>
    ''' RadioButtons in group Beginminuten; exactly one of the three stays checked once any is
    ''' chosen.
    ''' </summary>
    Friend WithEvents chk15Min As System.Windows.Controls.RadioButton
    Friend WithEvents chk6Min As System.Windows.Controls.RadioButton
    Friend WithEvents chk1Min As System.Windows.Controls.RadioButton
    Friend WithEvents stackDeafultStuks As System.Windows.Controls.StackPanel
    ''' <summary>
    ''' RadioButtons in group Beginstuks, mutually exclusive with chk01stuks.
    ''' </summary>
    Friend WithEvents chk05stuks As System.Windows.Controls.RadioButton
    Friend WithEvents chk01stuks As System.Windows.Controls.RadioButton
    Friend WithEvents chkUrenOpnemenInTabVolgordeJN As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Checked and Unchecked both go to one handler, so it must read IsChecked itself.
    ''' </summary>
    Friend WithEvents chkBeginEindtijdJN As System.Windows.Controls.CheckBox
    Friend WithEvents chkNaOpslaanNweRegel As System.Windows.Controls.CheckBox
    Friend WithEvents chkKlantenOrganisaties As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Starts collapsed in the layout.
    ''' </summary>
    Friend WithEvents chkKLantenParticulieren As System.Windows.Controls.CheckBox
    Friend WithEvents imgParticulieren As System.Windows.Controls.Image
    Friend WithEvents chkStandaardBoekjaarJN As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' The column layout buttons are not focusable, so clicking one leaves keyboard focus where it
    ''' was.
    ''' </summary>
    Friend WithEvents cmdSaveKolomindeling As PM.Controls.LinkButton
    Friend WithEvents cmdToonStandaardKolomindeling As PM.Controls.LinkButton
    Friend WithEvents cmdShowOpgeslagenKolomindeling As PM.Controls.LinkButton
    Friend WithEvents cmdDeleteOpgeslagenKolomindeling As PM.Controls.LinkButton
    Friend WithEvents lblStandaardBegintijd As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' MaxLength is 5, which fits a value like "08:30"; the entry is handled in
    ''' OnVerlaatTxtStandaardBegintijd on LostFocus, not on each keystroke.
    ''' </summary>
    Friend WithEvents txtStandaardBegintijd As System.Windows.Controls.TextBox
    Friend WithEvents chkAutomatischAfspraakKoppelenJN As System.Windows.Controls.CheckBox
    Friend WithEvents imgAfspraakWarning As System.Windows.Controls.Image
End Class
End Namespace
