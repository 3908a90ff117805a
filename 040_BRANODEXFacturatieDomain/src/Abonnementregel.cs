/*
 * Represents one line of a billing agreement: an article, a quantity, one-off and periodic prices,
 * a date range and the invoices already made for it. Every setter stores its field, calls the
 * private OnPropertyChanged to announce the calculated properties that depend on it, and then
 * reports its own name through RaisePropertyChanged. The calculated properties derive invoice
 * text, the billing period, totals rounded to cents, invoice counts and edit permissions.
 * GetAantalFactureerbareMaanden overlaps the line's own dates with an invoice period and hands the
 * overlap to Periode to count months.
 */
namespace BRANODEX.Facturatie.Domain
{
    using System;
    using System.Collections.ObjectModel;
    using System.ComponentModel;
    using System.ComponentModel.DataAnnotations;
    using System.Linq;
    using BRANODEX.Facturatie.Domain.DataAnnotations;
    using BRANODEX.Facturatie.Domain.Resources;

    [DisplayName("Abonnementregel")]
    [MetadataType(typeof(Abonnementregel.Metadata))]
    public class Abonnementregel : EntityBase, IEntity
    {
        private int _id;
        private int _afspraakId;
        private int _artikelId;
        private string _factuurtekst;
        private decimal _aantal;
        private decimal _eenmaligBedrag;
        private decimal _periodiekBedrag;
        private DateTime? _startdatum;
        private DateTime? _einddatum;
        private bool _isActief;
        private int? _bundelId;
        private string _opmerkingen;
        private string _factuurtoelichting;
        private bool _skipEenmaligeFactuur;
        private Abonnementsartikel _artikel;
        private Factuurafspraak _factuurafspraak;
        private Abonnementbundel _bundel;
        /// <summary>
        /// Links to the invoices already produced for this line. The invoice counts, HeeftFacturen
        /// and the editability checks read this collection.
        /// </summary>
        private ObservableCollection<AbonnementregelFactuur> _abonnementregelFacturen;

        #region Constructors

        /// <summary>
        /// Starting with an empty collection lets the invoice counts and HeeftPeriodiekeFactuur
        /// work on a new line. The counts still guard against the collection later being set to
        /// null.
        /// </summary>
        public Abonnementregel()
        {
            this.AbonnementregelFacturen = new ObservableCollection<AbonnementregelFactuur>();
        }

        #endregion

        #region Event handlers

        /// <summary>
        /// Maps a changed stored property to the calculated properties that read it, so those names
        /// are reported as well. Inputs without a case here raise nothing beyond their own name. A
        /// new derived property must be added under every input it reads, or listeners will not
        /// hear that it changed.
        /// </summary>
        private void OnPropertyChanged(string propertyName)
        {
            switch (propertyName)
            {
                // A new start date shifts FacturatieStartdatum, Periode and IsActueel.
                case nameof(Startdatum):
                    RaisePropertyChanged(nameof(FacturatieStartdatum));
                    RaisePropertyChanged(nameof(Einddatum));
                    RaisePropertyChanged(nameof(Periode));
                    RaisePropertyChanged("PeriodeInMaanden");
                    RaisePropertyChanged(nameof(IsActueel));
                    break;
                case nameof(Einddatum):
                    RaisePropertyChanged(nameof(Periode));
                    RaisePropertyChanged("PeriodeInMaanden");
                    RaisePropertyChanged(nameof(IsActueel));
                    break;
                case nameof(IsActief):
                    RaisePropertyChanged(nameof(IsActueel));
                    break;
                // Quantity feeds both totals, while each price feeds only its own total.
                case nameof(Aantal):
                    RaisePropertyChanged(nameof(TotaalEenmaligBedrag));
                    RaisePropertyChanged(nameof(TotaalPeriodiekBedrag));
                    break;
                case nameof(EenmaligBedrag):
                    RaisePropertyChanged(nameof(TotaalEenmaligBedrag));
                    break;
                case nameof(PeriodiekBedrag):
                    RaisePropertyChanged(nameof(TotaalPeriodiekBedrag));
                    break;
                case nameof(SkipEenmaligeFactuur):
                    RaisePropertyChanged(nameof(SkipEenmaligeFactuurTekst));
                    break;
            }
        }

        #endregion

        #region Properties

        public int ID
        {
            get
            {
                return this._id;
            }
            // Like every setter below, this one runs OnPropertyChanged before raising the
            // property's own name, so the dependent names are reported first.
            set
            {
                this._id = value;
                this.OnPropertyChanged("ID");
                this.RaisePropertyChanged("ID");
            }
        }

