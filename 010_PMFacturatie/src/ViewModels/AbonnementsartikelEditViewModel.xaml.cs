/*
 * Backs the dialog for creating or editing one subscription article, along with its price periods,
 * VAT types and the subscription lines that use it. LoadData picks create or edit from the article
 * ID, then builds the price and VAT selection lists and the license-holder overview with its
 * statistics. Each price or VAT row carries an IsSelected flag. Property-change handlers turn
 * ticking a row into adding its entity to the DbContext, and unticking it into removing the entity
 * and putting an unselected placeholder in its place. Previous and next commands walk a supplied
 * list of IDs, saving any pending changes before each move. Cleanup detaches every handler that
 * was attached.
 */
using BRANODEX;
using PM_Facturatie.BusinessLogic;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;
using PM_Facturatie.ViewModels;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data.Entity;
using System.Linq;
using System.Runtime.InteropServices;
using System.Windows.Input;
using RelayCommand = BRANODEX.RelayCommand;

namespace PM_Facturatie.ViewModels
{

    public class AbonnementsartikelEditViewModel : DialogViewModel
    {
        /// <summary>
        /// ID of the article being edited; a value of 0 or less makes LoadData create a new article
        /// instead.
        /// </summary>
        private int artikelID;

        /// <summary>
        /// Ordered IDs the previous/next commands step through; null when the dialog was opened for
        /// a new article, which keeps both commands disabled.
        /// </summary>
        private List<int> artikelIDs;

        private Abonnementsartikel artikel;

        private ObservableCollection<Abonnementsartikelprijs> artikelprijzen;

        private ObservableCollection<AbonnementsartikelBtwType> artikelBtwTypen;

        private ObservableCollection<AbonnementsArtikelLicentiehouders> licentieHouders;

        /// <summary>
        /// Counts and revenue figures for the current article, rebuilt by LoadSubscriptionCount on
        /// every reload of the subscription lines.
        /// </summary>
        private AbonnementsArtikelStatistics articleStats;

        private BtwService btwService;

        private RekeningService rekeningService;

        private List<BtwCode> btwCodes;

        private List<BtwType> btwTypen;

        private List<Omzetrekening> omzetrekeningen;

        public Abonnementsartikel Artikel
        {
            get
            {
                return this.artikel;
            }
            set
            {
                // The handler is moved from the old article to the new one so that a replaced
                // article no longer reports into this view model.
                if (this.artikel != null)
                {
                    this.artikel.PropertyChanged -= new PropertyChangedEventHandler(this.OnArtikelPropertyChanged);
                }
                this.artikel = value;
                if (this.artikel != null)
                {
                    this.artikel.PropertyChanged += new PropertyChangedEventHandler(this.OnArtikelPropertyChanged);
                }
                base.RaisePropertyChanged("Artikel");
            }
        }

        public ObservableCollection<Abonnementsartikelprijs> Artikelprijzen
        {
            get
            {
                return this.artikelprijzen;
            }
            set
            {
                // Handlers are attached only to the rows present when the collection is assigned.
                // Rows inserted later by OnArtikelprijsPropertyChanged must subscribe themselves,
                // which that handler does.
                if (this.artikelprijzen != null)
                {
                    foreach (Abonnementsartikelprijs abonnementsartikelprijs in this.artikelprijzen)
                    {
                        abonnementsartikelprijs.PropertyChanged -= new PropertyChangedEventHandler(this.OnArtikelprijsPropertyChanged);
                    }
                }
                this.artikelprijzen = value;
                if (this.artikelprijzen != null)
                {
                    foreach (Abonnementsartikelprijs abonnementsartikelprijs2 in this.artikelprijzen)
                    {
                        abonnementsartikelprijs2.PropertyChanged += new PropertyChangedEventHandler(this.OnArtikelprijsPropertyChanged);
                    }
                }
                base.RaisePropertyChanged("Artikelprijzen");
            }
        }

