/*
 * Holds one Branchegroep: an ID, a required Naam, and two collections, the Branche entries and the
 * Klant records linked to it. Each setter stores its value and calls the base-class
 * RaisePropertyChanged, and ToString prefers Naam.
 */
using BRANODEX.Domain.Resources;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Domain
{
    [DisplayName("Branchegroep")]
    [MetadataType(typeof(Branchegroep.Metadata))]
    public class Branchegroep : EntityBase, IEntity
    {
        public class Metadata
        {
            /// <summary>
            /// Naam is required and limited to 145 characters.
            /// </summary>
            [Required(ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Required")]
            [StringLength(145, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "StringLength")]
            public string Naam { get; set; }
        }

        /// <summary>
        /// Both collections start empty so either can be filled without a null check. Each
        /// assignment already raises its property name once during construction.
        /// </summary>
        public Branchegroep()
        {
            this.Branches = new ObservableCollection<Branche>();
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

        private ObservableCollection<Branche> _branches;
        public virtual ObservableCollection<Branche> Branches
        {
            get
            {
                return _branches;
            }
            set
            {
                _branches = value;
                this.RaisePropertyChanged("Branches");

            }
        }

        private ObservableCollection<Klant> _klanten;
        public virtual ObservableCollection<Klant> Klanten { get { return _klanten; } set { _klanten = value; this.RaisePropertyChanged("Klanten"); } }

        #endregion Properties

        /// <summary>
        /// Shows Naam if it holds visible text; otherwise the base class decides the string.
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
