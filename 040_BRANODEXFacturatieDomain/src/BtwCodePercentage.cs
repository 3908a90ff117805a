using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// The percentage of a VAT code from a start date on.
    /// </summary>
    [DisplayName("BtwCodePercentage")]
    [MetadataType(typeof(Metadata))]
    public class BtwCodePercentage : EntityBase, IEntity
    {
        private int _iD;
        private int _btwCodeID;
        private decimal _percentage;
        private DateTime? _startdatum;
        private DateTime? _einddatum;
        private BtwCode _btwCode;

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public int BtwCodeID
        {
            get { return _btwCodeID; }
            set { _btwCodeID = value; RaisePropertyChanged("BtwCodeID"); }
        }

        public decimal Percentage
        {
            get { return _percentage; }
            set { _percentage = value; RaisePropertyChanged("Percentage"); }
        }

        public DateTime? Startdatum
        {
            get { return _startdatum; }
            set { _startdatum = value; RaisePropertyChanged("Startdatum"); }
        }

        public DateTime? Einddatum
        {
            get { return _einddatum; }
            set { _einddatum = value; RaisePropertyChanged("Einddatum"); }
        }

        public virtual BtwCode BtwCode
        {
            get { return _btwCode; }
            set { _btwCode = value; RaisePropertyChanged("BtwCode"); }
        }

        public class Metadata
        {
        }
    }
}