        public ObservableCollection<AbonnementsartikelBtwType> ArtikelBtwTypen
        {
            get
            {
                return this.artikelBtwTypen;
            }
            set
            {
                // Same swap of handlers as for Artikelprijzen: rows that are replaced are detached
                // and the new rows attached. Placeholders inserted later are subscribed in
                // OnArtikelBtwTypePropertyChanged.
                if (this.artikelBtwTypen != null)
                {
                    foreach (AbonnementsartikelBtwType abonnementsartikelBtwType in this.artikelBtwTypen)
                    {
                        abonnementsartikelBtwType.PropertyChanged -= new PropertyChangedEventHandler(this.OnArtikelBtwTypePropertyChanged);
                    }
                }
                this.artikelBtwTypen = value;
                if (this.artikelBtwTypen != null)
                {
                    foreach (AbonnementsartikelBtwType abonnementsartikelBtwType2 in this.artikelBtwTypen)
                    {
                        abonnementsartikelBtwType2.PropertyChanged += new PropertyChangedEventHandler(this.OnArtikelBtwTypePropertyChanged);
                    }
                }
                base.RaisePropertyChanged("ArtikelBtwTypen");
            }
        }

        public ObservableCollection<AbonnementsArtikelLicentiehouders> LicentieHouders
        {
            get
            {
                return this.licentieHouders;
            }
            set
            {
                this.licentieHouders = value;
                base.RaisePropertyChanged("LicentieHouders");
            }
        }

        public AbonnementsArtikelStatistics ArticleStats
        {
            get
            {
                return this.articleStats;
            }
            set
            {
                this.articleStats = value;
                base.RaisePropertyChanged("ArticleStats");
            }
        }

        public ICommand VorigeCommand { get; private set; }

        public ICommand VolgendeCommand { get; private set; }

        public ICommand ShowOnlyActiveRecordsCommand { get; private set; }

        public ICommand ShowAllRecordsCommand { get; private set; }

        public ICommand ShowInActiveRecordsCommand { get; private set; }

        public List<BtwCode> BtwCodes
        {
            get
            {
                return this.btwCodes;
            }
            set
            {
                this.btwCodes = value;
                base.RaisePropertyChanged("BtwCodes");
            }
        }

        public List<BtwType> BtwTypen
        {
            get
            {
                return this.btwTypen;
            }
            set
            {
                this.btwTypen = value;
                base.RaisePropertyChanged("BtwTypen");
            }
        }

        public List<Omzetrekening> Omzetrekeningen
        {
            get
            {
                return this.omzetrekeningen;
            }
            set
            {
                this.omzetrekeningen = value;
                base.RaisePropertyChanged("Omzetrekeningen");
            }
        }

        /// <summary>
        /// Used for a new article. artikelID stays 0 and artikelIDs stays null, so LoadData takes
        /// the create path.
        /// </summary>
        public AbonnementsartikelEditViewModel()
        {
            base.WindowTitle = "Nieuw abonnementsartikel";
            base.InitialWidth = 980;
            base.InitialHeight = 600;
        }

        /// <summary>
        /// Opens an existing article. artikelIDs is the navigation order for the previous/next
        /// commands and should contain artikelID, because those commands locate the current
        /// position with IndexOf.
        /// </summary>
        public AbonnementsartikelEditViewModel(int artikelID, List<int> artikelIDs) : this()
        {
            this.artikelID = artikelID;
            this.artikelIDs = artikelIDs;
            base.WindowTitle = "Abonnementsartikel";
        }

