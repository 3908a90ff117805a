/*
 * Holds a salutation record: an ID, a name and the Persoon entries that use it. Each setter stores
 * its value and then passes the property name to RaisePropertyChanged, and ToString shows the
 * name.
 */
namespace BRANODEX.Facturatie.Domain
{
    using System.Collections.ObjectModel;
    using System.ComponentModel;
    using System.ComponentModel.DataAnnotations;
    using BRANODEX.Facturatie.Domain.Resources;

    [DisplayName("Aanhef")]
    [MetadataType(typeof(Aanhef.Metadata))]
    public class Aanhef : EntityBase, IEntity
    {
        private int _id;
        private string _naam;
        private ObservableCollection<Persoon> _personen;

        /// <summary>
        /// Starting with an empty collection keeps Personen from being null on a new instance.
        /// Replacing the collection through the setter also reports a change.
        /// </summary>
        public Aanhef()
        {
            Personen = new ObservableCollection<Persoon>();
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

        public string Naam
        {
            get { return _naam; }
            set
            {
                _naam = value;
                RaisePropertyChanged("Naam");
            }
        }

        public virtual ObservableCollection<Persoon> Personen
        {
            get { return _personen; }
            set
            {
                _personen = value;
                RaisePropertyChanged("Personen");
            }
        }

        /// <summary>
        /// Returns null when Naam is unset.
        /// </summary>
        public override string ToString()
        {
            return Naam;
        }

        #region Classes

        public class Metadata
        {
        }

        #endregion
    }
}
