using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// A name that invoice agreements can be given.
    /// </summary>
    [DisplayName("Afspraaknaam")]
    [MetadataType(typeof(Metadata))]
    public class Afspraaknaam : EntityBase, IEntity
    {
        private int _iD;
        private string _naam;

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

      public override string ToString() => Naam ?? base.ToString();

        public class Metadata
        {
        }
    }
}