        protected override void CreateCommands()
        {
            // Previous is enabled only when the form is valid, a navigation list exists and the
            // current article is not the first in it. Next mirrors this against the last ID.
            this.VorigeCommand = new RelayCommand(delegate
            {
                this.LoadVorige();
            }, (object param) => this.IsValid && this.artikelIDs != null && this.Artikel.ID != this.artikelIDs.First<int>());
            this.VolgendeCommand = new RelayCommand(delegate
            {
                this.LoadVolgende();
            }, (object param) => this.IsValid && this.artikelIDs != null && this.Artikel.ID != this.artikelIDs.Last<int>());
            // The three filter commands rebuild the license-holder list and the statistics for the
            // chosen filter; they do not touch the article or its prices.
            this.ShowOnlyActiveRecordsCommand = new RelayCommand(delegate
            {
                this.LoadAbonnementRegels(ShowActiveInactiveOrAllRecords.OnlyActive);
            });
            this.ShowInActiveRecordsCommand = new RelayCommand(delegate
            {
                this.LoadAbonnementRegels(ShowActiveInactiveOrAllRecords.OnlyInActive);
            });
            this.ShowAllRecordsCommand = new RelayCommand(delegate
            {
                this.LoadAbonnementRegels(ShowActiveInactiveOrAllRecords.All);
            });
        }

        protected override void LoadReadOnlyData()
        {
            // VAT codes are sorted by type and then by name, and revenue accounts by ID. These
            // lists feed the selection controls.
            this.BtwCodes = (from b in base.DbContext.BtwCodes
            orderby b.TypeID, b.Naam
            select b).ToList<BtwCode>();
            this.BtwTypen = (from b in base.DbContext.BtwTypen
            orderby b.Naam
            select b).ToList<BtwType>();
            this.Omzetrekeningen = (from r in base.DbContext.Omzetrekeningen
            orderby r.ID
            select r).ToList<Omzetrekening>();
        }

        protected override void LoadData()
        {
            // Both services share the dialog's DbContext, so lookups see the same tracked entities
            // as the edits.
            this.btwService = new BtwService(base.DbContext);
            this.rekeningService = new RekeningService(base.DbContext);
            (from p in base.DbContext.Prijsperiodes
            orderby p.Startdatum descending
            select p).Load();
            if (this.artikelID > 0)
            {
                this.EditArtikel();
            }
            else
            {
                this.CreateArtikel();
            }
            // Shows active subscription lines by default. On the edit path EditArtikel has already
            // done this once, so the list is built twice.
            this.LoadAbonnementRegels(ShowActiveInactiveOrAllRecords.OnlyActive);
            base.LoadData();
        }

