using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// A price indexation: a percentage from a date on.
    /// </summary>
    [DisplayName("Indexatielabel")]
    [MetadataType(typeof(Metadata))]
    public class Indexatielabel : EntityBase, IEntity
    {
        private int _iD;
        private string _naam;
        private DateTime? _datum;
        private decimal _percentage;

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

        public DateTime? Datum
        {
            get { return _datum; }
            set { _datum = value; RaisePropertyChanged("Datum"); }
        }

        public decimal Percentage
        {
            get { return _percentage; }
            set { _percentage = value; RaisePropertyChanged("Percentage"); }
        }

      /// <summary>
      /// Set by the screen: an indexation that agreements already use can no longer be changed.
      /// </summary>
      [System.ComponentModel.DataAnnotations.Schema.NotMapped]
      public bool IsEditable { get; set; } = true;

        private string _omschrijving;

        public string Omschrijving
        {
            get { return _omschrijving; }
            set { _omschrijving = value; RaisePropertyChanged("Omschrijving"); }
        }

        public class Metadata
        {
        }
    }
}
