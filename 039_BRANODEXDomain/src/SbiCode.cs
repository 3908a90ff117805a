using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using BRANODEX.Domain.Resources;

namespace BRANODEX.Domain
{
    /// <summary>
    /// A standard business classification (SBI) code.
    /// </summary>
    [DisplayName("SbiCode")]
    [MetadataType(typeof(Metadata))]
    public class SbiCode : EntityBase, IEntity
    {
        private int _iD;
        private string _code;
        private string _omschrijving;
        private string _naam;
        private int? _groepID;

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public string Code
        {
            get { return _code; }
            set { _code = value; RaisePropertyChanged("Code"); }
        }

        public string Omschrijving
        {
            get { return _omschrijving; }
            set { _omschrijving = value; RaisePropertyChanged("Omschrijving"); }
        }

        public string Naam
        {
            get { return _naam; }
            set { _naam = value; RaisePropertyChanged("Naam"); }
        }

        public int? GroepID
        {
            get { return _groepID; }
            set { _groepID = value; RaisePropertyChanged("GroepID"); }
        }

      /// <summary>
      /// The tree of codes (a code and the longer codes that start with it) is built by the
      /// screens in memory; none of it is a column.
      /// </summary>
      [System.ComponentModel.DataAnnotations.Schema.NotMapped]
      public SbiCode Parent { get; set; }

      [System.ComponentModel.DataAnnotations.Schema.NotMapped]
      public System.Collections.Generic.List<SbiCode> Children { get; set; } = new System.Collections.Generic.List<SbiCode>();

      public bool HasChildren => Children.Count > 0;

      /// <summary>
      /// All codes below this one, children first and then their own descendants.
      /// </summary>
      public System.Collections.Generic.IEnumerable<SbiCode> Descendants =>
          System.Linq.Enumerable.Concat(Children, System.Linq.Enumerable.SelectMany(Children, c => c.Descendants));

      public override string ToString() => Code + " " + Naam;

        public class Metadata
        {
        }
    }
}
