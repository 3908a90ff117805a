/*
 * Describes a subscription article: its code, description, optional invoice text, active flag,
 * optional sort number and remarks. It also holds its dated prices, the lines and bundle items
 * that use it, and its VAT settings per VAT type. Setters store the value and report the name
 * through RaisePropertyChanged. The Current properties pick the price entry whose period covers
 * today and expose its amounts, and ToString builds a label from the code and description.
 */
namespace BRANODEX.Facturatie.Domain
{
    using System;
    using System.Collections.ObjectModel;
    using System.ComponentModel;
    using System.ComponentModel.DataAnnotations;
    using System.Linq;
    using BRANODEX.Facturatie.Domain.Resources;

    [DisplayName("Artikel")]
    [MetadataType(typeof(Abonnementsartikel.Metadata))]
    public class Abonnementsartikel : EntityBase, IEntity
    {
        private int _id;
        private string _code;
        private string _omschrijving;
        private string _factuurtekst;
        private bool _isActief;
        private int? _volgnummer;
        private string _opmerkingen;
        private ObservableCollection<Abonnementsartikelprijs> _artikelprijzen;
        private ObservableCollection<Abonnementregel> _abonnementregels;
        private ObservableCollection<AbonnementbundelItem> _bundelItems;
        private ObservableCollection<AbonnementsartikelBtwType> _artikelBtwTypen;

        /// <summary>
        /// All four collections start empty, so the price lookup and callers can use them on a new
        /// article without null checks.
        /// </summary>
        public Abonnementsartikel()
        {
            Artikelprijzen = new ObservableCollection<Abonnementsartikelprijs>();
            Abonnementregels = new ObservableCollection<Abonnementregel>();
            BundelItems = new ObservableCollection<AbonnementbundelItem>();
            ArtikelBtwTypen = new ObservableCollection<AbonnementsartikelBtwType>();
        }

        public int ID
        {
            get { return _id; }
            set
            {
                _id = value;
                RaisePropertyChanged("ID");
            }
        }

        public string Code
        {
            get { return _code; }
            set
            {
                _code = value;
                RaisePropertyChanged("Code");
            }
        }

        public string Omschrijving
        {
            get { return _omschrijving; }
            set
            {
                _omschrijving = value;
                RaisePropertyChanged("Omschrijving");
            }
        }

        public string Factuurtekst
        {
            get { return _factuurtekst; }
            set
            {
                _factuurtekst = value;
                RaisePropertyChanged("Factuurtekst");
            }
        }

        public bool IsActief
        {
            get { return _isActief; }
            set
            {
                _isActief = value;
                RaisePropertyChanged("IsActief");
            }
        }

        /// <summary>
        /// Nullable; when set, Metadata limits it to the range 0 through 999.
        /// </summary>
        public int? Volgnummer
        {
            get { return _volgnummer; }
            set
            {
                _volgnummer = value;
                RaisePropertyChanged("Volgnummer");
            }
        }

        public string Opmerkingen
        {
            get { return _opmerkingen; }
            set
            {
                _opmerkingen = value;
                RaisePropertyChanged("Opmerkingen");
            }
        }

        public virtual ObservableCollection<Abonnementsartikelprijs> Artikelprijzen
        {
            get { return _artikelprijzen; }
            set
            {
                _artikelprijzen = value;
                RaisePropertyChanged("Artikelprijzen");
            }
        }

        public virtual ObservableCollection<Abonnementregel> Abonnementregels
        {
            get { return _abonnementregels; }
            set
            {
                _abonnementregels = value;
                RaisePropertyChanged("Abonnementregels");
            }
        }

        public virtual ObservableCollection<AbonnementbundelItem> BundelItems
        {
            get { return _bundelItems; }
            set
            {
                _bundelItems = value;
                RaisePropertyChanged("BundelItems");
            }
        }

        public virtual ObservableCollection<AbonnementsartikelBtwType> ArtikelBtwTypen
        {
            get { return _artikelBtwTypen; }
            set
            {
                _artikelBtwTypen = value;
                RaisePropertyChanged("ArtikelBtwTypen");
            }
        }

