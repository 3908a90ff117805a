/*
 * Represents a bank by its name, together with the collections of records that refer to it:
 * KlantBank rows, customers, entities, suppliers and staff details. The constructor fills all five
 * collections with empty ones, so callers can add to them straight away. Each setter, the
 * collection setters included, replaces the stored value and raises a notification for that
 * property only. Replacing a collection therefore notifies through this class, while adding to one
 * is reported by the ObservableCollection itself.
 */
namespace BRANODEX.Domain
{
    using BRANODEX.EntityFramework;
    using System.ComponentModel;
    using System.ComponentModel.DataAnnotations;
    using BRANODEX.Domain.DataAnnotations;
    using BRANODEX.Domain.Resources;

    [DisplayName("Bank")]
    [MetadataType(typeof(Bank.Metadata))]
    public class Bank : EntityBase, IEntity
    {
        #region Fields
        private int _id;
        private string _naam;
        private System.Collections.ObjectModel.ObservableCollection<KlantBank> _klantBanken;
        private System.Collections.ObjectModel.ObservableCollection<Klant> _klanten;
        private System.Collections.ObjectModel.ObservableCollection<Entiteit> _entiteiten;
        private System.Collections.ObjectModel.ObservableCollection<Leverancier> _leveranciers;
        private System.Collections.ObjectModel.ObservableCollection<PersoneelslidDetails> _personeelsleden;
        #endregion

        #region Constructors
        /// <summary>
        /// All five assignments go through the setters, so constructing a Bank already calls
        /// RaisePropertyChanged five times.
        /// </summary>
        public Bank()
        {
            this.KlantBanken = new System.Collections.ObjectModel.ObservableCollection<KlantBank>();
            this.Klanten = new System.Collections.ObjectModel.ObservableCollection<Klant>();
            this.Entiteiten = new System.Collections.ObjectModel.ObservableCollection<Entiteit>();
            this.Leveranciers = new System.Collections.ObjectModel.ObservableCollection<Leverancier>();
            this.Personeelsleden = new System.Collections.ObjectModel.ObservableCollection<PersoneelslidDetails>();
        }
        #endregion

        #region Properties
        /// <summary>
        /// Primaire sleutel
        /// </summary>
        public int ID
        {
            get { return _id; }
            set
            {
                _id = value;
                this.RaisePropertyChanged("ID");
            }
        }

        /// <summary>
        /// Naam
        /// </summary>
        public string Naam
        {
            get { return _naam; }
            set
            {
                _naam = value;
                this.RaisePropertyChanged("Naam");
            }
        }

        #region One 2 Many
        /// <summary>
        /// KlantBanken and Klanten are held side by side, and nothing in this class keeps the two
        /// in step.
        /// </summary>
        public virtual System.Collections.ObjectModel.ObservableCollection<KlantBank> KlantBanken
        {
            get { return _klantBanken; }
            set
            {
                _klantBanken = value;
                this.RaisePropertyChanged("KlantBanken");
            }
        }

        public virtual System.Collections.ObjectModel.ObservableCollection<Klant> Klanten
        {
            get { return _klanten; }
            set
            {
                _klanten = value;
                this.RaisePropertyChanged("Klanten");
            }
        }

        public virtual System.Collections.ObjectModel.ObservableCollection<Entiteit> Entiteiten
        {
            get { return _entiteiten; }
            set
            {
                _entiteiten = value;
                this.RaisePropertyChanged("Entiteiten");
            }
        }

        public virtual System.Collections.ObjectModel.ObservableCollection<Leverancier> Leveranciers
        {
            get { return _leveranciers; }
            set
            {
                _leveranciers = value;
                this.RaisePropertyChanged("Leveranciers");
            }
        }

        public virtual System.Collections.ObjectModel.ObservableCollection<PersoneelslidDetails> Personeelsleden
        {
            get { return _personeelsleden; }
            set
            {
                _personeelsleden = value;
                this.RaisePropertyChanged("Personeelsleden");
            }
        }
        #endregion
        #endregion

        #region Metadata
        /// <summary>
        /// Naam is required and capped at 255 characters; no other property carries a rule.
        /// </summary>
        public class Metadata
        {
            [Required(ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Required")]
            [StringLength(255, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "StringLength")]
            public string Naam { get; set; }
        }
        #endregion Metadata

        /// <summary>
        /// The display text is the name when it is non-blank; a bank with a blank name falls back
        /// to the base text.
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