        public int AfspraakID
        {
            get
            {
                return this._afspraakId;
            }
            set
            {
                this._afspraakId = value;
                this.OnPropertyChanged("AfspraakID");
                this.RaisePropertyChanged("AfspraakID");
            }
        }

        public int ArtikelID
        {
            get
            {
                return this._artikelId;
            }
            set
            {
                this._artikelId = value;
                this.OnPropertyChanged("ArtikelID");
                this.RaisePropertyChanged("ArtikelID");
            }
        }

        public string Factuurtekst
        {
            get
            {
                return this._factuurtekst;
            }
            set
            {
                this._factuurtekst = value;
                this.OnPropertyChanged("Factuurtekst");
                this.RaisePropertyChanged("Factuurtekst");
            }
        }

        public decimal Aantal
        {
            get
            {
                return this._aantal;
            }
            set
            {
                this._aantal = value;
                this.OnPropertyChanged("Aantal");
                this.RaisePropertyChanged("Aantal");
            }
        }

        public decimal EenmaligBedrag
        {
            get
            {
                return this._eenmaligBedrag;
            }
            set
            {
                this._eenmaligBedrag = value;
                this.OnPropertyChanged("EenmaligBedrag");
                this.RaisePropertyChanged("EenmaligBedrag");
            }
        }

        public decimal PeriodiekBedrag
        {
            get
            {
                return this._periodiekBedrag;
            }
            set
            {
                this._periodiekBedrag = value;
                this.OnPropertyChanged("PeriodiekBedrag");
                this.RaisePropertyChanged("PeriodiekBedrag");
            }
        }

        /// <summary>
        /// When this is null, Periode and FacturatieStartdatum are null, IsActueel is false and
        /// GetAantalFactureerbareMaanden returns 0.
        /// </summary>
        public DateTime? Startdatum
        {
            get
            {
                return this._startdatum;
            }
            set
            {
                this._startdatum = value;
                this.OnPropertyChanged("Startdatum");
                this.RaisePropertyChanged("Startdatum");
            }
        }

        /// <summary>
        /// Null means open-ended: IsActueel then has no upper bound, and
        /// GetAantalFactureerbareMaanden bills up to the end of the invoice period.
        /// </summary>
        public DateTime? Einddatum
        {
            get
            {
                return this._einddatum;
            }
            set
            {
                this._einddatum = value;
                this.OnPropertyChanged("Einddatum");
                this.RaisePropertyChanged("Einddatum");
            }
        }

        public bool IsActief
        {
            get
            {
                return this._isActief;
            }
            set
            {
                this._isActief = value;
                this.OnPropertyChanged("IsActief");
                this.RaisePropertyChanged("IsActief");
            }
        }

        /// <summary>
        /// Nullable because a line need not belong to a bundle.
        /// </summary>
        public int? BundelID
        {
            get
            {
                return this._bundelId;
            }
            set
            {
                this._bundelId = value;
                this.OnPropertyChanged("BundelID");
                this.RaisePropertyChanged("BundelID");
            }
        }

        public string Opmerkingen
        {
            get
            {
                return this._opmerkingen;
            }
            set
            {
                this._opmerkingen = value;
                this.OnPropertyChanged("Opmerkingen");
                this.RaisePropertyChanged("Opmerkingen");
            }
        }

        public string Factuurtoelichting
        {
            get
            {
                return this._factuurtoelichting;
            }
            set
            {
                this._factuurtoelichting = value;
                this.OnPropertyChanged("Factuurtoelichting");
                this.RaisePropertyChanged("Factuurtoelichting");
            }
        }

        /// <summary>
        /// In this class it only affects SkipEenmaligeFactuurTekst, and that text is null unless
        /// the agreement is of type AbonnementBasisvergoeding.
        /// </summary>
        public bool SkipEenmaligeFactuur
        {
            get
            {
                return this._skipEenmaligeFactuur;
            }
            set
            {
                this._skipEenmaligeFactuur = value;
                this.OnPropertyChanged("SkipEenmaligeFactuur");
                this.RaisePropertyChanged("SkipEenmaligeFactuur");
            }
        }

        public virtual Abonnementsartikel Artikel
        {
            get { return this._artikel; }
            set
            {
                this._artikel = value;
                this.OnPropertyChanged("Artikel");
                this.RaisePropertyChanged("Artikel");
            }
        }

        public virtual Factuurafspraak Factuurafspraak
        {
            get { return this._factuurafspraak; }
            set
            {
                this._factuurafspraak = value;
                this.OnPropertyChanged("Factuurafspraak");
                this.RaisePropertyChanged("Factuurafspraak");
            }
        }

        public virtual Abonnementbundel Bundel
        {
            get { return this._bundel; }
            set
            {
                this._bundel = value;
                this.OnPropertyChanged("Bundel");
                this.RaisePropertyChanged("Bundel");
            }
        }

