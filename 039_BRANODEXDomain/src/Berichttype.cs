/*
 * Holds one Berichttype with an ID, a required Naam, an optional Omschrijving and its linked
 * Bericht records. Every setter writes the field and then calls the base-class
 * RaisePropertyChanged with its property name. ToString shows Naam when it has content.
 */
using BRANODEX.Domain.Resources;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Domain
{
    [DisplayName("Berichttype")]
    [MetadataType(typeof(Berichttype.Metadata))]
    public class Berichttype : EntityBase, IEntity
    {
        public class Metadata
        {
            /// <summary>
            /// Naam must be non-blank and no longer than 255 characters, with messages from
            /// ValidationMessages.
            /// </summary>
            [Required(ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Required")]
            [StringLength(255, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "StringLength")]
            public string Naam { get; set; }

            /// <summary>
            /// Omschrijving is optional; only lengths above 1024 characters are rejected.
            /// </summary>
            [StringLength(1024, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "StringLength")]
            public string Omschrijving { get; set; }
        }

        /// <summary>
        /// Berichten begins as an empty collection, not null.
        /// </summary>
        public Berichttype()
        {
            this.Berichten = new ObservableCollection<Bericht>();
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
        private string _omschrijving;
        public string Omschrijving
        {
            get { return this._omschrijving; }
            set
            {
                this._omschrijving = value;
                this.RaisePropertyChanged("Omschrijving");
            }
        }
        private ObservableCollection<Bericht> _berichten;
        public virtual ObservableCollection<Bericht> Berichten { get { return _berichten; } set { _berichten = value; this.RaisePropertyChanged("Berichten"); } }

        #endregion Properties

        /// <summary>
        /// Returns Naam unless it is null, empty or only whitespace, in which case the base class's
        /// ToString is used.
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
