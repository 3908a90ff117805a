/*
 * Lists subscription agreements, each built by grouping its subscription rules, for one selected
 * month, and shows period, quarter and year totals. Each filter property setter stores its value
 * and calls LoadAbonnementen, which queries the rules through DbContext, groups them per agreement
 * into AbonnementView rows and recomputes the totals. LoadData fills the article list first. The
 * Artikelen setter marks every article selected, subscribes to its PropertyChanged and triggers
 * the first load, so later article toggles also reload the list. LoadAbonnementen does nothing
 * while DbContext is still null, so setters may run before data is loaded.
 */
using PM_Facturatie.MVVM;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using BRANODEX.CompositeControls;
using System.ComponentModel;

namespace PM_Facturatie.ViewModels
{
    public class AbonnementenOverzichtViewModel : WindowViewModel
    {
        #region Members

        /// <summary>
        /// Month and year start at today's values; LoadAbonnementen turns them into the first day
        /// of that month.
        /// </summary>
        private int maand = DateTime.Today.Month;
        private int jaar = DateTime.Today.Year;
        /// <summary>
        /// Matches the Statussen values: true keeps only agreements that are not closed, false only
        /// closed ones, null all.
        /// </summary>
        private bool? isOpen = true;
        /// <summary>
        /// True keeps agreements with at least one rule for a selected article; false keeps
        /// agreements with no rule for any selected article.
        /// </summary>
        private bool hasArtikel = true;
        /// <summary>
        /// Null shows both active and lapsed articles, matching the "Alles" entry of
        /// ArtikelStatussen.
        /// </summary>
        private bool? isActiefArtikel = true;
        private List<AbonnementView> abonnementen;
        private List<Abonnementsartikel> artikelen;
        private decimal totaalPeriodiekBedrag;
        private decimal totaalKwartaalBedrag;
        private decimal totaalJaarBedrag;
        private int[] maanden = Enumerable.Range(1, 12).ToArray();
        /// <summary>
        /// Fifteen years, from ten years before the current year up to four years after it.
        /// </summary>
        private int[] jaren = Enumerable.Range(DateTime.Today.Year - 10, 15).ToArray();
        private TextValuePair[] statussen =
        {
            new TextValuePair("Open", true),
            new TextValuePair("Afgesloten", false),
            new TextValuePair("Alles", null),
        };
        private TextValuePair[] artikelStatussen =
        {
            new TextValuePair("Actief", true),
            new TextValuePair("Vervallen", false),
            new TextValuePair("Alles", null),
        };
        /// <summary>
        /// Null means no interval filter; otherwise it is compared with the interval converted to
        /// months.
        /// </summary>
        private int? facturatieIntervalInMaanden;
        private Relatie relatie;
        private Entiteit entiteit;
        /// <summary>
        /// Raised while IsAllesSelected sets every article, so OnArtikelPropertyChanged skips one
        /// reload per article.
        /// </summary>
        private bool isAllesSelectedChecked = false;

        #endregion

        #region Properties

        public List<AbonnementView> Abonnementen
        {
            get => this.abonnementen;

            set
            {
                this.abonnementen = value;
                RaisePropertyChanged("Abonnementen");
            }
        }

        public List<Abonnementsartikel> Artikelen
        {
            get => this.artikelen;

            // Old articles are unsubscribed and deselected so they no longer trigger reloads. New
            // articles are selected before subscribing, so those assignments raise no reloads
            // through the handler and only the single call below runs.
            set
            {
                if (this.artikelen != null)
                {
                    this.artikelen.ForEach(a => a.PropertyChanged -= this.OnArtikelPropertyChanged);
                    this.artikelen.ForEach(a => a.IsSelected = false);
                }

                this.artikelen = value;

                if (this.artikelen != null)
                {
                    this.artikelen.ForEach(a => a.IsSelected = true);
                    this.artikelen.ForEach(a => a.PropertyChanged += this.OnArtikelPropertyChanged);
                }

                // Must follow the assignment, because LoadAbonnementen reads the selected articles
                // from this.Artikelen.
                LoadAbonnementen();
                RaisePropertyChanged("Artikelen");
            }
        }
                                   
