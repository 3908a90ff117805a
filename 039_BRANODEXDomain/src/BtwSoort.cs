/*
 * Holds one BtwSoort, labelled "BTW-type" through DisplayName, with an ID, a required Naam and the
 * Klant records that use it. Setters write the field and then call the base-class
 * RaisePropertyChanged.
 */
using BRANODEX.Domain.Resources;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Domain
{
    [DisplayName("BTW-type")]
    [MetadataType(typeof(BtwSoort.Metadata))]
    public class BtwSoort : EntityBase, IEntity
    {
        public class Metadata
        {
            /// <summary>
            /// Naam must be non-blank and at most 20 characters long.
            /// </summary>
            [Required(ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Required")]
            [StringLength(20, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "StringLength")]
            public string Naam { get; set; }
        }

        /// <summary>
        /// Klanten is created empty here.
        /// </summary>
        public BtwSoort()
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
        private ObservableCollection<Klant> _klanten;
        public virtual ObservableCollection<Klant> Klanten { get { return _klanten; } set { _klanten = value; this.RaisePropertyChanged("Klanten"); } }

        #endregion Properties

        /// <summary>
        /// Returns Naam unless it is blank, then the base ToString.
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
