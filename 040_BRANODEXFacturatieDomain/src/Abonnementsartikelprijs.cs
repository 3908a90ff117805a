using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// The prices of a subscription article in one price period.
    /// </summary>
    [DisplayName("Abonnementsartikelprijs")]
    [MetadataType(typeof(Metadata))]
    public class Abonnementsartikelprijs : EntityBase, IEntity
    {
        private int _iD;
        private int _artikelID;
        private int? _prijsperiodeID;
        private decimal _periodiekBedrag;
        private decimal _eenmaligBedrag;
        private decimal _allInBedrag;
        private Abonnementsartikel _artikel;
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

        public decimal PeriodiekBedrag
        {
            get { return _periodiekBedrag; }
            set { _periodiekBedrag = value; RaisePropertyChanged("PeriodiekBedrag"); }
        }

        public decimal EenmaligBedrag
        {
            get { return _eenmaligBedrag; }
            set { _eenmaligBedrag = value; RaisePropertyChanged("EenmaligBedrag"); }
        }

        public decimal AllInBedrag
        {
            get { return _allInBedrag; }
            set { _allInBedrag = value; RaisePropertyChanged("AllInBedrag"); }
        }

        public virtual Abonnementsartikel Artikel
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
