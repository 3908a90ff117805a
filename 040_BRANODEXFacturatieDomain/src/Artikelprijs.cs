using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// The price of an article in one price period.
    /// </summary>
    [DisplayName("Artikelprijs")]
    [MetadataType(typeof(Metadata))]
    public class Artikelprijs : EntityBase, IEntity
    {
        private int _iD;
        private int _artikelID;
        private int? _prijsperiodeID;
        private decimal _eenheidsprijs;
        private bool _isDefault;
        private Artikel _artikel;
        private Prijsperiode _prijsperiode;

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public int ArtikelID
        {
            get { return _artikelID; }
            set { _artikelID = value; RaisePropertyChanged("ArtikelID"); }
        }

        public int? PrijsperiodeID
        {
            get { return _prijsperiodeID; }
            set { _prijsperiodeID = value; RaisePropertyChanged("PrijsperiodeID"); }
        }

        public decimal Eenheidsprijs
        {
            get { return _eenheidsprijs; }
            set { _eenheidsprijs = value; RaisePropertyChanged("Eenheidsprijs"); }
        }

        public bool IsDefault
        {
            get { return _isDefault; }
            set { _isDefault = value; RaisePropertyChanged("IsDefault"); }
        }

        public virtual Artikel Artikel
        {
            get { return _artikel; }
            set { _artikel = value; RaisePropertyChanged("Artikel"); }
        }

        public virtual Prijsperiode Prijsperiode
        {
            get { return _prijsperiode; }
            set { _prijsperiode = value; RaisePropertyChanged("Prijsperiode"); }
        }

        public class Metadata
        {
        }
    }
}
