using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// A relation (tblNAW) as invoicing sees it.
    /// </summary>
    [DisplayName("Relatie")]
    [MetadataType(typeof(Metadata))]
    public class Relatie : EntityBase, IEntity
    {
        private int _iD;
        private string _naam;
        private string _zoekcode;
        private string _email;
        private string _telefoonnummer;
        private int? _entiteitID;
        private Entiteit _entiteit;
        private Klant _klant;
        private ObservableCollection<RelatieAdres> _relatieAdressen;
        private ObservableCollection<Klant> _subklanten;
        private ObservableCollection<KlantArtikelprijs> _artikelprijzen;
        private ObservableCollection<KlantPersoneelstarief> _personeelstarieven;
        private ObservableCollection<KlantWerkcodetarief> _werkcodetarieven;

        public Relatie()
        {
            RelatieAdressen = new ObservableCollection<RelatieAdres>();
            Subklanten = new ObservableCollection<Klant>();
            Artikelprijzen = new ObservableCollection<KlantArtikelprijs>();
            Personeelstarieven = new ObservableCollection<KlantPersoneelstarief>();
            Werkcodetarieven = new ObservableCollection<KlantWerkcodetarief>();
        }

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

        public string Zoekcode
        {
            get { return _zoekcode; }
            set { _zoekcode = value; RaisePropertyChanged("Zoekcode"); }
        }

        public string Email
        {
            get { return _email; }
            set { _email = value; RaisePropertyChanged("Email"); }
        }

        public string Telefoonnummer
        {
            get { return _telefoonnummer; }
            set { _telefoonnummer = value; RaisePropertyChanged("Telefoonnummer"); }
        }

        public int? EntiteitID
        {
            get { return _entiteitID; }
            set { _entiteitID = value; RaisePropertyChanged("EntiteitID"); }
        }

        public virtual Entiteit Entiteit
        {
            get { return _entiteit; }
            set { _entiteit = value; RaisePropertyChanged("Entiteit"); }
        }

        public virtual Klant Klant
        {
            get { return _klant; }
            set { _klant = value; RaisePropertyChanged("Klant"); }
        }

        public virtual ObservableCollection<RelatieAdres> RelatieAdressen
        {
            get { return _relatieAdressen; }
            set { _relatieAdressen = value; RaisePropertyChanged("RelatieAdressen"); }
        }

        public virtual ObservableCollection<Klant> Subklanten
        {
            get { return _subklanten; }
            set { _subklanten = value; RaisePropertyChanged("Subklanten"); }
        }

        public virtual ObservableCollection<KlantArtikelprijs> Artikelprijzen
        {
            get { return _artikelprijzen; }
            set { _artikelprijzen = value; RaisePropertyChanged("Artikelprijzen"); }
        }

        public virtual ObservableCollection<KlantPersoneelstarief> Personeelstarieven
        {
            get { return _personeelstarieven; }
            set { _personeelstarieven = value; RaisePropertyChanged("Personeelstarieven"); }
        }

        public virtual ObservableCollection<KlantWerkcodetarief> Werkcodetarieven
        {
            get { return _werkcodetarieven; }
            set { _werkcodetarieven = value; RaisePropertyChanged("Werkcodetarieven"); }
        }

      public override string ToString() => Naam ?? Zoekcode ?? base.ToString();

      public Adres Vestigingsadres => GetAdres(AdresType.Vestiging);

      public Adres Postadres => GetAdres(AdresType.Post);

      public Adres Factuuradres => GetAdres(AdresType.Factuur);

      private Adres GetAdres(AdresType adresType)
      {
          return System.Linq.Enumerable.FirstOrDefault(RelatieAdressen, r => r.AdresType == adresType)?.Adres;
      }

        public class Metadata
        {
        }
    }
}