        public decimal TotaalPeriodiekBedrag
        {
            get => this.totaalPeriodiekBedrag;

            set
            {
                this.totaalPeriodiekBedrag = value;
                RaisePropertyChanged("TotaalPeriodiekBedrag");
            }
        }

        public decimal TotaalKwartaalBedrag
        {
            get => this.totaalKwartaalBedrag;
            set
            {
                this.totaalKwartaalBedrag = value;
                RaisePropertyChanged("TotaalKwartaalBedrag");
            }
        }

        public decimal TotaalJaarBedrag
        {
            get => this.totaalJaarBedrag;
            set
            {
                this.totaalJaarBedrag = value;
                RaisePropertyChanged("TotaalJaarBedrag");
            }
        }
 
        /// <summary>
        /// Must stay within 1 to 12, because LoadAbonnementen builds new DateTime(Jaar, Maand, 1);
        /// an equal value skips the reload.
        /// </summary>
        public int Maand
        {
            get => this.maand;

            set
            {
                if (this.maand == value) return;
                
                this.maand = value;
                LoadAbonnementen();
                RaisePropertyChanged("Maand");
            }
        }
 
        public int Jaar
        {
            get => this.jaar;

            set
            {
                if (this.jaar == value) return;
                
                this.jaar = value;
                LoadAbonnementen();
                RaisePropertyChanged("Jaar");
            }
        }

        public int? FacturatieIntervalInMaanden
        {
            get => this.facturatieIntervalInMaanden;

            set
            {
                if (this.facturatieIntervalInMaanden == value) return;

                this.facturatieIntervalInMaanden = value;
                LoadAbonnementen();
                RaisePropertyChanged("FacturatieIntervalInMaanden");
            }
        }
 
 
        /// <summary>
        /// No equality check here, so every assignment reloads, including null from
        /// ClearRelatieCommand.
        /// </summary>
        public Relatie Relatie
        {
            get => this.relatie;

            set
            {
                this.relatie = value;
                LoadAbonnementen();
                RaisePropertyChanged("Relatie");
            }
        }
 
 
        public Entiteit Entiteit
        {
            get => this.entiteit;
            set
            {
                this.entiteit = value;
                LoadAbonnementen();
                RaisePropertyChanged("Entiteit");
            }
        }
 
 
        public bool? IsOpen
        {
            get => this.isOpen;

            set
            {
                this.isOpen = value;
                LoadAbonnementen();
                RaisePropertyChanged("IsOpen");
            }
        }
 
 
        public bool HasArtikel
        {
            get => this.hasArtikel;

            set
            {
                this.hasArtikel = value;
                LoadAbonnementen();
                RaisePropertyChanged("HasArtikel");
            }
        }
 
 
        /// <summary>
        /// Reloads the articles rather than the subscriptions; the Artikelen setter then reselects
        /// every article and reloads the subscriptions.
        /// </summary>
        public bool? IsActiefArtikel
        {
            get => this.isActiefArtikel;

            set
            {
                this.isActiefArtikel = value;
                LoadArtikelen();
                RaisePropertyChanged("IsActiefArtikel");
            }
        }
 
        /// <summary>
        /// False for a missing or empty list; otherwise true only when every article is selected.
        /// </summary>
        public bool IsAllesSelected
        {
            get
            {
                if (this.artikelen == null || this.artikelen.Count == 0)
                {
                    return false;
                }

                return this.artikelen.All(a => a.IsSelected);
            }

            set
            {
                // Acts only when at least one article differs from the new value; the change
                // notification is raised either way, so the bound control re-reads the state.
                if (this.artikelen.Any() && this.artikelen.Any(a => a.IsSelected != value))
                {
                    this.isAllesSelectedChecked = true;

                    this.artikelen.ForEach(a => a.IsSelected = value);

                    this.isAllesSelectedChecked = false;
                    LoadAbonnementen();
                }

                RaisePropertyChanged("IsAllesSelected");
            }
        }
 
 
        public int[] Maanden => this.maanden;

        public int[] Jaren => this.jaren;

        public TextValuePair[] Statussen => this.statussen;
                                      
        public TextValuePair[] ArtikelStatussen => this.artikelStatussen;