        /// <summary>
        /// Fills ArticleStats with database counts for the current article. The active count needs
        /// an open agreement, an active line and an end date after today or none. The inactive
        /// count takes a closed agreement, an inactive line or an end date before today. A line on
        /// an open agreement that ends exactly today therefore lands in neither count.
        /// </summary>
        private void LoadSubscriptionCount()
        {
            int maandenPerJaar = 12;
            this.ArticleStats = new AbonnementsArtikelStatistics();
            this.ArticleStats.ActiveSubscriptionsCount = (from ar in base.DbContext.Abonnementregels.Include((Abonnementregel ar) => ar.Factuurafspraak)
            where ar.ArtikelID == this.Artikel.ID && ar.Factuurafspraak.IsAfgesloten == false && ar.IsActief == true && (ar.Einddatum > DateTime.Today || ar.Einddatum == null)
            select ar).Count<Abonnementregel>();
            this.ArticleStats.InactiveSubscriptionCount = (from ar in base.DbContext.Abonnementregels.Include((Abonnementregel ar) => ar.Factuurafspraak)
            where ar.ArtikelID == this.Artikel.ID && (ar.Factuurafspraak.IsAfgesloten == true || ar.IsActief == false || ar.Einddatum < DateTime.Today)
            select ar).Count<Abonnementregel>();
            // Lines still running but with a set future end date; lines without an end date are
            // not counted here.
            this.ArticleStats.SubscriptionsToBeCanceld = (from ar in base.DbContext.Abonnementregels.Include((Abonnementregel ar) => ar.Factuurafspraak)
            where ar.ArtikelID == this.Artikel.ID && ar.IsActief && ar.Factuurafspraak.IsAfgesloten != true && (ar.Einddatum > DateTime.Today)
            select ar).Count<Abonnementregel>();
            // The monthly and yearly counts filter only on the active line, the open agreement and
            // the agreement's period unit, with no condition on the end date.
            this.ArticleStats.MonthSubscriptionsCount = (from ar in base.DbContext.Abonnementregels.Include((Abonnementregel ar) => ar.Factuurafspraak)
            where ar.ArtikelID == this.Artikel.ID && ar.IsActief == true && ar.Factuurafspraak.IsAfgesloten != true && ar.Factuurafspraak.PeriodeEenheidID == (int)PeriodeEenheid.Maand
            select ar).Count<Abonnementregel>();
            this.ArticleStats.YearSubscriptionsCount = (from ar in base.DbContext.Abonnementregels.Include((Abonnementregel ar) => ar.Factuurafspraak)
            where ar.ArtikelID == this.Artikel.ID && ar.IsActief == true && ar.Factuurafspraak.IsAfgesloten != true && ar.Factuurafspraak.PeriodeEenheidID == (int)PeriodeEenheid.Jaar
            select ar).Count<Abonnementregel>();
            // Starts YearRevenue from the periodic amounts of active lines on open agreements
            // whose agreement end date is before today. Casting to decimal? lets Sum return null
            // on no rows, which GetValueOrDefault turns into 0.
            this.ArticleStats.YearRevenue = (from ar in base.DbContext.Abonnementregels.Include((Abonnementregel ar) => ar.Factuurafspraak)
            where ar.ArtikelID == this.Artikel.ID && ar.IsActief == true && ar.Factuurafspraak.IsAfgesloten != true && ar.Factuurafspraak.Einddatum < DateTime.Today
            select ar).Sum((Abonnementregel ar) => (decimal?)ar.PeriodiekBedrag).GetValueOrDefault();
            // Adds the line totals of active lines on open agreements with EntiteitID 0 that end
            // today or later, or have no end date. Relatie.Klant is included for these rows.
            foreach (Abonnementregel abonnementregel in from ar in base.DbContext.Abonnementregels.Include((Abonnementregel ar) => ar.Factuurafspraak).Include((Abonnementregel ar) => ar.Factuurafspraak.Relatie.Klant)
            where ar.ArtikelID == this.Artikel.ID && ar.Factuurafspraak.IsAfgesloten == false && ar.IsActief == true && (DateTime.Today <= ar.Einddatum || ar.Einddatum == null) && ar.Factuurafspraak.EntiteitID == 0
            select ar)
            {
                this.ArticleStats.YearRevenue += abonnementregel.TotaalPeriodiekBedrag;
            }
            // Multiplies the whole sum by 12. Example: no rows from the first query and one row
            // below with TotaalPeriodiekBedrag 50 gives 50 * 12 = 600.
            this.ArticleStats.YearRevenue *= maandenPerJaar;
            this.ArticleStats.CurrentDateTime = DateTime.Now;
        }

