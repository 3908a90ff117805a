using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// An invoice layout template.
    /// </summary>
    [DisplayName("Factuursjabloon")]
    [MetadataType(typeof(Metadata))]
    public class Factuursjabloon : EntityBase, IEntity
    {
        private int _iD;
        private string _naam;
        private string _omschrijving;
        private bool _isActief;
        private bool _isDefault;
        private bool _isAbonnementDefault;
        private bool _isAfspraakDefault;
        private int? _factuursjabloonDataID;
        private FactuursjabloonData _factuursjabloonData;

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

        public string Omschrijving
        {
            get { return _omschrijving; }
            set { _omschrijving = value; RaisePropertyChanged("Omschrijving"); }
        }

        public bool IsActief
        {
            get { return _isActief; }
            set { _isActief = value; RaisePropertyChanged("IsActief"); }
        }

        public bool IsDefault
        {
            get { return _isDefault; }
            set { _isDefault = value; RaisePropertyChanged("IsDefault"); }
        }

        public bool IsAbonnementDefault
        {
            get { return _isAbonnementDefault; }
            set { _isAbonnementDefault = value; RaisePropertyChanged("IsAbonnementDefault"); }
        }

        public bool IsAfspraakDefault
        {
            get { return _isAfspraakDefault; }
            set { _isAfspraakDefault = value; RaisePropertyChanged("IsAfspraakDefault"); }
        }

        public int? FactuursjabloonDataID
        {
            get { return _factuursjabloonDataID; }
            set { _factuursjabloonDataID = value; RaisePropertyChanged("FactuursjabloonDataID"); }
        }

        public virtual FactuursjabloonData FactuursjabloonData
        {
            get { return _factuursjabloonData; }
            set { _factuursjabloonData = value; RaisePropertyChanged("FactuursjabloonData"); }
        }

      public override string ToString() => Naam ?? base.ToString();

        public class Metadata
        {
        }
    }
}
