Imports System.ComponentModel
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow2

    Private _contentLoaded As Boolean

    Public Sub InitializeComponent() Implements Markup.IComponentConnector.InitializeComponent
        If _contentLoaded Then Return
        _contentLoaded = True
        Application.LoadComponent(Me, New Uri("/BRANODEX-CalnoTec;component/fenrirakrediet/frmkrediet2015.xaml", UriKind.Relative))
        VeldenVerbinden()
    End Sub

    ''' <summary>
    ''' Puts the named elements of the loaded view in the fields of the same name: WithEvents fields through their
    ''' property, so that their Handles clauses take effect.
    ''' </summary>
    Private Sub VeldenVerbinden()
        Const Alle As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
        For Each f As FieldInfo In GetType(BalanceSheetNotesWindow2).GetFields(Alle Or BindingFlags.DeclaredOnly)
            Dim p = CType(Attribute.GetCustomAttribute(f, GetType(AccessedThroughPropertyAttribute)), AccessedThroughPropertyAttribute)
            Dim element As Object = FindName(If(p Is Nothing, f.Name, p.PropertyName))
            If element Is Nothing OrElse Not f.FieldType.IsInstanceOfType(element) Then Continue For
            If p Is Nothing Then f.SetValue(Me, element) Else GetType(BalanceSheetNotesWindow2).GetProperty(p.PropertyName, Alle).SetValue(Me, element)
        Next
    End Sub

    ''' <summary>The events that the view sets on its elements, by the connection ids of its markup.</summary>
    Public Sub Connect(connectionId As Integer, target As Object) Implements Markup.IComponentConnector.Connect
        Select Case connectionId
            Case 1 : AddHandler CType(target, BalanceSheetNotesWindow2).ContentRendered, AddressOf frmKrediet_ContentRendered : AddHandler CType(target, BalanceSheetNotesWindow2).Closing, AddressOf frmKrediet_Closing
            Case 2 : AddHandler CType(target, MenuItem).Click, AddressOf mnuToevoegen_Click
            Case 3 : AddHandler CType(target, MenuItem).Click, AddressOf mnuVerwijderen_Click
            Case 4 : AddHandler CType(target, MenuItem).Click, AddressOf mnuVrijgeven_Click
            Case 33 : AddHandler CType(target, Menu).MouseEnter, AddressOf Menu_MouseEnter
            Case 34 : AddHandler CType(target, MenuItem).Click, AddressOf mnuOpslaan_Click
            Case 35 : AddHandler CType(target, MenuItem).Click, AddressOf mnuAndereKlant_Click
            Case 36 : AddHandler CType(target, MenuItem).Click, AddressOf mnuOorspronkelijkeKlant_Click
            Case 37 : AddHandler CType(target, MenuItem).Click, AddressOf mnuRapportageTordeLix_Click
            Case 38 : AddHandler CType(target, MenuItem).Click, AddressOf mnuRapportageVerwijderen_Click
            Case 39 : AddHandler CType(target, MenuItem).Click, AddressOf mnuSBRManager_Click
            Case 40 : AddHandler CType(target, MenuItem).Click, AddressOf mnuSymbid_Click
            Case 41 : AddHandler CType(target, MenuItem).Click, AddressOf mnuTordeLix_Click
            Case 42 : AddHandler CType(target, MenuItem).Click, AddressOf mnuTordeLixPeriode_Click
            Case 43 : AddHandler CType(target, MenuItem).Click, AddressOf mnuKredietrapportage2009_Click
            Case 44 : AddHandler CType(target, MenuItem).Click, AddressOf mnuKredietrapportage2009_Click
            Case 45 : AddHandler CType(target, MenuItem).Click, AddressOf mnuKredietrapportage2009_Click
            Case 46 : AddHandler CType(target, MenuItem).Click, AddressOf mnuKredietrapportage2009_Click
            Case 47 : AddHandler CType(target, MenuItem).Click, AddressOf mnuKredietrapportage2009_Click
            Case 48 : AddHandler CType(target, MenuItem).Click, AddressOf mnuKredietrapportage2009_Click
            Case 49 : AddHandler CType(target, MenuItem).Click, AddressOf mnuKredietrapportage2009_Click
            Case 50 : AddHandler CType(target, MenuItem).Click, AddressOf mnuKredietrapportage2009_Click
            Case 53 : AddHandler CType(target, Button).Click, AddressOf cmdControleren_Click
            Case 54 : AddHandler CType(target, Button).Click, AddressOf cmdVerzenden_Click
            Case 57 : AddHandler CType(target, Button).Click, AddressOf cmdSluiten
            Case 58 : AddHandler CType(target, Button).Click, AddressOf cmdHelp
            Case 59 : AddHandler CType(target, Button).Click, AddressOf cmdOpslaan
            Case 61 : AddHandler CType(target, TabItem).ContextMenuOpening, AddressOf tabAlgemeen_ContextMenuOpening : AddHandler CType(target, TabItem).LostFocus, AddressOf tabBalans_LostFocus : AddHandler CType(target, TabItem).GotFocus, AddressOf tabBalans_GotFocus
            Case 66 : AddHandler CType(target, CheckBox).Checked, AddressOf chkAlgemeenPostbusAdres_Checked
            Case 67 : AddHandler CType(target, ComboBox).DropDownOpened, AddressOf cmbAlgemeenGrondslagType_DropDownOpened : AddHandler CType(target, ComboBox).SelectionChanged, AddressOf cmbAlgemeenGrondslagType_SelectionChanged
            Case 85 : AddHandler CType(target, ComboBox).SelectionChanged, AddressOf cmbBalanceSheetBeforeAfterAppropriationResults_SelectionChanged
            Case 86 : AddHandler CType(target, ComboBox).DropDownOpened, AddressOf cmbFinancialStatementType_DropDownOpened : AddHandler CType(target, ComboBox).SelectionChanged, AddressOf cmbFinancialStatementType_SelectionChanged
            Case 102 : AddHandler CType(target, ComboBox).DropDownOpened, AddressOf cmbLegalEntityLegalForm_DropDownOpened : AddHandler CType(target, ComboBox).SelectionChanged, AddressOf cmbLegalEntityLegalForm_SelectionChanged
            Case 134 : AddHandler CType(target, ComboBox).SelectionChanged, AddressOf cmbDestinationBank_SelectionChanged
            Case 137 : AddHandler CType(target, CheckBox).Click, AddressOf chkVorigePeriodeOpnemen_Click
            Case 138 : AddHandler CType(target, Button).Click, AddressOf cmdAlgemeenLandcode_Click
            Case 139 : AddHandler CType(target, Button).Click, AddressOf cmdAlgemeenRapportageperiodeAfwijkend_Click
            Case 140 : AddHandler CType(target, Button).Click, AddressOf cmdParticipatingInterestParentCompanyFullyLiablePresentation_Click
            Case 141 : AddHandler CType(target, Button).Click, AddressOf cmdParticipatingInterestParentCompanyFullyLiablePresentation_Click
            Case 142 : AddHandler CType(target, Button).Click, AddressOf cmdParticipatingInterestParentCompanyFullyLiablePresentation_Click
            Case 143 : AddHandler CType(target, Button).Click, AddressOf cmdParticipatingInterestParentCompanyFullyLiablePresentation_Click
            Case 144 : AddHandler CType(target, Button).Click, AddressOf cmdParticipatingInterestParentCompanyFullyLiablePresentation_Click
            Case 145 : AddHandler CType(target, Button).Click, AddressOf cmdAlgemeenVorigePeriode_Click
            Case 148 : AddHandler CType(target, TabItem).ContextMenuOpening, AddressOf tabAlgemeen_ContextMenuOpening : AddHandler CType(target, TabItem).LostFocus, AddressOf tabBalans_LostFocus : AddHandler CType(target, TabItem).GotFocus, AddressOf tabBalans_GotFocus
            Case 254 : AddHandler CType(target, Button).Click, AddressOf cmdBalansNaarGrondslagenIva_Click
            Case 255 : AddHandler CType(target, Button).Click, AddressOf cmdBalansNaarGrondslagenIva_Click
            Case 256 : AddHandler CType(target, Button).Click, AddressOf cmdBalansNaarGrondslagenIva_Click
            Case 257 : AddHandler CType(target, Button).Click, AddressOf cmdBalansNaarGrondslagenIva_Click
            Case 258 : AddHandler CType(target, Button).Click, AddressOf cmdBalansNaarGrondslagenIva_Click
            Case 259 : AddHandler CType(target, Button).Click, AddressOf cmdBalansNaarGrondslagenIva_Click
            Case 260 : AddHandler CType(target, Button).Click, AddressOf cmdBalansNaarGrondslagenIva_Click
            Case 261 : AddHandler CType(target, Button).Click, AddressOf cmdBalansNaarGrondslagenIva_Click
            Case 262 : AddHandler CType(target, Button).Click, AddressOf cmdBalansNaarGrondslagenIva_Click
            Case 263 : AddHandler CType(target, Button).Click, AddressOf cmdBalansNaarGrondslagenIva_Click
            Case 264 : AddHandler CType(target, Button).Click, AddressOf cmdBalansNaarGrondslagenIva_Click
            Case 265 : AddHandler CType(target, Button).Click, AddressOf cmdBalansNaarGrondslagenIva_Click
            Case 266 : AddHandler CType(target, Button).Click, AddressOf cmdBalansNaarGrondslagenIva_Click
            Case 267 : AddHandler CType(target, Button).Click, AddressOf cmdBalansNaarGrondslagenIva_Click
            Case 268 : AddHandler CType(target, Button).Click, AddressOf cmdBalansNaarGrondslagenIva_Click
            Case 269 : AddHandler CType(target, Button).Click, AddressOf cmdBalansNaarToelichtingIva_Click
            Case 270 : AddHandler CType(target, Button).Click, AddressOf cmdBalansNaarToelichtingIva_Click
            Case 271 : AddHandler CType(target, Button).Click, AddressOf cmdBalansNaarToelichtingIva_Click
            Case 272 : AddHandler CType(target, Button).Click, AddressOf cmdBalansNaarToelichtingIva_Click
            Case 273 : AddHandler CType(target, Button).Click, AddressOf cmdBalansNaarToelichtingIva_Click
            Case 274 : AddHandler CType(target, Button).Click, AddressOf cmdBalansNaarToelichtingIva_Click
            Case 275 : AddHandler CType(target, Button).Click, AddressOf cmdBalansNaarToelichtingIva_Click
            Case 276 : AddHandler CType(target, Button).Click, AddressOf cmdBalansNaarToelichtingIva_Click
            Case 277 : AddHandler CType(target, Button).Click, AddressOf cmdBalansNaarToelichtingIva_Click
            Case 278 : AddHandler CType(target, Button).Click, AddressOf cmdBalansNaarToelichtingIva_Click
            Case 279 : AddHandler CType(target, Button).Click, AddressOf cmdBalansNaarToelichtingIva_Click
            Case 280 : AddHandler CType(target, Button).Click, AddressOf cmdBalansNaarToelichtingIva_Click
            Case 281 : AddHandler CType(target, Button).Click, AddressOf cmdBalansNaarToelichtingIva_Click
            Case 282 : AddHandler CType(target, Button).Click, AddressOf cmdBalansNaarToelichtingIva_Click
            Case 283 : AddHandler CType(target, Button).Click, AddressOf cmdBalansNaarToelichtingIva_Click
            Case 284 : AddHandler CType(target, Button).Click, AddressOf cmdBalansTallanoNaarPassiva_Click
            Case 285 : AddHandler CType(target, Button).Click, AddressOf cmdToelichtingBalansAandelenkapitaal_Click
            Case 286 : AddHandler CType(target, Button).Click, AddressOf cmdParticipatingInterestParentCompanyFullyLiablePresentation_Click
            Case 287 : AddHandler CType(target, Button).Click, AddressOf cmdParticipatingInterestParentCompanyFullyLiablePresentation_Click
            Case 288 : AddHandler CType(target, Button).Click, AddressOf cmdLandAndBuildingsSpecification_Click
            Case 289 : AddHandler CType(target, Button).Click, AddressOf cmdToelichtingBalansHandelscrediteuren_Click
            Case 290 : AddHandler CType(target, Button).Click, AddressOf cmdToelichtingBalansHandelsvorderingen_Click
            Case 291 : AddHandler CType(target, Button).Click, AddressOf cmdToelichtingBalansInvesteringenMva_Click
            Case 292 : AddHandler CType(target, Button).Click, AddressOf cmdToelichtingBalansKortlopendeSchulden_Click
            Case 293 : AddHandler CType(target, Button).Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 294 : AddHandler CType(target, Button).Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 295 : AddHandler CType(target, Button).Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 296 : AddHandler CType(target, Button).Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 297 : AddHandler CType(target, Button).Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 298 : AddHandler CType(target, Button).Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 299 : AddHandler CType(target, Button).Click, AddressOf cmdLongTermReceivablesShareholdersParticipantsSpecification_Click
            Case 300 : AddHandler CType(target, Button).Click, AddressOf cmdLongTermReceivablesShareholdersParticipantsSpecification_Click
            Case 301 : AddHandler CType(target, Button).Click, AddressOf cmdLongTermReceivablesShareholdersParticipantsSpecification_Click
            Case 302 : AddHandler CType(target, Button).Click, AddressOf cmdLongTermReceivablesShareholdersParticipantsSpecification_Click
            Case 303 : AddHandler CType(target, Button).Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 304 : AddHandler CType(target, Button).Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 305 : AddHandler CType(target, Button).Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 306 : AddHandler CType(target, Button).Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 307 : AddHandler CType(target, Button).Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 308 : AddHandler CType(target, Button).Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 309 : AddHandler CType(target, Button).Click, AddressOf cmdLongTermReceivablesShareholdersParticipantsSpecification_Click
            Case 310 : AddHandler CType(target, Button).Click, AddressOf cmdLongTermReceivablesShareholdersParticipantsSpecification_Click
            Case 311 : AddHandler CType(target, Button).Click, AddressOf cmdLongTermReceivablesShareholdersParticipantsSpecification_Click
            Case 312 : AddHandler CType(target, Button).Click, AddressOf cmdLongTermReceivablesShareholdersParticipantsSpecification_Click
            Case 313 : AddHandler CType(target, Button).Click, AddressOf cmdToelichtingBalansOverigeEffecten_Click
            Case 314 : AddHandler CType(target, Button).Click, AddressOf cmdToelichtingBalansOverigeVoorzieningen_Click
            Case 315 : AddHandler CType(target, Button).Click, AddressOf cmdLandAndBuildingsSpecification_Click
            Case 316 : AddHandler CType(target, Button).Click, AddressOf cmdToelichtingBalansVasteBedrijfsmiddelen_Click
            Case 317 : AddHandler CType(target, Button).Click, AddressOf cmdLandAndBuildingsSpecification_Click
            Case 318 : AddHandler CType(target, Button).Click, AddressOf cmdBalansTallanoNaarPassiva_Click
            Case 319 : AddHandler CType(target, Button).Click, AddressOf cmdBalansTallanoNaarPassiva_Click
            Case 320 : AddHandler CType(target, Button).Click, AddressOf cmdBalansTallanoNaarPassiva_Click
            Case 321 : AddHandler CType(target, Button).Click, AddressOf cmdBalansVerwerkenResultaat_Click
            Case 322 : AddHandler CType(target, Button).Click, AddressOf cmdToelichtingBalansAandelenkapitaal_Click
            Case 323 : AddHandler CType(target, Button).Click, AddressOf cmdToelichtingBalansHandelscrediteuren_Click
            Case 324 : AddHandler CType(target, Button).Click, AddressOf cmdToelichtingBalansHandelsvorderingen_Click
            Case 325 : AddHandler CType(target, Button).Click, AddressOf cmdToelichtingBalansInvesteringenMva_Click
            Case 326 : AddHandler CType(target, Button).Click, AddressOf cmdToelichtingBalansKortlopendeSchulden_Click
            Case 327 : AddHandler CType(target, Button).Click, AddressOf cmdToelichtingBalansOverigeEffecten_Click
            Case 328 : AddHandler CType(target, Button).Click, AddressOf cmdToelichtingBalansOverigeVoorzieningen_Click
            Case 329 : AddHandler CType(target, Button).Click, AddressOf cmdToelichtingBalansVasteBedrijfsmiddelen_Click
            Case 331 : AddHandler CType(target, TabItem).ContextMenuOpening, AddressOf tabAlgemeen_ContextMenuOpening : AddHandler CType(target, TabItem).LostFocus, AddressOf tabBalans_LostFocus : AddHandler CType(target, TabItem).GotFocus, AddressOf tabBalans_GotFocus
            Case 374 : AddHandler CType(target, Button).Click, AddressOf cmdToelichtingWenvAfschrijvingenIvaMva_Click
            Case 375 : AddHandler CType(target, Button).Click, AddressOf cmdToelichtingWenvKostenOverigeWaardeveranderingIvaMva_Click
            Case 376 : AddHandler CType(target, Button).Click, AddressOf cmdToelichtingWenvKostenUitbesteedWerk_Click
            Case 377 : AddHandler CType(target, Button).Click, AddressOf cmdToelichtingWenvLonenEnSalarissen_Click
            Case 378 : AddHandler CType(target, Button).Click, AddressOf cmdToelichtingWenvOverigeBedrijfskosten_Click
            Case 379 : AddHandler CType(target, Button).Click, AddressOf cmdToelichtingWenvOverigeBedrijfsopbrengsten_Click
            Case 380 : AddHandler CType(target, Button).Click, AddressOf cmdBalansNaarGrondslagenIva_Click
            Case 381 : AddHandler CType(target, Button).Click, AddressOf cmdBalansNaarGrondslagenIva_Click
            Case 382 : AddHandler CType(target, Button).Click, AddressOf cmdBalansNaarGrondslagenIva_Click
            Case 383 : AddHandler CType(target, Button).Click, AddressOf cmdBalansNaarGrondslagenIva_Click
            Case 384 : AddHandler CType(target, Button).Click, AddressOf cmdWenvNaarToelichtingNettoOmzet_Click
            Case 385 : AddHandler CType(target, Button).Click, AddressOf cmdWenvNaarToelichtingNettoOmzet_Click
            Case 386 : AddHandler CType(target, Button).Click, AddressOf cmdWenvNaarToelichtingNettoOmzet_Click
            Case 387 : AddHandler CType(target, Button).Click, AddressOf cmdWenvNaarToelichtingNettoOmzet_Click
            Case 388 : AddHandler CType(target, Button).Click, AddressOf cmdWenvNaarToelichtingNettoOmzet_Click
            Case 389 : AddHandler CType(target, Button).Click, AddressOf cmdWenvNaarToelichtingNettoOmzet_Click
            Case 390 : AddHandler CType(target, Button).Click, AddressOf cmdWenvNaarToelichtingNettoOmzet_Click
            Case 391 : AddHandler CType(target, Button).Click, AddressOf cmdWenvNaarToelichtingNettoOmzet_Click
            Case 392 : AddHandler CType(target, Button).Click, AddressOf cmdWenvNaarToelichtingNettoOmzet_Click
            Case 393 : AddHandler CType(target, Button).Click, AddressOf cmdToelichtingWenvAfschrijvingenIvaMva_Click
            Case 394 : AddHandler CType(target, Button).Click, AddressOf cmdToelichtingWenvKostenUitbesteedWerk_Click
            Case 395 : AddHandler CType(target, Button).Click, AddressOf cmdToelichtingWenvLonenEnSalarissen_Click
            Case 396 : AddHandler CType(target, Button).Click, AddressOf cmdToelichtingWenvOverigeBedrijfskosten_Click
            Case 397 : AddHandler CType(target, Button).Click, AddressOf cmdToelichtingWenvOverigeBedrijfsopbrengsten_Click
            Case 398 : AddHandler CType(target, Button).Click, AddressOf cmdToelichtingWenvKostenOverigeWaardeveranderingIvaMva_Click
            Case 399 : AddHandler CType(target, SortableWPFGridView.SortableListView).ContextMenuOpening, AddressOf lvwToelichtingWenvActiviteiten_ContextMenuOpening
            Case 403 : AddHandler CType(target, TabItem).ContextMenuOpening, AddressOf tabAlgemeen_ContextMenuOpening : AddHandler CType(target, TabItem).LostFocus, AddressOf tabBalans_LostFocus : AddHandler CType(target, TabItem).GotFocus, AddressOf tabBalans_GotFocus
            Case 406 : AddHandler CType(target, Button).Click, AddressOf cmdGrondslagenVervers_Click
            Case 475 : AddHandler CType(target, TabItem).ContextMenuOpening, AddressOf tabAlgemeen_ContextMenuOpening : AddHandler CType(target, TabItem).LostFocus, AddressOf tabBalans_LostFocus : AddHandler CType(target, TabItem).GotFocus, AddressOf tabBalans_GotFocus
            Case 478 : AddHandler CType(target, Button).Click, AddressOf cmdToelichtingBalansVervers_Click
            Case 491 : AddHandler CType(target, Button).Click, AddressOf cmdLandAndBuildingsSpecification_Click
            Case 492 : AddHandler CType(target, Button).Click, AddressOf cmdLandAndBuildingsSpecification_Click
            Case 493 : AddHandler CType(target, Button).Click, AddressOf cmdLandAndBuildingsSpecification_Click
            Case 497 : AddHandler CType(target, Button).Click, AddressOf cmdLongTermReceivablesShareholdersParticipantsSpecification_Click
            Case 498 : AddHandler CType(target, Button).Click, AddressOf cmdParticipatingInterestParentCompanyFullyLiablePresentation_Click
            Case 499 : AddHandler CType(target, Button).Click, AddressOf cmdLongTermReceivablesShareholdersParticipantsSpecification_Click
            Case 500 : AddHandler CType(target, Button).Click, AddressOf cmdLongTermReceivablesShareholdersParticipantsSpecification_Click
            Case 501 : AddHandler CType(target, Button).Click, AddressOf cmdLongTermReceivablesShareholdersParticipantsSpecification_Click
            Case 517 : AddHandler CType(target, Button).Click, AddressOf cmdLongTermReceivablesShareholdersParticipantsSpecification_Click
            Case 518 : AddHandler CType(target, Button).Click, AddressOf cmdLongTermReceivablesShareholdersParticipantsSpecification_Click
            Case 519 : AddHandler CType(target, Button).Click, AddressOf cmdLongTermReceivablesShareholdersParticipantsSpecification_Click
            Case 520 : AddHandler CType(target, Button).Click, AddressOf cmdLongTermReceivablesShareholdersParticipantsSpecification_Click
            Case 540 : AddHandler CType(target, Button).Click, AddressOf cmdParticipatingInterestParentCompanyFullyLiablePresentation_Click
            Case 547 : AddHandler CType(target, Button).Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 548 : AddHandler CType(target, Button).Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 549 : AddHandler CType(target, Button).Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 550 : AddHandler CType(target, Button).Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 551 : AddHandler CType(target, Button).Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 552 : AddHandler CType(target, Button).Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 556 : AddHandler CType(target, Button).Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 557 : AddHandler CType(target, Button).Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 558 : AddHandler CType(target, Button).Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 559 : AddHandler CType(target, Button).Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 560 : AddHandler CType(target, Button).Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 561 : AddHandler CType(target, Button).Click, AddressOf cmdLongTermPayablesShareholdersParticipantsSpecification_Click
            Case 566 : AddHandler CType(target, Button).Click, AddressOf cmdParticipatingInterestParentCompanyFullyLiablePresentation_Click
            Case 567 : AddHandler CType(target, Button).Click, AddressOf cmdParticipatingInterestParentCompanyFullyLiablePresentation_Click
            Case 583 : AddHandler CType(target, Button).Click, AddressOf cmdParticipatingInterestParentCompanyFullyLiablePresentation_Click
            Case 584 : AddHandler CType(target, Button).Click, AddressOf cmdParticipatingInterestParentCompanyFullyLiablePresentation_Click
            Case 602 : AddHandler CType(target, TabItem).ContextMenuOpening, AddressOf tabAlgemeen_ContextMenuOpening : AddHandler CType(target, TabItem).LostFocus, AddressOf tabBalans_LostFocus : AddHandler CType(target, TabItem).GotFocus, AddressOf tabBalans_GotFocus
            Case 605 : AddHandler CType(target, Button).Click, AddressOf cmdToelichtingWenvVervers_Click
            Case 635 : AddHandler CType(target, TabItem).ContextMenuOpening, AddressOf tabAlgemeen_ContextMenuOpening : AddHandler CType(target, TabItem).LostFocus, AddressOf tabBalans_LostFocus : AddHandler CType(target, TabItem).GotFocus, AddressOf tabBalans_GotFocus
            Case 664 : AddHandler CType(target, Button).Click, AddressOf cmdManagingSupervisoryDirectorsSpecification_Click
            Case 665 : AddHandler CType(target, Button).Click, AddressOf cmdManagingSupervisoryDirectorsSpecification_Click
            Case 667 : AddHandler CType(target, TabItem).ContextMenuOpening, AddressOf tabAlgemeen_ContextMenuOpening : AddHandler CType(target, TabItem).LostFocus, AddressOf tabBalans_LostFocus : AddHandler CType(target, TabItem).GotFocus, AddressOf tabBalans_GotFocus
            Case 697 : AddHandler CType(target, Popup).GotFocus, AddressOf PopupNieuw_GotFocus
            Case 699 : AddHandler CType(target, ComboBox).SelectionChanged, AddressOf cmbPopupNieuwKlantGrondslagType_SelectionChanged
            Case 700 : AddHandler CType(target, ComboBox).SelectionChanged, AddressOf cmbPopupNieuwKlantJaarHuidig_SelectionChanged
            Case 704 : AddHandler CType(target, Button).Click, AddressOf cmdPopupNieuwBevestigen_Click
            Case 707 : AddHandler CType(target, Popup).Closed, AddressOf PopupOverigeToelichtingen_Closed
            Case 708 : AddHandler CType(target, SortableWPFGridView.SortableListView).ContextMenuOpening, AddressOf lvwOverigeToelichtingen_ContextMenuOpening
            Case 712 : AddHandler CType(target, Popup).Closed, AddressOf PopupToelichtingBalans_Closed
            Case 713 : AddHandler CType(target, SortableWPFGridView.SortableListView).MouseEnter, AddressOf lvwToelichtingBalans_MouseEnter : AddHandler CType(target, SortableWPFGridView.SortableListView).ContextMenuOpening, AddressOf lvwToelichtingBalans_ContextMenuOpening
            Case 724 : AddHandler CType(target, SortableWPFGridView.SortableListView).ContextMenuOpening, AddressOf lvwToelichtingBalansBancairRegistergoederen_ContextMenuOpening
            Case 729 : AddHandler CType(target, SortableWPFGridView.SortableListView).ContextMenuOpening, AddressOf lvwToelichtingBalansBancairVerplichtingen_ContextMenuOpening
            Case 734 : AddHandler CType(target, SortableWPFGridView.SortableListView).ContextMenuOpening, AddressOf lvwToelichtingBalansBancairVorderingen_ContextMenuOpening
            Case 858 : AddHandler CType(target, Button).Click, AddressOf cmdAlgemeenRapportageperiodeAfwijkendVorigePeriode_Click
        End Select
    End Sub

    ''' <summary>The event setters of the view's styles, by the connection ids of its markup.</summary>
    Private Sub StijlConnect(connectionId As Integer, target As Object) Implements Markup.IStyleConnector.Connect
        Select Case connectionId
            Case 5 : Zet(target, UIElement.LostFocusEvent, New RoutedEventHandler(AddressOf txtNameBusiness_LostFocus)) : Zet(target, Control.MouseDoubleClickEvent, New MouseButtonEventHandler(AddressOf txtDocumentInformation_MouseDoubleClick))
            Case 6 : Zet(target, UIElement.LostFocusEvent, New RoutedEventHandler(AddressOf txtNameBusiness_LostFocus))
            Case 7 : Zet(target, UIElement.LostFocusEvent, New RoutedEventHandler(AddressOf txtActivatedCostsResearchAndDevelopment_LostFocus)) : Zet(target, Control.MouseDoubleClickEvent, New MouseButtonEventHandler(AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick)) : Zet(target, UIElement.MouseEnterEvent, New MouseEventHandler(AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter))
            Case 8 : Zet(target, UIElement.LostFocusEvent, New RoutedEventHandler(AddressOf txtNetRevenue_LostFocus)) : Zet(target, Control.MouseDoubleClickEvent, New MouseButtonEventHandler(AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick)) : Zet(target, UIElement.MouseEnterEvent, New MouseEventHandler(AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter))
            Case 9 : Zet(target, UIElement.LostFocusEvent, New RoutedEventHandler(AddressOf txtGeneralPolicies_LostFocus)) : Zet(target, Control.MouseDoubleClickEvent, New MouseButtonEventHandler(AddressOf txtDocumentInformation_MouseDoubleClick))
            Case 10 : Zet(target, UIElement.LostFocusEvent, New RoutedEventHandler(AddressOf txtIntangibleAssetsDisclosures_LostFocus)) : Zet(target, Control.MouseDoubleClickEvent, New MouseButtonEventHandler(AddressOf txtDocumentInformation_MouseDoubleClick))
            Case 11 : Zet(target, UIElement.LostFocusEvent, New RoutedEventHandler(AddressOf txtIntangibleAssetsDisclosures_LostFocus))
            Case 12 : Zet(target, UIElement.LostFocusEvent, New RoutedEventHandler(AddressOf txtGrossMarginDisclosures_LostFocus)) : Zet(target, Control.MouseDoubleClickEvent, New MouseButtonEventHandler(AddressOf txtDocumentInformation_MouseDoubleClick))
            Case 13 : Zet(target, UIElement.LostFocusEvent, New RoutedEventHandler(AddressOf txtLoansAdvancesWarrantiesOnBehalfOfDirectorsDisclosures_LostFocus)) : Zet(target, Control.MouseDoubleClickEvent, New MouseButtonEventHandler(AddressOf txtDocumentInformation_MouseDoubleClick))
            Case 14 : Zet(target, Control.MouseDoubleClickEvent, New MouseButtonEventHandler(AddressOf txtDocumentInformation_MouseDoubleClick))
            Case 15 : Zet(target, UIElement.LostFocusEvent, New RoutedEventHandler(AddressOf txtFinancialReportingPeriodDifferentThanAnnualReason_LostFocus)) : Zet(target, Control.MouseDoubleClickEvent, New MouseButtonEventHandler(AddressOf txtFinancialReportingPeriodDifferentThanAnnualReason_MouseDoubleClick))
            Case 16 : Zet(target, UIElement.LostFocusEvent, New RoutedEventHandler(AddressOf txtShareCapitalDisclosure_LostFocus)) : Zet(target, Control.MouseDoubleClickEvent, New MouseButtonEventHandler(AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick)) : Zet(target, UIElement.MouseEnterEvent, New MouseEventHandler(AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter))
            Case 17 : Zet(target, UIElement.LostFocusEvent, New RoutedEventHandler(AddressOf txtTradePayablesThirtyDays_LostFocus)) : Zet(target, Control.MouseDoubleClickEvent, New MouseButtonEventHandler(AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick)) : Zet(target, UIElement.MouseEnterEvent, New MouseEventHandler(AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter))
            Case 18 : Zet(target, UIElement.LostFocusEvent, New RoutedEventHandler(AddressOf txtTradeReceivablesNominal_LostFocus)) : Zet(target, Control.MouseDoubleClickEvent, New MouseButtonEventHandler(AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick)) : Zet(target, UIElement.MouseEnterEvent, New MouseEventHandler(AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter))
            Case 19 : Zet(target, UIElement.LostFocusEvent, New RoutedEventHandler(AddressOf txtReplacementPurchasePropertyPlantAndEquipment_LostFocus)) : Zet(target, Control.MouseDoubleClickEvent, New MouseButtonEventHandler(AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick)) : Zet(target, UIElement.MouseEnterEvent, New MouseEventHandler(AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter))
            Case 20 : Zet(target, UIElement.LostFocusEvent, New RoutedEventHandler(AddressOf txtShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent_LostFocus)) : Zet(target, Control.MouseDoubleClickEvent, New MouseButtonEventHandler(AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick)) : Zet(target, UIElement.MouseEnterEvent, New MouseEventHandler(AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter))
            Case 21 : Zet(target, UIElement.LostFocusEvent, New RoutedEventHandler(AddressOf txtOtherSecuritiesDisclosure_LostFocus)) : Zet(target, Control.MouseDoubleClickEvent, New MouseButtonEventHandler(AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick)) : Zet(target, UIElement.MouseEnterEvent, New MouseEventHandler(AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter))
            Case 22 : Zet(target, UIElement.LostFocusEvent, New RoutedEventHandler(AddressOf txtOtherOperationalProvisions_LostFocus)) : Zet(target, Control.MouseDoubleClickEvent, New MouseButtonEventHandler(AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick)) : Zet(target, UIElement.MouseEnterEvent, New MouseEventHandler(AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter))
            Case 23 : Zet(target, UIElement.LostFocusEvent, New RoutedEventHandler(AddressOf txtConstructionInProgress_LostFocus)) : Zet(target, Control.MouseDoubleClickEvent, New MouseButtonEventHandler(AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick)) : Zet(target, UIElement.MouseEnterEvent, New MouseEventHandler(AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter))
            Case 24 : Zet(target, UIElement.LostFocusEvent, New RoutedEventHandler(AddressOf txtDepreciationTangibleAssetsAmortisationIntangibleAssetsDisclosure_LostFocus)) : Zet(target, Control.MouseDoubleClickEvent, New MouseButtonEventHandler(AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick)) : Zet(target, UIElement.MouseEnterEvent, New MouseEventHandler(AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter))
            Case 25 : Zet(target, UIElement.LostFocusEvent, New RoutedEventHandler(AddressOf txtOutsourcedWork_LostFocus)) : Zet(target, Control.MouseDoubleClickEvent, New MouseButtonEventHandler(AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick)) : Zet(target, UIElement.MouseEnterEvent, New MouseEventHandler(AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter))
            Case 26 : Zet(target, UIElement.LostFocusEvent, New RoutedEventHandler(AddressOf txtOtherOperatingExpensesDisclosure_LostFocus)) : Zet(target, Control.MouseDoubleClickEvent, New MouseButtonEventHandler(AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick)) : Zet(target, UIElement.MouseEnterEvent, New MouseEventHandler(AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter))
            Case 27 : Zet(target, UIElement.LostFocusEvent, New RoutedEventHandler(AddressOf txtOtherOperatingIncomeDisclosure_LostFocus)) : Zet(target, Control.MouseDoubleClickEvent, New MouseButtonEventHandler(AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick)) : Zet(target, UIElement.MouseEnterEvent, New MouseEventHandler(AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter))
            Case 28 : Zet(target, UIElement.LostFocusEvent, New RoutedEventHandler(AddressOf txtImpairmentIntangibleAssetsTangibleAssetsDisclosure_LostFocus)) : Zet(target, Control.MouseDoubleClickEvent, New MouseButtonEventHandler(AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick)) : Zet(target, UIElement.MouseEnterEvent, New MouseEventHandler(AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter))
            Case 29 : Zet(target, UIElement.LostFocusEvent, New RoutedEventHandler(AddressOf txtWagesSalariesDisclosure_LostFocus)) : Zet(target, Control.MouseDoubleClickEvent, New MouseButtonEventHandler(AddressOf txtActivatedCostsResearchAndDevelopment_MouseDoubleClick)) : Zet(target, UIElement.MouseEnterEvent, New MouseEventHandler(AddressOf txtActivatedCostsResearchAndDevelopment_MouseEnter))
            Case 30 : Zet(target, UIElement.LostFocusEvent, New RoutedEventHandler(AddressOf txtAverageNumberEmployeesVorigePeriode_LostFocus))
            Case 400 : Zet(target, UIElement.LostFocusEvent, New RoutedEventHandler(AddressOf txtToelichtingWenvWaarde_LostFocus))
            Case 709 : Zet(target, UIElement.LostFocusEvent, New RoutedEventHandler(AddressOf txtOverigeToelichtingenWaarde_LostFocus))
            Case 714 : Zet(target, UIElement.LostFocusEvent, New RoutedEventHandler(AddressOf txtToelichtingBalansWaarde_LostFocus))
            Case 725 : Zet(target, UIElement.LostFocusEvent, New RoutedEventHandler(AddressOf txtRegistryNumberRegisterBoundGood_LostFocus))
            Case 730 : Zet(target, UIElement.LostFocusEvent, New RoutedEventHandler(AddressOf txtIdentificationNumberPayables_LostFocus))
            Case 735 : Zet(target, UIElement.LostFocusEvent, New RoutedEventHandler(AddressOf txtIdentificationNumberReceivables_LostFocus))
            Case 860 : Zet(target, UIElement.LostFocusEvent, New RoutedEventHandler(AddressOf txtTurnoverOperationVorigePeriode_LostFocus))
        End Select
    End Sub

    Private Shared Sub Zet(stijl As Object, gebeurtenis As RoutedEvent, handler As [Delegate])
        CType(stijl, Style).Setters.Add(New EventSetter(gebeurtenis, handler))
    End Sub

End Class
End Namespace
