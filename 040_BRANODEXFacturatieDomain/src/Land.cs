using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// A country.
    /// </summary>
    [DisplayName("Land")]
    [MetadataType(typeof(Metadata))]
    public class Land : EntityBase, IEntity
    {
        private int _iD;
        private string _naam;
        private string _isoCode2;

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public string Naam
        {
            get { return _naam; }
            set { _naam = value; RaisePropertyChanged("Naam"); }
        }

        public string IsoCode2
        {
            get { return _isoCode2; }
            set { _isoCode2 = value; RaisePropertyChanged("IsoCode2"); }
        }

      public override string ToString() => Naam ?? base.ToString();

        public class Metadata
        {
        }
    }
}