        public ICommand SelectRelatieCommand { get; private set; }
        public ICommand ClearRelatieCommand { get; private set; }
        public ICommand SelectEntiteitCommand { get; private set; }
        public ICommand ClearEntiteitCommand { get; private set; }

        #endregion


        #region Constructor

        public AbonnementenOverzichtViewModel()
        {
            this.WindowTitle = "Abonnementen";
            this.IsReadOnly = true;
        }

        #endregion


        #region Protected methodes    

        protected override void CreateCommands()
        {
            this.SelectRelatieCommand = new RelayCommand(param => SelectRelatie());
            // Clearing is enabled only while a relation is set; the same holds for the entity
            // below.
            this.ClearRelatieCommand = new RelayCommand(param => { Relatie = null; }, param => Relatie != null);
            this.SelectEntiteitCommand = new RelayCommand(param => SelectEntiteit());
            this.ClearEntiteitCommand = new RelayCommand(param => { Entiteit = null; }, param => Entiteit != null);
        }

        /// <summary>
        /// Entities are loaded into the context first; LoadArtikelen then assigns Artikelen, which
        /// performs the first subscription load before base.LoadData runs.
        /// </summary>
        protected override void LoadData()
        {
            DbContext.Entiteiten.Load();
            LoadArtikelen();
            base.LoadData();
        }

        private void LoadArtikelen()
        {
            // With IsActiefArtikel null the condition passes for every article; sorting is by
            // Volgnummer, then Code.
            this.Artikelen = DbContext.Abonnementsartikelen
                .Where(a => this.IsActiefArtikel == null || a.IsActief == this.IsActiefArtikel)
                .OrderBy(a => a.Volgnummer)
                .ThenBy(a => a.Code)
                .ToList();
        }

        private void LoadAbonnementen()
        {
            if (this.DbContext == null) return;

            // A rule matches when it started on or before the 1st of the chosen month and ends on
            // or after it or has no end date. Example: month 3 keeps a rule starting in February
            // without end date, but drops one starting on the 15th of month 3.
            var datum = new DateTime(this.Jaar, this.Maand, 1);
            // An ID of 0 means no relation or entity filter.
            var relatieID = this.relatie == null ? 0 : this.relatie.ID;
            var entiteitID = this.entiteit == null ? 0 : this.entiteit.ID;
            // Deferred and not materialized; the selected IDs are evaluated as part of the query
            // below.
            var artikelIDs = this.Artikelen.Where(a => a.IsSelected).Select(a => a.ID);

            // Plain invoice agreements are excluded. IsAfgesloten != isOpen keeps unclosed
            // agreements for true and closed ones for false.
            var query =
                from r in this.DbContext.Abonnementregels.Include(a => a.Factuurafspraak.Relatie.Klant)
                where
                    r.Factuurafspraak.AfspraaktypeID != (int)Afspraaktype.Factuurafspraak &&
                    (this.isOpen == null || r.Factuurafspraak.IsAfgesloten != this.isOpen.Value) &&
                    (datum == null || datum >= r.Startdatum) &&
                    (datum == null || r.Einddatum == null || datum <= r.Einddatum) &&
                    (relatieID == 0 || r.Factuurafspraak.RelatieID == relatieID) &&
                    (entiteitID == 0 || r.Factuurafspraak.EntiteitID == entiteitID)
                group r by r.Factuurafspraak into g
                select g;

            // With no article selected, the true branch yields no agreements and the false branch
            // keeps all of them.
            if (this.HasArtikel)
            {
                query = query.Where(g => g.Any(r => artikelIDs.Contains(r.ArtikelID)));
            }
            else
            {
                query = query.Where(g => g.All(r => !artikelIDs.Contains(r.ArtikelID)));
            }

            // Year units become 12 months each, quarter units 3 each, and other units count as
            // months, so 2 quarters gives 6. The period amount sums Aantal × PeriodiekBedrag over
            // the agreement's matching rules.
            var resultaat = query
                .Select(g =>
                    new AbonnementView()
                    {
                        Relatie = g.Key.Relatie,
                        Klant = g.Key.Relatie.Klant,
                        Entiteit = g.Key.Relatie.Entiteit,
                        Afspraaktype = (Afspraaktype)g.Key.AfspraaktypeID,
                        FacturatieIntervalInMaanden = g.Key.PeriodeEenheidID == (int)PeriodeEenheid.Jaar ? 12 * g.Key.PeriodeAantalEenheden : g.Key.PeriodeEenheidID == (int)PeriodeEenheid.Kwartaal ? 3 * g.Key.PeriodeAantalEenheden : g.Key.PeriodeAantalEenheden,
                        PeriodiekBedrag = g.Sum(a => a.Aantal * a.PeriodiekBedrag)
                    })
                .OrderBy(r => r.Relatie.Zoekcode)
                .ToList();

            
            // Applied in memory after ToList, on the computed interval in months.
            if (this.facturatieIntervalInMaanden.HasValue)
            {
                resultaat = resultaat.Where(r => r.FacturatieIntervalInMaanden == this.facturatieIntervalInMaanden).ToList();
            }

            this.Abonnementen = resultaat;
            
            // Quarter and year totals are 3 and 12 times the unrounded period total, whatever each
            // row's own interval. Rows round first, so a period amount of 0.005 shows 0.03 per row
            // but adds 0.015 to the quarter total.
            this.TotaalPeriodiekBedrag = this.Abonnementen.Sum(r => r.PeriodiekBedrag);
            this.TotaalKwartaalBedrag = 3 * this.TotaalPeriodiekBedrag;
            this.TotaalJaarBedrag = 12 * this.TotaalPeriodiekBedrag;
        }

