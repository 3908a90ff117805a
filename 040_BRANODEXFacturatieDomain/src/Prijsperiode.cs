using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// A period in which a set of prices holds.
    /// </summary>
    [DisplayName("Prijsperiode")]
    [MetadataType(typeof(Metadata))]
    public class Prijsperiode : EntityBase, IEntity
    {
        private int _iD;
        private DateTime? _startdatum;
        private DateTime? _einddatum;
        private ObservableCollection<Artikelprijs> _artikelprijzen;
        private ObservableCollection<Abonnementsartikelprijs> _abonnementsartikelprijzen;
        private ObservableCollection<Tariefcodebedrag> _tariefcodebedragen;

        public Prijsperiode()
        {
            Artikelprijzen = new ObservableCollection<Artikelprijs>();
            Abonnementsartikelprijzen = new ObservableCollection<Abonnementsartikelprijs>();
            Tariefcodebedragen = new ObservableCollection<Tariefcodebedrag>();
        }

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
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

        public virtual ObservableCollection<Artikelprijs> Artikelprijzen
        {
            get { return _artikelprijzen; }
            set { _artikelprijzen = value; RaisePropertyChanged("Artikelprijzen"); }
        }

        public virtual ObservableCollection<Abonnementsartikelprijs> Abonnementsartikelprijzen
        {
            get { return _abonnementsartikelprijzen; }
            set { _abonnementsartikelprijzen = value; RaisePropertyChanged("Abonnementsartikelprijzen"); }
        }

        public virtual ObservableCollection<Tariefcodebedrag> Tariefcodebedragen
        {
            get { return _tariefcodebedragen; }
            set { _tariefcodebedragen = value; RaisePropertyChanged("Tariefcodebedragen"); }
        }

      public override string ToString() => Periode.FormatPeriode(Startdatum, Einddatum);

        public class Metadata
        {
        }
    }
}
