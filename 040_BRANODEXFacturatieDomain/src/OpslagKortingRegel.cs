using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// A surcharge or discount line of an invoice.
    /// </summary>
    [DisplayName("OpslagKortingRegel")]
    [MetadataType(typeof(Metadata))]
    public class OpslagKortingRegel : EntityBase, IEntity
    {
        private int _iD;
        private int _factuurID;
        private bool _isKorting;
        private decimal _opslagKortingBedrag;
        private decimal? _opslagKortingPercentage;
        private decimal _btwPercentage;
        private int? _btwCodeID;
        private int? _btwRekeningID;
        private string _omzetrekeningID;
        private Factuur _factuur;
        private BtwCode _btwCode;
        private BtwRekening _btwRekening;
        private Omzetrekening _omzetrekening;

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public int FactuurID
        {
            get { return _factuurID; }
            set { _factuurID = value; RaisePropertyChanged("FactuurID"); }
        }

        public bool IsKorting
        {
            get { return _isKorting; }
            set { _isKorting = value; RaisePropertyChanged("IsKorting"); }
        }

        public decimal OpslagKortingBedrag
        {
            get { return _opslagKortingBedrag; }
            set { _opslagKortingBedrag = value; RaisePropertyChanged("OpslagKortingBedrag"); }
        }

        public decimal? OpslagKortingPercentage
        {
            get { return _opslagKortingPercentage; }
            set { _opslagKortingPercentage = value; RaisePropertyChanged("OpslagKortingPercentage"); }
        }

        public decimal BtwPercentage
        {
            get { return _btwPercentage; }
            set { _btwPercentage = value; RaisePropertyChanged("BtwPercentage"); }
        }

        public int? BtwCodeID
        {
            get { return _btwCodeID; }
            set { _btwCodeID = value; RaisePropertyChanged("BtwCodeID"); }
        }

        public int? BtwRekeningID
        {
            get { return _btwRekeningID; }
            set { _btwRekeningID = value; RaisePropertyChanged("BtwRekeningID"); }
        }

        public string OmzetrekeningID
        {
            get { return _omzetrekeningID; }
            set { _omzetrekeningID = value; RaisePropertyChanged("OmzetrekeningID"); }
        }

        public virtual Factuur Factuur
        {
            get { return _factuur; }
            set { _factuur = value; RaisePropertyChanged("Factuur"); }
        }

        public virtual BtwCode BtwCode
        {
            get { return _btwCode; }
            set { _btwCode = value; RaisePropertyChanged("BtwCode"); }
        }

        public virtual BtwRekening BtwRekening
        {
            get { return _btwRekening; }
            set { _btwRekening = value; RaisePropertyChanged("BtwRekening"); }
        }

        public virtual Omzetrekening Omzetrekening
        {
            get { return _omzetrekening; }
            set { _omzetrekening = value; RaisePropertyChanged("Omzetrekening"); }
        }

      [System.ComponentModel.DataAnnotations.Schema.NotMapped]
      public BtwCodePlusPercentage BtwCodePlusPercentage
      {
          get { return BtwCode == null ? null : new BtwCodePlusPercentage(BtwCode, BtwPercentage); }
          set
          {
              BtwCode = value?.BtwCode;
              BtwPercentage = value?.BtwPercentage ?? 0;
              RaisePropertyChanged("BtwCodePlusPercentage");
          }
      }

      public OpslagKortingRegel Clone() => (OpslagKortingRegel)MemberwiseClone();

        public class Metadata
        {
        }
    }
}
