using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// The part of a registration that is invoiced on one invoice line.
    /// </summary>
    [DisplayName("Facturatie")]
    [MetadataType(typeof(Metadata))]
    public class Facturatie : EntityBase, IEntity
    {
        private int _iD;
        private decimal _aantal;
        private decimal _aantalAfboeken;
        private decimal _bedrag;
        private decimal _eenheidsprijs;
        private int _dagregistratieID;
        private int? _factuurID;
        private int? _factuurregelID;
        private decimal _btwPercentage;
        private int? _btwCodeID;
        private Dagregistratie _dagregistratie;
        private Factuur _factuur;
        private Factuurregel _factuurregel;
        private BtwCode _btwCode;

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public decimal Aantal
        {
            get { return _aantal; }
            set { _aantal = value; RaisePropertyChanged("Aantal"); }
        }

        public decimal AantalAfboeken
        {
            get { return _aantalAfboeken; }
            set { _aantalAfboeken = value; RaisePropertyChanged("AantalAfboeken"); }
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

        public int DagregistratieID
        {
            get { return _dagregistratieID; }
            set { _dagregistratieID = value; RaisePropertyChanged("DagregistratieID"); }
        }

        public int? FactuurID
        {
            get { return _factuurID; }
            set { _factuurID = value; RaisePropertyChanged("FactuurID"); }
        }

        public int? FactuurregelID
        {
            get { return _factuurregelID; }
            set { _factuurregelID = value; RaisePropertyChanged("FactuurregelID"); }
        }

        public decimal BtwPercentage
        {
            get { return _btwPercentage; }
            set { _btwPercentage = value; RaisePropertyChanged("BtwPercentage"); }
        }

        public int? BtwCodeID
        {
            get { return _btwCodeID; }
            set { _btwCodeID = value; RaisePropertyChanged("BtwCodeID"); }
        }

        public virtual Dagregistratie Dagregistratie
        {
            get { return _dagregistratie; }
            set { _dagregistratie = value; RaisePropertyChanged("Dagregistratie"); }
        }

        public virtual Factuur Factuur
        {
            get { return _factuur; }
            set { _factuur = value; RaisePropertyChanged("Factuur"); }
        }

        public virtual Factuurregel Factuurregel
        {
            get { return _factuurregel; }
            set { _factuurregel = value; RaisePropertyChanged("Factuurregel"); }
        }

        public virtual BtwCode BtwCode
        {
            get { return _btwCode; }
            set { _btwCode = value; RaisePropertyChanged("BtwCode"); }
        }

      public Facturatie()
      {
      }

      /// <summary>
      /// A new invoicing of the given registration for what is still open of it.
      /// </summary>
      public Facturatie(Dagregistratie dagregistratie)
      {
          Dagregistratie = dagregistratie;
          Eenheidsprijs = dagregistratie.Eenheidsprijs;
          MaxAantal = dagregistratie.AantalOpen;
          _isUitstellen = dagregistratie.IsUitgesteld;
      }

      private decimal _maxAantal;
      private bool _isUitstellen;

      /// <summary>
      /// What is still open of the registration: the most this invoicing can invoice or write off.
      /// </summary>
      [System.ComponentModel.DataAnnotations.Schema.NotMapped]
      public decimal MaxAantal
      {
          get { return _maxAantal; }
          set { _maxAantal = value; RaisePropertyChanged("MaxAantal"); }
      }

      /// <summary>
      /// Ticking invoices the whole open quantity (and no write-off); unticking invoices nothing.
      /// </summary>
      [System.ComponentModel.DataAnnotations.Schema.NotMapped]
      public bool IsFactureren
      {
          get { return Aantal != 0; }
          set
          {
              if (value == IsFactureren) return;
              if (value) IsAfboeken = false;
              Aantal = value ? MaxAantal : 0;
              Bedrag = Math.Round(Aantal * Eenheidsprijs, 2, MidpointRounding.AwayFromZero);
              RaisePropertyChanged("IsFactureren");
          }
      }

      /// <summary>
      /// Ticking writes off the whole open quantity (and invoices nothing).
      /// </summary>
      [System.ComponentModel.DataAnnotations.Schema.NotMapped]
      public bool IsAfboeken
      {
          get { return AantalAfboeken != 0; }
          set
          {
              if (value == IsAfboeken) return;
              if (value) IsFactureren = false;
              AantalAfboeken = value ? MaxAantal : 0;
              RaisePropertyChanged("IsAfboeken");
          }
      }

      /// <summary>
      /// Whether the registration is to be deferred; it starts as the registration is.
      /// </summary>
      [System.ComponentModel.DataAnnotations.Schema.NotMapped]
      public bool IsUitstellen
      {
          get { return _isUitstellen; }
          set { _isUitstellen = value; RaisePropertyChanged("IsUitstellen"); }
      }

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

      /// <summary>
      /// The other invoicings of the same registration.
      /// </summary>
      public System.Collections.Generic.List<Facturatie> OverigeFacturaties =>
          Dagregistratie == null ? new System.Collections.Generic.List<Facturatie>() : System.Linq.Enumerable.ToList(System.Linq.Enumerable.Where(Dagregistratie.Facturaties, f => f != this));

        public class Metadata
        {
        }
    }
}
