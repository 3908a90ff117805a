using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// The rate code of a work code from a date on.
    /// </summary>
    [DisplayName("WerkcodeTariefcode")]
    [MetadataType(typeof(Metadata))]
    public class WerkcodeTariefcode : EntityBase, IEntity
    {
        private int _iD;
        private string _werkcodeID;
        private string _tariefcodeID;
        private DateTime? _startdatum;
        private DateTime? _einddatum;
        private Werkcode _werkcode;
        private Tariefcode _tariefcode;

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

        public string TariefcodeID
        {
            get { return _tariefcodeID; }
            set { _tariefcodeID = value; RaisePropertyChanged("TariefcodeID"); }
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

        public virtual Werkcode Werkcode
        {
            get { return _werkcode; }
            set { _werkcode = value; RaisePropertyChanged("Werkcode"); }
        }

        public virtual Tariefcode Tariefcode
        {
            get { return _tariefcode; }
            set { _tariefcode = value; RaisePropertyChanged("Tariefcode"); }
        }

        public class Metadata
        {
        }
    }
}
