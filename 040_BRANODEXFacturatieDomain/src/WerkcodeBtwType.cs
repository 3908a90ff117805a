using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// VAT setup of a work code for one customer VAT type.
    /// </summary>
    [DisplayName("WerkcodeBtwType")]
    [MetadataType(typeof(Metadata))]
    public class WerkcodeBtwType : EntityBase, IEntity
    {
        private int _iD;
        private string _werkcodeID;
        private int _btwTypeID;
        private int? _btwCodeID;
        private string _omzetrekeningID;
        private Werkcode _werkcode;
        private BtwType _btwType;
        private BtwCode _btwCode;
        private Omzetrekening _omzetrekening;

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public string WerkcodeID
        {
            get { return _werkcodeID; }
            set { _werkcodeID = value; RaisePropertyChanged("WerkcodeID"); }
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

        public virtual Werkcode Werkcode
        {
            get { return _werkcode; }
            set { _werkcode = value; RaisePropertyChanged("Werkcode"); }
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
      /// The VAT code used when none of its own is set. Filled in by the screen from the customer VAT type; no column.
      /// </summary>
      [System.ComponentModel.DataAnnotations.Schema.NotMapped]
      public BtwCode InheritedBtwCode { get; set; }

      /// <summary>
      /// The revenue account used when none of its own is set. Filled in by the screen from the customer VAT type; no column.
      /// </summary>
      [System.ComponentModel.DataAnnotations.Schema.NotMapped]
      public Omzetrekening InheritedOmzetrekening { get; set; }

      /// <summary>
      /// The inherited revenue account where it differs from the own one. Filled in by the screen from the customer VAT type; no column.
      /// </summary>
      [System.ComponentModel.DataAnnotations.Schema.NotMapped]
      public Omzetrekening AfwijkendeInheritedOmzetrekening { get; set; }

        public class Metadata
        {
        }
    }
}
