using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// A VAT code, with its percentages through time and its accounts.
    /// </summary>
    [DisplayName("BtwCode")]
    [MetadataType(typeof(Metadata))]
    public class BtwCode : EntityBase, IEntity
    {
        private int _iD;
        private string _naam;
        private int _typeID;
        private decimal? _classicPercentage;
        private bool _isReadyForUse;
        private int? _btwRekeningID;
        private string _omzetrekeningID;
        private string _kortingOmzetrekeningID;
        private string _opslagOmzetrekeningID;
        private BtwCodeType _type;
        private BtwRekening _btwRekening;
        private Omzetrekening _omzetrekening;
        private Omzetrekening _kortingOmzetrekening;
        private Omzetrekening _opslagOmzetrekening;
        private ObservableCollection<BtwCodePercentage> _btwCodePercentages;

        public BtwCode()
        {
            BtwCodePercentages = new ObservableCollection<BtwCodePercentage>();
        }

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

        public int TypeID
        {
            get { return _typeID; }
            set { _typeID = value; RaisePropertyChanged("TypeID"); }
        }

        public decimal? ClassicPercentage
        {
            get { return _classicPercentage; }
            set { _classicPercentage = value; RaisePropertyChanged("ClassicPercentage"); }
        }

        public bool IsReadyForUse
        {
            get { return _isReadyForUse; }
            set { _isReadyForUse = value; RaisePropertyChanged("IsReadyForUse"); }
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

        public string KortingOmzetrekeningID
        {
            get { return _kortingOmzetrekeningID; }
            set { _kortingOmzetrekeningID = value; RaisePropertyChanged("KortingOmzetrekeningID"); }
        }

        public string OpslagOmzetrekeningID
        {
            get { return _opslagOmzetrekeningID; }
            set { _opslagOmzetrekeningID = value; RaisePropertyChanged("OpslagOmzetrekeningID"); }
        }

        public virtual BtwCodeType Type
        {
            get { return _type; }
            set { _type = value; RaisePropertyChanged("Type"); }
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

        public virtual Omzetrekening KortingOmzetrekening
        {
            get { return _kortingOmzetrekening; }
            set { _kortingOmzetrekening = value; RaisePropertyChanged("KortingOmzetrekening"); }
        }

        public virtual Omzetrekening OpslagOmzetrekening
        {
            get { return _opslagOmzetrekening; }
            set { _opslagOmzetrekening = value; RaisePropertyChanged("OpslagOmzetrekening"); }
        }

        public virtual ObservableCollection<BtwCodePercentage> BtwCodePercentages
        {
            get { return _btwCodePercentages; }
            set { _btwCodePercentages = value; RaisePropertyChanged("BtwCodePercentages"); }
        }

      public BtwCodeTypeIdentifier TypeIdentifier => (BtwCodeTypeIdentifier)TypeID;

      public override string ToString() => Naam ?? base.ToString();

        public class Metadata
        {
        }
    }
}