        /// <summary>
        /// Recomputes the statistics, then replaces LicentieHouders with one entry per subscription
        /// line of the article that passes the filter. Rows are selected by the artikelID field,
        /// not by Artikel.ID.
        /// </summary>
        private void LoadAbonnementRegels(ShowActiveInactiveOrAllRecords showActiveInactiveOrAllRecords)
        {
            this.LoadSubscriptionCount();
            this.LicentieHouders = null;
            this.LicentieHouders = new ObservableCollection<AbonnementsArtikelLicentiehouders>();
            foreach (Abonnementregel abonnementregel in (from ar in base.DbContext.Abonnementregels.Include((Abonnementregel ar) => ar.Factuurafspraak).Include((Abonnementregel ar) => ar.Factuurafspraak.Relatie)
            where ar.ArtikelID == this.artikelID
            select ar).ToList<Abonnementregel>())
            {
                // The continue statements skip the line, and break falls through to building its
                // entry.
                switch (showActiveInactiveOrAllRecords)
                {
                    // OnlyActive keeps lines whose agreement is open and which are active, with no
                    // end date or an end date of today or later.
                    case ShowActiveInactiveOrAllRecords.OnlyActive:
                        {
                            if (abonnementregel.Factuurafspraak.IsAfgesloten || !abonnementregel.IsActief)
                            {
                                continue;
                            }
                            DateTime? einddatum = abonnementregel.Einddatum;
                            DateTime t = DateTime.Today;
                            if (einddatum.HasValue && einddatum.GetValueOrDefault() < t)
                            {
                                continue;
                            }
                            break;
                        }
                    // Together the two checks skip every active line on an open agreement, expired
                    // or not. OnlyInActive therefore keeps only lines that are inactive or sit on
                    // a closed agreement.
                    case ShowActiveInactiveOrAllRecords.OnlyInActive:
                        if (!abonnementregel.Factuurafspraak.IsAfgesloten && abonnementregel.IsActief)
                        {
                            DateTime? einddatum = abonnementregel.Einddatum;
                            DateTime now = DateTime.Now;
                            if (einddatum.HasValue && einddatum.GetValueOrDefault() < now)
                            {
                                continue;
                            }
                        }
                        if (abonnementregel.IsActief && !abonnementregel.Factuurafspraak.IsAfgesloten)
                        {
                            continue;
                        }
                        break;
                    case ShowActiveInactiveOrAllRecords.All:
                        break;
                }
                // Annual revenue is always 12 times the line total, whatever the agreement's
                // PeriodeEenheid. Example: a total of 25 gives a JaarOmzet of 300.
                int dc = 12;
                AbonnementsArtikelLicentiehouders item = new AbonnementsArtikelLicentiehouders
                {
                    Aantal = abonnementregel.Aantal,
                    RegelActief = abonnementregel.IsActief,
                    Bedrag = abonnementregel.PeriodiekBedrag,
                    EenmaligBedrag = abonnementregel.EenmaligBedrag,
                    EndDatum = abonnementregel.Einddatum,
                    StartDatum = abonnementregel.Startdatum,
                    BedrijfsNaam = abonnementregel.Factuurafspraak.Relatie.Naam,
                    SkipEenmaligBedrag = abonnementregel.SkipEenmaligeFactuur,
                    AbonnementActief = !abonnementregel.Factuurafspraak.IsAfgesloten,
                    SubTotaal = abonnementregel.TotaalPeriodiekBedrag,
                    PeriodeEenheid = abonnementregel.Factuurafspraak.PeriodeEenheid,
                    JaarOmzet = (decimal)dc * abonnementregel.TotaalPeriodiekBedrag
                };
                this.LicentieHouders.Add(item);
            }
        }

        /// <summary>
        /// The new article is added to the context right away, so a later save inserts it. The
        /// price and VAT lists are then built with no existing rows selected.
        /// </summary>
        private void CreateArtikel()
        {
            this.Artikel = new Abonnementsartikel
            {
                IsActief = true
            };
            base.DbContext.Abonnementsartikelen.Add(this.artikel);
            this.LoadArtikelprijzen();
            this.LoadArtikelBtwTypen();
        }

        private void EditArtikel()
        {
            // Pending edits are saved before another article is loaded. If saving fails, the
            // current article stays on screen.
            if (this.HasChanges() && !this.SaveModel())
            {
                return;
            }
            (from a in base.DbContext.ArtikelWerkcodes.Include((ArtikelWerkcode a) => a.Werkcode)
            where a.ArtikelID == this.artikelID
            select a).Load();
            (from w in base.DbContext.WerkcodeArtikelen.Include((WerkcodeArtikel w) => w.Werkcode)
            where w.ArtikelID == this.artikelID
            select w).Load();
            // FirstOrDefault yields null when no article has this ID.
            this.Artikel = (from a in base.DbContext.Abonnementsartikelen
            where a.ID == this.artikelID
            select a).FirstOrDefault<Abonnementsartikel>();
            this.LoadArtikelprijzen();
            this.LoadArtikelBtwTypen();
            this.LoadAbonnementRegels(ShowActiveInactiveOrAllRecords.OnlyActive);
        }

