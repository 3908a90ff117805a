using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using BRANODEX.Domain.Resources;

namespace BRANODEX.Domain
{
    /// <summary>
    /// Basic settings of a client's report.
    /// </summary>
    [DisplayName("PmReportBasisConfiguratie")]
    [MetadataType(typeof(Metadata))]
    public class PmReportBasisConfiguratie : EntityBase, IEntity
    {
        private int _iD;
        private int _relatieID;
        private int _aantalPerioden;
        private int? _afronden;
        private string _accountant;
        private int? _accountantAanhefID;
        private string _samensteller;
        private int? _samenstellerAanhefID;
        private bool _isAndereEenheid;
        private bool _isBeginbalans;
        private bool _isOnzekerheidContinuiteit;
        private string _soortRapport3;
        private decimal? _aantalMedewJaar1;
        private decimal? _aantalMedewJaar2;
        private decimal? _aantalMedewJaar3;
        private Relatie _relatie;

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public int RelatieID
        {
            get { return _relatieID; }
            set { _relatieID = value; RaisePropertyChanged("RelatieID"); }
        }

        public int AantalPerioden
        {
            get { return _aantalPerioden; }
            set { _aantalPerioden = value; RaisePropertyChanged("AantalPerioden"); }
        }

        public int? Afronden
        {
            get { return _afronden; }
            set { _afronden = value; RaisePropertyChanged("Afronden"); }
        }

        public string Accountant
        {
            get { return _accountant; }
            set { _accountant = value; RaisePropertyChanged("Accountant"); }
        }

        /// <summary>
        /// The function of the accountant, as it appears under the report.
        /// </summary>
        public string AccountantFunctie
        {
            get { return _accountantFunctie; }
            set { _accountantFunctie = value; RaisePropertyChanged("AccountantFunctie"); }
        }
        private string _accountantFunctie;

        public int? AccountantAanhefID
        {
            get { return _accountantAanhefID; }
            set { _accountantAanhefID = value; RaisePropertyChanged("AccountantAanhefID"); }
        }

        public string Samensteller
        {
            get { return _samensteller; }
            set { _samensteller = value; RaisePropertyChanged("Samensteller"); }
        }

        public int? SamenstellerAanhefID
        {
            get { return _samenstellerAanhefID; }
            set { _samenstellerAanhefID = value; RaisePropertyChanged("SamenstellerAanhefID"); }
        }

        public bool IsAndereEenheid
        {
            get { return _isAndereEenheid; }
            set { _isAndereEenheid = value; RaisePropertyChanged("IsAndereEenheid"); }
        }

        public bool IsBeginbalans
        {
            get { return _isBeginbalans; }
            set { _isBeginbalans = value; RaisePropertyChanged("IsBeginbalans"); }
        }

        public bool IsOnzekerheidContinuiteit
        {
            get { return _isOnzekerheidContinuiteit; }
            set { _isOnzekerheidContinuiteit = value; RaisePropertyChanged("IsOnzekerheidContinuiteit"); }
        }

        public string SoortRapport3
        {
            get { return _soortRapport3; }
            set { _soortRapport3 = value; RaisePropertyChanged("SoortRapport3"); }
        }

        /// <summary>
        /// Average number of employees in period 1 (the current one), 2 and 3.
        /// </summary>
        public decimal? AantalMedewJaar1
        {
            get { return _aantalMedewJaar1; }
            set { _aantalMedewJaar1 = value; RaisePropertyChanged("AantalMedewJaar1"); }
        }

        public decimal? AantalMedewJaar2
        {
            get { return _aantalMedewJaar2; }
            set { _aantalMedewJaar2 = value; RaisePropertyChanged("AantalMedewJaar2"); }
        }

        public decimal? AantalMedewJaar3
        {
            get { return _aantalMedewJaar3; }
            set { _aantalMedewJaar3 = value; RaisePropertyChanged("AantalMedewJaar3"); }
        }

        public virtual Relatie Relatie
        {
            get { return _relatie; }
            set { _relatie = value; RaisePropertyChanged("Relatie"); }
        }

      /// <summary>
      /// A new configuration for a relation, with the fixed data at its defaults.
      /// </summary>
      public static PmReportBasisConfiguratie Create(int relatieID)
      {
          var c = new PmReportBasisConfiguratie { RelatieID = relatieID };
          c.Reset();
          return c;
      }

      /// <summary>
      /// Puts the fixed data back to the defaults: one period, rounding on whole units, no
      /// signatories and none of the report options.
      /// </summary>
      public void Reset()
      {
          AantalPerioden = 1;
          Afronden = 1;
          Accountant = null;
          AccountantAanhefID = null;
          Samensteller = null;
          SamenstellerAanhefID = null;
          IsAndereEenheid = false;
          IsBeginbalans = false;
          IsOnzekerheidContinuiteit = false;
      }

      /// <summary>
      /// Moves the figures per period one period back (isMin: period 2 into 1 and 3 into 2) or
      /// forward (2 into 3 and 1 into 2). Each source is read before it is overwritten.
      /// </summary>
      public void CopyPeriodeGegevens(bool isMin)
      {
          if (isMin)
          {
              AantalMedewJaar1 = AantalMedewJaar2;
              AantalMedewJaar2 = AantalMedewJaar3;
          }
          else
          {
              AantalMedewJaar3 = AantalMedewJaar2;
              AantalMedewJaar2 = AantalMedewJaar1;
          }
      }

        public class Metadata
        {
        }
    }
}
