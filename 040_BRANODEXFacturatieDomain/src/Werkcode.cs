using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// A work code (its ID is the code).
    /// </summary>
    [DisplayName("Werkcode")]
    [MetadataType(typeof(Metadata))]
    public class Werkcode : EntityBase
    {
        private string _iD;
        private string _omschrijving;
        private string _factuuromschrijving;
        private bool _isActief;
        private bool _isDirect;
        private bool _isIndirect;
        private bool _isSub;
        private int _werkcodegroepID;
        private Werkcodegroep _werkcodegroep;
        private ObservableCollection<WerkcodeArtikel> _werkcodeArtikelen;
        private ObservableCollection<WerkcodeBtwType> _werkcodeBtwTypen;
        private ObservableCollection<WerkcodeTariefcode> _werkcodeTariefcodes;

        public Werkcode()
        {
            WerkcodeArtikelen = new ObservableCollection<WerkcodeArtikel>();
            WerkcodeBtwTypen = new ObservableCollection<WerkcodeBtwType>();
            WerkcodeTariefcodes = new ObservableCollection<WerkcodeTariefcode>();
        }

        public string ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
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

        public bool IsDirect
        {
            get { return _isDirect; }
            set { _isDirect = value; RaisePropertyChanged("IsDirect"); }
        }

        public bool IsIndirect
        {
            get { return _isIndirect; }
            set { _isIndirect = value; RaisePropertyChanged("IsIndirect"); }
        }

        public bool IsSub
        {
            get { return _isSub; }
            set { _isSub = value; RaisePropertyChanged("IsSub"); }
        }

        public int WerkcodegroepID
        {
            get { return _werkcodegroepID; }
            set { _werkcodegroepID = value; RaisePropertyChanged("WerkcodegroepID"); }
        }

        public virtual Werkcodegroep Werkcodegroep
        {
            get { return _werkcodegroep; }
            set { _werkcodegroep = value; RaisePropertyChanged("Werkcodegroep"); }
        }

        public virtual ObservableCollection<WerkcodeArtikel> WerkcodeArtikelen
        {
            get { return _werkcodeArtikelen; }
            set { _werkcodeArtikelen = value; RaisePropertyChanged("WerkcodeArtikelen"); }
        }

        public virtual ObservableCollection<WerkcodeBtwType> WerkcodeBtwTypen
        {
            get { return _werkcodeBtwTypen; }
            set { _werkcodeBtwTypen = value; RaisePropertyChanged("WerkcodeBtwTypen"); }
        }

        public virtual ObservableCollection<WerkcodeTariefcode> WerkcodeTariefcodes
        {
            get { return _werkcodeTariefcodes; }
            set { _werkcodeTariefcodes = value; RaisePropertyChanged("WerkcodeTariefcodes"); }
        }

      public override string ToString() => string.IsNullOrWhiteSpace(Omschrijving) ? ID : string.Format("{0} - {1}", ID, Omschrijving);

      /// <summary>
      /// The rate code of the work code that applies today, with its hourly rate today.
      /// </summary>
      public TariefcodePlusUurtarief CurrentTariefcodePlusUurtarief
      {
          get
          {
              var vandaag = System.DateTime.Today;
              var tariefcode = System.Linq.Enumerable.FirstOrDefault(System.Linq.Enumerable.OrderByDescending(WerkcodeTariefcodes, w => w.Startdatum),
                  w => (w.Startdatum == null || w.Startdatum <= vandaag) && (w.Einddatum == null || w.Einddatum >= vandaag))?.Tariefcode;
              return tariefcode?.TariefcodePlusCurrentUurtarief;
          }
      }

        public class Metadata
        {
        }
    }
}