        /// <summary>
        /// Moves one position back in artikelIDs. Example: IDs [5, 8, 13] with current 8 load
        /// article 5. The command's CanExecute keeps this from running on the first ID.
        /// </summary>
        private void LoadVorige()
        {
            if (this.HasChanges() && !this.SaveModel())
            {
                return;
            }
            this.artikelID = this.artikelIDs[this.artikelIDs.IndexOf(this.artikelID) - 1];
            this.EditArtikel();
        }

        /// <summary>
        /// Moves one position forward in artikelIDs. Example: IDs [5, 8, 13] with current 8 load
        /// article 13. CanExecute blocks this on the last ID.
        /// </summary>
        private void LoadVolgende()
        {
            if (this.HasChanges() && !this.SaveModel())
            {
                return;
            }
            this.artikelID = this.artikelIDs[this.artikelIDs.IndexOf(this.artikelID) + 1];
            this.EditArtikel();
        }

        /// <summary>
        /// Builds one row per price period. Existing price rows of the article are marked selected,
        /// and every locally cached period without such a row gets an unselected placeholder tied
        /// to the article. The combined list is sorted newest period first.
        /// </summary>
        private void LoadArtikelprijzen()
        {
            List<Abonnementsartikelprijs> selectedArtikelprijzen = (from a in base.DbContext.Abonnementsartikelprijzen
            where a.ArtikelID == this.artikelID
            select a).ToList<Abonnementsartikelprijs>();
            selectedArtikelprijzen.ForEach(delegate(Abonnementsartikelprijs a)
            {
                a.IsSelected = true;
            });
            IEnumerable<Abonnementsartikelprijs> artikelprijzen = from p in base.DbContext.Prijsperiodes.Local
            where !selectedArtikelprijzen.Select((Abonnementsartikelprijs a) => a.Prijsperiode).Contains(p)
            select new Abonnementsartikelprijs
            {
                Artikel = this.Artikel,
                Prijsperiode = p,
                IsSelected = false
            };
            this.Artikelprijzen = new ObservableCollection<Abonnementsartikelprijs>(selectedArtikelprijzen.Union(artikelprijzen).OrderByDescending((Abonnementsartikelprijs a) => a.Prijsperiode.Startdatum));
        }

        /// <summary>
        /// Ticking a price row adds it to the context. Unticking removes it from both the list and
        /// the context, and puts an unselected placeholder at the same position unless another row
        /// for that period remains.
        /// </summary>
        private void OnArtikelprijsPropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            Abonnementsartikelprijs abonnementsartikelprijs = sender as Abonnementsartikelprijs;
            if (abonnementsartikelprijs == null)
            {
                return;
            }
            Prijsperiode prijsperiode = abonnementsartikelprijs.Prijsperiode;
            if (e.PropertyName == "IsSelected")
            {
                if (abonnementsartikelprijs.IsSelected)
                {
                    base.DbContext.Abonnementsartikelprijzen.Add(abonnementsartikelprijs);
                    return;
                }
                // The index is taken before Remove so the placeholder can be inserted where the
                // removed row was.
                int index = this.Artikelprijzen.IndexOf(abonnementsartikelprijs);
                this.Artikelprijzen.Remove(abonnementsartikelprijs);
                if (!this.Artikelprijzen.Any((Abonnementsartikelprijs a) => a.Prijsperiode == prijsperiode))
                {
                    Abonnementsartikelprijs abonnementsartikelprijs2 = new Abonnementsartikelprijs
                    {
                        Artikel = abonnementsartikelprijs.Artikel,
                        Prijsperiode = abonnementsartikelprijs.Prijsperiode,
                        IsSelected = false
                    };
                    // The placeholder is subscribed by hand because the Artikelprijzen setter only
                    // wires rows present at assignment.
                    abonnementsartikelprijs2.PropertyChanged += new PropertyChangedEventHandler(this.OnArtikelprijsPropertyChanged);
                    this.Artikelprijzen.Insert(index, abonnementsartikelprijs2);
                }
                // The removed row is detached so it can no longer trigger this handler after
                // leaving the list and the context.
                abonnementsartikelprijs.PropertyChanged -= new PropertyChangedEventHandler(this.OnArtikelprijsPropertyChanged);
                base.DbContext.Abonnementsartikelprijzen.Remove(abonnementsartikelprijs);
            }
        }

