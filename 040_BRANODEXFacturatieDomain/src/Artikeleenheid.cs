using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// The unit an article is sold in.
    /// </summary>
    [DisplayName("Artikeleenheid")]
    [MetadataType(typeof(Metadata))]
    public class Artikeleenheid : EntityBase, IEntity
    {
        private int _iD;
        private string _naam;
        private string _factuuromschrijving;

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

        public string Factuuromschrijving
        {
            get { return _factuuromschrijving; }
            set { _factuuromschrijving = value; RaisePropertyChanged("Factuuromschrijving"); }
        }

      public override string ToString() => Naam ?? base.ToString();

        public class Metadata
        {
        }
    }
}
