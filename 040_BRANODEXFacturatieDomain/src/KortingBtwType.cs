using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// The revenue account for discounts per customer VAT type.
    /// </summary>
    [DisplayName("KortingBtwType")]
    [MetadataType(typeof(Metadata))]
    public class KortingBtwType : EntityBase, IEntity
    {
        private int _iD;
        private int _btwTypeID;
        private int? _btwCodeID;
        private string _omzetrekeningID;
        private BtwType _btwType;
        private BtwCode _btwCode;
        private Omzetrekening _omzetrekening;

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public int BtwTypeID
        {
            get { return _btwTypeID; }
            set { _btwTypeID = value; RaisePropertyChanged("BtwTypeID"); }
        }

        public int? BtwCodeID
        {
            get { return _btwCodeID; }
            set { _btwCodeID = value; RaisePropertyChanged("BtwCodeID"); }
        }

        public string OmzetrekeningID
        {
            get { return _omzetrekeningID; }
            set { _omzetrekeningID = value; RaisePropertyChanged("OmzetrekeningID"); }
        }

        public virtual BtwType BtwType
        {
            get { return _btwType; }
            set { _btwType = value; RaisePropertyChanged("BtwType"); }
        }

        public virtual BtwCode BtwCode
        {
            get { return _btwCode; }
            set { _btwCode = value; RaisePropertyChanged("BtwCode"); }
        }

        public virtual Omzetrekening Omzetrekening
        {
            get { return _omzetrekening; }
            set { _omzetrekening = value; RaisePropertyChanged("Omzetrekening"); }
        }

      /// <summary>
      /// The revenue account used when none of its own is set. Filled in by the screen from the customer VAT type; no column.
      /// </summary>
      [System.ComponentModel.DataAnnotations.Schema.NotMapped]
      public Omzetrekening InheritedOmzetrekening { get; set; }

        public class Metadata
        {
        }
    }
}
