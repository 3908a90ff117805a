using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// A customer VAT type (liable, exempt, reverse charge, ...), with its default VAT code.
    /// </summary>
    [DisplayName("BtwType")]
    [MetadataType(typeof(Metadata))]
    public class BtwType : EntityBase, IEntity
    {
        private int _iD;
        private string _naam;
        private int? _btwCodeID;
        private BtwCode _btwCode;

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

        public int? BtwCodeID
        {
            get { return _btwCodeID; }
            set { _btwCodeID = value; RaisePropertyChanged("BtwCodeID"); }
        }

        public virtual BtwCode BtwCode
        {
            get { return _btwCode; }
            set { _btwCode = value; RaisePropertyChanged("BtwCode"); }
        }

      public override string ToString() => Naam ?? base.ToString();

        public class Metadata
        {
        }
    }
}