        /// <summary>
        /// Uses Factuurtekst unless it is blank, otherwise Omschrijving.
        /// Abonnementregel.Factuuromschrijving falls back to this value.
        /// </summary>
        public string Factuuromschrijving
        {
            get
            {
                if (string.IsNullOrWhiteSpace(this.Factuurtekst))
                {
                    return this.Omschrijving;
                }
                else
                {
                    return this.Factuurtekst;
                }
            }
        }

        #region Current status

        /// <summary>
        /// Each Current property is recomputed against today's date on every read and returns null
        /// when no price entry covers today. No change is reported when the date rolls over or the
        /// prices change.
        /// </summary>
        public decimal? CurrentEenmaligBedrag
        {
            get
            {
                var artikelprijzen = this.GetArtikelprijzen(DateTime.Today);

                return (artikelprijzen != null)
                    ? artikelprijzen.EenmaligBedrag
                    : (decimal?)null;
            }
        }

        public decimal? CurrentPeriodiekBedrag
        {
            get
            {
                var artikelprijzen = this.GetArtikelprijzen(DateTime.Today);

                return (artikelprijzen != null)
                    ? artikelprijzen.PeriodiekBedrag
                    : (decimal?)null;
            }
        }

        public decimal? CurrentAllInBedrag
        {
            get
            {
                var artikelprijzen = this.GetArtikelprijzen(DateTime.Today);

                return (artikelprijzen != null)
                    ? artikelprijzen.AllInBedrag
                    : (decimal?)null;
            }
        }

        /// <summary>
        /// Selects the single price whose Prijsperiode covers datum, with both ends inclusive and a
        /// missing end meaning open-ended; entries without a Prijsperiode are skipped.
        /// SingleOrDefault returns null when nothing matches and throws InvalidOperationException
        /// when two periods cover the date, so one article's periods must not overlap. Example:
        /// with periods 1 Jan–31 Mar and 1 Apr onward, 15 April picks the second.
        /// </summary>
        private Abonnementsartikelprijs GetArtikelprijzen(DateTime datum)
        {
            if (this.Artikelprijzen == null)
            {
                return null;
            }
            else
            {
                return this.Artikelprijzen.SingleOrDefault(a => a.Prijsperiode != null && a.Prijsperiode.Startdatum <= datum && (!a.Prijsperiode.Einddatum.HasValue || a.Prijsperiode.Einddatum >= datum));
            }
        }

        #endregion

        /// <summary>
        /// With code A1 and description Hosting it returns "A1 - Hosting", and a code alone returns
        /// just the code. A blank code falls back to EntityBase's ToString even when a description
        /// exists.
        /// </summary>
        public override string ToString()
        {
            if (!string.IsNullOrWhiteSpace(this.Code))
            {
                if (string.IsNullOrWhiteSpace(this.Omschrijving))
                {
                    return this.Code;
                }
                else
                {
                    return string.Format("{0} - {1}", this.Code, this.Omschrijving);
                }
            }
            else
            {
                return base.ToString();
            }
        }

        #region Classes

        /// <summary>
        /// Code and Omschrijving are required; Omschrijving is capped at 1024 characters and
        /// Opmerkingen at 2048, with messages taken from ValidationMessages.
        /// </summary>
        public class Metadata
        {
            [Required(ErrorMessageResourceName = "Required", ErrorMessageResourceType = typeof(ValidationMessages))]
            public string Code { get; set; }

            [Required(ErrorMessageResourceName = "Required", ErrorMessageResourceType = typeof(ValidationMessages))]
            [StringLength(1024, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(ValidationMessages))]
            public string Omschrijving { get; set; }

            [StringLength(2048, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(ValidationMessages))]
            public string Opmerkingen { get; set; }

            [Range(0, 999, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Range")]
            public int? Volgnummer { get; set; }
        }

        #endregion
    }
}
