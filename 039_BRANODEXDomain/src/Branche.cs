/*
 * Holds one Branche: an ID, a required Naam, an optional link to a Branchegroep by key and by
 * reference, and the Klant records that point to it. Setters assign and then call the base-class
 * RaisePropertyChanged, and ToString shows Naam when it is filled.
 */
using BRANODEX.Domain.Resources;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Domain
{
    [DisplayName("Branche")]
    [MetadataType(typeof(Branche.Metadata))]
    public class Branche : EntityBase, IEntity
    {
        public class Metadata
        {
            /// <summary>
            /// Naam must contain non-whitespace text of at most 255 characters.
            /// </summary>
            [Required(ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Required")]
            [StringLength(255, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "StringLength")]
            public string Naam { get; set; }
        }

        /// <summary>
        /// Klanten starts as an empty collection.
        /// </summary>
        public Branche()
        {
            this.Klanten = new ObservableCollection<Klant>();
        }

        #region Properties

        private int _id;
        public int ID
        {
            get { return _id; }
            set
            {
                _id = value;
                this.RaisePropertyChanged("ID");
            }
        }
        private string _naam;
        public string Naam
        {
            get { return this._naam; }
            set
            {
                this._naam = value;
                this.RaisePropertyChanged("Naam");
            }
        }
        private int? _branchegroepId;
        /// <summary>
        /// BranchegroepID is nullable, so a Branche can exist without a group. Setting the key does
        /// not load or replace the Branchegroep reference, and setting the reference does not
        /// change the key.
        /// </summary>
        public int? BranchegroepID
        {
            get { return _branchegroepId; }
            set
            {
                _branchegroepId = value;
                this.RaisePropertyChanged("BranchegroepID");
            }
        }
        private Branchegroep _branchegroep;
        public virtual Branchegroep Branchegroep { get { return _branchegroep; } set { _branchegroep = value; this.RaisePropertyChanged("Branchegroep"); } }

        private ObservableCollection<Klant> _klanten;
        public virtual ObservableCollection<Klant> Klanten { get { return _klanten; } set { _klanten = value; this.RaisePropertyChanged("Klanten"); } }

        #endregion Properties
        /// <summary>
        /// Falls back to the base ToString when Naam is null, empty or blank.
        /// </summary>
        public override string ToString()
        {
            if (!string.IsNullOrWhiteSpace(this.Naam))
            {
                return this.Naam;
            }

            return base.ToString();
        }
    }
}
