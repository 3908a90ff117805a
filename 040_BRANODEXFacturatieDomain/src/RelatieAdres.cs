using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// Links a relation to one of its addresses, with the kind of address.
    /// </summary>
    [DisplayName("RelatieAdres")]
    [MetadataType(typeof(Metadata))]
    public class RelatieAdres : EntityBase, IEntity
    {
        private int _iD;
        private int _relatieID;
        private int _adresID;
        private int _adresTypeID;
        private Relatie _relatie;
        private Adres _adres;

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public int RelatieID
        {
            get { return _relatieID; }
            set { _relatieID = value; RaisePropertyChanged("RelatieID"); }
        }

        public int AdresID
        {
            get { return _adresID; }
            set { _adresID = value; RaisePropertyChanged("AdresID"); }
        }

        public int AdresTypeID
        {
            get { return _adresTypeID; }
            set { _adresTypeID = value; RaisePropertyChanged("AdresTypeID"); }
        }

        public virtual Relatie Relatie
        {
            get { return _relatie; }
            set { _relatie = value; RaisePropertyChanged("Relatie"); }
        }

        public virtual Adres Adres
        {
            get { return _adres; }
            set { _adres = value; RaisePropertyChanged("Adres"); }
        }

      [System.ComponentModel.DataAnnotations.Schema.NotMapped]
      public AdresType AdresType
      {
          get { return (AdresType)AdresTypeID; }
          set { AdresTypeID = (int)value; RaisePropertyChanged("AdresType"); }
      }

        public class Metadata
        {
        }
    }
}
