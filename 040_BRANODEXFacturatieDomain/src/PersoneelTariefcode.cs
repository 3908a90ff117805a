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
        private int _persoonID;
        private string _tariefcodeID;
        private DateTime? _startdatum;
        private DateTime? _einddatum;
        private Personeelslid _personeelslid;
        private Tariefcode _tariefcode;

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public int PersoonID
        {
            get { return _persoonID; }
            set { _persoonID = value; RaisePropertyChanged("PersoonID"); }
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

        [System.ComponentModel.DataAnnotations.Schema.ForeignKey("PersoonID")]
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
