using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// A registration of hours or articles on one day.
    /// </summary>
    [DisplayName("Dagregistratie")]
    [MetadataType(typeof(Metadata))]
    public class Dagregistratie : EntityBase, IEntity
    {
        private int _iD;
        private DateTime _datum;
        private decimal _aantal;
        private decimal _aantalAfgeboekt;
        private decimal _bedrag;
        private decimal _eenheidsprijs;
        private int? _jaarcode;
        private string _item;
        private string _werkcodegroep;
        private int? _functieID;
        private Functie _functie;
        private Tariefcode _tariefcode;
        private string _toelichting;
        private bool _isUitgesteld;
        private int? _persoonID;
        private bool _isArtikel;
        private int? _afspraakID;
        private int? _artikelID;
        private int? _basisregistratieID;
        private int? _entiteitID;
        private int? _relatieID;
        private int? _personeelslidID;
        private string _tariefcodeID;
        private string _werkcodeID;
        private Factuurtype _factuurtype;
        private Artikel _artikel;
        private Dagregistratie _basisregistratie;
        private Entiteit _entiteit;
        private Relatie _relatie;
        private Personeelslid _personeelslid;
        private Werkcode _werkcode;
        private ObservableCollection<Facturatie> _facturaties;
        private ObservableCollection<Dagregistratie> _subregistraties;

        public Dagregistratie()
        {
            Facturaties = new ObservableCollection<Facturatie>();
            Subregistraties = new ObservableCollection<Dagregistratie>();
        }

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

        public decimal Aantal
        {
            get { return _aantal; }
            set { _aantal = value; RaisePropertyChanged("Aantal"); }
        }

        public decimal AantalAfgeboekt
        {
            get { return _aantalAfgeboekt; }
            set { _aantalAfgeboekt = value; RaisePropertyChanged("AantalAfgeboekt"); }
        }

        public decimal Bedrag
        {
            get { return _bedrag; }
            set { _bedrag = value; RaisePropertyChanged("Bedrag"); }
        }

        public decimal Eenheidsprijs
        {
            get { return _eenheidsprijs; }
            set { _eenheidsprijs = value; RaisePropertyChanged("Eenheidsprijs"); }
        }

        public int? Jaarcode
        {
            get { return _jaarcode; }
            set { _jaarcode = value; RaisePropertyChanged("Jaarcode"); }
        }

        public string Item
        {
            get { return _item; }
            set { _item = value; RaisePropertyChanged("Item"); }
        }

        public string Werkcodegroep
        {
            get { return _werkcodegroep; }
            set { _werkcodegroep = value; RaisePropertyChanged("Werkcodegroep"); }
        }

        public int? FunctieID
        {
            get { return _functieID; }
            set { _functieID = value; RaisePropertyChanged("FunctieID"); }
        }

        public virtual Functie Functie
        {
            get { return _functie; }
            set { _functie = value; RaisePropertyChanged("Functie"); }
        }

        public virtual Tariefcode Tariefcode
        {
            get { return _tariefcode; }
            set { _tariefcode = value; RaisePropertyChanged("Tariefcode"); }
        }

        public string Toelichting
        {
            get { return _toelichting; }
            set { _toelichting = value; RaisePropertyChanged("Toelichting"); }
        }

        public bool IsUitgesteld
        {
            get { return _isUitgesteld; }
            set { _isUitgesteld = value; RaisePropertyChanged("IsUitgesteld"); }
        }

        public int? PersoonID
        {
            get { return _persoonID; }
            set { _persoonID = value; RaisePropertyChanged("PersoonID"); }
        }

        public bool IsArtikel
        {
            get { return _isArtikel; }
            set { _isArtikel = value; RaisePropertyChanged("IsArtikel"); }
        }

        public int? AfspraakID
        {
            get { return _afspraakID; }
            set { _afspraakID = value; RaisePropertyChanged("AfspraakID"); }
        }

        public int? ArtikelID
        {
            get { return _artikelID; }
            set { _artikelID = value; RaisePropertyChanged("ArtikelID"); }
        }

        public int? BasisregistratieID
        {
            get { return _basisregistratieID; }
            set { _basisregistratieID = value; RaisePropertyChanged("BasisregistratieID"); }
        }

        public int? EntiteitID
        {
            get { return _entiteitID; }
            set { _entiteitID = value; RaisePropertyChanged("EntiteitID"); }
        }

        public int? RelatieID
        {
            get { return _relatieID; }
            set { _relatieID = value; RaisePropertyChanged("RelatieID"); }
        }

        public int? PersoneelslidID
        {
            get { return _personeelslidID; }
            set { _personeelslidID = value; RaisePropertyChanged("PersoneelslidID"); }
        }

        public string TariefcodeID
        {
            get { return _tariefcodeID; }
            set { _tariefcodeID = value; RaisePropertyChanged("TariefcodeID"); }
        }

        public string WerkcodeID
        {
            get { return _werkcodeID; }
            set { _werkcodeID = value; RaisePropertyChanged("WerkcodeID"); }
        }

        public Factuurtype Factuurtype
        {
            get { return _factuurtype; }
            set { _factuurtype = value; RaisePropertyChanged("Factuurtype"); }
        }

        public virtual Artikel Artikel
        {
            get { return _artikel; }
            set { _artikel = value; RaisePropertyChanged("Artikel"); }
        }

        public virtual Dagregistratie Basisregistratie
        {
            get { return _basisregistratie; }
            set { _basisregistratie = value; RaisePropertyChanged("Basisregistratie"); }
        }

        public virtual Entiteit Entiteit
        {
            get { return _entiteit; }
            set { _entiteit = value; RaisePropertyChanged("Entiteit"); }
        }

        public virtual Relatie Relatie
        {
            get { return _relatie; }
            set { _relatie = value; RaisePropertyChanged("Relatie"); }
        }

        public virtual Personeelslid Personeelslid
        {
            get { return _personeelslid; }
            set { _personeelslid = value; RaisePropertyChanged("Personeelslid"); }
        }

        public virtual Werkcode Werkcode
        {
            get { return _werkcode; }
            set { _werkcode = value; RaisePropertyChanged("Werkcode"); }
        }

        public virtual ObservableCollection<Facturatie> Facturaties
        {
            get { return _facturaties; }
            set { _facturaties = value; RaisePropertyChanged("Facturaties"); }
        }

        public virtual ObservableCollection<Dagregistratie> Subregistraties
        {
            get { return _subregistraties; }
            set { _subregistraties = value; RaisePropertyChanged("Subregistraties"); }
        }

      /// <summary>
      /// The quantity on invoices so far (the invoicings of this registration).
      /// </summary>
      public decimal AantalGefactureerd => System.Linq.Enumerable.Sum(Facturaties, f => f.Aantal);

      /// <summary>
      /// What is neither written off nor invoiced yet: Aantal 8, written off 2 and invoiced 4
      /// leaves 2.
      /// </summary>
      public decimal AantalOpen => Aantal - AantalAfgeboekt - AantalGefactureerd;

      /// <summary>
      /// How much more was invoiced than written off (negative when less).
      /// </summary>
      public decimal AantalVerschil => AantalGefactureerd - AantalAfgeboekt;

      /// <summary>
      /// The date as shown (short date of the current culture), by which the invoicing lists group
      /// hours and articles.
      /// </summary>
      public string DatumDisplayText => Datum.ToString("d");

        public class Metadata
        {
        }
    }
}
