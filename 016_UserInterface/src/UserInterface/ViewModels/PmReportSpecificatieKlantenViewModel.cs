/*
 * Lets the user edit the per-customer grondslag rows that belong to one parent report
 * specification, and copy values between those rows in bulk. LoadData fetches every matching
 * customer row once into allPmReportSpecificatiesKlanten. SetPmReportSpecificatieKlanten then
 * narrows that list in memory whenever Zoektekst, IsActief, Klantgroep or Rechtsvorm changes.
 * Property-change handlers on each loaded row keep the select-all checkbox, the descriptions and
 * the length warning current. Previous/next navigation builds a new view model for a neighbouring
 * parent and passes it the current filter state and lookup lists.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Windows.Input;

using BRANODEX;
using BRANODEX.Domain;
using BRANODEX.Services;

using UserInterface.MVVM;

namespace UserInterface.ViewModels;

public class PmReportSpecificatieKlantenViewModel : WindowViewModel
{
    PmReportService pmReportService;
    private int pmReportSpecificatieID;
    private string zoektekst = "";
    /// <summary>
    /// Holds every loaded customer row, unfiltered; the bound list in pmReportSpecificatieKlanten
    /// is always rebuilt from this list.
    /// </summary>
    private List<PmReportSpecificatie> allPmReportSpecificatiesKlanten;
    /// <summary>
    /// Ordered sibling list of parent specifications, used only to find the previous and next
    /// entries during navigation.
    /// </summary>
    private List<PmReportSpecificatie> parentPmReportSpecificaties;
    private List<PmReportSpecificatie> pmReportSpecificatieKlanten;
    private PmReportSpecificatie currentPmReportSpecificatie;
    private bool isActief;
    private Klantgroep klantgroep;
    private Rechtsvorm rechtsvorm;
    private List<Klantgroep> klantgroepen;
    private List<Rechtsvorm> rechtsvormen;
    private string userMessage;

    public List<PmReportSpecificatie> PmReportSpecificatieKlanten
    {
        get => pmReportSpecificatieKlanten;
        set
        {
            pmReportSpecificatieKlanten = value;
            RaisePropertyChanged("PmReportSpecificatieKlanten");
        }
    }

    public bool IsAllePmReportSpecificatiesSelected
    {
        // Returns false for a null or empty list, so the header checkbox is not shown as checked
        // when no rows are visible.
        get
        {
            if (PmReportSpecificatieKlanten == null || PmReportSpecificatieKlanten.Count == 0)
                return false;

            return PmReportSpecificatieKlanten.All(p => p.IsSelected);
        }
        set
        {
            // Affects only the filtered rows, so rows hidden by the current filters keep their
            // selection.
            PmReportSpecificatieKlanten.ForEach(p => p.IsSelected = value);
            RaisePropertyChanged("IsAllePmReportSpecificatiesSelected");
        }
    }

    public PmReportSpecificatie CurrentPmReportSpecificatie
    {
        get => currentPmReportSpecificatie;
        set
        {
            currentPmReportSpecificatie = value;
            RaisePropertyChanged("CurrentPmReportSpecificatie");
        }
    }

    public PmReportSpecificatie ParentPmReportSpecificatie { get; set; }

    public string Zoektekst
    {
        get => zoektekst;
        set
        {
            // The equality guard skips a pointless refilter when the binding writes back the same
            // value.
            if (value == zoektekst)
                return;

            zoektekst = value;

            // Refilters before raising the change notification, so the grid already holds the new
            // list when the UI reacts to it.
            SetPmReportSpecificatieKlanten();
            RaisePropertyChanged("Zoektekst");
        }
    }

    public bool IsActief
    {
        get => isActief;
        set
        {
            if (value == isActief)
                return;

            isActief = value;

            SetPmReportSpecificatieKlanten();
            RaisePropertyChanged("IsActief");
        }
    }

    public Klantgroep Klantgroep
    {
        get => klantgroep;
        set
        {
            if (value == klantgroep)
                return;

            klantgroep = value;

            SetPmReportSpecificatieKlanten();
            RaisePropertyChanged("Klantgroep");
        }
    }

    public Rechtsvorm Rechtsvorm
    {
        get => rechtsvorm;
        set
        {
            if (value == rechtsvorm)
                return;

            rechtsvorm = value;

            SetPmReportSpecificatieKlanten();
            RaisePropertyChanged("Rechtsvorm");
        }
    }

    public List<Klantgroep> Klantgroepen
    {
        get
        {
            // Loaded lazily, without change tracking and ordered by Naam; the setter lets
            // navigation hand over the previous window's list so it is not queried again.
            if (klantgroepen == null)
                klantgroepen = DbContext.Klantgroepen.AsNoTracking().OrderBy(k => k.Naam).ToList();

            return klantgroepen;
        }
        set
        {
            klantgroepen = value;
            RaisePropertyChanged("Klantgroepen");
        }
    }

    public List<Rechtsvorm> Rechtsvormen
    {
        get
        {
            if (rechtsvormen == null)
                rechtsvormen = DbContext.Rechtsvormen.AsNoTracking().OrderBy(r => r.Naam).ToList();

            return rechtsvormen;
        }
        set
        {
            rechtsvormen = value;
            RaisePropertyChanged("Rechtsvormen");
        }
    }

    public string UserMessage
    {
        get => userMessage;
        set
        {
            // Stored trimmed; a null value stays null and hides the message.
            userMessage = value?.Trim();
            RaisePropertyChanged("UserMessage");
        }
    }

    public ICommand SelectCommand { get; private set; }
    public ICommand ClearTitelCommand { get; private set; }
    public ICommand VorigeGrondslagCommand { get; private set; }
    public ICommand VolgendeGrondslagCommand { get; private set; }
    public ICommand CopyGrondslagCommand { get; private set; }
    public ICommand CopyGrondslagCommercieelCommand { get; private set; }
    public ICommand CopyGrondslagFiscaalCommand { get; private set; }

    public PmReportSpecificatieKlantenViewModel()
    {
    }

    public PmReportSpecificatieKlantenViewModel(PmReportSpecificatie parentPmReportSpecificatie, List<PmReportSpecificatie> parentPmReportSpecificaties)
        : this()
    {
        ParentPmReportSpecificatie = parentPmReportSpecificatie;
        this.parentPmReportSpecificaties = parentPmReportSpecificaties;

        pmReportSpecificatieID = ParentPmReportSpecificatie.ID;

        WindowTitle = "Klanten grondslagen bewerken";
        WindowSubTitle = ParentPmReportSpecificatie.Omschrijving;
        WindowSubSubTitle = ParentPmReportSpecificatie.Onderdeel;

        // Setting IsActief triggers filtering; SetPmReportSpecificatieKlanten returns early while
        // DbContext is null.
        IsActief = true;
    }

    public PmReportSpecificatieKlantenViewModel(
        PmReportSpecificatie parentPmReportSpecificatie,
        List<PmReportSpecificatie> parentPmReportSpecificaties,
        PmReportService parentPmReportService,
        bool parentIsActief, 
        string parentZoektekst, 
        List<Klantgroep> parentKlantgroepen,
        Klantgroep parentKlantgroep,
        List<Rechtsvorm> parentRechtsvormen,
        Rechtsvorm parentRechtsvorm
        )
        : this()
    {
        ParentPmReportSpecificatie = parentPmReportSpecificatie;
        this.parentPmReportSpecificaties = parentPmReportSpecificaties;
        pmReportService = parentPmReportService;

        pmReportSpecificatieID = ParentPmReportSpecificatie.ID;

        WindowTitle = "Klanten grondslagen bewerken";
        WindowSubTitle = ParentPmReportSpecificatie.Omschrijving;
        WindowSubSubTitle = ParentPmReportSpecificatie.Onderdeel;

        // Each filter assignment below refilters through its setter, and the equality guards skip
        // values that are unchanged. The lookup lists are set before their selected items so the
        // combo boxes can match the selected values.
        IsActief = parentIsActief;
        Zoektekst = parentZoektekst;
        Klantgroepen = parentKlantgroepen;
        Klantgroep = parentKlantgroep;
        Rechtsvormen = parentRechtsvormen;
        Rechtsvorm = parentRechtsvorm;
    }

    protected override void LoadData()
    {
        LoadPmReportSpecificaties();

        base.LoadData();
    }

    protected override void CreateCommands()
    {
        ClearTitelCommand = new RelayCommand(param => ((PmReportSpecificatie)param).Titel = null, param => param != null && ((PmReportSpecificatie)param).Titel != null);
        // Previous is disabled on the first sibling and next on the last, comparing IDs; both are
        // disabled when no sibling list was given.
        VorigeGrondslagCommand = new RelayCommand(param => LoadVorigeGrondslag(), param => parentPmReportSpecificaties != null && ParentPmReportSpecificatie.ID != parentPmReportSpecificaties.First().ID);
        VolgendeGrondslagCommand = new RelayCommand(param => LoadVolgendeGrondslag(), param => parentPmReportSpecificaties != null && ParentPmReportSpecificatie.ID != parentPmReportSpecificaties.Last().ID);
        // Copying from the current row requires at least one checked row and a current row that
        // has IsGrondslagAfwijkend set.
        CopyGrondslagCommand = new RelayCommand(param => Copy(), param => PmReportSpecificatieKlanten != null && PmReportSpecificatieKlanten.Count(p => p.IsSelected) > 0 && CurrentPmReportSpecificatie != null && CurrentPmReportSpecificatie.IsGrondslagAfwijkend);
        CopyGrondslagCommercieelCommand = new RelayCommand(param => Copy(false), param =>  PmReportSpecificatieKlanten != null && PmReportSpecificatieKlanten.Count(p => p.IsSelected) > 0);
        CopyGrondslagFiscaalCommand = new RelayCommand(param => Copy(true), param =>  PmReportSpecificatieKlanten != null && PmReportSpecificatieKlanten.Count(p => p.IsSelected) > 0);
    }

    private void Copy()
    {
        // HasTitel and IsKeuzeGrondslag on the source row decide whether Titel and IsGrondslag are
        // copied as well; the confirmation text mentions only those parts.
        var copyTitel = CurrentPmReportSpecificatie.HasTitel;
        var copyIsGrondslag = CurrentPmReportSpecificatie.IsKeuzeGrondslag;

        string titelText = copyTitel ? " en de afwijkende omschrijving" : "";
        string isGrondslagText = copyIsGrondslag ? " en de keuze om de grondslag daadwerkelijk op te nemen" : "";

        var message = $"{WindowTitle.ToUpper()}\r\n\r\nU staat op het punt om voor alle aangevinkte relaties ({PmReportSpecificatieKlanten.Count(p => p.IsSelected)}) zowel de commerciële als de fiscale grondslag{titelText}{isGrondslagText} te kopiëren van de geselecteerde relatie:\r\n\r\n{CurrentPmReportSpecificatie.Klant.Relatie.Naam}\r\n\r\nIndien er bij een aangevinkte relatie niet is gekozen voor 'Afwijkende grondslag', dan worden toch de achterliggende afwijkende grondslagen van de geselecteerde relatie overgenomen.\r\n\r\nWilt u bij alle aangevinkte relaties ook direct de keuze 'Afwijkende grondslag' aanzetten?";
        var dialogResult = WindowService.Current.ShowConfirmationDialog(message);
        // A null dialog result means cancel. True and false both copy the bases; only true also
        // sets IsGrondslagAfwijkend on every target. Example: answering No with three checked rows
        // copies both bases to all three and leaves their IsGrondslagAfwijkend flags unchanged.
        if (dialogResult == null)
            return;

        // If the current row is also checked, it copies onto itself, which leaves its values
        // unchanged.
        foreach (var item in PmReportSpecificatieKlanten.Where(p => p.IsSelected))
        {
            item.GrondslagCommercieel = CurrentPmReportSpecificatie.GrondslagCommercieel;
            item.GrondslagFiscaal = CurrentPmReportSpecificatie.GrondslagFiscaal;

            if (copyTitel)
                item.Titel = CurrentPmReportSpecificatie.Titel;
            if (copyIsGrondslag)
                item.IsGrondslag = CurrentPmReportSpecificatie.IsGrondslag;

            if ((bool)dialogResult)
                item.IsGrondslagAfwijkend = true;
        }
    }

    private void Copy(bool isCopyFiscaal)
    {
        var soortGrondslag = isCopyFiscaal ? "fiscale grondslag te kopiëren naar de commerciële" : "commerciële grondslag te kopiëren naar de fiscale";
        var overschreven = isCopyFiscaal ? "commerciële" : "fiscale";

        var message = $"{WindowTitle.ToUpper()}\r\n\r\nU staat op het punt om voor alle aangevinkte relaties ({PmReportSpecificatieKlanten.Count(p => p.IsSelected)}) de {soortGrondslag} grondslag. \r\n\r\n"
                      + $"Reeds aanwezige {overschreven} grondslagen worden derhalve overschreven. Indien er bij een aangevinkte relatie niet is gekozen voor 'Afwijkende grondslag', dan wordt toch de achterliggende afwijkende {overschreven} grondslag overschreven.\r\n\r\nWilt u doorgaan?";
        var dialogResult = WindowService.Current.ShowConfirmationDialog(message);
        // Unlike the other Copy overload, only an explicit yes continues here; no and cancel both
        // abort.
        if (dialogResult == null || !(bool)dialogResult)
            return;

        foreach (var item in PmReportSpecificatieKlanten.Where(p => p.IsSelected))
        {
            // Each checked row copies within itself, from its own fiscaal basis to its own
            // commercieel basis or the other way round. Nothing is taken from
            // CurrentPmReportSpecificatie.
            if (isCopyFiscaal)
                item.GrondslagCommercieel = item.GrondslagFiscaal;
            else
                item.GrondslagFiscaal = item.GrondslagCommercieel;
        }
    }

    private void LoadPmReportSpecificaties()
    {
        // Automatic change detection is switched off for the bulk query and metadata load, and
        // switched back on at the end of this method.
        DbContext.Configuration.AutoDetectChangesEnabled = false;

        // Loads all Rechtsvormen and Klantgroepen into the context's local cache before the
        // specifications are queried.
        DbContext.Rechtsvormen.Load();
        DbContext.Klantgroepen.Load();

        // Picks only rows that have a RelatieID and share the parent's TenBehoeveVanID and SubID.
        // It includes Klant.Relatie for filtering and display, and orders the rows by Zoekcode.
        allPmReportSpecificatiesKlanten = DbContext.PmReportSpecificaties
            .Where(p => p.RelatieID != null && p.TenBehoeveVanID == ParentPmReportSpecificatie.TenBehoeveVanID && p.SubID == ParentPmReportSpecificatie.SubID)
            .Include(p => p.Klant.Relatie)
            .OrderBy(p => p.Klant.Relatie.Zoekcode)
            .ToList();

        pmReportService = new PmReportService(DbContext, null, true);
        pmReportService.LoadMetadata(allPmReportSpecificatiesKlanten);
        // Listeners are attached to all loaded rows, not only the visible ones, so edits to rows
        // hidden by a filter are still tracked.
        allPmReportSpecificatiesKlanten.ForEach(p => ListenForEvents(p));

        CheckTextLength();

        SetPmReportSpecificatieKlanten();

        DbContext.Configuration.AutoDetectChangesEnabled = true;
    }

    private void SetPmReportSpecificatieKlanten()
    {
        if (DbContext == null)
            return;

        // A null Klantgroep or Rechtsvorm disables that filter.
        int? klantgroepID = Klantgroep?.ID;
        int? rechtsvormID = Rechtsvorm?.ID;

        // IsVervallen != IsActief means IsActief = true shows customers that are not vervallen,
        // and false shows only vervallen ones. The search text matches Klantnummer, Zoekcode or
        // Naam without regard to case; for example, "abc" matches a Zoekcode of "ABC01".
        PmReportSpecificatieKlanten = allPmReportSpecificatiesKlanten
            .Where(p =>
                p.Klant != null &&
                p.Klant.Relatie != null &&
                p.Klant.IsVervallen != IsActief &&
                (klantgroepID == null || p.Klant.KlantgroepID == klantgroepID) &&
                (rechtsvormID == null || p.Klant.RechtsvormID == rechtsvormID) &&
                (
                    string.IsNullOrEmpty(Zoektekst)
                    || p.Klant.Klantnummer.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase)
                    || p.Klant.Relatie.Zoekcode.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase)
                    || p.Klant.Relatie.Naam.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase)
                ))
            .ToList();
    }

    private void LoadVorigeGrondslag()
    {
        // The index arithmetic relies on the can-execute guard that excludes the first sibling.
        // The new view model receives the current filters and lookup lists.
        var pmReportSpecificatie = parentPmReportSpecificaties[parentPmReportSpecificaties.IndexOf(ParentPmReportSpecificatie) - 1];
        Navigate(new PmReportSpecificatieKlantenViewModel(pmReportSpecificatie, parentPmReportSpecificaties, pmReportService, IsActief, Zoektekst, Klantgroepen, Klantgroep, Rechtsvormen, Rechtsvorm), false);
    }

    private void LoadVolgendeGrondslag()
    {
        var pmReportSpecificatie = parentPmReportSpecificaties[parentPmReportSpecificaties.IndexOf(ParentPmReportSpecificatie) + 1];
        Navigate(new PmReportSpecificatieKlantenViewModel(pmReportSpecificatie, parentPmReportSpecificaties, pmReportService, IsActief, Zoektekst, Klantgroepen, Klantgroep, Rechtsvormen, Rechtsvorm), false);
    }

    private void ListenForEvents(PmReportSpecificatie pmReportSpecificatie)
    {
        // A single handler per row sends each property name to its own reaction: selection changes
        // refresh the select-all state, Titel edits rebuild the description through the service,
        // and edits to a basis or its flags re-run the length check.
        pmReportSpecificatie.PropertyChanged += (sender, e) =>
        {
            var propertyName = e.PropertyName;

            if (propertyName == "IsSelected")
            {
                RaisePropertyChanged("IsAllePmReportSpecificatiesSelected");
                return;
            }

            if (propertyName == "Titel")
            {
                pmReportService.ReloadOmschrijving(pmReportSpecificatie);
                return;
            }

            if (propertyName is nameof(PmReportSpecificatie.IsGrondslag) or nameof(PmReportSpecificatie.IsGrondslagAfwijkend) or nameof(PmReportSpecificatie.GrondslagCommercieel) or nameof(PmReportSpecificatie.GrondslagFiscaal))
            {
                CheckTextLength();
            }
        };
    }

    private void CheckTextLength()
    {
        // Cleared first so the warning disappears once no row exceeds the limit.
        UserMessage = null;

        // Checks every specification in the context's local cache, not just the filtered list.
        // Only rows with HasGrondslag count, and either basis being too long triggers the warning.
        if (DbContext.PmReportSpecificaties.Local.Any(p => p.HasGrondslag && (p.HasInvalidGrondslagCommercieelLength || p.HasInvalidGrondslagFiscaalLength)))
        {
            UserMessage = $"Let op: één of meedere tekstvakken bevat(ten) meer dan {PmReportSpecificatie.MaxTekstvakLength} tekens. \r\nIn BRANODEX-Report wordt mogelijk niet alle tekst overgenomen. Dit heeft te maken met een beperking van het aantal tekens per cel binnen Excel. U krijgt hier ook een melding van binnen BRANODEX-Report.";
        }
    }
}
