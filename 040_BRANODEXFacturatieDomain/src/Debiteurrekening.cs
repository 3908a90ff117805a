using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// A ledger account for debtors.
    /// </summary>
    [DisplayName("Debiteurrekening")]
    [MetadataType(typeof(Metadata))]
    public class Debiteurrekening : EntityBase, IEntity
    {
        private int _iD;
        private string _naam;
        private bool _isDefault;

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

        public bool IsDefault
        {
            get { return _isDefault; }
            set { _isDefault = value; RaisePropertyChanged("IsDefault"); }
        }

        public class Metadata
        {
        }
    }
}
