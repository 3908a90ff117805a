using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// An article that can be invoiced.
    /// </summary>
    [DisplayName("Artikel")]
    [MetadataType(typeof(Metadata))]
    public class Artikel : EntityBase, IEntity
    {
        private int _iD;
        private string _code;
        private string _omschrijving;
        private string _factuuromschrijving;
        private bool _isActief;
        private bool _isSub;
        private int? _eenheidID;
        private int _werkcodegroepID;
        private Artikeleenheid _eenheid;
        private Werkcodegroep _werkcodegroep;
        private ObservableCollection<ArtikelBtwType> _artikelBtwTypen;
        private ObservableCollection<ArtikelWerkcode> _artikelWerkcodes;
        private ObservableCollection<Artikelprijs> _artikelprijzen;

        public Artikel()
        {
            ArtikelBtwTypen = new ObservableCollection<ArtikelBtwType>();
            ArtikelWerkcodes = new ObservableCollection<ArtikelWerkcode>();
            Artikelprijzen = new ObservableCollection<Artikelprijs>();
        }

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public string Code
        {
            get { return _code; }
            set { _code = value; RaisePropertyChanged("Code"); }
        }

        public string Omschrijving
        {
            get { return _omschrijving; }
            set { _omschrijving = value; RaisePropertyChanged("Omschrijving"); }
        }

        public string Factuuromschrijving
        {
            get { return _factuuromschrijving; }
            set { _factuuromschrijving = value; RaisePropertyChanged("Factuuromschrijving"); }
        }

        public bool IsActief
        {
            get { return _isActief; }
            set { _isActief = value; RaisePropertyChanged("IsActief"); }
        }

        public bool IsSub
        {
            get { return _isSub; }
            set { _isSub = value; RaisePropertyChanged("IsSub"); }
        }

        public int? EenheidID
        {
            get { return _eenheidID; }
            set { _eenheidID = value; RaisePropertyChanged("EenheidID"); }
        }

        public int WerkcodegroepID
        {
            get { return _werkcodegroepID; }
            set { _werkcodegroepID = value; RaisePropertyChanged("WerkcodegroepID"); }
        }

        public virtual Artikeleenheid Eenheid
        {
            get { return _eenheid; }
            set { _eenheid = value; RaisePropertyChanged("Eenheid"); }
        }

        public virtual Werkcodegroep Werkcodegroep
        {
            get { return _werkcodegroep; }
            set { _werkcodegroep = value; RaisePropertyChanged("Werkcodegroep"); }
        }

        public virtual ObservableCollection<ArtikelBtwType> ArtikelBtwTypen
        {
            get { return _artikelBtwTypen; }
            set { _artikelBtwTypen = value; RaisePropertyChanged("ArtikelBtwTypen"); }
        }

        public virtual ObservableCollection<ArtikelWerkcode> ArtikelWerkcodes
        {
            get { return _artikelWerkcodes; }
            set { _artikelWerkcodes = value; RaisePropertyChanged("ArtikelWerkcodes"); }
        }

        public virtual ObservableCollection<Artikelprijs> Artikelprijzen
        {
            get { return _artikelprijzen; }
            set { _artikelprijzen = value; RaisePropertyChanged("Artikelprijzen"); }
        }

      public override string ToString() => string.IsNullOrWhiteSpace(Omschrijving) ? Code : string.Format("{0} - {1}", Code, Omschrijving);

      /// <summary>
      /// The unit price of the article in the price period of today; null without one.
      /// </summary>
      public decimal? CurrentEenheidsprijs
      {
          get
          {
              var vandaag = System.DateTime.Today;
              return System.Linq.Enumerable.FirstOrDefault(Artikelprijzen, a => a.Prijsperiode != null && a.Prijsperiode.Startdatum <= vandaag
                  && (a.Prijsperiode.Einddatum == null || a.Prijsperiode.Einddatum >= vandaag))?.Eenheidsprijs;
          }
      }

        public class Metadata
        {
        }
    }
}
