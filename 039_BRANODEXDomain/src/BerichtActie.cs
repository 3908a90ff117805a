/*
 * Holds one BerichtActie: an ID, a required Naam of at most 50 characters, and the Bericht records
 * linked to it. Each setter writes its field and then calls the base-class RaisePropertyChanged,
 * with no hook in between.
 */
using BRANODEX.Domain.Resources;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Domain
{
    [DisplayName("Actie")]
    [MetadataType(typeof(BerichtActie.Metadata))]
    public class BerichtActie : EntityBase, IEntity
    {
        public class Metadata
        {
            [Required(ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Required")]
            [StringLength(50, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "StringLength")]
            public string Naam { get; set; }
        }

        /// <summary>
        /// Berichten starts empty so items can be added at once.
        /// </summary>
        public BerichtActie()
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
        /// Returns Naam when it has at least one non-whitespace character. For null, empty or a
        /// Naam such as "   " it falls back to the base class's ToString.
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
