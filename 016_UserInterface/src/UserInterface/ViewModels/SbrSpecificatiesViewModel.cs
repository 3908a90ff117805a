/*
 * Shows the current relation's SBR specifications from the shared parent context and lets the user
 * filter, create, edit, delete and reorder them. Activate runs LoadData, which loads the
 * relation's rows into the context's Local collection, hooks their date changes and derives their
 * statuses for the chosen period. Every filter property setter then calls ReloadSbrSpecificaties,
 * which reads only Local, so the list stays empty until Activate has run. Creating, editing and
 * deleting only change the tracked entities in parentDbContext; nothing in this class calls
 * SaveChanges.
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
using UserInterface.Resources;

namespace UserInterface.ViewModels
{
    public class SbrSpecificatiesViewModel : SubViewModel
    {
        #region Private Fields

        /// <summary>
        /// The default period is the whole previous calendar year: if today falls in year Y, it
        /// runs from 1 January to 31 December of Y-1.
        /// </summary>
        private DateTime? startdatumPeriode = new DateTime(DateTime.Today.Year - 1, 1, 1);

        private DateTime? einddatumPeriode = new DateTime(DateTime.Today.Year - 1, 12, 31);

        /// <summary>
        /// The initial status filter shows only Beschikbaar rows.
        /// </summary>
        private SbrSpecificatieStatus status = SbrSpecificatieStatus.Beschikbaar;

        /// <summary>
        /// The constructor switches this to Subject when it is given a contact-person function.
        /// </summary>
        private SbrSpecificatieNiveau niveau = SbrSpecificatieNiveau.Jaarrekening;

        /// <summary>
        /// The parent's context holds the tracked entities that this view model loads, adds to and
        /// removes from.
        /// </summary>
        private Entities parentDbContext;

        private List<SbrSpecificatie> sbrSpecificaties;

        private SbrSpecificatie currentSbrSpecificatie;

        /// <summary>
        /// Null means all types are listed; Create stays disabled until a type is chosen.
        /// </summary>
        private int? typeID;

        private ContactpersoonFunctie contactpersoonFunctie;

        /// <summary>
        /// Zero means no report-type filter, both for the listed rows and for the offered types.
        /// </summary>
        private int rapportTypeID;

        #endregion

        #region Public Properties

        public List<SbrSpecificatie> SbrSpecificaties
        {
            get => sbrSpecificaties;
            set
            {
                sbrSpecificaties = value;
                RaisePropertyChanged(nameof(SbrSpecificaties));
            }
        }

        public SbrSpecificatie CurrentSbrSpecificatie
        {
            get => currentSbrSpecificatie;
            set
            {
                currentSbrSpecificatie = value;
                if (value != null)
                {
                    // Selecting an existing row adds any missing specification rows to the context
                    // (isNew false).
                    CheckSbrSpecificatieRegels(CurrentSbrSpecificatie, false);
                }

                RaisePropertyChanged(nameof(CurrentSbrSpecificatie));
            }
        }

        public DateTime? StartdatumPeriode
        {
            get => startdatumPeriode;
            set
            {
                startdatumPeriode = value;
                // Statuses depend on the period, so every local entity is re-evaluated before the
                // list is rebuilt with the status filter.
                SbrSpecificatieService.SetStatussen(parentDbContext.SbrSpecificaties.Local.ToList(), StartdatumPeriode, EinddatumPeriode);
                ReloadSbrSpecificaties();
                RaisePropertyChanged(nameof(StartdatumPeriode));
            }
        }

        public DateTime? EinddatumPeriode
        {
            get => einddatumPeriode;
            set
            {
                einddatumPeriode = value;
                SbrSpecificatieService.SetStatussen(parentDbContext.SbrSpecificaties.Local.ToList(), StartdatumPeriode, EinddatumPeriode);
                ReloadSbrSpecificaties();
                RaisePropertyChanged(nameof(EinddatumPeriode));
            }
        }

        public int? TypeID
        {
            get => typeID;
            set
            {
                typeID = value;
                ReloadSbrSpecificaties();
                RaisePropertyChanged(nameof(TypeID));
            }
        }

        public ContactpersoonFunctie ContactpersoonFunctie
        {
            get => contactpersoonFunctie;
            set
            {
                contactpersoonFunctie = value;
                // Only clearing the function reloads here, because it widens the type list and the
                // rows. A non-null value is assigned by SelectContactpersoonFunctie, which raises
                // the type list and reloads itself.
                if (value == null)
                {
                    RaisePropertyChanged(nameof(FilteredSbrSpecificatieTypen));
                    ReloadSbrSpecificaties();
                }

                RaisePropertyChanged(nameof(HasKolomContactpersoonFunctie));
                RaisePropertyChanged(nameof(HasKolomVolgnummer));
                RaisePropertyChanged(nameof(ContactpersoonFunctieOmschtijving));
                RaisePropertyChanged(nameof(ContactpersoonFunctie));
            }
        }

        public string ContactpersoonFunctieOmschtijving
        {
            get
            {
                // With no function chosen there is no description text; otherwise it is "person -
                // function".
                if (ContactpersoonFunctie == null)
                {
                    return null;
                }

                return $"{ContactpersoonFunctie.DisplayTextPersoonOfVertegenwoordigde} - {ContactpersoonFunctie.Functie}";
            }
        }

        public SbrSpecificatieStatus Status
        {
            get => status;
            set
            {
                // Assigning the same value returns early, so no reload happens.
                if (value == status)
                {
                    return;
                }

                status = value;
                ReloadSbrSpecificaties();
                RaisePropertyChanged(nameof(HasKolomStatus));
                RaisePropertyChanged(nameof(Status));
            }
        }

        public SbrSpecificatieNiveau Niveau
        {
            get => niveau;
            set
            {
                if (value == niveau)
                {
                    return;
                }

                niveau = value;
                // The list is rebuilt here only when no TypeID is chosen.
                if (!TypeID.HasValue)
                {
                    ReloadSbrSpecificaties();
                }

                RaisePropertyChanged(nameof(FilteredSbrSpecificatieTypen));
                RaisePropertyChanged(nameof(HasKolomContactpersoonFunctie));
                RaisePropertyChanged(nameof(HasKolomVolgnummer));
                RaisePropertyChanged(nameof(Niveau));
            }
        }

        public int RapportTypeID
        {
            get => rapportTypeID;
            set
            {
                if (value == rapportTypeID)
                {
                    return;
                }

                rapportTypeID = value;
                ReloadSbrSpecificaties();
                RaisePropertyChanged(nameof(FilteredSbrSpecificatieTypen));
                RaisePropertyChanged(nameof(RapportTypeID));
            }
        }

        /// <summary>
        /// The status column is shown only when rows of more than one status can be listed.
        /// </summary>
        public bool HasKolomStatus => Status == SbrSpecificatieStatus.All;

        public bool HasKolomContactpersoonFunctie => Niveau == SbrSpecificatieNiveau.Subject && ContactpersoonFunctie == null;

        /// <summary>
        /// A volgnummer column appears for Jaarrekening, or for Subject when no single function is
        /// chosen.
        /// </summary>
        public bool HasKolomVolgnummer => Niveau == SbrSpecificatieNiveau.Jaarrekening || ContactpersoonFunctie == null;

        /// <summary>
        /// Takes the static type list, keeps the types of the current Niveau that match the
        /// client's bedrijfsklasse (0 or null = any) and the RapportTypeID (0 = any), and orders
        /// them by Volgorde. For example, bedrijfsklasse 3 keeps only types whose BedrijfsklasseIDs
        /// contain 3. At Subject level with a function chosen, it also keeps only types whose
        /// FunctieIDs contain that function's FunctieID.
        /// </summary>
        public SbrSpecificatieType[] FilteredSbrSpecificatieTypen
        {
            get
            {
                var bedrijfsklasse = ApplicationState.Current.Relatie.Klant.Bedrijfsklasse ?? 0;
                var sbrSpecificatieTypen = SbrSpecificatieType.SbrSpecificatieTypen
                    .Where(s => s.Niveau == Niveau
                    && (bedrijfsklasse == 0 || s.BedrijfsklasseIDs.Contains(bedrijfsklasse))
                    && (RapportTypeID == 0 || s.RapportTypeIDs.Contains(RapportTypeID))
                    )
                    .OrderBy(s => s.Volgorde)
                    .ToArray();

                if (Niveau == SbrSpecificatieNiveau.Jaarrekening || ContactpersoonFunctie == null)
                {
                    return sbrSpecificatieTypen;
                }

                return sbrSpecificatieTypen.Where(s => s.FunctieIDs.Contains(ContactpersoonFunctie.FunctieID)).ToArray();
            }
        }

        public bool IsNiveauAndBetreftVisible { get; set; }

        public bool IsTypeVisible { get; set; }

        /// <summary>
        /// Without a type the title is generic; with one it is that type's name from its
        /// properties.
        /// </summary>
        public string Titel
        {
            get
            {
                if (!TypeID.HasValue)
                {
                    return "SBR Specificaties";
                }

                return SbrSpecificatie.GetEigenschappen(TypeID.Value).Type;
            }
        }

        public ICommand SelectContactpersoonFunctieCommand { get; private set; }

        public ICommand ClearContactpersoonFunctieCommand { get; private set; }

        public ICommand SelectCommand { get; private set; }

        public ICommand CreateCommand { get; private set; }

        public ICommand DeleteCommand { get; private set; }

        public ICommand MoveDownCommand { get; private set; }

        public ICommand MoveUpCommand { get; private set; }

        #endregion

        #region Constructor

        /// <summary>
        /// The constructor sets the fields directly, so no setter runs and nothing is loaded here;
        /// loading waits for Activate.
        /// </summary>
        public SbrSpecificatiesViewModel(ViewModel parentViewModel, Entities parentDbContext, int? typeID, ContactpersoonFunctie contactpersoonFunctie = null, bool isNiveauAndBetreftVisible = true, bool isTypeVisible = true) : base(parentViewModel)
        {
            this.parentDbContext = parentDbContext;
            this.typeID = typeID;
            if (contactpersoonFunctie != null)
            {
                niveau = SbrSpecificatieNiveau.Subject;
                this.contactpersoonFunctie = contactpersoonFunctie;
            }

            IsNiveauAndBetreftVisible = isNiveauAndBetreftVisible;
            IsTypeVisible = isTypeVisible;
        }
        #endregion

        #region Private and protected methods

        /// <summary>
        /// Each command's second lambda is its CanExecute: Select needs a current row, Create needs
        /// CanCreate, and the move commands get the row as their parameter.
        /// </summary>
        protected override void CreateCommands()
        {
            SelectContactpersoonFunctieCommand = new RelayCommand(param => SelectContactpersoonFunctie());
            ClearContactpersoonFunctieCommand = new RelayCommand(param => ContactpersoonFunctie = null, param => ContactpersoonFunctie != null);
            SelectCommand = new RelayCommand(param => Select(), param => CurrentSbrSpecificatie != null);
            CreateCommand = new RelayCommand(param => Create(), param => CanCreate());
            DeleteCommand = new RelayCommand(param => Delete(param as SbrSpecificatie));
            MoveDownCommand = new RelayCommand(param => MoveDown(param as SbrSpecificatie), param => CanMoveDown(param as SbrSpecificatie));
            MoveUpCommand = new RelayCommand(param => MoveUp(param as SbrSpecificatie), param => CanMoveUp(param as SbrSpecificatie));
        }

        private void LoadData()
        {
            if (parentDbContext == null)
            {
                return;
            }

            // Load fills Local with the relation's rows, their specification rows and the
            // navigation chain used by the function description and the columns. Rows the context
            // already tracks keep one instance per key.
            parentDbContext.SbrSpecificaties.Where(s => s.RelatieID == ApplicationState.Current.Relatie.ID)
                .Include(s => s.SbrSpecificatieRegels)
                .Include(s => s.ContactpersoonFunctie)
                .Include(s => s.ContactpersoonFunctie.Contactpersoon.Persoon)
                .Include(s => s.ContactpersoonFunctie.Functie)
                .Include(s => s.ContactpersoonFunctie.Vertegenwoordigde.Relatie)
                .Load();

            // A handler is hooked on every entity in Local, so date edits keep each status in line
            // with the period.
            parentDbContext.SbrSpecificaties.Local.ToList().ForEach(s =>
            {
                ListenForEvents(s);
            });

            SbrSpecificatieService.SetStatussen(parentDbContext.SbrSpecificaties.Local.ToList(), StartdatumPeriode, EinddatumPeriode);

            ReloadSbrSpecificaties();
        }

        protected override void Activate()
        {
            LoadData();
        }

        protected override void Deactivate()
        {

        }

        private void SelectContactpersoonFunctie()
        {
            // The dialog offers every function that has specifications, or only the chosen type's
            // functions when that type is among the filtered types and lists any.
            var rapportageFunctieIDs = SbrSpecificatie.FunctieIdsMetSbrSpecificaties;
            if (TypeID != null)
            {
                var sbrSpecificatieType = FilteredSbrSpecificatieTypen.SingleOrDefault(s => s.ID == TypeID);
                if (sbrSpecificatieType != null && sbrSpecificatieType.FunctieIDs != null)
                {
                    rapportageFunctieIDs = sbrSpecificatieType.FunctieIDs;
                }
            }

            var dialogViewModel = new RapportagefunctieSelectViewModel(rapportageFunctieIDs, true);
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                // Picking the function that is already set does nothing.
                dialogViewModel = sender as RapportagefunctieSelectViewModel;

                if (ContactpersoonFunctie == null || ContactpersoonFunctie.ID != dialogViewModel.CurrentContactpersoonFunctie.ID)
                {
                    // needsReload records whether a TypeID assignment has already reloaded the
                    // list (that setter always reloads), so the list is not rebuilt twice.
                    var needsReload = false;
                    var currentFunctieID = ContactpersoonFunctie?.FunctieID;
                    var oldTypeID = TypeID;
                    ContactpersoonFunctie = dialogViewModel.CurrentContactpersoonFunctie;
                    // A different kind of function can change the offered types, so the type
                    // filter is cleared first.
                    if (currentFunctieID != ContactpersoonFunctie.FunctieID)
                    {
                        RaisePropertyChanged(nameof(FilteredSbrSpecificatieTypen));
                        if (oldTypeID != null)
                        {
                            TypeID = null;
                            needsReload = true;
                        }
                    }

                    // The old type comes back if the new type list still holds it. For example,
                    // with old TypeID 5 still offered, TypeID goes null then back to 5, and the
                    // final reload is skipped.
                    if (oldTypeID != null && FilteredSbrSpecificatieTypen.SingleOrDefault(s => s.ID == oldTypeID) != null)
                    {
                        TypeID = oldTypeID;
                        needsReload = true;
                    }

                    if (!needsReload)
                    {
                        ReloadSbrSpecificaties();
                    }
                }
            };

            WindowService.Current.ShowDialog(dialogViewModel);
        }

        /// <summary>
        /// Titel is raised first because TypeID may just have changed.
        /// </summary>
        private void ReloadSbrSpecificaties()
        {
            RaisePropertyChanged(nameof(Titel));
            var sbrSpecificaties = parentDbContext.SbrSpecificaties.Local.Where(s =>
            {
                if (TypeID != null)
                {
                    return s.TypeID == TypeID;
                }
                return true;
            }).ToList();

            // Beyond the report-type filter, a Jaarrekening row has no function, and a Subject row
            // has one that matches the chosen function, if any is chosen.
            sbrSpecificaties = sbrSpecificaties.Where(s =>
            {
                if (RapportTypeID == 0 || s.RapportTypeIDs.Contains(RapportTypeID))
                {
                    if (Niveau == SbrSpecificatieNiveau.Jaarrekening && s.ContactpersoonFunctieID == null
                    || Niveau == SbrSpecificatieNiveau.Subject && s.ContactpersoonFunctieID != null && (ContactpersoonFunctie == null || s.ContactpersoonFunctieID == ContactpersoonFunctie.ID))
                    {
                        return true;
                    }
                }

                return false;
            }).ToList();

            var statusWerkzaamVisible = sbrSpecificaties.Where(s => s.Status == SbrSpecificatieStatus.Beschikbaar);
            IEnumerable<SbrSpecificatie> statusBewaardVisible = null;
            IEnumerable<SbrSpecificatie> statusVerzondenVisible = null;

            // Gereed and Verzonden rows are collected only when the status filter asks for them.
            if (Status == SbrSpecificatieStatus.Gereed || Status == SbrSpecificatieStatus.All)
            {
                statusBewaardVisible = sbrSpecificaties.Where(s => s.Status == SbrSpecificatieStatus.Gereed);
            }

            if (Status == SbrSpecificatieStatus.Verzonden || Status == SbrSpecificatieStatus.All)
            {
                statusVerzondenVisible = sbrSpecificaties.Where(s => s.Status == SbrSpecificatieStatus.Verzonden);
            }

            IEnumerable<SbrSpecificatie> visibleSbrSpecificaties = null;

            switch (Status)
            {
                case SbrSpecificatieStatus.Beschikbaar:
                    visibleSbrSpecificaties = statusWerkzaamVisible;
                    break;
                case SbrSpecificatieStatus.Gereed:
                    visibleSbrSpecificaties = statusBewaardVisible;
                    break;
                case SbrSpecificatieStatus.Verzonden:
                    visibleSbrSpecificaties = statusVerzondenVisible;
                    break;
                case SbrSpecificatieStatus.All:
                    // All joins the three status groups with Union, so each entity appears at most
                    // once.
                    visibleSbrSpecificaties = statusWerkzaamVisible.Union(statusBewaardVisible).Union(statusVerzondenVisible);
                    break;
            }

            // Rows are grouped by TypeID and ordered by Volgnummer before the service recomputes
            // VolgnummerVirtual. The move commands treat that value as a position within each
            // TypeID group of the shown list.
            var sbrSpecificatiesOrderedAndFiltered = visibleSbrSpecificaties.OrderBy(s => s.TypeID).ThenBy(s => s.Volgnummer).ToList();
            SbrSpecificatieService.HerberekenVirtueleVolgnummers(sbrSpecificatiesOrderedAndFiltered);
            SbrSpecificaties = sbrSpecificatiesOrderedAndFiltered;
        }

        private void Select()
        {
            // The editor gets the shown list; Create passes null instead.
            var dialogViewModel = new SbrSpecificatieEditViewModel(CurrentSbrSpecificatie, parentDbContext, SbrSpecificaties, false);
            WindowService.Current.ShowDialog(dialogViewModel);
            // If the edit changed the row's status, the filter follows the row (the Status setter
            // reloads). For example, a Beschikbaar row saved as Gereed switches the filter to
            // Gereed, so the row stays in view.
            if (Status != CurrentSbrSpecificatie.Status)
            {
                Status = CurrentSbrSpecificatie.Status;
            }
            else
            {
                ReloadSbrSpecificaties();
            }
        }

        private void Create()
        {
            // These guards repeat CanCreate.
            if (TypeID == null)
            {
                return;
            }

            if (Niveau == SbrSpecificatieNiveau.Subject && ContactpersoonFunctie == null)
            {
                return;
            }

            // The next Volgnummer is one above the highest among all local rows of this type,
            // whatever their level or function, or 1 when there are none. For example, existing 1,
            // 2 and 4 give 5.
            var currentSbrSpecificaties = parentDbContext.SbrSpecificaties.Local.Where(s => s.TypeID == TypeID);
            int volgnummer = 1;
            if (currentSbrSpecificaties != null && currentSbrSpecificaties.Count() > 0)
            {
                volgnummer = currentSbrSpecificaties.Select(s => s.Volgnummer).Max() + 1;
            }

            // The function is fetched from the context with its person and function loaded, so the
            // new row refers to a tracked instance. Jaarrekening rows get none.
            var currentContactpersoonFunctie = Niveau == SbrSpecificatieNiveau.Jaarrekening ? null : parentDbContext.ContactpersoonFuncties
                .Where(cf => cf.ID == ContactpersoonFunctie.ID)
                .Include(s => s.Contactpersoon.Persoon)
                .Include(cf => cf.Functie)
                .Include(s => s.Vertegenwoordigde.Relatie).SingleOrDefault();

            var sbrSpecificatie = new SbrSpecificatie
            {
                TypeID = TypeID.Value,
                RelatieID = ApplicationState.Current.Relatie.ID,
                ContactpersoonFunctie = currentContactpersoonFunctie,
                Volgnummer = volgnummer,
                Status = SbrSpecificatieStatus.Beschikbaar
            };

            // Rows are added through the new entity's collection (isNew true) before Add, so
            // adding the entity brings its rows into the context with it.
            CheckSbrSpecificatieRegels(sbrSpecificatie, true);
            parentDbContext.SbrSpecificaties.Add(sbrSpecificatie);
            ListenForEvents(sbrSpecificatie);

            var dialogViewModel = new SbrSpecificatieEditViewModel(sbrSpecificatie, parentDbContext, null, true);
            WindowService.Current.ShowDialog(dialogViewModel);
            if (Status != sbrSpecificatie.Status)
            {
                Status = sbrSpecificatie.Status;
            }
            else
            {
                ReloadSbrSpecificaties();
            }
            // Selecting the new row runs CheckSbrSpecificatieRegels again; it finds its rows
            // already present.
            CurrentSbrSpecificatie = sbrSpecificatie;
        }

        private bool CanCreate()
        {
            if (TypeID == null)
            {
                return false;
            }

            if (Niveau == SbrSpecificatieNiveau.Subject && ContactpersoonFunctie == null)
            {
                return false;
            }

            return true;
        }

        private void Delete(SbrSpecificatie sbrSpecificatie)
        {
            // Anything other than an explicit confirmation cancels.
            if (WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, "deze sbr specificatie")) != true)
            {
                return;
            }

            // The rows are copied with ToList before removal, so changes the context makes to the
            // navigation collection cannot disturb the loop. The rows are removed from Local
            // before their specification.
            sbrSpecificatie.SbrSpecificatieRegels.ToList().ForEach(s =>
            {
                parentDbContext.SbrSpecificatieRegels.Local.Remove(s);
            });

            parentDbContext.SbrSpecificaties.Local.Remove(sbrSpecificatie);

            ReloadSbrSpecificaties();
        }

        private void MoveDown(SbrSpecificatie sbrSpecificatie)
        {
            // The neighbour is the row of the same type one position lower in the shown list;
            // Volgnummer values are then swapped and the list rebuilt.
            var sbrSpecificatieTwee = SbrSpecificaties.Where(s => s.TypeID == sbrSpecificatie.TypeID).SingleOrDefault(s => s.VolgnummerVirtual == sbrSpecificatie.VolgnummerVirtual + 1);
            if (sbrSpecificatieTwee == null)
            {
                return;
            }

            var tempVolgnummer = sbrSpecificatieTwee.Volgnummer;
            // A neighbour Volgnummer of 1 is replaced by its position. For example, A (Volgnummer
            // 1, position 1) and B (Volgnummer 1, position 2): A gets 2 and B gets 1, so A now
            // sorts after B, whereas a plain swap of 1 and 1 would change nothing.
            if (tempVolgnummer == 1)
            {
                tempVolgnummer = sbrSpecificatieTwee.VolgnummerVirtual;
            }

            sbrSpecificatieTwee.Volgnummer = sbrSpecificatie.Volgnummer;
            sbrSpecificatie.Volgnummer = tempVolgnummer;

            ReloadSbrSpecificaties();
        }

        private bool CanMoveDown(SbrSpecificatie sbrSpecificatie)
        {
            if (sbrSpecificatie == null)
            {
                return false;
            }

            // The last row of its type group in the shown list cannot move down.
            if (sbrSpecificatie.VolgnummerVirtual == SbrSpecificaties.Count(s => s.TypeID == sbrSpecificatie.TypeID))
            {
                return false;
            }

            return true;
        }

        private void MoveUp(SbrSpecificatie sbrSpecificatie)
        {
            var sbrSpecificatieTwee = SbrSpecificaties.Where(s => s.TypeID == sbrSpecificatie.TypeID).SingleOrDefault(s => s.VolgnummerVirtual == sbrSpecificatie.VolgnummerVirtual - 1);
            if (sbrSpecificatieTwee == null)
            {
                return;
            }

            var tempVolgnummer = sbrSpecificatieTwee.Volgnummer;
            // When the moving row's own Volgnummer is 1, the neighbour's position is used in place
            // of the neighbour's Volgnummer.
            if (sbrSpecificatie.Volgnummer == 1)
            {
                tempVolgnummer = sbrSpecificatieTwee.VolgnummerVirtual;
            }

            sbrSpecificatieTwee.Volgnummer = sbrSpecificatie.Volgnummer;
            sbrSpecificatie.Volgnummer = tempVolgnummer;

            ReloadSbrSpecificaties();
        }

        private bool CanMoveUp(SbrSpecificatie sbrSpecificatie)
        {
            if (sbrSpecificatie == null)
            {
                return false;
            }

            // The first position of a type group cannot move up.
            if (sbrSpecificatie.VolgnummerVirtual == 1)
            {
                return false;
            }

            return true;
        }

        /// <summary>
        /// Makes sure the specification has one row for each SubID from 1 to
        /// AantalSpecificatieRegels, creating only the missing ones. For example, a count of 3 with
        /// rows 1 and 3 present creates row 2. Extra rows are left alone, and a count of 0 or less
        /// adds nothing.
        /// </summary>
        private void CheckSbrSpecificatieRegels(SbrSpecificatie sbrSpecificatie, bool isNew)
        {
            if (parentDbContext == null || sbrSpecificatie == null)
            {
                return;
            }

            for (int i = 1; i <= sbrSpecificatie.AantalSpecificatieRegels; i++)
            {
                // SingleOrDefault throws if two rows share a SubID.
                var currentSbrSpecificatieRegel = sbrSpecificatie.SbrSpecificatieRegels.SingleOrDefault(s => s.SubID == i);

                if (currentSbrSpecificatieRegel == null)
                {
                    currentSbrSpecificatieRegel = new SbrSpecificatieRegel
                    {
                        SubID = i
                    };

                    // For an existing entity the new row is linked by key and added to the
                    // context. For a new one, the row goes into its collection so that Add in
                    // Create carries it along.
                    if (!isNew)
                    {
                        currentSbrSpecificatieRegel.SpecificatieID = sbrSpecificatie.ID;
                        parentDbContext.SbrSpecificatieRegels.Add(currentSbrSpecificatieRegel);
                    }
                    else
                    {
                        sbrSpecificatie.SbrSpecificatieRegels.Add(currentSbrSpecificatieRegel);
                    }
                }
            }
        }

        private void ListenForEvents(SbrSpecificatie sbrSpecificatie)
        {
            // The handler reads StartdatumPeriode and EinddatumPeriode when the event fires, so it
            // always uses the current period. It updates the status only and does not rebuild the
            // list.
            sbrSpecificatie.PropertyChanged += (sender, e) =>
            {
                switch (e.PropertyName)
                {
                    case nameof(SbrSpecificatie.Startdatum):
                    case nameof(SbrSpecificatie.Einddatum):
                        SbrSpecificatieService.SetStatus(sbrSpecificatie, StartdatumPeriode, EinddatumPeriode);
                        break;
                }
            };
        }

        #endregion
    }
}