        public virtual ObservableCollection<AbonnementregelFactuur> AbonnementregelFacturen
        {
            get { return _abonnementregelFacturen; }
            set
            {
                this._abonnementregelFacturen = value;
                this.OnPropertyChanged("AbonnementregelFacturen");
                this.RaisePropertyChanged("AbonnementregelFacturen");
            }
        }

        /// <summary>
        /// A plain auto-property: unlike the others it skips OnPropertyChanged and
        /// RaisePropertyChanged, so assigning it reports nothing.
        /// </summary>
        public BtwCodePlusPercentage BtwCodePlusPercentage { get; set; }

        #region Calculated properties

        /// <summary>
        /// Prefers the line's own Factuurtekst; otherwise it uses the article's
        /// Factuuromschrijving, which in turn falls back to the article's Omschrijving. Returns
        /// null when there is no article or the article's text is blank.
        /// </summary>
        public string Factuuromschrijving
        {
            get
            {
                if (!string.IsNullOrWhiteSpace(Factuurtekst))
                {
                    return this.Factuurtekst;
                }
                else if (this.Artikel == null)
                {
                    return null;
                }
                else if (string.IsNullOrWhiteSpace(this.Artikel.Factuuromschrijving))
                {
                    return null;
                }
                else
                {
                    return this.Artikel.Factuuromschrijving;
                }
            }
        }

        /// <summary>
        /// Null without a start date; otherwise wraps Startdatum together with the possibly null
        /// Einddatum.
        /// </summary>
        public Periode Periode
        {
            get
            {
                if (!this.Startdatum.HasValue)
                {
                    return null;
                }
                else
                {
                    return new Periode(this.Startdatum, this.Einddatum);
                }
            }
        }

        /// <summary>
        /// Both date bounds are inclusive. A missing Startdatum makes the lifted comparison with
        /// today false, so the line is not current. Example: an active line starting 1 March with
        /// no end gives true when today is 10 March.
        /// </summary>
        public bool IsActueel
        {
            get
            {
                var vandaag = DateTime.Today;

                return this.IsActief
                    && (this.Startdatum <= vandaag)
                    && (!this.Einddatum.HasValue || vandaag <= this.Einddatum);
            }
        }

        /// <summary>
        /// Rounds Aantal times the price to two decimals, with midpoints rounded away from zero:
        /// 1.5 × 0.33 = 0.495 becomes 0.50.
        /// </summary>
        public decimal TotaalEenmaligBedrag
        {
            get
            {
                return Math.Round(this.Aantal * this.EenmaligBedrag, 2, MidpointRounding.AwayFromZero);
            }
        }

        public decimal TotaalPeriodiekBedrag
        {
            get
            {
                return Math.Round(this.Aantal * this.PeriodiekBedrag, 2, MidpointRounding.AwayFromZero);
            }
        }

        /// <summary>
        /// Counts linked invoices of type Eenmalig. Every link's Factuur is read, so each one must
        /// be loaded.
        /// </summary>
        public int AantalEenmaligeFacturen
        {
            get
            {
                if (this.AbonnementregelFacturen == null)
                {
                    return 0;
                }
                else
                {
                    return this.AbonnementregelFacturen
                        .Count(a => a.Factuur.AbonnementFactuurtype == AbonnementFactuurtype.Eenmalig);
                }
            }
        }

        /// <summary>
        /// AllIn and Periodiek invoices both count as periodic.
        /// </summary>
        public int AantalPeriodiekeFacturen
        {
            get
            {
                if (this.AbonnementregelFacturen == null)
                {
                    return 0;
                }
                else
                {
                    return this.AbonnementregelFacturen
                        .Count(a => a.Factuur.AbonnementFactuurtype == AbonnementFactuurtype.AllIn || a.Factuur.AbonnementFactuurtype == AbonnementFactuurtype.Periodiek);
                }
            }
        }

        /// <summary>
        /// True once any one-off, periodic or all-in invoice is linked; invoices of other types are
        /// not counted.
        /// </summary>
        public bool HeeftFacturen
        {
            get
            {
                return this.AantalEenmaligeFacturen + this.AantalPeriodiekeFacturen > 0;
            }
        }

        /// <summary>
        /// Reads Factuurafspraak directly, so the line must have its agreement set before this is
        /// evaluated.
        /// </summary>
        public bool IsEditable
        {
            get
            {
                return !this.Factuurafspraak.IsAfgesloten;
            }
        }

        /// <summary>
        /// The start date stays editable only while the agreement is open and no periodic or all-in
        /// invoice exists; a one-off invoice alone does not lock it.
        /// </summary>
        public bool IsStartdatumEditable
        {
            get
            {
                return !this.Factuurafspraak.IsAfgesloten
                    && this.AantalPeriodiekeFacturen == 0;
            }
        }

