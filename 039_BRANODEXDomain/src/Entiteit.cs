using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using BRANODEX.Domain.Resources;

namespace BRANODEX.Domain
{
    /// <summary>
    /// An entity (office unit) of the accountancy office.
    /// </summary>
    [DisplayName("Entiteit")]
    [MetadataType(typeof(Metadata))]
    public class Entiteit : EntityBase, IEntity
    {
        private int _iD;
        private string _naam;
        private string _straat;
        private string _huisnummer;
        private string _postcode;
        private string _plaats;
        private int? _landID;
        private bool _isDefault;
        private string _pmOnlineLicenseeNumber;
        private string _pmOnlineLicenseeFullName;
        private Land _land;
        private ObservableCollection<Relatie> _relaties;

        public Entiteit()
        {
            Relaties = new ObservableCollection<Relatie>();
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

        /// <summary>
        /// Column tblEntiteiten.IsActief; a lapsed entity is only offered when asked for.
        /// </summary>
        public bool IsActief
        {
            get { return _isActief; }
            set { _isActief = value; RaisePropertyChanged("IsActief"); }
        }
        private bool _isActief = true;

        public bool IsDefault
        {
            get { return _isDefault; }
            set { _isDefault = value; RaisePropertyChanged("IsDefault"); }
        }

        public string PmOnlineLicenseeNumber
        {
            get { return _pmOnlineLicenseeNumber; }
            set { _pmOnlineLicenseeNumber = value; RaisePropertyChanged("PmOnlineLicenseeNumber"); }
        }

        public string PmOnlineLicenseeFullName
        {
            get { return _pmOnlineLicenseeFullName; }
            set { _pmOnlineLicenseeFullName = value; RaisePropertyChanged("PmOnlineLicenseeFullName"); }
        }

        public virtual Land Land
        {
            get { return _land; }
            set { _land = value; RaisePropertyChanged("Land"); }
        }

        public virtual ObservableCollection<Relatie> Relaties
        {
            get { return _relaties; }
            set { _relaties = value; RaisePropertyChanged("Relaties"); }
        }

      /// <summary>
      /// Set by the screens while a licensee number is in use by linked relations; no column.
      /// </summary>
      [System.ComponentModel.DataAnnotations.Schema.NotMapped]
      public bool IsPmOnlineLicenseeNumberReadOnly { get; set; }

        public class Metadata
        {
        }
    }
}
