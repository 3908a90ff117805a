using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// The approval of the registrations of one day.
    /// </summary>
    [DisplayName("Dagaccordering")]
    [MetadataType(typeof(Metadata))]
    public class Dagaccordering : EntityBase, IEntity
    {
        private int _iD;
        private DateTime _datum;
        private int? _persoonID;
        private int? _managerID;
        private int _personeelslidID;
        private Personeelslid _personeelslid;

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public DateTime Datum
        {
            get { return _datum; }
            set { _datum = value; RaisePropertyChanged("Datum"); }
        }

        public int? PersoonID
        {
            get { return _persoonID; }
            set { _persoonID = value; RaisePropertyChanged("PersoonID"); }
        }

        public int? ManagerID
        {
            get { return _managerID; }
            set { _managerID = value; RaisePropertyChanged("ManagerID"); }
        }

        public int PersoneelslidID
        {
            get { return _personeelslidID; }
            set { _personeelslidID = value; RaisePropertyChanged("PersoneelslidID"); }
        }

        public virtual Personeelslid Personeelslid
        {
            get { return _personeelslid; }
            set { _personeelslid = value; RaisePropertyChanged("Personeelslid"); }
        }

        public class Metadata
        {
        }
    }
}
