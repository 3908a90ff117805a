/*
 * Models a customer-specific work-code rate as an entity that holds nullable foreign-key values
 * next to the related objects they refer to. Each setter stores its value, runs the private
 * OnPropertyChanged hook and then raises the inherited change notification. The hook lets derived
 * values be re-announced: setting Tariefcode also announces TariefcodePlusCurrentUurtarief, which
 * is read through that object. A nested Metadata class supplies validation attributes that the
 * MetadataType attribute attaches to the entity's own properties.
 */
namespace BRANODEX.Facturatie.Domain
{
    [System.ComponentModel.DisplayName("Werkcodetarief")]
    [System.ComponentModel.DataAnnotations.MetadataType(typeof(KlantWerkcodetarief.Metadata))]
    public class KlantWerkcodetarief : EntityBase, IEntity
    {
        private int _id;
        private int? _relatieId;
        private string _werkcodeId;
        private int? _personeelslidId;
        private string _tariefcodeId;
        private System.DateTime? _startdatum;
        private System.DateTime? _einddatum;
        private int? _tariefgroepId;
        /// <summary>
        /// These related objects are kept apart from the ID fields above, and in this class setting
        /// one never updates the other.
        /// </summary>
        private KlantTariefgroep _tariefgroep;
        private Relatie _relatie;
        private Personeelslid _personeelslid;
        private Werkcode _werkcode;
        private Tariefcode _tariefcode;
        /// <summary>
        /// Recomputed on every read from the linked Tariefcode. It is null when no Tariefcode
        /// object is set, so the Required attribute then fails validation. Setting only
        /// TariefcodeID leaves this value unchanged and raises no notification for it.
        /// </summary>
        [System.ComponentModel.DataAnnotations.Display(Name = "Afgesproken tarief")]
        [System.ComponentModel.DataAnnotations.Required(ErrorMessageResourceName = "Required", ErrorMessageResourceType = typeof(Resources.ValidationMessages))]
        public TariefcodePlusUurtarief TariefcodePlusCurrentUurtarief =>
            this.Tariefcode?.TariefcodePlusCurrentUurtarief;
        /// <summary>
        /// With a Werkcode whose ID is "W1", the text is "Werkcodetarief W1", or "Werkcodetarief
        /// W1, " followed by the staff member's DisplayText when Personeelslid is set. Without a
        /// Werkcode, the base class text is returned.
        /// </summary>
        public override string ToString()
        {
            if (this.Werkcode != null)
                return string.Format("Werkcodetarief {0}", this.Personeelslid != null ? string.Format("{0}, {1}", this.Werkcode.ID, this.Personeelslid.DisplayText) : this.Werkcode.ID);
            return base.ToString();
        }

        public KlantWerkcodetarief()
        {
        }

        /// <summary>
        /// Every setter calls this before the notification for its own property, so for Tariefcode
        /// the dependent property is announced first. Property names not listed here raise no extra
        /// notification.
        /// </summary>
        private void OnPropertyChanged(string propertyName)
        {
            switch (propertyName)
            {
                case "Tariefcode":
                    this.RaisePropertyChanged("TariefcodePlusCurrentUurtarief");
                    break;
            }
        }

        public int ID
        {
            get { return _id; }
            // Setters assign without comparing with the old value, so assigning the same value
            // still raises the notifications.
            set { _id = value;  OnPropertyChanged("ID");  RaisePropertyChanged("ID"); }
        }

        public int? RelatieID
        {
            get { return _relatieId; }
            set { _relatieId = value;  OnPropertyChanged("RelatieID");  RaisePropertyChanged("RelatieID"); }
        }

        public string WerkcodeID
        {
            get { return _werkcodeId; }
            set { _werkcodeId = value;  OnPropertyChanged("WerkcodeID");  RaisePropertyChanged("WerkcodeID"); }
        }

        public int? PersoneelslidID
        {
            get { return _personeelslidId; }
            set { _personeelslidId = value;  OnPropertyChanged("PersoneelslidID");  RaisePropertyChanged("PersoneelslidID"); }
        }

        public string TariefcodeID
        {
            get { return _tariefcodeId; }
            set { _tariefcodeId = value;  OnPropertyChanged("TariefcodeID");  RaisePropertyChanged("TariefcodeID"); }
        }

        public System.DateTime? Startdatum
        {
            get { return _startdatum; }
            set { _startdatum = value;  OnPropertyChanged("Startdatum");  RaisePropertyChanged("Startdatum"); }
        }

        public System.DateTime? Einddatum
        {
            get { return _einddatum; }
            set { _einddatum = value;  OnPropertyChanged("Einddatum");  RaisePropertyChanged("Einddatum"); }
        }

        public int? TariefgroepID
        {
            get { return _tariefgroepId; }
            set { _tariefgroepId = value;  OnPropertyChanged("TariefgroepID");  RaisePropertyChanged("TariefgroepID"); }
        }

        public virtual KlantTariefgroep Tariefgroep
        {
            get { return _tariefgroep; }
            set { _tariefgroep = value;  OnPropertyChanged("Tariefgroep");  RaisePropertyChanged("Tariefgroep"); }
        }

        public virtual Relatie Relatie
        {
            get { return _relatie; }
            set { _relatie = value;  OnPropertyChanged("Relatie");  RaisePropertyChanged("Relatie"); }
        }

        public virtual Personeelslid Personeelslid
        {
            get { return _personeelslid; }
            set { _personeelslid = value;  OnPropertyChanged("Personeelslid");  RaisePropertyChanged("Personeelslid"); }
        }

        public virtual Werkcode Werkcode
        {
            get { return _werkcode; }
            set { _werkcode = value;  OnPropertyChanged("Werkcode");  RaisePropertyChanged("Werkcode"); }
        }

        /// <summary>
        /// Changing this object, not TariefcodeID, is what refreshes
        /// TariefcodePlusCurrentUurtarief.
        /// </summary>
        public virtual Tariefcode Tariefcode
        {
            get { return _tariefcode; }
            set { _tariefcode = value;  OnPropertyChanged("Tariefcode");  RaisePropertyChanged("Tariefcode"); }
        }

        /// <summary>
        /// Its Werkcode property only carries the Required attribute, which validation maps onto
        /// the entity's Werkcode by name.
        /// </summary>
        public class Metadata
        {
            [System.ComponentModel.DataAnnotations.Required(ErrorMessageResourceName = "Required", ErrorMessageResourceType = typeof(Resources.ValidationMessages))]
            public virtual Werkcode Werkcode { get; set; }
        }
    }
}
