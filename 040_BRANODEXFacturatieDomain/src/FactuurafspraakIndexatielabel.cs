using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// An indexation applied to an invoice agreement.
    /// </summary>
    [DisplayName("FactuurafspraakIndexatielabel")]
    [MetadataType(typeof(Metadata))]
    public class FactuurafspraakIndexatielabel : EntityBase, IEntity
    {
        private int _iD;
        private int _afspraakID;
        private int _indexatielabelID;
        private DateTime? _datum;
        private bool _isArtikel;
        private int? _eerstePeriodiekeFactuurID;
        private Factuur _eerstePeriodiekeFactuur;
        private int? _personeelslidID;
        private Factuurafspraak _afspraak;
        private Indexatielabel _indexatielabel;
        private Personeelslid _personeelslid;

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public int AfspraakID
        {
            get { return _afspraakID; }
            set { _afspraakID = value; RaisePropertyChanged("AfspraakID"); }
        }

        public int IndexatielabelID
        {
            get { return _indexatielabelID; }
            set { _indexatielabelID = value; RaisePropertyChanged("IndexatielabelID"); }
        }

        public DateTime? Datum
        {
            get { return _datum; }
            set { _datum = value; RaisePropertyChanged("Datum"); }
        }

        public bool IsArtikel
        {
            get { return _isArtikel; }
            set { _isArtikel = value; RaisePropertyChanged("IsArtikel"); }
        }

        public int? EerstePeriodiekeFactuurID
        {
            get { return _eerstePeriodiekeFactuurID; }
            set { _eerstePeriodiekeFactuurID = value; RaisePropertyChanged("EerstePeriodiekeFactuurID"); }
        }

        /// <summary>
        /// The first periodic invoice the label was applied to.
        /// </summary>
        public virtual Factuur EerstePeriodiekeFactuur
        {
            get { return _eerstePeriodiekeFactuur; }
            set { _eerstePeriodiekeFactuur = value; RaisePropertyChanged("EerstePeriodiekeFactuur"); }
        }

        public int? PersoneelslidID
        {
            get { return _personeelslidID; }
            set { _personeelslidID = value; RaisePropertyChanged("PersoneelslidID"); }
        }

        public virtual Factuurafspraak Afspraak
        {
            get { return _afspraak; }
            set { _afspraak = value; RaisePropertyChanged("Afspraak"); }
        }

        public virtual Indexatielabel Indexatielabel
        {
            get { return _indexatielabel; }
            set { _indexatielabel = value; RaisePropertyChanged("Indexatielabel"); }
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
