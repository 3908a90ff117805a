/*
 * Holds one ContactpersoonFunctie, linking a RelatieContactpersoon to an SbrFunctie for a date
 * range with a Volgnummer and an optional Vertegenwoordigde. Every setter writes its field, passes
 * the name to a private hook, and then raises its own name. The hook also raises the names of the
 * read-only GUI properties computed from that field, so bound views refresh them. IsActueel and
 * Status are worked out from DateTime.Today on each read, and
 * DisplayTextPersoonOfVertegenwoordigde picks which of the two persons to show.
 */
using BRANODEX.Domain.Resources;
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Domain
{
    [DisplayName("Contactpersoonfunctie")]
    [MetadataType(typeof(ContactpersoonFunctie.Metadata))]
    public class ContactpersoonFunctie : EntityBase, IEntity
    {
        /// <summary>
        /// Both references are required objects, even though ContactpersoonID and FunctieID are
        /// plain ints that default to 0.
        /// </summary>
        public class Metadata
        {
            [Required(ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Required")]
            public virtual RelatieContactpersoon Contactpersoon { get; set; }

            [Required(ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Required")]
            public virtual SbrFunctie Functie { get; set; }
        }

        public ContactpersoonFunctie()
        {
            this.SbrSpecificaties = new ObservableCollection<SbrSpecificatie>();
        }

        /// <summary>
        /// Because the setters call this before raising their own name, listeners get a derived
        /// name first: for Startdatum the order is IsActueel, then Status, then Startdatum.
        /// </summary>
        private void OnPropertyChanged(string propertyName)
        {
            // Both dates feed IsActueel, and through it Status, so a change to either one must
            // announce both.
            if (propertyName == "Startdatum" || propertyName == "Einddatum")
            {
                this.RaisePropertyChanged("IsActueel");
                this.RaisePropertyChanged("Status");
            }
            else if (propertyName == "Volgnummer")
            {
                // Status depends on HasVolgnummer only through this notification list; its getter
                // reads only the dates.
                this.RaisePropertyChanged("HasVolgnummer");
                this.RaisePropertyChanged("Status");
            }
            else if (propertyName == "Vertegenwoordigde" || propertyName == "Contactpersoon")
            {
                // Only the two reference setters trigger this; assigning VertegenwoordigdeID alone
                // raises no display-text change.
                this.RaisePropertyChanged("DisplayTextPersoonOfVertegenwoordigde");
            }
        }

        #region Properties

        private int _id;
        public int ID
        {
            get { return _id; }
            set
            {
                _id = value;
                this.OnPropertyChanged("ID");
                this.RaisePropertyChanged("ID");
            }
        }
        private int _contactpersoonId;
        public int ContactpersoonID
        {
            get { return _contactpersoonId; }
            set
            {
                _contactpersoonId = value;
                this.OnPropertyChanged("ContactpersoonID");
                this.RaisePropertyChanged("ContactpersoonID");
            }
        }
        private int _functieId;
        public int FunctieID
        {
            get { return _functieId; }
            set
            {
                _functieId = value;
                this.OnPropertyChanged("FunctieID");
                this.RaisePropertyChanged("FunctieID");
            }
        }
        private DateTime? _startdatum;
        public DateTime? Startdatum
        {
            get { return this._startdatum; }
            set
            {
                this._startdatum = value;
                this.OnPropertyChanged("Startdatum");
                this.RaisePropertyChanged("Startdatum");
            }
        }
        private DateTime? _einddatum;
        public DateTime? Einddatum
        {
            get { return this._einddatum; }
            set
            {
                this._einddatum = value;
                this.OnPropertyChanged("Einddatum");
                this.RaisePropertyChanged("Einddatum");
            }
        }
        private int _volgnummer;
        public int Volgnummer
        {
            get { return this._volgnummer; }
            set
            {
                this._volgnummer = value;
                this.OnPropertyChanged("Volgnummer");
                this.RaisePropertyChanged("Volgnummer");
            }
        }
        private int? _vertegenwoordigdeId;
        public int? VertegenwoordigdeID
        {
            get { return _vertegenwoordigdeId; }
            set
            {
                _vertegenwoordigdeId = value;
                this.OnPropertyChanged("VertegenwoordigdeID");
                this.RaisePropertyChanged("VertegenwoordigdeID");
            }
        }
        private RelatieContactpersoon _contactpersoon;
        public virtual RelatieContactpersoon Contactpersoon { get { return _contactpersoon; } set { _contactpersoon = value; this.OnPropertyChanged("Contactpersoon"); this.RaisePropertyChanged("Contactpersoon"); } }

        private SbrFunctie _functie;
        public virtual SbrFunctie Functie { get { return _functie; } set { _functie = value; this.OnPropertyChanged("Functie"); this.RaisePropertyChanged("Functie"); } }

        private RelatieContactpersoon _vertegenwoordigde;
        public virtual RelatieContactpersoon Vertegenwoordigde { get { return _vertegenwoordigde; } set { _vertegenwoordigde = value; this.OnPropertyChanged("Vertegenwoordigde"); this.RaisePropertyChanged("Vertegenwoordigde"); } }

        private ObservableCollection<SbrSpecificatie> _sbrSpecificaties;
        public virtual ObservableCollection<SbrSpecificatie> SbrSpecificaties { get { return _sbrSpecificaties; } set { _sbrSpecificaties = value; this.OnPropertyChanged("SbrSpecificaties"); this.RaisePropertyChanged("SbrSpecificaties"); } }

        #endregion Properties

        #region GUI-properties

        /// <summary>
        /// Gets a boolean value indicating if this ContactpersoonFunctie is actueel
        /// </summary>
        public bool IsActueel
        {
            // A missing Startdatum counts as DateTime.MinValue and a missing Einddatum as
            // DateTime.MaxValue, and both bounds are inclusive against midnight today. Example:
            // Startdatum today 09:00 is later than Today 00:00, so the entry is not actueel until
            // tomorrow, while Einddatum today 00:00 still counts. The value changes at midnight
            // without any notification from this class.
            get { return (this.Startdatum ?? DateTime.MinValue) <= DateTime.Today && (this.Einddatum ?? DateTime.MaxValue) >= DateTime.Today; }
        }

        /// <summary>
        /// Gets a boolean value indicating if this ContactpersoonFunctie has a volgnummer
        /// </summary>
        public bool HasVolgnummer
        {
            // Zero and negative numbers both count as no volgnummer.
            get { return this.Volgnummer > 0; }
        }

        public string Status
        {
            get
            {
                // Cases are checked in order. Entries inside the range are Actueel; otherwise a
                // start after today gives Toekomst; anything else gives Verleden, which here means
                // Einddatum is before today. Example: Startdatum next month with Einddatum last
                // month is not actueel and starts after today, so it reads Toekomst.
                if (IsActueel)
                {
                    return "Actueel";
                }
                else if ((this.Startdatum ?? DateTime.MinValue) > DateTime.Today)
                {
                    return "Toekomst";
                }
                else
                {
                    return "Verleden";
                }
            }
        }

        public string VolgnummerOmschrijving
        {
            get
            {
                // Volgnummer 3 gives "PM-Report volgnummer 3"; 0 gives null rather than an empty
                // string.
                return (HasVolgnummer) ? string.Format("PM-Report volgnummer {0}", Volgnummer) : null;
            }
        }

        public string DisplayTextPersoonOfVertegenwoordigde
        {
            get
            {
                // A non-null Vertegenwoordigde always wins, even when its Relatie is null, and
                // then the result is null rather than the Contactpersoon's text. With no
                // Vertegenwoordigde it uses Contactpersoon.Persoon.DisplayText, and yields null if
                // Contactpersoon or Persoon is missing.
                return (Vertegenwoordigde != null) ? Vertegenwoordigde.Relatie?.ToString() : Contactpersoon?.Persoon?.DisplayText;
            }
        }
        #endregion GUI-properties
    }
}
