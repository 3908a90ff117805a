using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// An address.
    /// </summary>
    [DisplayName("Adres")]
    [MetadataType(typeof(Metadata))]
    public class Adres : EntityBase, IEntity
    {
        private int _iD;
        private string _straat;
        private string _huisnummer;
        private string _huisnummertoevoeging;
        private bool _isPostbus;
        private string _postcode;
        private string _plaats;
        private int? _landID;
        private Land _land;

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public string Straat
        {
            get { return _straat; }
            set { _straat = value; RaisePropertyChanged("Straat"); }
        }

        public string Huisnummer
        {
            get { return _huisnummer; }
            set { _huisnummer = value; RaisePropertyChanged("Huisnummer"); }
        }

        public string Huisnummertoevoeging
        {
            get { return _huisnummertoevoeging; }
            set { _huisnummertoevoeging = value; RaisePropertyChanged("Huisnummertoevoeging"); }
        }

        public bool IsPostbus
        {
            get { return _isPostbus; }
            set { _isPostbus = value; RaisePropertyChanged("IsPostbus"); }
        }

        public string Postcode
        {
            get { return _postcode; }
            set { _postcode = value; RaisePropertyChanged("Postcode"); }
        }

        public string Plaats
        {
            get { return _plaats; }
            set { _plaats = value; RaisePropertyChanged("Plaats"); }
        }

        public int? LandID
        {
            get { return _landID; }
            set { _landID = value; RaisePropertyChanged("LandID"); }
        }

        public virtual Land Land
        {
            get { return _land; }
            set { _land = value; RaisePropertyChanged("Land"); }
        }

      public string VolledigHuisnummer => string.IsNullOrWhiteSpace(Huisnummertoevoeging) ? Huisnummer : string.Format("{0} {1}", Huisnummer, Huisnummertoevoeging).Trim();

      /// <summary>
      /// "Kerkstraat 12 A"; a post office box is printed as "Postbus 123".
      /// </summary>
      public string StraatEnHuisnummer => (IsPostbus ? "Postbus " + Huisnummer : string.Format("{0} {1}", Straat, VolledigHuisnummer)).Trim();

        public class Metadata
        {
        }
    }
}