        /// <summary>
        /// Mirrors LoadArtikelprijzen for VAT types. Stored rows are selected, and every VAT type
        /// in the context's Local cache without a row gets an unselected placeholder. Those types
        /// include ones loaded by LoadReadOnlyData's query. Inherited code and revenue account are
        /// then resolved for each row.
        /// </summary>
        private void LoadArtikelBtwTypen()
        {
            List<AbonnementsartikelBtwType> selectedArtikelBtwTypen = (from a in base.DbContext.AbonnementsartikelBtwTypen
            where a.ArtikelID == this.Artikel.ID
            select a).ToList<AbonnementsartikelBtwType>();
            selectedArtikelBtwTypen.ForEach(delegate(AbonnementsartikelBtwType a)
            {
                a.IsSelected = true;
            });
            IEnumerable<AbonnementsartikelBtwType> artikelBtwTypen = from b in base.DbContext.BtwTypen.Local
            where !selectedArtikelBtwTypen.Select((AbonnementsartikelBtwType a) => a.BtwType).Contains(b)
            select new AbonnementsartikelBtwType
            {
                Artikel = this.Artikel,
                BtwType = b,
                IsSelected = false
            };
            this.ArtikelBtwTypen = new ObservableCollection<AbonnementsartikelBtwType>(selectedArtikelBtwTypen.Union(artikelBtwTypen).OrderBy((AbonnementsartikelBtwType a) => a.BtwType));
            // ToList takes a copy before iterating, so the lookups run over a stable snapshot of
            // the collection.
            this.ArtikelBtwTypen.ToList<AbonnementsartikelBtwType>().ForEach(delegate(AbonnementsartikelBtwType a)
            {
                this.LoadInheritedBtwCodeAndOmzetrekening(a);
            });
        }

        /// <summary>
        /// The inherited VAT code is the VAT type's own code, and its revenue account comes from
        /// RekeningService. A deviating account is resolved only for a selected row that has its
        /// own BtwCode; otherwise it is cleared to null.
        /// </summary>
        private void LoadInheritedBtwCodeAndOmzetrekening(AbonnementsartikelBtwType artikelBtwType)
        {
            artikelBtwType.InheritedBtwCode = artikelBtwType.BtwType.BtwCode;
            artikelBtwType.InheritedOmzetrekening = this.rekeningService.GetOmzetrekening(artikelBtwType.InheritedBtwCode);
            artikelBtwType.AfwijkendeInheritedOmzetrekening = artikelBtwType.IsSelected && artikelBtwType.BtwCode != null ? this.rekeningService.GetOmzetrekening(artikelBtwType.BtwCode) : null;
        }

        private void OnArtikelBtwTypePropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            AbonnementsartikelBtwType artikelBtwType = sender as AbonnementsartikelBtwType;
            if (artikelBtwType == null)
            {
                return;
            }
            string propertyName = e.PropertyName;
            if (propertyName == "IsSelected")
            {
                // When a VAT type whose default code has the Nihil identifier is ticked, that code
                // is copied onto the row. Raising BtwCode afterwards sends the row back through
                // this handler's BtwCode branch, which refreshes the inherited values.
                if (artikelBtwType.IsSelected)
                {
                    if (artikelBtwType.BtwType.BtwCode.TypeIdentifier == BtwCodeTypeIdentifier.Nihil)
                    {
                        artikelBtwType.BtwCode = artikelBtwType.BtwType.BtwCode;
                    }
                    base.DbContext.AbonnementsartikelBtwTypen.Add(artikelBtwType);
                    artikelBtwType.RaisePropertyChanged("BtwCode");
                    return;
                }
                // Unticking always replaces the row with a fresh unselected placeholder at the
                // same index, with its inherited values resolved. The old row is then detached and
                // removed from the context.
                int index = this.ArtikelBtwTypen.IndexOf(artikelBtwType);
                this.ArtikelBtwTypen.Remove(artikelBtwType);
                AbonnementsartikelBtwType abonnementsartikelBtwType = new AbonnementsartikelBtwType
                {
                    Artikel = artikelBtwType.Artikel,
                    BtwType = artikelBtwType.BtwType,
                    IsSelected = false
                };
                this.LoadInheritedBtwCodeAndOmzetrekening(abonnementsartikelBtwType);
                abonnementsartikelBtwType.PropertyChanged += new PropertyChangedEventHandler(this.OnArtikelBtwTypePropertyChanged);
                this.ArtikelBtwTypen.Insert(index, abonnementsartikelBtwType);
                artikelBtwType.PropertyChanged -= new PropertyChangedEventHandler(this.OnArtikelBtwTypePropertyChanged);
                base.DbContext.AbonnementsartikelBtwTypen.Remove(artikelBtwType);
                return;
            }
            else if (propertyName != "BtwCode")
            {
                return;
            }
            this.LoadInheritedBtwCodeAndOmzetrekening(artikelBtwType);
        }

        private void OnArtikelPropertyChanged(object sender, PropertyChangedEventArgs e)
        {
        }

        protected override bool CanConfirm()
        {
            // Confirm stays disabled until an article is loaded, something has changed and
            // validation passes.
            return this.Artikel != null && this.HasChanges() && this.IsValid;
        }

        protected override void Confirm()
        {
            // The dialog closes through base.Confirm only when the save succeeds.
            if (!this.SaveModel())
            {
                return;
            }
            base.Confirm();
        }

        /// <summary>
        /// Rejects a save when the article is new or its Code was modified and another article
        /// already uses that Code. The user is shown the conflicting code and false is returned. An
        /// unchanged Code on an existing article skips the query.
        /// </summary>
        protected override bool OnSaving()
        {
            if ((this.Artikel.IsAdded || base.DbContext.Entry<Abonnementsartikel>(this.Artikel).Property((Abonnementsartikel a) => a.Code).IsModified) && (from a in base.DbContext.Abonnementsartikelen
            where a.ID != this.Artikel.ID && a.Code == this.Artikel.Code
            select a).Any<Abonnementsartikel>())
            {
                string message = "Uw wijzigingen kunnen niet opgeslagen worden. \r\n\r\nDe opgegeven code {0} is al in gebruik.";
                WindowService.Current.ShowMessageDialog(string.Format(message, this.Artikel.Code));
                return false;
            }
            return true;
        }

        /// <summary>
        /// Detaches every handler this view model attached, including those on placeholders
        /// subscribed later, before the base cleanup runs.
        /// </summary>
        public override void Cleanup()
        {
            if (this.Artikel != null)
            {
                this.Artikel.PropertyChanged -= new PropertyChangedEventHandler(this.OnArtikelPropertyChanged);
            }
            if (this.Artikelprijzen != null)
            {
                this.Artikelprijzen.ToList<Abonnementsartikelprijs>().ForEach(delegate(Abonnementsartikelprijs a)
                {
                    a.PropertyChanged -= new PropertyChangedEventHandler(this.OnArtikelprijsPropertyChanged);
                });
            }
            if (this.ArtikelBtwTypen != null)
            {
                this.ArtikelBtwTypen.ToList<AbonnementsartikelBtwType>().ForEach(delegate(AbonnementsartikelBtwType a)
                {
                    a.PropertyChanged -= new PropertyChangedEventHandler(this.OnArtikelBtwTypePropertyChanged);
                });
            }
            base.Cleanup();
        }
    }
}
