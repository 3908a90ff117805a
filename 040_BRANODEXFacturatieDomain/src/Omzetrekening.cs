using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// A revenue ledger account (its ID is the account number).
    /// </summary>
    [DisplayName("Omzetrekening")]
    [MetadataType(typeof(Metadata))]
    public class Omzetrekening : EntityBase
    {
        private string _iD;
        private string _naam;
        private bool _isDefault;

        public string ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public string Naam
        {
            get { return _naam; }
            set { _naam = value; RaisePropertyChanged("Naam"); }
        }

        public bool IsDefault
        {
            get { return _isDefault; }
            set { _isDefault = value; RaisePropertyChanged("IsDefault"); }
        }

      public override string ToString() => string.Format("{0} {1}", ID, Naam).Trim();

        public class Metadata
        {
        }
    }
}
