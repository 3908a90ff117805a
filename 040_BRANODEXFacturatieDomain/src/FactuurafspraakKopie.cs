using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// Records that an invoice agreement was copied into another one.
    /// </summary>
    [DisplayName("FactuurafspraakKopie")]
    [MetadataType(typeof(Metadata))]
    public class FactuurafspraakKopie : EntityBase, IEntity
    {
        private int _iD;
        private int _factuurafspraakID;
        private int _kopieFactuurafspraakID;
        private DateTime _datum;
        private int? _personeelslidID;
        private Factuurafspraak _factuurafspraak;
        private Factuurafspraak _kopieFactuurafspraak;
        private Personeelslid _personeelslid;

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public int FactuurafspraakID
        {
            get { return _factuurafspraakID; }
            set { _factuurafspraakID = value; RaisePropertyChanged("FactuurafspraakID"); }
        }

        public int KopieFactuurafspraakID
        {
            get { return _kopieFactuurafspraakID; }
            set { _kopieFactuurafspraakID = value; RaisePropertyChanged("KopieFactuurafspraakID"); }
        }

        public DateTime Datum
        {
            get { return _datum; }
            set { _datum = value; RaisePropertyChanged("Datum"); }
        }

        public int? PersoneelslidID
        {
            get { return _personeelslidID; }
            set { _personeelslidID = value; RaisePropertyChanged("PersoneelslidID"); }
        }

        public virtual Factuurafspraak Factuurafspraak
        {
            get { return _factuurafspraak; }
            set { _factuurafspraak = value; RaisePropertyChanged("Factuurafspraak"); }
        }

        public virtual Factuurafspraak KopieFactuurafspraak
        {
            get { return _kopieFactuurafspraak; }
            set { _kopieFactuurafspraak = value; RaisePropertyChanged("KopieFactuurafspraak"); }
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
