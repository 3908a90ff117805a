using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// A natural person.
    /// </summary>
    [DisplayName("Persoon")]
    [MetadataType(typeof(Metadata))]
    public class Persoon : EntityBase, IEntity
    {
        private int _iD;
        private string _volledigeNaam;
        private string _roepnaam;
        private string _bSN;

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public string VolledigeNaam
        {
            get { return _volledigeNaam; }
            set { _volledigeNaam = value; RaisePropertyChanged("VolledigeNaam"); }
        }

        public string Roepnaam
        {
            get { return _roepnaam; }
            set { _roepnaam = value; RaisePropertyChanged("Roepnaam"); }
        }

        public string BSN
        {
            get { return _bSN; }
            set { _bSN = value; RaisePropertyChanged("BSN"); }
        }

      public override string ToString() => VolledigeNaam ?? base.ToString();

      /// <summary>
      /// The name as it is printed on an invoice (for the attention of).
      /// </summary>
      public string FactuurNaam => VolledigeNaam;

        public class Metadata
        {
        }
    }
}