        private void SelectRelatie()
        {
            // The search dialog is limited to organisation and private customers; cancelling
            // leaves the relation unchanged.
            var relatieFilter = new ZoekRelatieFilter()
            {
                IsOrganisatieKlantOn = true,
                IsParticuliereKlantOn = true,
            };
            var dialog = new ZoekRelatie(relatieFilter);
            if (!dialog.ShowDialog().GetValueOrDefault()) return;

            // The chosen relation is fetched again through this DbContext, together with its
            // Klant, rather than taking the dialog's instance.
            this.Relatie = this.DbContext.Relaties.Include(r => r.Klant).SingleOrDefault(r => r.ID == dialog.CurrentRelatie.ID);
        }
              
        private void SelectEntiteit()
        {
            var dialogViewModel = new EntiteitSelectViewModel();
            // The entity is assigned only when the dialog is confirmed, and that assignment
            // reloads the list.
            dialogViewModel.DialogConfirmed +=
                (sender, e) =>
                {
                    dialogViewModel = sender as EntiteitSelectViewModel;
                    this.Entiteit = dialogViewModel.CurrentEntiteit;
                };
            WindowService.Current.ShowDialog(dialogViewModel);
        }

        #endregion


        #region Private methodes

        private void OnArtikelPropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            // Only IsSelected changes from articles count, and none are handled during a bulk
            // change from IsAllesSelected. The select-all state is re-announced before the list
            // reloads.
            if (!(sender is Abonnementsartikel)) return;

            if (e.PropertyName == nameof(Abonnementsartikel.IsSelected) && !this.isAllesSelectedChecked)
            {
                RaisePropertyChanged("IsAllesSelected");
                LoadAbonnementen();
            }
        }

        #endregion


        #region Embedded classes

        /// <summary>
        /// Bewaart zowel relatie als klant, omdat samengestelde abonnements kennelijk een relatie hebben die niet aan een klant gekoppelt is.
        /// </summary>
        public class AbonnementView
        {
            public Relatie Relatie { get; set; }
            public Klant Klant { get; set; }
            public Entiteit Entiteit { get; set; }
            public Afspraaktype Afspraaktype { get; set; }
            public int FacturatieIntervalInMaanden { get; set; }
            public decimal PeriodiekBedrag { get; set; }
            /// <summary>
            /// The period amount is rounded to cents, half away from zero, before multiplying:
            /// 10.125 becomes 10.13, giving 30.39 per quarter and 121.56 per year.
            /// </summary>
            public decimal Kwartaalbedrag => 3 * Math.Round(this.PeriodiekBedrag, 2, MidpointRounding.AwayFromZero);
            public decimal Jaarbedrag => 12 * Math.Round(this.PeriodiekBedrag, 2, MidpointRounding.AwayFromZero);
        }

        #endregion
    }
}
