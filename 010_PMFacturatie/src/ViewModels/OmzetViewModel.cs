/*
 * Builds a read-only revenue overview from invoices, with totals grouped by customer (Relatie),
 * Entiteit or declarant, or by week, month, quarter, year or the filter period. LoadData creates
 * the FilterViewModel and then calls LoadOmzet, which is called again whenever the period, the
 * status or the filter changes. LoadOmzet builds one filtered invoice query and sets Totaalbedrag
 * from it. It then picks a LoadOmzetBy method from OverzichtType, and that method turns the query
 * into a list of View rows for the grid. The same rows, or a reversed copy of them, feed the
 * chart.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.BusinessLogic;
using System.Data.Entity;
using PM_Facturatie.MVVM;
using System.Windows.Controls;

namespace PM_Facturatie.ViewModels
{
    public class OmzetViewModel : WindowViewModel
    {
        /// <summary>
        /// One row of the overview. Entity is the grouping object: a Relatie, an Entiteit, a
        /// Personeelslid or a Periode. It stays null in the pure week, month, quarter and year
        /// overviews. Datum stays null in the entity overviews when no period is chosen.
        /// </summary>
        public class View
        {
            public object Entity { get; set; }
            public DateTime? Datum { get; set; }
            public decimal Bedrag { get; set; }
            /// <summary>
            /// Set by LoadOmzet after the rows are built. It is true on the first row of each run
            /// of rows that share the same Entity instance.
            /// </summary>
            public bool IsFirstItemInGroup { get; set; }
        }

        private OmzetoverzichtType _overzichtType;
        /// <summary>
        /// Starts at Geen, so an entity overview first shows one total per entity and not one row
        /// per period.
        /// </summary>
        private OmzetoverzichtPeriode _overzichtPeriode = OmzetoverzichtPeriode.Geen;
        private List<View> _views;
        private List<View> _chartViews;
        private int _selectedTabIndex;
        private decimal _totaalbedrag;
        private FilterViewModel _filterViewModel;
        /// <summary>
        /// Passed to WhereFilter in LoadOmzet. Changing it through the Status property reloads the
        /// data.
        /// </summary>
        private FactuurstatusFilter _status = FactuurstatusFilter.VerzondenEnBetaald;
        /// <summary>
        /// The choices offered for Status, taken from
        /// FactuurService.GetFactuurstatusFilters(false).
        /// </summary>
        public List<FactuurstatusFilter> FactuurstatusFilters { get; } =
            FactuurService.GetFactuurstatusFilters(false);

        /// <summary>
        /// OverzichtType is set before SetWindowTitle runs, because the title is chosen from it. No
        /// data is loaded here; that waits for LoadData.
        /// </summary>
        public OmzetViewModel(OmzetoverzichtType overzichtType)
        {
            IsReadOnly = true;
            OverzichtType = overzichtType;
            SetWindowTitle();
        }

        public OmzetoverzichtType OverzichtType
        {
            get => _overzichtType;
            set => SetProperty(ref _overzichtType, value);
        }

        public OmzetoverzichtPeriode OverzichtPeriode
        {
            get => _overzichtPeriode;
            set
            {
                // The field is assigned before LoadOmzet so that the reload groups by the new
                // period. The notification is raised only after the reload has finished.
                _overzichtPeriode = value;
                // Choosing any real period sets SelectedTabIndex back to 0. Switching back to Geen
                // leaves the tab as it is.
                if (value != OmzetoverzichtPeriode.Geen)
                {
                    SelectedTabIndex = 0;
                }
                LoadOmzet();
                OnPropertyChanged("OverzichtPeriode");
            }
        }

        /// <summary>
        /// Returns false for the five time-based overview types and true for every other type,
        /// which in LoadOmzet are Relatie, Entiteit and Declarant. A time overview has no entity to
        /// split per period.
        /// </summary>
        public bool IsOverzichtPeriodeEnabled
        {
            get
            {
                return OverzichtType != OmzetoverzichtType.PerWeek &&
                       OverzichtType != OmzetoverzichtType.PerMaand &&
                       OverzichtType != OmzetoverzichtType.PerKwartaal &&
                       OverzichtType != OmzetoverzichtType.PerJaar &&
                       OverzichtType != OmzetoverzichtType.PerPeriode;
            }
        }

        public List<View> Views
        {
            get => _views;
            set => SetProperty(ref _views, value);
        }

        /// <summary>
        /// A plain setter is used so that ChartWidth is also notified, because ChartWidth is
        /// derived from this list's length.
        /// </summary>
        public List<View> ChartViews
        {
            get => _chartViews;
            set
            {
                _chartViews = value;
                OnPropertyChanged("ChartWidth");
                OnPropertyChanged("ChartViews");
            }
        }

        /// <summary>
        /// Gives a base of 200 plus 25 per bar. For example, 12 monthly rows give 200 + 25 × 12 =
        /// 500. A null list, as in entity overviews with a period chosen, gives 200.
        /// </summary>
        public int ChartWidth => ChartViews == null ? 200 : 200 + (25 * ChartViews.Count);

        public int SelectedTabIndex
        {
            get => _selectedTabIndex;
            set => SetProperty(ref _selectedTabIndex, value);
        }

        public decimal Totaalbedrag
        {
            get => _totaalbedrag;
            set => SetProperty(ref _totaalbedrag, value);
        }

        public FilterViewModel FilterViewModel
        {
            get => _filterViewModel;
            set => SetProperty(ref _filterViewModel, value);
        }

        public FactuurstatusFilter Status
        {
            get => _status;
            set
            {
                // Same order as in OverzichtPeriode: the new value is stored first so that
                // LoadOmzet filters on it.
                _status = value;
                LoadOmzet();
                OnPropertyChanged("Status");
            }
        }

        /// <summary>
        /// FilterViewModel has to exist before LoadOmzet, because the query predicates read its
        /// Startdatum, Einddatum and ID properties. The FilterChanged subscription makes every
        /// later filter change run LoadOmzet again.
        /// </summary>
        protected override void LoadData()
        {
            FilterViewModel = new FilterViewModel(this, DbContext, true);
            FilterViewModel.FilterChanged += FilterViewModel_FilterChanged;
            LoadOmzet();
            base.LoadData();
        }

        /// <summary>
        /// Every overview is rebuilt from scratch on each call. Views and ChartViews are replaced,
        /// not changed in place.
        /// </summary>
        private void LoadOmzet()
        {
            // The period and status setters can run before LoadData has supplied a context. In
            // that case nothing is queried and the old rows stay.
            if (DbContext == null)
            {
                return;
            }

            // The overview only reads data, so automatic change detection is turned off on the
            // shared context. It is not turned back on afterwards.
            DbContext.Configuration.AutoDetectChangesEnabled = false;

            // Basic invoices for appointments (IsAfspraakBasisfactuur) are always left out. Each
            // filter is skipped when its FilterViewModel value is null or 0. For example,
            // Startdatum null and RelatieId 0 put no limit on date start or customer. The query is
            // not run here; each LoadOmzetBy method runs it with its own grouping.
            var queryFacturen =
                DbContext.Facturen.Where(f => f.IsAfspraakBasisfactuur == false)
                         .WhereFilter(Status, false)
                         .Where(f => FilterViewModel.Startdatum == null || f.Datum >= FilterViewModel.Startdatum)
                         .Where(f => FilterViewModel.Einddatum == null || f.Datum <= FilterViewModel.Einddatum)
                         .Where(f => FilterViewModel.RelatieId == 0 || f.Relatie.ID == FilterViewModel.RelatieId)
                         .Where(f => FilterViewModel.EntiteitId == 0 || f.EntiteitID == FilterViewModel.EntiteitId)
                         .Where(f => FilterViewModel.DeclarantId == 0 ||
                                     f.Relatie.Klant.DeclarantID == FilterViewModel.DeclarantId);

            // Casting to decimal? makes an empty invoice set return null, which becomes 0. A
            // non-nullable Sum over zero rows would throw in Entity Framework.
            Totaalbedrag = queryFacturen.Sum(k => (decimal?) k.BedragExBtw) ?? 0;

            List<View> views = null;
            switch (OverzichtType)
            {
                // For the three entity overviews the chart gets the rows only when no period is
                // chosen. With a period there are several rows per entity, and the chart is
                // cleared instead.
                case OmzetoverzichtType.Relatie:
                    views = LoadOmzetByRelatie(queryFacturen);
                    ChartViews = OverzichtPeriode == OmzetoverzichtPeriode.Geen ? views : null;
                    break;

                case OmzetoverzichtType.Entiteit:
                    views = LoadOmzetByEntiteit(queryFacturen);
                    ChartViews = OverzichtPeriode == OmzetoverzichtPeriode.Geen ? views : null;
                    break;

                case OmzetoverzichtType.Declarant:
                    views = LoadOmzetByDeclarant(queryFacturen);
                    ChartViews = OverzichtPeriode == OmzetoverzichtPeriode.Geen ? views : null;
                    break;

                // The time loaders return the newest period first for the grid. The chart gets a
                // reversed copy, so its bars run from oldest to newest.
                case OmzetoverzichtType.PerWeek:
                    views = LoadOmzetByWeek(queryFacturen);
                    ChartViews = views.AsEnumerable().Reverse().ToList();
                    break;

                case OmzetoverzichtType.PerMaand:
                    views = LoadOmzetByMaand(queryFacturen);
                    ChartViews = views.AsEnumerable().Reverse().ToList();
                    break;

                case OmzetoverzichtType.PerKwartaal:
                    views = LoadOmzetByKwartaal(queryFacturen);
                    ChartViews = views.AsEnumerable().Reverse().ToList();
                    break;

                case OmzetoverzichtType.PerJaar:
                    views = LoadOmzetByJaar(queryFacturen);
                    ChartViews = views.AsEnumerable().Reverse().ToList();
                    break;

                case OmzetoverzichtType.PerPeriode:
                    views = LoadOmzetByPeriode(queryFacturen);
                    ChartViews = views.AsEnumerable().Reverse().ToList();
                    break;
            }

            // Rows are marked as group starts only for these four period values. With PerWeek the
            // flags keep their default of false.
            if (OverzichtPeriode == OmzetoverzichtPeriode.Geen
                || OverzichtPeriode == OmzetoverzichtPeriode.PerMaand
                || OverzichtPeriode == OmzetoverzichtPeriode.PerKwartaal
                || OverzichtPeriode == OmzetoverzichtPeriode.PerJaar)
            {
                // Entity is compared by reference, and rows of one entity are adjacent because
                // every loader sorts on the entity first. For example, entities A, A, B give true,
                // false, true. In the time overviews Entity is null on every row, so only row 0 is
                // marked.
                for (int i = 0; i < views.Count; i++)
                {
                    views[i].IsFirstItemInGroup = i == 0 || views[i].Entity != views[i - 1].Entity;
                }
            }

            Views = views;
        }

        /// <summary>
        /// Groups revenue per Relatie, split by the chosen period when one is set. All sorts are by
        /// Zoekcode first, then newest period first. After grouping, the Klant rows for the
        /// relaties that appear are loaded into the context.
        /// </summary>
        private List<View> LoadOmzetByRelatie(IQueryable<Factuur> queryFacturen)
        {
            // Loads every Entiteit into the context before the grouping queries run.
            DbContext.Entiteiten.Load();

            List<View> views;
            switch (OverzichtPeriode)
            {
                case OmzetoverzichtPeriode.PerWeek:
                    // ISO week grouping runs in memory. ToList materialises the projected Relatie,
                    // date and amount, and the Iso8601Calendar calls then run in .NET, not in the
                    // database query.
                    var qfWeek = queryFacturen.Select(f => new
                                                           {
                                                               f.Relatie,
                                                               f.Datum,
                                                               f.BedragExBtw
                                                           })
                                              .ToList()
                                              .GroupBy(
                                                  f => new
                                                       {
                                                           Relatie = f.Relatie,
                                                           Jaar = Iso8601Calendar.GetYear(f.Datum),
                                                           Week = Iso8601Calendar.GetWeekNumber(f.Datum)
                                                       })
                                              .OrderBy(g => g.Key.Relatie.Zoekcode)
                                              .ThenByDescending(g => g.Key.Jaar)
                                              .ThenByDescending(g => g.Key.Week)
                                              .Select(g => new View
                                                           {
                                                               Entity = g.Key.Relatie,
                                                               Datum = g.First().Datum,
                                                               Bedrag = g.Sum(f => f.BedragExBtw)
                                                           });

                    views = qfWeek.ToList();
                    break;

                case OmzetoverzichtPeriode.PerMaand:
                    // Grouping by year and month runs in the database. Two invoices of one relatie
                    // in month 3 of year Y become one row, with Datum set to day 1 of that month
                    // and Bedrag equal to their sum.
                    var qfMaand = from f in queryFacturen
                                  group f by new
                                             {
                                                 f.Relatie,
                                                 Year = f.Datum.Year,
                                                 Month = f.Datum.Month
                                             }
                                  into g
                                  orderby g.Key.Relatie.Zoekcode, g.Key.Year descending, g.Key.Month descending
                                  select new View
                                         {
                                             Entity = g.Key.Relatie,
                                             Datum = DbFunctions.CreateDateTime(g.Key.Year, g.Key.Month, 1, 0, 0, 0.0),
                                             Bedrag = g.Sum(f => f.BedragExBtw)
                                         };

                    views = qfMaand.ToList();
                    break;

                case OmzetoverzichtPeriode.PerKwartaal:
                    var qfKwartaal = from f in queryFacturen
                                     group f by new
                                                {
                                                    f.Relatie,
                                                    Year = f.Datum.Year,
                                                    Kwartaal = (f.Datum.Month + 2) / 3
                                                }
                                     into g
                                     orderby g.Key.Relatie.Zoekcode, g.Key.Year descending, g.Key.Kwartaal descending
                                     select new View
                                            {
                                                Entity = g.Key.Relatie,
                                                Datum =
                                                    DbFunctions.CreateDateTime(g.Key.Year, g.Key.Kwartaal * 3, 1, 0, 0,
                                                                               0.0),
                                                Bedrag = g.Sum(f => f.BedragExBtw)
                                            };

                    views = qfKwartaal.ToList();
                    break;

                case OmzetoverzichtPeriode.PerJaar:
                    var qfJaar = from f in queryFacturen
                                 group f by new
                                            {
                                                f.Relatie,
                                                Year = f.Datum.Year
                                            }
                                 into g
                                 orderby g.Key.Relatie.Zoekcode, g.Key.Year descending
                                 select new View
                                        {
                                            Entity = g.Key.Relatie,
                                            Datum = DbFunctions.CreateDateTime(g.Key.Year, 1, 1, 0, 0, 0.0),
                                            Bedrag = g.Sum(f => f.BedragExBtw)
                                        };

                    views = qfJaar.ToList();
                    break;

                default:
                    // Without a period there is one row per Relatie with only its total. Datum
                    // stays null.
                    var qf = from f in queryFacturen
                             group f by f.Relatie
                             into g
                             orderby g.Key.Zoekcode
                             select new View
                                    {
                                        Entity = g.Key,
                                        Bedrag = g.Sum(f => f.BedragExBtw)
                                    };

                    views = qf.ToList();
                    break;
            }

            // Laad relaties
            foreach (var idList in views.Select(v => ((Relatie) v.Entity).ID).Distinct().ToList().SplitIDs(100))
            {
                // The distinct relatie IDs are passed through SplitIDs(100). Each resulting list
                // becomes one Contains filter on Klanten, which loads the Klant rows with those
                // IDs into the context. The cast to Relatie holds because every row in this method
                // has a Relatie as its Entity.
                DbContext.Klanten.Where(r => idList.Contains(r.ID)).Load();
            }

            return views;
        }

        /// <summary>
        /// Same structure as LoadOmzetByRelatie, but grouped per Entiteit and sorted by Naam, then
        /// newest period first. Each case returns its list directly, and no related rows are loaded
        /// afterwards.
        /// </summary>
        private List<View> LoadOmzetByEntiteit(IQueryable<Factuur> queryFacturen)
        {
            switch (OverzichtPeriode)
            {
                case OmzetoverzichtPeriode.PerWeek:
                    // As in the customer overview, rows are materialised first so that the ISO
                    // year and week are computed in memory. Datum again comes from the first
                    // invoice in each group.
                    var qfWeek = queryFacturen.Select(f => new
                                                           {
                                                               f.Entiteit,
                                                               f.Datum,
                                                               f.BedragExBtw
                                                           })
                                              .ToList()
                                              .GroupBy(
                                                  f => new
                                                       {
                                                           Entiteit = f.Entiteit,
                                                           Jaar = Iso8601Calendar.GetYear(f.Datum),
                                                           Week = Iso8601Calendar.GetWeekNumber(f.Datum),
                                                       })
                                              .OrderBy(g => g.Key.Entiteit.Naam)
                                              .ThenByDescending(g => g.Key.Jaar)
                                              .ThenByDescending(g => g.Key.Week)
                                              .Select(g => new View
                                                           {
                                                               Entity = g.Key.Entiteit,
                                                               Datum = g.First().Datum,
                                                               Bedrag = g.Sum(f => f.BedragExBtw)
                                                           });

                    return qfWeek.ToList();
                case OmzetoverzichtPeriode.PerMaand:
                    var qfMaand = (from f in queryFacturen
                        group f by new
                        {
                            f.Entiteit,
                            Year = f.Datum.Year,
                            Month = f.Datum.Month
                        }
                        into g
                        orderby g.Key.Entiteit.Naam, g.Key.Year descending, g.Key.Month descending
                        select new View
                        {
                            Entity = g.Key.Entiteit,
                            Datum = DbFunctions.CreateDateTime(g.Key.Year, g.Key.Month, 1, 0, 0, 0.0),
                            Bedrag = g.Sum(f => f.BedragExBtw)
                        });

                    return qfMaand.ToList();

                case OmzetoverzichtPeriode.PerKwartaal:
                    var qfKwartaal = from f in queryFacturen
                                     group f by new
                                                {
                                                    f.Entiteit,
                                                    Year = f.Datum.Year,
                                                    Kwartaal = (f.Datum.Month + 2) / 3
                                                }
                                     into g
                                     orderby g.Key.Entiteit.Naam, g.Key.Year descending, g.Key.Kwartaal descending
                                     select new View
                                            {
                                                Entity = g.Key.Entiteit,
                                                Datum =
                                                    DbFunctions.CreateDateTime(g.Key.Year, g.Key.Kwartaal * 3, 1, 0, 0,
                                                                               0.0),
                                                Bedrag = g.Sum(f => f.BedragExBtw)
                                            };

                    return qfKwartaal.ToList();

                case OmzetoverzichtPeriode.PerJaar:
                    var qfJaar = from f in queryFacturen
                                 group f by new
                                            {
                                                f.Entiteit,
                                                Year = f.Datum.Year
                                            }
                                 into g
                                 orderby g.Key.Entiteit.Naam, g.Key.Year descending
                                 select new View
                                        {
                                            Entity = g.Key.Entiteit,
                                            Datum = DbFunctions.CreateDateTime(g.Key.Year, 1, 1, 0, 0, 0.0),
                                            Bedrag = g.Sum(f => f.BedragExBtw)
                                        };

                    return qfJaar.ToList();
                default:
                    // One total per Entiteit with Datum null, sorted by Naam.
                    var qf = from f in queryFacturen
                             group f by f.Entiteit
                             into g
                             orderby g.Key.Naam
                             select new View
                                    {
                                        Entity = g.Key,
                                        Bedrag = g.Sum(f => f.BedragExBtw)
                                    };
                    return qf.ToList();
            }
        }

        /// <summary>
        /// Groups revenue by the declarant of each invoice's customer, reached through
        /// Relatie.Klant.Declarant. Invoices whose customer has no declarant form a group with a
        /// null key. That key is replaced after the query, so every row ends up with a non-null
        /// Entity.
        /// </summary>
        private List<View> LoadOmzetByDeclarant(IQueryable<Factuur> queryFacturen)
        {
            List<View> views;

            switch (OverzichtPeriode)
            {
                case OmzetoverzichtPeriode.PerWeek:
                    var qfWeek = queryFacturen.Select(f => new
                                                           {
                                                               f.Relatie.Klant.Declarant,
                                                               f.Datum,
                                                               f.BedragExBtw
                                                           })
                                              .ToList()
                                              .GroupBy(
                                                  f => new
                                                       {
                                                           Declarant = f.Declarant,
                                                           Jaar = Iso8601Calendar.GetYear(f.Datum),
                                                           Week = Iso8601Calendar.GetWeekNumber(f.Datum)
                                                       })
                                              .OrderBy(g => g.Key.Declarant != null ? g.Key.Declarant.VolledigeNaam : null)
                                              .ThenByDescending(g => g.Key.Jaar)
                                              .ThenByDescending(g => g.Key.Week)
                                              .Select(g => new View
                                                           {
                                                               Entity = g.Key.Declarant,
                                                               Datum = g.First().Datum,
                                                               Bedrag = g.Sum(f => f.BedragExBtw)
                                                           });

                    views = qfWeek.ToList();
                    break;

                case OmzetoverzichtPeriode.PerMaand:
                    var qfMaand = from f in queryFacturen
                                  group f by new
                                             {
                                                 f.Relatie.Klant.Declarant,
                                                 Year = f.Datum.Year,
                                                 Month = f.Datum.Month
                                             }
                                  into g
                                  orderby g.Key.Declarant.VolledigeNaam, g.Key.Year descending, g.Key.Month descending
                                  select new View
                                         {
                                             Entity = g.Key.Declarant,
                                             Datum = DbFunctions.CreateDateTime(g.Key.Year, g.Key.Month, 1, 0, 0, 0.0),
                                             Bedrag = g.Sum(f => f.BedragExBtw)
                                         };

                    views = qfMaand.ToList();
                    break;

                case OmzetoverzichtPeriode.PerKwartaal:
                    var qfKwartaal = from f in queryFacturen
                                     group f by new
                                                {
                                                    f.Relatie.Klant.Declarant,
                                                    Year = f.Datum.Year,
                                                    Kwartaal = (f.Datum.Month + 2) / 3
                                                }
                                     into g
                                     orderby g.Key.Declarant.VolledigeNaam, g.Key.Year descending, g.Key.Kwartaal descending
                                     select new View
                                            {
                                                Entity = g.Key.Declarant,
                                                Datum =
                                                    DbFunctions.CreateDateTime(g.Key.Year, g.Key.Kwartaal * 3, 1, 0, 0,
                                                                               0.0),
                                                Bedrag = g.Sum(f => f.BedragExBtw)
                                            };

                    views = qfKwartaal.ToList();
                    break;

                case OmzetoverzichtPeriode.PerJaar:
                    var qfJaar = from f in queryFacturen
                                 group f by new
                                            {
                                                f.Relatie.Klant.Declarant,
                                                Year = f.Datum.Year
                                            }
                                 into g
                                 orderby g.Key.Declarant.VolledigeNaam, g.Key.Year descending
                                 select new View
                                        {
                                            Entity = g.Key.Declarant,
                                            Datum = DbFunctions.CreateDateTime(g.Key.Year, 1, 1, 0, 0, 0.0),
                                            Bedrag = g.Sum(f => f.BedragExBtw)
                                        };

                    views = qfJaar.ToList();
                    break;

                default:
                    var qf = from f in queryFacturen
                             group f by f.Relatie.Klant.Declarant
                             into g
                             orderby g.Key.VolledigeNaam
                             select new View
                                    {
                                        Entity = g.Key,
                                        Bedrag = g.Sum(f => f.BedragExBtw)
                                    };

                    views = qf.ToList();
                    break;
            }

            // One placeholder instance is shared by all rows that have no declarant. Its rows are
            // adjacent and the group-start marking in LoadOmzet compares by reference, so they
            // count as a single group. The placeholder is not added to the context.
            var geenDeclarant = new Personeelslid {VolledigeNaam = "Geen declarant"};
            views.Where(v => v.Entity == null).ToList().ForEach(v => v.Entity = geenDeclarant);

            return views;
        }

        /// <summary>
        /// Groups all filtered invoices by ISO year and week in memory, newest first. The year key
        /// comes from Iso8601Calendar.GetYear and not from Datum.Year, and it is paired with the
        /// week number so that a week number is never merged across years.
        /// </summary>
        private List<View> LoadOmzetByWeek(IQueryable<Factuur> queryFacturen)
        {
            var qf = queryFacturen.Select(f => new
                                               {
                                                   f.Datum,
                                                   f.BedragExBtw
                                               })
                                  .ToList()
                                  .GroupBy(
                                      f => new
                                           {
                                               Jaar = Iso8601Calendar.GetYear(f.Datum),
                                               Week = Iso8601Calendar.GetWeekNumber(f.Datum)
                                           })
                                  .OrderByDescending(g => g.Key.Jaar)
                                  .ThenByDescending(g => g.Key.Week)
                                  .Select(g => new View
                                               {
                                                   Datum = g.First().Datum,
                                                   Bedrag = g.Sum(f => f.BedragExBtw)
                                               });
            return qf.ToList();
        }

        /// <summary>
        /// Month totals are built in the database, newest first. Each row is dated on day 1 of its
        /// month.
        /// </summary>
        private List<View> LoadOmzetByMaand(IQueryable<Factuur> queryFacturen)
        {
            var qf = from f in queryFacturen
                     group f by new
                                {
                                    f.Datum.Year,
                                    f.Datum.Month
                                }
                     into g
                     orderby g.Key.Year descending, g.Key.Month descending
                     select new View
                            {
                                Datum = DbFunctions.CreateDateTime(g.Key.Year, g.Key.Month, 1, 0, 0, 0.0),
                                Bedrag = g.Sum(f => f.BedragExBtw)
                            };

            return qf.ToList();
        }

        /// <summary>
        /// Quarter totals, newest first. The key is (Month + 2) / 3, and the row date is day 1 of
        /// month Kwartaal × 3. For example, quarter 3 gives month 9.
        /// </summary>
        private List<View> LoadOmzetByKwartaal(IQueryable<Factuur> queryFacturen)
        {
            var qf = from f in queryFacturen
                     group f by new
                                {
                                    f.Datum.Year,
                                    Kwartaal = (f.Datum.Month + 2) / 3
                                }
                     into g
                     orderby g.Key.Year descending, g.Key.Kwartaal descending
                     select new View
                            {
                                Datum = 
                                    DbFunctions.CreateDateTime(g.Key.Year, g.Key.Kwartaal * 3, 1, 0, 0,
                                                               0.0),
                                Bedrag = g.Sum(f => f.BedragExBtw)
                            };

            return qf.ToList();
        }

        /// <summary>
        /// Year totals, newest first, each dated January 1.
        /// </summary>
        private List<View> LoadOmzetByJaar(IQueryable<Factuur> queryFacturen)
        {
            var qf = (from f in queryFacturen
                      group f by f.Datum.Year
                      into g
                      orderby g.Key descending
                      select new View
                      {
                          Datum = DbFunctions.CreateDateTime(g.Key, 1, 1, 0, 0, 0.0),
                          Bedrag = g.Sum(f => f.BedragExBtw)
                      });
            return qf.ToList();
        }

        /// <summary>
        /// Always returns exactly one row: the whole filtered set summed, with a Periode built from
        /// the filter's start and end date as its Entity. Datum stays null.
        /// </summary>
        private List<View> LoadOmzetByPeriode(IQueryable<Factuur> queryFacturen)
        {
            var views = new List<View>();

            views.Add(new View
            {
                Entity = new Periode(FilterViewModel.Startdatum, FilterViewModel.Einddatum),
                Bedrag = queryFacturen.Sum(f => (decimal?) f.BedragExBtw) ?? 0
            });

            return views;
        }

        /// <summary>
        /// Sets a fixed title per overview type. A type not listed here leaves WindowTitle
        /// unchanged.
        /// </summary>
        private void SetWindowTitle()
        {
            switch (OverzichtType)
            {
                case OmzetoverzichtType.Relatie:
                    WindowTitle = "Omzet per klant";
                    break;
                case OmzetoverzichtType.Entiteit:
                    WindowTitle = "Omzet per entiteit";
                    break;
                case OmzetoverzichtType.Declarant:
                    WindowTitle = "Omzet per declarant";
                    break;
                case OmzetoverzichtType.PerWeek:
                    WindowTitle = "Omzet per week";
                    break;
                case OmzetoverzichtType.PerMaand:
                    WindowTitle = "Omzet per maand";
                    break;
                case OmzetoverzichtType.PerKwartaal:
                    WindowTitle = "Omzet per kwartaal";
                    break;
                case OmzetoverzichtType.PerJaar:
                    WindowTitle = "Omzet per jaar";
                    break;
                case OmzetoverzichtType.PerPeriode:
                    WindowTitle = "Omzet per periode";
                    break;
            }
        }

        /// <summary>
        /// Any filter change rebuilds the whole overview with the new FilterViewModel values.
        /// </summary>
        private void FilterViewModel_FilterChanged(object sender, EventArgs eventArgs)
        {
            LoadOmzet();
        }
    }
}
