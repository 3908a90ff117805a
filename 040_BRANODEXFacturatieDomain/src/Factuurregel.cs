using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// A line of an invoice.
    /// </summary>
    [DisplayName("Factuurregel")]
    [MetadataType(typeof(Metadata))]
    public class Factuurregel : EntityBase, IEntity
    {
        private int _iD;
        private int _factuurID;
        private int _volgnummer;
        private DateTime? _datum;
        private string _groep;
        private string _omschrijving;
        private string _toelichting;
        private string _eenheid;
        private string _functie;
        private string _persoon;
        private string _relatie;
        private string _werkcode;
        private decimal _aantal;
        private decimal _eenheidsprijs;
        private decimal _bedrag;
        private decimal _btwPercentage;
        private bool _isArtikel;
        private AfrondingsMethodes _afrondingsMethode;
        private int? _btwCodeID;
        private int? _btwRekeningID;
        private string _omzetrekeningID;
        private int? _subrelatieID;
        private Factuur _factuur;
        private Relatie _subrelatie;
        private BtwCode _btwCode;
        private BtwRekening _btwRekening;
        private Omzetrekening _omzetrekening;
        private ObservableCollection<Facturatie> _facturaties;

        public Factuurregel()
        {
            Facturaties = new ObservableCollection<Facturatie>();
        }

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public int FactuurID
        {
            get { return _factuurID; }
            set { _factuurID = value; RaisePropertyChanged("FactuurID"); }
        }

        public int Volgnummer
        {
            get { return _volgnummer; }
            set { _volgnummer = value; RaisePropertyChanged("Volgnummer"); }
        }

        public DateTime? Datum
        {
            get { return _datum; }
            set { _datum = value; RaisePropertyChanged("Datum"); }
        }

        public string Groep
        {
            get { return _groep; }
            set { _groep = value; RaisePropertyChanged("Groep"); }
        }

        public string Omschrijving
        {
            get { return _omschrijving; }
            set { _omschrijving = value; RaisePropertyChanged("Omschrijving"); }
        }

        public string Toelichting
        {
            get { return _toelichting; }
            set { _toelichting = value; RaisePropertyChanged("Toelichting"); }
        }

        public string Eenheid
        {
            get { return _eenheid; }
            set { _eenheid = value; RaisePropertyChanged("Eenheid"); }
        }

        public string Functie
        {
            get { return _functie; }
            set { _functie = value; RaisePropertyChanged("Functie"); }
        }

        public string Persoon
        {
            get { return _persoon; }
            set { _persoon = value; RaisePropertyChanged("Persoon"); }
        }

        public string Relatie
        {
            get { return _relatie; }
            set { _relatie = value; RaisePropertyChanged("Relatie"); }
        }

        public string Werkcode
        {
            get { return _werkcode; }
            set { _werkcode = value; RaisePropertyChanged("Werkcode"); }
        }

        public decimal Aantal
        {
            get { return _aantal; }
            set { _aantal = value; RaisePropertyChanged("Aantal"); }
        }

        public decimal Eenheidsprijs
        {
            get { return _eenheidsprijs; }
            set { _eenheidsprijs = value; RaisePropertyChanged("Eenheidsprijs"); }
        }

        public decimal Bedrag
        {
            get { return _bedrag; }
            set { _bedrag = value; RaisePropertyChanged("Bedrag"); }
        }

        public decimal BtwPercentage
        {
            get { return _btwPercentage; }
            set { _btwPercentage = value; RaisePropertyChanged("BtwPercentage"); }
        }

        public bool IsArtikel
        {
            get { return _isArtikel; }
            set { _isArtikel = value; RaisePropertyChanged("IsArtikel"); }
        }

        public AfrondingsMethodes AfrondingsMethode
        {
            get { return _afrondingsMethode; }
            set { _afrondingsMethode = value; RaisePropertyChanged("AfrondingsMethode"); }
        }

        public int? BtwCodeID
        {
            get { return _btwCodeID; }
            set { _btwCodeID = value; RaisePropertyChanged("BtwCodeID"); }
        }

        public int? BtwRekeningID
        {
            get { return _btwRekeningID; }
            set { _btwRekeningID = value; RaisePropertyChanged("BtwRekeningID"); }
        }

        public string OmzetrekeningID
        {
            get { return _omzetrekeningID; }
            set { _omzetrekeningID = value; RaisePropertyChanged("OmzetrekeningID"); }
        }

        public int? SubrelatieID
        {
            get { return _subrelatieID; }
            set { _subrelatieID = value; RaisePropertyChanged("SubrelatieID"); }
        }

        public virtual Factuur Factuur
        {
            get { return _factuur; }
            set { _factuur = value; RaisePropertyChanged("Factuur"); }
        }

        public virtual Relatie Subrelatie
        {
            get { return _subrelatie; }
            set { _subrelatie = value; RaisePropertyChanged("Subrelatie"); }
        }

        public virtual BtwCode BtwCode
        {
            get { return _btwCode; }
            set { _btwCode = value; RaisePropertyChanged("BtwCode"); }
        }

        public virtual BtwRekening BtwRekening
        {
            get { return _btwRekening; }
            set { _btwRekening = value; RaisePropertyChanged("BtwRekening"); }
        }

        public virtual Omzetrekening Omzetrekening
        {
            get { return _omzetrekening; }
            set { _omzetrekening = value; RaisePropertyChanged("Omzetrekening"); }
        }

        public virtual ObservableCollection<Facturatie> Facturaties
        {
            get { return _facturaties; }
            set { _facturaties = value; RaisePropertyChanged("Facturaties"); }
        }

      [System.ComponentModel.DataAnnotations.Schema.NotMapped]
      public bool IsFirst { get; set; }

      [System.ComponentModel.DataAnnotations.Schema.NotMapped]
      public bool IsLast { get; set; }

      /// <summary>
      /// The VAT code with the percentage the line carries.
      /// </summary>
      [System.ComponentModel.DataAnnotations.Schema.NotMapped]
      public BtwCodePlusPercentage BtwCodePlusPercentage
      {
          get { return BtwCode == null ? null : new BtwCodePlusPercentage(BtwCode, BtwPercentage); }
          set
          {
              BtwCode = value?.BtwCode;
              BtwPercentage = value?.BtwPercentage ?? 0;
              RaisePropertyChanged("BtwCodePlusPercentage");
          }
      }

      public Factuurregel Clone() => (Factuurregel)MemberwiseClone();

      /// <summary>
      /// A new line for another invoice with the content of this one; its texts go through the
      /// text options, which may replace the book year.
      /// </summary>
      public Factuurregel Clone(FactuurTekstOptiesService factuurTekstOptiesService)
      {
          return new Factuurregel
          {
              Volgnummer = Volgnummer,
              Datum = Datum,
              Groep = Groep,
              Omschrijving = factuurTekstOptiesService == null ? Omschrijving : factuurTekstOptiesService.ReplaceBookyear(Omschrijving),
              Toelichting = factuurTekstOptiesService == null ? Toelichting : factuurTekstOptiesService.ReplaceBookyear(Toelichting),
              Eenheid = Eenheid,
              Functie = Functie,
              Persoon = Persoon,
              Relatie = Relatie,
              Werkcode = Werkcode,
              Aantal = Aantal,
              Eenheidsprijs = Eenheidsprijs,
              Bedrag = Bedrag,
              BtwPercentage = BtwPercentage,
              IsArtikel = IsArtikel,
              AfrondingsMethode = AfrondingsMethode,
              BtwCodeID = BtwCodeID,
              BtwCode = BtwCode,
              BtwRekeningID = BtwRekeningID,
              BtwRekening = BtwRekening,
              OmzetrekeningID = OmzetrekeningID,
              Omzetrekening = Omzetrekening,
              SubrelatieID = SubrelatieID,
              Subrelatie = Subrelatie
          };
      }

        public class Metadata
        {
        }
    }
}
