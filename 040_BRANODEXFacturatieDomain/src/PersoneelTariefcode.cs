using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// The rate code of a member of staff from a date on.
    /// </summary>
    [DisplayName("PersoneelTariefcode")]
    [MetadataType(typeof(Metadata))]
    public class PersoneelTariefcode : EntityBase, IEntity
    {
        private int _iD;
        private int _personeelslidID;
        private string _tariefcodeID;
        private DateTime _startdatum;
        private DateTime? _einddatum;
        private Personeelslid _personeelslid;
        private Tariefcode _tariefcode;

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public int PersoneelslidID
        {
            get { return _personeelslidID; }
            set { _personeelslidID = value; RaisePropertyChanged("PersoneelslidID"); }
        }

        public string TariefcodeID
        {
            get { return _tariefcodeID; }
            set { _tariefcodeID = value; RaisePropertyChanged("TariefcodeID"); }
        }

        public DateTime Startdatum
        {
            get { return _startdatum; }
            set { _startdatum = value; RaisePropertyChanged("Startdatum"); }
        }

        public DateTime? Einddatum
        {
            get { return _einddatum; }
            set { _einddatum = value; RaisePropertyChanged("Einddatum"); }
        }

        public virtual Personeelslid Personeelslid
        {
            get { return _personeelslid; }
            set { _personeelslid = value; RaisePropertyChanged("Personeelslid"); }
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