        /// <summary>
        /// Stricter than IsStartdatumEditable: any counted invoice, including a one-off invoice,
        /// locks these settings.
        /// </summary>
        public bool IsFactuurinstellingenEditable
        {
            get
            {
                return !this.Factuurafspraak.IsAfgesloten
                    && !this.HeeftFacturen;
            }
        }

        /// <summary>
        /// Billing begins on the first of a month. A start on day 1 is kept, and any other day
        /// moves to the first of the next month. Example: 15 March goes back 14 days to 1 March,
        /// then forward one month to 1 April, keeping the time of day.
        /// </summary>
        public DateTime? FacturatieStartdatum
        {
            get
            {
                if (!this.Startdatum.HasValue)
                {
                    return null;
                }
                else if (this.Startdatum.Value.Day == 1)
                {
                    return this.Startdatum;
                }
                else
                {
                    return this.Startdatum.Value.AddDays(-this.Startdatum.Value.Day + 1).AddMonths(1);
                }
            }
        }

        /// <summary>
        /// Returns null when the agreement is missing or is not AbonnementBasisvergoeding;
        /// otherwise it shows whether the one-off invoice is created or skipped.
        /// </summary>
        public string SkipEenmaligeFactuurTekst
        {
            get
            {
                if (this.Factuurafspraak == null
                    || this.Factuurafspraak.Afspraaktype != Afspraaktype.AbonnementBasisvergoeding)
                {
                    return null;
                }
                else if (!this.SkipEenmaligeFactuur)
                {
                    return "Aanmaken";
                }
                else
                {
                    return "Overslaan";
                }
            }
        }

        #endregion

        #endregion

        #region Methods

        /// <summary>
        /// Looks for a linked invoice whose AfspraakEinddatum equals einddatum exactly, time part
        /// included, and whose type is not Eenmalig. AbonnementregelFacturen must be non-null, and
        /// each link's Factuur must be loaded.
        /// </summary>
        public bool HeeftPeriodiekeFactuur(DateTime startdatum, DateTime einddatum)
        {
            return this.AbonnementregelFacturen.Any(rf => rf.Factuur.AfspraakEinddatum == einddatum
                && rf.Factuur.AbonnementFactuurtype != AbonnementFactuurtype.Eenmalig);
        }

        /// <summary>
        /// Returns 0 when the line has no billing start, is inactive, starts billing after the
        /// invoice period ends, or ended before that period began. Otherwise it clips the invoice
        /// period to the line, taking the later start and the earlier end, and asks Periode to
        /// count the months. Example: a line billing from 1 April and ending 30 September, with an
        /// invoice period of 1 January to 31 December, passes 1 April and 30 September.
        /// </summary>
        public int GetAantalFactureerbareMaanden(DateTime factuurStartdatum, DateTime factuurEinddatum)
        {
            if (!this.FacturatieStartdatum.HasValue)
            {
                return 0;
            }
            else if (!this.IsActief)
            {
                return 0;
            }
            else if (this.FacturatieStartdatum.Value > factuurEinddatum)
            {
                return 0;
            }
            else if (this.Einddatum.HasValue)
            {
                if (this.Einddatum.Value < factuurStartdatum)
                {
                    return 0;
                }
            }

            // Bepaal eerder eind: eind van factuurPerioden of eind van abonnementregel?
            var eindFactuur = ((!this.Einddatum.HasValue || this.Einddatum.Value >= factuurEinddatum)
                ? factuurEinddatum
                : this.Einddatum.Value);

            // Bepaal later begin: begin van factuurPerioden of facturatiebegin van abonnementregel?
            var beginFactuur = ((this.FacturatieStartdatum.Value <= factuurStartdatum)
                ? factuurStartdatum
                : this.FacturatieStartdatum.Value);

            return Periode.GetPeriodeInMaanden(beginFactuur, eindFactuur);
        }

        /// <summary>
        /// Falls back to EntityBase's ToString when no article is attached.
        /// </summary>
        public override string ToString()
        {
            if (this.Artikel != null)
            {
                return this.Artikel.ToString();
            }
            else
            {
                return base.ToString();
            }
        }

        #endregion

        #region Data annotations

        /// <summary>
        /// Startdatum is required. Einddatum is checked by the AbonnementregelEinddatum attribute
        /// and reported with the Invalid message.
        /// </summary>
        public class Metadata
        {
            [Required(ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Required")]
            public DateTime? Startdatum { get; set; }

            [AbonnementregelEinddatum(ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Invalid")]
            public DateTime? Einddatum { get; set; }
        }

        #endregion
    }
}
