using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// A job title.
    /// </summary>
    [DisplayName("Functie")]
    [MetadataType(typeof(Metadata))]
    public class Functie : EntityBase, IEntity, IComparable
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

      /// <summary>
      /// Invoice lines per function are ordered by the name of the function.
      /// </summary>
      public int CompareTo(object obj) => string.Compare(Naam, (obj as Functie)?.Naam, StringComparison.CurrentCulture);

        public class Metadata
        {
        }
    }
}
