/*
 * Holds one BerichtOnderwerp with an ID, a required Naam capped at 20 characters, and its linked
 * Bericht records. Setters store the value and then call the base-class RaisePropertyChanged under
 * the property's own name.
 */
using BRANODEX.Domain.Resources;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Domain
{
    [DisplayName("Onderwerp")]
    [MetadataType(typeof(BerichtOnderwerp.Metadata))]
    public class BerichtOnderwerp : EntityBase, IEntity
    {
        public class Metadata
        {
            /// <summary>
            /// Naam fails validation when null, empty or whitespace only, or when longer than 20
            /// characters.
            /// </summary>
            [Required(ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Required")]
            [StringLength(20, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "StringLength")]
            public string Naam { get; set; }
        }

        /// <summary>
        /// Starting with an empty collection lets callers add at once.
        /// </summary>
        public BerichtOnderwerp()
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

        private ObservableCollection<Bericht> _berichten;
        public virtual ObservableCollection<Bericht> Berichten
        {
            get
            {
                return _berichten;
            }
            set
            {
                _berichten = value;
                this.RaisePropertyChanged("Berichten");

            }
        }

        #endregion Properties

        /// <summary>
        /// Uses Naam as the display text when it holds something other than whitespace; otherwise
        /// returns whatever the base class's ToString gives.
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
